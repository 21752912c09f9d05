Namespace Global.com.sap.bi.et.wad.wadconst

    Public Class WADDialogStarter

        ''' <summary>
        ''' Shows the form modally over its owner, or over the active window when the owner is
        ''' Nothing, and returns its DialogResult. Where a help file is given, the form's Help
        ''' opens it at the keyword.
        ''' </summary>
        Public Shared Function ShowDialog(ByVal iForm As Form, ByVal iOwner As IWin32Window, ByVal iHelpFile As String, ByVal iHelpKeyword As String) As DialogResult
            If iHelpFile IsNot Nothing Then
                Dim myHelp As New HelpProvider
                myHelp.HelpNamespace = iHelpFile
                myHelp.SetHelpKeyword(iForm, iHelpKeyword)
            End If
            Return iForm.ShowDialog(iOwner)
        End Function

    End Class

End Namespace
