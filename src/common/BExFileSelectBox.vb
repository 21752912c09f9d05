Namespace Global.com.sap.bi.et.common.BExControls

    Public Class BExFileSelectBox

        ''' <summary>
        ''' Lets the user pick an existing file, starting in the given folder. Gives the file's path,
        ''' or Nothing when the user cancels.
        ''' </summary>
        Public Shared Function GetExistingFile(ByVal iOwner As IWin32Window, ByVal iInitialDirectory As String, ByVal iFilter As String) As String
            Using myDialog As New OpenFileDialog
                myDialog.CheckFileExists = True
                myDialog.InitialDirectory = iInitialDirectory
                myDialog.Filter = iFilter
                If myDialog.ShowDialog(iOwner) = DialogResult.OK Then Return myDialog.FileName
                Return Nothing
            End Using
        End Function

    End Class

End Namespace
