' Stands in for the ADODB library (ADO over the Jet 4.0 OLE DB provider): Connection, Command, Parameters
' and the enums the program uses, handing the work to SQLite through Mono.Data.Sqlite.

Public Enum CommandTypeEnum
    adCmdText = 1
End Enum

Public Enum ParameterDirectionEnum
    adParamInput = 1
End Enum

Public Enum StringFormatEnum
    adClipString = 2
End Enum

Public Enum ObjectStateEnum
    adStateClosed = 0
    adStateOpen = 1
End Enum

''' <summary>An open database file. The Jet SQL sent to Execute is translated by JetSql.</summary>
Public Class Connection
    Public Property ConnectionString As String
    Friend Db As SqliteConnection
    ' Held while open, so that JetEngine.CompactDatabase sees the file is in use (as Jet's lock file does).
    Private m_oLock As FileStream
    Private m_oColumnTypes As New Dictionary(Of String, Dictionary(Of String, String))(StringComparer.OrdinalIgnoreCase)

    Public ReadOnly Property State As ObjectStateEnum
        Get
            Return If(Db Is Nothing, ObjectStateEnum.adStateClosed, ObjectStateEnum.adStateOpen)
        End Get
    End Property

    Public Sub Open()
        Dim strPath As String = DataSource(ConnectionString)
        Db = OpenFile(strPath)
        m_oLock = New FileStream(strPath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
    End Sub

    Public Sub Close()
        If Db Is Nothing Then Exit Sub
        Db.Dispose()
        Db = Nothing
        m_oLock.Dispose()
        m_oLock = Nothing
    End Sub

    Public Function Execute(ByVal CommandText As String, Optional ByRef RecordsAffected As Object = Nothing, Optional ByVal Options As Integer = -1) As Recordset
        Return Run(CommandText, Nothing, RecordsAffected)
    End Function

    Public Sub BeginTrans()
        Run("BEGIN", Nothing, Nothing)
    End Sub

    Public Sub CommitTrans()
        Run("COMMIT", Nothing, Nothing)
    End Sub

    Public Sub RollbackTrans()
        Run("ROLLBACK", Nothing, Nothing)
    End Sub

    ''' <summary>Runs a Jet statement; returns the rows of a query, or a closed Recordset and the rows changed.</summary>
    Friend Function Run(ByVal strSql As String, ByVal aParams As List(Of Object), ByRef RecordsAffected As Object) As Recordset
        Dim oRs As New Recordset
        Dim lCount As Integer = 0
        If Db Is Nothing Then Throw AdoError(3704, "Operation is not allowed when the object is closed.")
        For Each strStatement As String In JetSql.Translate(strSql, Me)
            If JetSql.IsQuery(strStatement) Then
                oRs.Load(Me, strStatement, aParams)
            Else
                Using oCmd As SqliteCommand = NewCommand(strStatement, aParams)
                    Try
                        lCount += oCmd.ExecuteNonQuery()
                    Catch ex As Exception
                        Throw JetError(ex)
                    End Try
                End Using
                If strStatement.TrimStart().StartsWith("ALTER", StringComparison.OrdinalIgnoreCase) Then m_oColumnTypes.Clear()
            End If
        Next
        RecordsAffected = lCount
        Return oRs
    End Function

    Friend Function NewCommand(ByVal strSql As String, ByVal aParams As List(Of Object)) As SqliteCommand
        Dim oCmd As New SqliteCommand(strSql, Db)
        If aParams IsNot Nothing Then
            For Each oValue As Object In aParams
                oCmd.Parameters.Add(New SqliteParameter With {.Value = oValue})
            Next
        End If
        Return oCmd
    End Function

    ''' <summary>The declared SQLite type of a column ("" when unknown), from PRAGMA table_info.</summary>
    Friend Function ColumnType(ByVal strTable As String, ByVal strColumn As String) As String
        Dim oTypes As Dictionary(Of String, String) = Nothing
        If Not m_oColumnTypes.TryGetValue(strTable, oTypes) Then
            oTypes = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Using oCmd As New SqliteCommand("PRAGMA table_info('" & Replace(strTable, "'", "''") & "')", Db), oReader As SqliteDataReader = oCmd.ExecuteReader()
                Do While oReader.Read()
                    oTypes(CStr(oReader("name"))) = CStr(oReader("type"))
                Loop
            End Using
            m_oColumnTypes(strTable) = oTypes
        End If
        Dim strType As String = ""
        oTypes.TryGetValue(strColumn, strType)
        Return strType
    End Function

    ''' <summary>Opens a SQLite file, which must exist, with the program's SQL functions.</summary>
    Friend Shared Function OpenFile(ByVal strPath As String) As SqliteConnection
        SqlFunctions.Register()
        Dim oDb As New SqliteConnection("Data Source=" & strPath & ";FailIfMissing=True")
        Try
            oDb.Open()
            ' Each statement commits on its own, so without this an import of many rows would wait
            ' on the disk for every row.
            Using oCmd As New SqliteCommand("PRAGMA synchronous=OFF", oDb)
                oCmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            oDb.Dispose()
            Throw JetError(ex)
        End Try
        Return oDb
    End Function

    ''' <summary>The file named by "Data Source=" in a Jet connection string, with / for \.</summary>
    Friend Shared Function DataSource(ByVal strConnect As String) As String
        For Each strPart As String In Split(strConnect, ";")
            Dim lEq As Integer = InStr(strPart, "=")
            If lEq > 0 AndAlso Trim(Left(strPart, lEq - 1)).Equals("Data Source", StringComparison.OrdinalIgnoreCase) Then
                Return Replace(Trim(Mid(strPart, lEq + 1)), "\", "/")
            End If
        Next
        Return ""
    End Function

    ''' <summary>An engine error as ADO raises it: Jet's HRESULT, so the program's Err.Number tests work.</summary>
    Friend Shared Function JetError(ByVal ex As Exception) As Exception
        Dim lNum As Integer = &H80004005
        Dim strMsg As String = ex.Message
        Dim oSql As SqliteException = TryCast(ex, SqliteException)
        If oSql IsNot Nothing Then
            Select Case CInt(oSql.ErrorCode)
                Case 19     ' constraint
                    strMsg = "The changes you requested to the table were not successful because they would create duplicate values in the index, primary key, or relationship. (" & ex.Message & ")"
                Case 1      ' SQL error: syntax, unknown column or table, unless the query is too complex
                    If InStr(ex.Message, "too many", CompareMethod.Text) = 0 AndAlso InStr(ex.Message, "too large", CompareMethod.Text) = 0 Then lNum = &H80040E14
            End Select
        End If
        Dim oErr As New COMException(strMsg, lNum)
        oErr.Source = "ADODB.Connection"
        Return oErr
    End Function

    ''' <summary>An ADO error such as 3021 (no current record) or 3704 (object closed).</summary>
    Friend Shared Function AdoError(ByVal lNum As Integer, ByVal strMsg As String) As Exception
        Dim oErr As New COMException(strMsg, &H800A0000 Or lNum)
        oErr.Source = "ADODB.Recordset"
        Return oErr
    End Function
End Class

''' <summary>A statement with ? parameters bound in the order appended.</summary>
Public Class Command
    Public Property ActiveConnection As Connection
    Public Property CommandType As CommandTypeEnum = CommandTypeEnum.adCmdText
    Public Property CommandText As String
    Public ReadOnly Property Parameters As New Parameters

    Public Function CreateParameter(Optional ByVal Name As String = "", Optional ByVal Type As ADOX.DataTypeEnum = 0, Optional ByVal Direction As ParameterDirectionEnum = ParameterDirectionEnum.adParamInput, Optional ByVal Size As Integer = 0, Optional ByVal Value As Object = Nothing) As Parameter
        Return New Parameter With {.Name = Name, .Type = Type, .Value = Value}
    End Function

    Public Function Execute() As Recordset
        Dim aValues As New List(Of Object)
        For Each oParam As Parameter In Parameters.Items
            aValues.Add(If(oParam.Type = ADOX.DataTypeEnum.adDouble, CDbl(oParam.Value), oParam.Value))
        Next
        Return ActiveConnection.Run(CommandText, aValues, Nothing)
    End Function
End Class

Public Class Parameters
    Friend ReadOnly Items As New List(Of Parameter)

    Public Sub Append(ByVal oParam As Parameter)
        Items.Add(oParam)
    End Sub
End Class

Public Class Parameter
    Public Property Name As String
    Public Property Type As ADOX.DataTypeEnum
    Public Property Value As Object
End Class
