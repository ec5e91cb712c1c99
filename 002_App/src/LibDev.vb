' The program's name and its configuration folder name, as the e-mail template code uses them.
Friend Module LibDev
    Public ReadOnly DirName_ConfigFiles As String = IO.Path.DirectorySeparatorChar & "ConfigFiles"
    Public ReadOnly Title_AppName As String = Application.ProductName
End Module
