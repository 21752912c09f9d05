' Stand-in for the server side of the text pool, which can't be had here: it holds no texts, so
' every text is answered with the caller's default, as the pool does for a text it doesn't hold.
Namespace com.sap.bi.et.Communication

    Public Class BExTextPool
        Public Shared Function BWTextReport(ByVal iArea As String, ByVal iNumber As String, ByVal iDefault As String) As String
            Return iDefault
        End Function
    End Class

End Namespace
