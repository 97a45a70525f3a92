' Stands in for OleDbDataAdapter.Fill(DataTable, Recordset), which copies an ADO recordset into a
' DataTable (Mono's OleDb does not implement it).

''' <summary>Fills a DataTable from a Recordset.</summary>
Public Class RecordsetAdapter
    ''' <summary>Adds the rows from the current one to the end, with columns typed by their values;
    ''' the recordset stays open, at EOF. Returns the number of rows added.</summary>
    Public Function Fill(ByVal dataTable As DataTable, ByVal ADODBRecordSet As Recordset) As Integer
        Dim oRs As Recordset = ADODBRecordSet
        Dim lFirst As Integer = oRs.Position
        For c As Integer = 0 To oRs.Names.Count - 1
            If Not dataTable.Columns.Contains(oRs.Names(c)) Then
                Dim oType As Type = GetType(String)
                For r As Integer = lFirst To oRs.Rows.Count - 1
                    If Not IsDBNull(oRs.Rows(r)(c)) Then oType = oRs.Rows(r)(c).GetType() : Exit For
                Next
                dataTable.Columns.Add(oRs.Names(c), oType)
            End If
        Next
        Do While Not oRs.EOF
            Dim oRow As DataRow = dataTable.NewRow()
            For c As Integer = 0 To oRs.Names.Count - 1
                oRow(oRs.Names(c)) = oRs.Rows(oRs.Position)(c)
            Next
            dataTable.Rows.Add(oRow)
            oRs.MoveNext()
        Loop
        Return oRs.Position - lFirst
    End Function
End Class
