Imports System.IO

Namespace Global.com.sap.bi.et.common

    ''' <summary>
    ''' The folders the program keeps its files in.
    ''' </summary>
    Public Class BExFileServices

        ''' <summary>
        ''' The user's own data folder of the program, created when missing, ending with a separator.
        ''' </summary>
        Public Shared Function GetStableUserDirectory() As String
            Dim myDir As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), Application.ProductName)
            Directory.CreateDirectory(myDir)
            Return myDir & Path.DirectorySeparatorChar
        End Function

        ''' <summary>
        ''' The folder of the program's entry assembly, ending with a separator. An application
        ''' domain that a host made has no entry assembly; its base folder stands for it.
        ''' </summary>
        Public Shared Function GetEntryAssemblyDirectory() As String
            Dim myEntry As Reflection.Assembly = Reflection.Assembly.GetEntryAssembly()
            Dim myDir As String = AppDomain.CurrentDomain.BaseDirectory
            If myEntry IsNot Nothing Then myDir = Path.GetDirectoryName(myEntry.Location)
            Return myDir.TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
        End Function

        ''' <summary>
        ''' The full path of the folder that holds the file.
        ''' </summary>
        Public Shared Function ExtractPathFull(ByVal iFile As String) As String
            Return Path.GetDirectoryName(Path.GetFullPath(iFile))
        End Function

    End Class

End Namespace
