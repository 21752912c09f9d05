Namespace Global.com.sap.bi.et.common.appl

    ''' <summary>
    ''' The program's log, written to the trace output.
    ''' </summary>
    Public Class Log

        Public Class Trace
            Public Shared Sub Exception(ByVal iException As System.Exception, ByVal iContext As String)
                System.Diagnostics.Trace.WriteLine(iException.ToString(), iContext)
            End Sub
        End Class

        Public Class Debug
            Public Shared Sub Assert(ByVal iCondition As Boolean, ByVal iMessage As String, ByVal iDetail As String)
                If Not iCondition Then System.Diagnostics.Trace.WriteLine("Assertion failed: " & iMessage & " " & iDetail)
            End Sub
        End Class

    End Class

    ''' <summary>
    ''' The program's message box.
    ''' </summary>
    Public Class Message

        ''' <summary>
        ''' MsgBoxStyle's button bits share their values with MessageBoxButtons, and DialogResult
        ''' shares its values with MsgBoxResult.
        ''' </summary>
        Public Shared Function MsgBox(ByVal iText As String, ByVal iStyle As MsgBoxStyle, ByVal iOwner As IWin32Window) As MsgBoxResult
            Return CType(MessageBox.Show(iOwner, iText, Application.ProductName, CType(iStyle And 7, MessageBoxButtons)), MsgBoxResult)
        End Function

    End Class

End Namespace
