Imports com.sap.bi.et.Communication

Namespace Global.com.sap.bi.et.wad.wadconst

    ''' <summary>
    ''' The program's texts, by number, from the server's text pool.
    ''' </summary>
    Public Class WADR3Text

        Public Const cOK As String = "OK"
        Public Const cCANCEL As String = "&Cancel"

        ''' <summary>
        ''' The text for the number, or the default where the text pool has none, with &amp;1,
        ''' &amp;2, ... replaced by the arguments.
        ''' </summary>
        Public Shared Function WADText(ByVal iNumber As String, ByVal iDefault As String, ByVal ParamArray iArgs() As String) As String
            Dim myText As String = BExTextPool.BWTextReport("WADTEXT", iNumber, iDefault)
            ' Replaced from the last one down, so that &1 does not take the start of &10.
            For myArg As Integer = iArgs.Length To 1 Step -1
                myText = myText.Replace("&" & myArg, iArgs(myArg - 1))
            Next
            Return myText
        End Function

    End Class

End Namespace
