Namespace Global.com.sap.bi.et.common

    Public Class BExImageServices

        ''' <summary>
        ''' The image of a named icon. The icons ship beside the program as PNG files named after
        ''' the icon, so an unknown name throws. A size above zero scales the icon to a square of
        ''' that size; -1 keeps its own size.
        ''' </summary>
        Public Shared Function SAPIcon(ByVal iIconName As String, ByVal iSize As Integer) As Image
            Dim myIcon As Image = Image.FromFile(BExFileServices.GetEntryAssemblyDirectory() & iIconName & ".png")
            If iSize > 0 Then myIcon = New Bitmap(myIcon, iSize, iSize)
            Return myIcon
        End Function

    End Class

End Namespace
