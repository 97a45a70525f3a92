' Stands in for ADOX (Microsoft ADO Ext. for DDL and Security): the Catalog's tables of a connection, their
' columns, and the column property "Default".

Namespace Global.ADOX

    Public Enum DataTypeEnum
        adDouble = 5
        adVarWChar = 202
    End Enum

    <ProgId("ADOX.Catalog"), ComVisible(True)>
    Public Class Catalog
        Public Property ActiveConnection As ADODB.Connection

        ''' <summary>The user tables of the database, each of Type "TABLE".</summary>
        Public ReadOnly Property Tables As Tables
            Get
                Dim oTables As New Tables
                Dim oRs As ADODB.Recordset = ActiveConnection.Run("SELECT name FROM sqlite_master WHERE type='table'", Nothing, Nothing)
                Do While Not oRs.EOF
                    If Not CStr(oRs.Fields("name").Value).StartsWith("sqlite_") Then
                        oTables.Items.Add(New Table With {.Name = CStr(oRs.Fields("name").Value), .Connection = ActiveConnection})
                    End If
                    oRs.MoveNext()
                Loop
                Return oTables
            End Get
        End Property
    End Class

    Public Class Tables
        Friend ReadOnly Items As New List(Of Table)

        Default Public ReadOnly Property Item(ByVal Index As Object) As Table
            Get
                ' A name that matches no table gives Nothing here, where ADOX raises error 3265
                ' (item cannot be found in the collection).
                If TypeOf Index Is String Then Return Items.Find(Function(t) String.Equals(t.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                Return Items(CInt(Index))
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of Table)
            Return Items.GetEnumerator()
        End Function
    End Class

    Public Class Table
        Public Property Name As String
        Public ReadOnly Property Type As String = "TABLE"
        Friend Connection As ADODB.Connection

        Public ReadOnly Property Columns(ByVal Name As String) As Column
            Get
                ' Any name gives a new Column without checking that the table has it, where ADOX
                ' raises item-not-found at once. This stub raises that error only when a Default
                ' is set.
                Return New Column With {.Name = Name, .Table = Me}
            End Get
        End Property
    End Class

    Public Class Column
        Public Property Name As String
        Friend Table As Table

        Public ReadOnly Property Properties(ByVal Name As String) As [Property]
            Get
                Return New [Property] With {.Name = Name, .Column = Me}
            End Get
        End Property
    End Class

    ''' <summary>A column property; setting "Default" changes the column's default in the stored table
    ''' definition (SQLite keeps defaults only there; the rows on disk do not change).</summary>
    Public Class [Property]
        Public Property Name As String
        Friend Column As Column

        ''' <summary>
        ''' This property is write-only here, where an ADOX property's Value can also be read. Any
        ''' property other than "Default" throws NotSupportedException.
        ''' </summary>
        Public WriteOnly Property Value As Object
            Set(ByVal oValue As Object)
                If Not String.Equals(Name, "Default", StringComparison.OrdinalIgnoreCase) Then Throw New NotSupportedException(Name)
                Dim oConn As ADODB.Connection = Column.Table.Connection
                Dim strTable As String = Column.Table.Name
                Dim oRs As ADODB.Recordset = oConn.Run("SELECT sql FROM sqlite_master WHERE type='table' AND name='" & strTable & "'", Nothing, Nothing)
                Dim strSql As String = CStr(oRs.Fields(0).Value)
                Dim strLiteral As String = If(IsNumeric(oValue), CStr(oValue), "'" & Replace(CStr(oValue), "'", "''") & "'")
                ' The column's definition runs from its name to the next comma or closing bracket outside brackets.
                Dim oMatch As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(strSql, "([(,]\s*[\[""]?" & Column.Name & "[\]""]?\s)((?:\([^)]*\)|[^,()])*)", Text.RegularExpressions.RegexOptions.IgnoreCase)
                If Not oMatch.Success Then Throw New COMException("Item cannot be found in the collection: " & Column.Name, &H800A0CC1)
                Dim strDef As String = Text.RegularExpressions.Regex.Replace(oMatch.Groups(2).Value, "\s+DEFAULT\s+('[^']*'|\S+)", "", Text.RegularExpressions.RegexOptions.IgnoreCase).TrimEnd() & " DEFAULT " & strLiteral
                strSql = strSql.Substring(0, oMatch.Groups(2).Index) & strDef & strSql.Substring(oMatch.Groups(2).Index + oMatch.Groups(2).Length)
                Dim lVersion As Long = CLng(oConn.Run("PRAGMA schema_version", Nothing, Nothing).Fields(0).Value)
                oConn.Run("PRAGMA writable_schema=ON", Nothing, Nothing)
                oConn.Run("UPDATE sqlite_master SET sql='" & Replace(strSql, "'", "''") & "' WHERE type='table' AND name='" & strTable & "'", Nothing, Nothing)
                oConn.Run("PRAGMA schema_version=" & (lVersion + 1), Nothing, Nothing)
                oConn.Run("PRAGMA writable_schema=OFF", Nothing, Nothing)
            End Set
        End Property
    End Class
End Namespace
