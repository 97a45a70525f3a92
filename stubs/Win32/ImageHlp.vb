' Stands in for the IMAGEHLP function MakeSureDirectoryPathExists.
Public Module ImageHlp

    ''' <summary>
    ''' Creates every missing folder of DirPath up to its last "\" (what follows it is taken for a
    ''' file name); non-zero on success.
    ''' </summary>
    Public Function MakeSureDirectoryPathExists(ByVal DirPath As String) As Integer
        Dim strPath As String = LocalPath(DirPath)
        Try
            Directory.CreateDirectory(strPath.Substring(0, strPath.LastIndexOf(Path.DirectorySeparatorChar) + 1))
            MakeSureDirectoryPathExists = 1
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is ArgumentException
            MakeSureDirectoryPathExists = 0
        End Try
    End Function
End Module
