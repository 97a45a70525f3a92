''' <summary>The typed DataSet obrovoDataSet: its tables and typed rows.</summary>
Public Class DataSetTests

    ''' <summary>A new obrovoDataSet holds its seven tables with their columns; typed rows go in and come back through the generated members.</summary>
    <Fact>
    Public Sub NewDataSetHoldsItsTablesAndTypedRows()
        Dim ds As New obrovoDataSet()
        Dim lChangedID As Integer
        Dim oInvoice As obrovoDataSet.InvoicesRow

        Assert.Equal({"BusHours=7", "Costs=12", "eTagDetails=6", "FileFormat=4", "Invoices=6", "Profiles=16", "SystemSetting=2"},
                     ds.Tables.Cast(Of System.Data.DataTable)().Select(Function(t) t.TableName & "=" & t.Columns.Count))
        Assert.Same(ds.BusHours.AdvNonBusDays4Column, ds.BusHours.Columns("AdvNonBusDays4"))
        Assert.Same(ds.Profiles.InvoiceToColumn, ds.Profiles.Columns("InvoiceTo"))

        ' BusHours: the row event carries the typed row; Item reads it back
        AddHandler ds.BusHours.BusHoursRowChanged, Sub(sender, e) lChangedID = e.Row.BusHoursID
        ds.BusHours.AddBusHoursRow(3, "09:00-17:00", Nothing, Nothing, Nothing, Nothing, Nothing)
        Assert.Equal(3, lChangedID)
        Assert.Equal(1, ds.BusHours.Count)
        Assert.Equal("09:00-17:00", ds.BusHours(0).StdBusHours)
        Assert.True(ds.BusHours(0).IsAdvBusHoursNull())

        ' Invoices: found by its key, typed values, DBNull guarded, the key unique
        ds.Invoices.AddInvoicesRow(5, "A100", "R200", #1/2/2020#, #2/1/2020#, "inv.txt")
        oInvoice = ds.Invoices.FindByInvID(5)
        Assert.Equal("R200", oInvoice.InvRefNo)
        Assert.Equal(#2/1/2020#, oInvoice.InvEndDate)
        oInvoice.SetInvFilenameNull()
        Assert.Throws(Of System.Data.StrongTypingException)(Function() oInvoice.InvFilename)
        Assert.Throws(Of System.Data.ConstraintException)(Sub() ds.Invoices.AddInvoicesRow(5, "A1", "R1", #1/1/2020#, #1/1/2020#, ""))

        ' SystemSetting: found by its name
        ds.SystemSetting.AddSystemSettingRow("DBVersion", "3.0.0")
        Assert.Equal("3.0.0", ds.SystemSetting.FindBySystemSettingName("DBVersion").SystemSettingValue)
    End Sub

End Class
