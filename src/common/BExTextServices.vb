Namespace Global.com.sap.bi.et.common

    ''' <summary>
    ''' Converts between a character index of a text and its line and column. Lines end with a
    ''' line feed, so a CR LF line end counts as one line break too.
    ''' </summary>
    Public Class BExTextServices

        ''' <summary>
        ''' The index of the character at a line and column, both counted from 1 as XmlException
        ''' gives them. A line past the end of the text gives the text's length.
        ''' </summary>
        Public Shared Function CalcIndexFromLinePos(ByVal iText As String, ByVal iLine As Integer, ByVal iColumn As Integer) As Integer
            Dim myLineStart As Integer = 0
            For myLine As Integer = 2 To iLine
                myLineStart = iText.IndexOf(vbLf, myLineStart) + 1
                If myLineStart = 0 Then Return iText.Length
            Next
            Return myLineStart + iColumn - 1
        End Function

        ''' <summary>
        ''' The line, counted from zero, and the column, counted from 1, of a character index.
        ''' False for an index outside the text; its end counts as inside.
        ''' </summary>
        Public Shared Function Index2LinePos(ByVal iText As String, ByVal iIndex As Integer, ByRef eLine As Integer, ByRef eColumn As Integer) As Boolean
            If iIndex < 0 OrElse iIndex > iText.Length Then Return False
            Dim myBefore As String = iText.Substring(0, iIndex)
            eLine = myBefore.Length - myBefore.Replace(vbLf, "").Length
            eColumn = iIndex - myBefore.LastIndexOf(vbLf)
            Return True
        End Function

    End Class

End Namespace
