Imports System.IO

' Folders the program writes its log and configuration files to.
Friend Module DirectoryLocator
    Public Function WorkingDir() As String
        Return Environment.CurrentDirectory
    End Function

    Public Function GetConfigFilesPath() As String
        Dim dir As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), Application.ProductName)
        Directory.CreateDirectory(dir)
        Return dir
    End Function
End Module
