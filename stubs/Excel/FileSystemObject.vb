' Stands in for IWshRuntimeLibrary (Windows Script Host object model): FileSystemObject.GetFile
' and File.Size over System.IO, and the WshShell type the program names.
Namespace Global.IWshRuntimeLibrary

    ''' <summary>Looks up files on disk.</summary>
    Public Class FileSystemObject
        ''' <summary>The file at strPath; a missing file raises error 53.</summary>
        Public Function GetFile(ByVal FilePath As String) As File
            Dim strPath As String = FilePath
            If Path.DirectorySeparatorChar = "/"c Then strPath = strPath.Replace("\", "/")
            If Not IO.File.Exists(strPath) Then Throw New FileNotFoundException("File not found", FilePath)
            Return New File(strPath)
        End Function
    End Class

    ''' <summary>A file found by FileSystemObject.GetFile.</summary>
    Public Class File
        Private ReadOnly m_strPath As String

        Friend Sub New(ByVal strPath As String)
            m_strPath = strPath
        End Sub

        ''' <summary>Length of the file in bytes, read when asked.</summary>
        Public ReadOnly Property Size As Long
            Get
                Return New FileInfo(m_strPath).Length
            End Get
        End Property
    End Class

    ''' <summary>The shell object; the program names the type only.</summary>
    Public Class WshShell
    End Class

End Namespace
