Imports Microsoft.Win32

Namespace Global.com.sap.bi.et.common

    ''' <summary>
    ''' The user's own settings, kept under the program's key of the current user's registry.
    ''' </summary>
    Public Class BExRegistryServices

        Private Shared Function ProgramKey(ByVal iKey As String) As String
            Return "Software\" & Application.ProductName & "\" & iKey
        End Function

        ''' <summary>
        ''' The value stored under the key, or the default when there is none.
        ''' </summary>
        Public Shared Function RegistryGet(ByVal iKey As String, ByVal iValueName As String, ByVal iDefault As String) As String
            Using myKey As RegistryKey = Registry.CurrentUser.OpenSubKey(ProgramKey(iKey))
                If myKey Is Nothing Then Return iDefault
                Return CStr(myKey.GetValue(iValueName, iDefault))
            End Using
        End Function

        Public Shared Sub RegistrySet(ByVal iKey As String, ByVal iValueName As String, ByVal iValue As String)
            Using myKey As RegistryKey = Registry.CurrentUser.CreateSubKey(ProgramKey(iKey))
                myKey.SetValue(iValueName, iValue)
            End Using
        End Sub

    End Class

End Namespace
