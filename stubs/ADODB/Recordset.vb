' Stands in for the ADODB library's Recordset, Fields and Field: the rows of a query, read in full when
' the query runs, with values typed as Jet returns them.

Public Class Recordset
    Private m_oConn As Connection
    Private m_strSql As String
    Private m_aParams As List(Of Object)
    Private m_oFields As Fields
    Friend Names As New List(Of String)
    Friend Rows As New List(Of Object())
    Friend Position As Integer
    Private m_bOpen As Boolean

    ''' <summary>Runs the query and reads its rows.</summary>
    Friend Sub Load(ByVal oConn As Connection, ByVal strSql As String, ByVal aParams As List(Of Object))
        m_oConn = oConn : m_strSql = strSql : m_aParams = aParams
        Names.Clear() : Rows.Clear() : Position = 0
        Try
            Using oCmd As SqliteCommand = oConn.NewCommand(strSql, aParams), oReader As SqliteDataReader = oCmd.ExecuteReader()
                Dim lExpr As Integer = 1000
                For i As Integer = 0 To oReader.FieldCount - 1
                    Dim strName As String = oReader.GetName(i)
                    ' Jet names an unnamed expression column Expr1000, Expr1001, ...
                    If Not System.Text.RegularExpressions.Regex.IsMatch(strName, "^\w+$") Then strName = "Expr" & lExpr : lExpr += 1
                    Names.Add(strName)
                Next
                Do While oReader.Read()
                    Dim aRow(oReader.FieldCount - 1) As Object
                    For i As Integer = 0 To aRow.Length - 1
                        aRow(i) = JetValue(oReader.GetValue(i))
                    Next
                    Rows.Add(aRow)
                Loop
            End Using
        Catch ex As Exception
            Throw Connection.JetError(ex)
        End Try
        m_oFields = New Fields(Me)
        m_bOpen = True
    End Sub

    ''' <summary>Dates that come back as text (from MIN, MAX or expressions) are returned as dates.</summary>
    Private Shared Function JetValue(ByVal oValue As Object) As Object
        Dim strValue As String = TryCast(oValue, String)
        ' Any text of this shape becomes a Date, even when it comes from a Text column, where Jet
        ' would return the string.
        If strValue IsNot Nothing AndAlso strValue.Length = 19 AndAlso strValue(4) = "-"c AndAlso strValue(10) = " "c Then
            Dim dtValue As Date
            If Date.TryParseExact(strValue, JetSql.IsoFormat, CultureInfo.InvariantCulture, DateTimeStyles.None, dtValue) Then Return dtValue
        End If
        Return oValue
    End Function

    Public ReadOnly Property State As ObjectStateEnum
        Get
            Return If(m_bOpen, ObjectStateEnum.adStateOpen, ObjectStateEnum.adStateClosed)
        End Get
    End Property

    Public ReadOnly Property EOF As Boolean
        Get
            CheckOpen()
            Return Position >= Rows.Count
        End Get
    End Property

    Public ReadOnly Property BOF As Boolean
        Get
            CheckOpen()
            Return Rows.Count = 0 OrElse Position < 0
        End Get
    End Property

    Public ReadOnly Property Fields As Fields
        Get
            CheckOpen()
            Return m_oFields
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal Index As Object) As Field
        Get
            Return Fields(Index)
        End Get
    End Property

    Public Sub MoveFirst()
        CheckOpen()
        Position = 0
    End Sub

    Public Sub MoveNext()
        If EOF Then Throw NoCurrentRecord()
        Position += 1
    End Sub

    Public Sub Requery()
        CheckOpen()
        Load(m_oConn, m_strSql, m_aParams)
    End Sub

    Public Sub Close()
        ' Closing a recordset that is already closed is allowed here, unlike ADO, which raises
        ' error 3704.
        m_bOpen = False
    End Sub

    ''' <summary>The remaining rows as a (field, row) array; the recordset ends at EOF.</summary>
    Public Function GetRows(Optional ByVal Rows As Integer = -1) As Object(,)
        If EOF Then Throw NoCurrentRecord()
        Dim lCount As Integer = Me.Rows.Count - Position
        If Rows >= 0 AndAlso Rows < lCount Then lCount = Rows
        Dim aValues(Names.Count - 1, lCount - 1) As Object
        For r As Integer = 0 To lCount - 1
            For c As Integer = 0 To Names.Count - 1
                aValues(c, r) = Me.Rows(Position)(c)
            Next
            Position += 1
        Next
        Return aValues
    End Function

    ''' <summary>The remaining rows as text; every row, the last too, ends with the row delimiter.</summary>
    Public Function GetString(Optional ByVal StringFormat As StringFormatEnum = StringFormatEnum.adClipString, Optional ByVal NumRows As Integer = -1, Optional ByVal ColumnDelimeter As String = vbTab, Optional ByVal RowDelimeter As String = vbCr, Optional ByVal NullExpr As String = "") As String
        If EOF Then Throw NoCurrentRecord()
        Dim oText As New System.Text.StringBuilder
        Dim lCount As Integer = 0
        Do While Position < Rows.Count AndAlso (NumRows < 0 OrElse lCount < NumRows)
            For c As Integer = 0 To Names.Count - 1
                If c > 0 Then oText.Append(ColumnDelimeter)
                Dim oValue As Object = Rows(Position)(c)
                oText.Append(If(IsDBNull(oValue), NullExpr, CStr(oValue)))
            Next
            oText.Append(RowDelimeter)
            Position += 1 : lCount += 1
        Loop
        Return oText.ToString()
    End Function

    Private Sub CheckOpen()
        If Not m_bOpen Then Throw Connection.AdoError(3704, "Operation is not allowed when the object is closed.")
    End Sub

    Friend Shared Function NoCurrentRecord() As Exception
        Return Connection.AdoError(3021, "Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.")
    End Function
End Class

Public Class Fields
    Private ReadOnly m_oRs As Recordset
    Private ReadOnly m_aFields As New List(Of Field)

    Friend Sub New(ByVal oRs As Recordset)
        m_oRs = oRs
        For i As Integer = 0 To oRs.Names.Count - 1
            m_aFields.Add(New Field(oRs, i))
        Next
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return m_aFields.Count
        End Get
    End Property

    ''' <summary>A field by position or by name (names compare as Jet does, ignoring case).</summary>
    Default Public ReadOnly Property Item(ByVal Index As Object) As Field
        Get
            If TypeOf Index Is String Then
                Dim i As Integer = m_oRs.Names.FindIndex(Function(s) String.Equals(s, CStr(Index), StringComparison.OrdinalIgnoreCase))
                If i < 0 Then Throw Connection.AdoError(3265, "Item cannot be found in the collection corresponding to the requested name or ordinal.")
                Return m_aFields(i)
            End If
            ' An ordinal out of range throws .NET's ArgumentOutOfRangeException here, where ADO
            ' raises error 3265.
            Return m_aFields(CInt(Index))
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator(Of Field)
        Return m_aFields.GetEnumerator()
    End Function
End Class

Public Class Field
    Private ReadOnly m_oRs As Recordset
    Private ReadOnly m_lIndex As Integer

    Friend Sub New(ByVal oRs As Recordset, ByVal lIndex As Integer)
        m_oRs = oRs : m_lIndex = lIndex
    End Sub

    Public ReadOnly Property Name As String
        Get
            Return m_oRs.Names(m_lIndex)
        End Get
    End Property

    ''' <summary>The value in the current row: DBNull for Null, Date, Decimal (Currency), numbers, text.</summary>
    Public ReadOnly Property Value As Object
        Get
            If m_oRs.EOF Then Throw Recordset.NoCurrentRecord()
            Return m_oRs.Rows(m_oRs.Position)(m_lIndex)
        End Get
    End Property
End Class
