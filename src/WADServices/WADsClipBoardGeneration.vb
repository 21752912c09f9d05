Namespace Global.com.sap.bi.et.wad.WADServices

    ''' <summary>
    ''' Builds what the program puts on the clipboard or drags.
    ''' </summary>
    Public Class WADsClipBoardGeneration

        Public Enum EnumCBTypes
            SNIPPET
        End Enum

        ''' <summary>
        ''' A data object that carries the text as text, for a paste into any editor.
        ''' </summary>
        Public Shared Function GetDataObject(ByVal iText As String, ByVal iType As EnumCBTypes, ByVal iName As String, ByVal iWidth As Integer, ByVal iHeight As Integer) As DataObject
            Dim myData As New DataObject
            myData.SetText(iText)
            Return myData
        End Function

        Public Class SystemServices
            ''' <summary>
            ''' Puts the data on the system clipboard, where it stays after the program ends.
            ''' </summary>
            Public Shared Sub SetClipboard(ByVal iData As DataObject)
                Clipboard.SetDataObject(iData, True)
            End Sub
        End Class

    End Class

End Namespace
