Imports com.sap.bi.et.wad.controllib

Public Class BaseFormTests

    ''' <summary>
    ''' AllMyChildren is given the method only by its name, "Ping", so any control with a public
    ''' Ping counts. Calls records how often it ran.
    ''' </summary>
    Public Class Pinged
        Inherits Panel
        Public Calls As Integer
        Public Sub Ping()
            Calls += 1
        End Sub
    End Class

    ''' <summary>
    ''' Its Ping throws, so the test can show that one failing call does not stop the search.
    ''' </summary>
    Public Class Failing
        Inherits Panel
        Public Sub Ping()
            Throw New InvalidOperationException()
        End Sub
    End Class

    Private Class PingForm
        Inherits WADFormBase
        Public Sub PingAll()
            AllMyChildren("Ping")
        End Sub
    End Class

    ''' <summary>
    ''' A child that has Ping is called and its own children are not searched. A Panel without Ping
    ''' is searched below. A child whose Ping throws still has its children reached.
    ''' </summary>
    <Fact>
    Public Sub AllMyChildrenInvokesEachChildWithTheMethodAndSearchesTheOthers()
        Dim myForm As New PingForm
        Dim myChild As New Pinged, myGrandchild As New Pinged, myDeep As New Pinged, myBelowFailing As New Pinged
        Dim myPlain As New Panel, myFailing As New Failing
        myChild.Controls.Add(myGrandchild)
        myPlain.Controls.Add(myDeep)
        myFailing.Controls.Add(myBelowFailing)
        myForm.Controls.AddRange({myChild, myPlain, myFailing})

        myForm.PingAll()

        Assert.Equal(1, myChild.Calls)
        Assert.Equal(0, myGrandchild.Calls)
        Assert.Equal(1, myDeep.Calls)
        Assert.Equal(1, myBelowFailing.Calls)
    End Sub

End Class
