' Stands in for JRO (Microsoft Jet and Replication Objects): JetEngine.CompactDatabase over SQLite.

Namespace Global.JRO

    Public Class JetEngine
        ''' <summary>Writes a compacted copy of the source database to the destination file. As with Jet,
        ''' it fails while any connection has the source open, and when the destination exists.</summary>
        Public Sub CompactDatabase(ByVal SourceConnection As String, ByVal Destconnection As String)
            Dim strSource As String = ADODB.Connection.DataSource(SourceConnection)
            Dim strDest As String = ADODB.Connection.DataSource(Destconnection)
            If File.Exists(strDest) Then Throw New COMException("Database '" & strDest & "' already exists.", &H80004005)
            Try
                ' Open connections each hold the file; this fails while any of them is open.
                Using New FileStream(strSource, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
                End Using
            Catch ex As IOException
                Throw New COMException("The database '" & strSource & "' is in use: it is opened by another connection.", &H80004005)
            End Try
            Using oDb As SqliteConnection = ADODB.Connection.OpenFile(strSource), oCmd As New SqliteCommand("VACUUM INTO '" & Replace(strDest, "'", "''") & "'", oDb)
                Try
                    oCmd.ExecuteNonQuery()
                Catch ex As Exception
                    Throw ADODB.Connection.JetError(ex)
                End Try
            End Using
        End Sub
    End Class
End Namespace
