''' <summary>The invoice jobs as a user runs them: the archive prompt at start-up, and Manage Invoices with its Import, Archive and Delete buttons.</summary>
Public Class InvoiceJobsTests

    ''' <summary>A GATe invoice in the shipped version 1.0 layout: one trip, one day pass, one fee.</summary>
    Private Shared Function GateText(Optional ByVal strYear As String = "2024") As String
        Return String.Join(vbCrLf, "MIHHEADER,1.0",
            "MIH005,ACC1001,INV5001,#0101,#0131",
            "MIH004,012345678901,ABC123,NSW,G01,#0105083000,G05,#0105084500,FLEET1,,,5.50,0.50,,,,,M7",
            "MIH009,#0112000000,XYZ789,VIC,15.00,1.50",
            "MIH010,#0110000000,VEHICLE,ABC123 NSW,Account fee,,10.00,1.00",
            "MIH999,END").Replace("#", strYear)
    End Function

    Private Shared ReadOnly Glide As String = String.Join(vbCrLf, "MIH201|INV9001|V1",
        "MIH202|INV9001|||||20240101|20240131",
        "MIH205|INV9001|ACC9001",
        "MIH220|INV9001|TRIP|||||M7||012345678901||||20240105083000|20240105084500|||||5.50|0.50|GANTRY-A|GANTRY-B|ABC123|NSW|FLEET1|||||||Westlink M7",
        "MIH220|INV9001|DAYPASS|||||||||20240112000000||||||||15.00|1.50|||XYZ789|VIC",
        "MIH220|INV9001|FEE||||||VEHICLE|||||20240110000000||||||10.00|1.00|||ABC123|NSW",
        "MIH999|END")

    ''' <summary>Writes invoice files (name, text, name, text...) with CRLF line ends into a fresh temp folder and gives their paths.</summary>
    Private Shared Function SampleFiles(ParamArray aNameText() As String) As String()
        Dim strDir As String = FreshTempPath()
        Directory.CreateDirectory(strDir)
        Dim aPaths As New List(Of String)
        For i As Integer = 0 To aNameText.Length - 1 Step 2
            aPaths.Add(Path.Combine(strDir, aNameText(i)))
            File.WriteAllText(aPaths.Last(), aNameText(i + 1) & vbCrLf)
        Next
        Return aPaths.ToArray()
    End Function

    ''' <summary>Manage Invoices on a fresh database, opened as FMain's Manage Invoices button does, but shown without blocking the test.</summary>
    Private Shared Function OpenManageInvoices() As ManageInvoices
        DatabaseTests.FreshDatabase()
        Dim oForm As New ManageInvoices
        oForm.Initialise(g_oDB.GetInvoices(True))
        oForm.Show()
        Return oForm
    End Function

    ''' <summary>Presses Import and picks the files in the file dialog; further answers go to the message boxes.</summary>
    Private Shared Sub Import(ByVal oForm As ManageInvoices, ByVal aPaths() As String, ParamArray aAnswers() As Object)
        DialogAnswers.Answer(New Object() {If(aPaths.Length = 1, aPaths(0), String.Join(" ", aPaths.Select(Function(s) """" & s & """")))}.Concat(aAnswers).ToArray())
        oForm.cmdImport.PerformClick()
    End Sub

    ''' <summary>The grid's rows as "account|invoice|file" joined by ";", then the record count label.</summary>
    Private Shared Function Grid(ByVal oForm As ManageInvoices) As String
        Return String.Join(";", oForm.grdViewInvoices.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells("AccNumber").Value & "|" & r.Cells("InvNumber").Value & "|" & r.Cells("Fname").Value)) & " / " & oForm.RecordsNumber.Text
    End Function

    ''' <summary>Trips and fees stored for the invoice in the grid row, as "trips/fees".</summary>
    Private Shared Function Costs(ByVal oForm As ManageInvoices, ByVal lRow As Integer) As String
        Dim lInvID As Integer = oForm.grdViewInvoices.Rows(lRow).Cells("ID").Value
        Return g_oDB.GetInvoiceTripCount(lInvID) & "/" & g_oDB.GetInvoiceFeeCount(lInvID)
    End Function

    ''' <summary>At start-up the main form offers to archive invoices older than the previous FBT year; Yes writes them under Archives\AcctNo\ in the 1.8 layout and takes them out of the database.</summary>
    <Fact>
    Public Sub StartUpArchivesInvoicesOlderThanThePreviousFbtYear()
        DatabaseTests.FreshDatabase()
        Dim strArchive As String = (GetAppPath() & "Archives/ACC1001/INV5001_20100131.txt").Replace("\", "/")
        If File.Exists(strArchive) Then File.Delete(strArchive)
        DialogAnswers.Answer(DialogResult.Yes)
        Dim oImport As New FImportFile
        oImport.Initialise(enuImportMode.enuImportFile, SampleFiles("old.txt", GateText("2010"))(0))
        oImport.ShowDialog()
        Using oMain As New FMain
            oMain.Show()
        End Using
        Assert.Contains(DialogAnswers.Seen, Function(s) s.Contains("prior to the previous FBT year"))
        Assert.Contains(DialogAnswers.Seen, Function(s) s.Contains("1 invoice has been archived successfully"))
        Assert.True(g_oDB.GetInvoices().EOF)
        Dim aLines() As String = File.ReadAllLines(strArchive)
        Assert.StartsWith("MIHHEADER,1.8,", aLines(0))
        Assert.StartsWith("MIH005,ACC1001,INV5001,20100101000000,20100131000000,", aLines(1))
        Assert.StartsWith("MIH004,012345678901,ABC123,NSW,G01,20100105083000,G05,20100105084500,FLEET1,,,5.5,0.5,,,,,M7,", aLines(2))

        ' The archive file imports back into the same invoice.
        oImport = New FImportFile
        oImport.Initialise(enuImportMode.enuImportFile, strArchive)
        oImport.ShowDialog()
        Dim lInvID As Integer
        Assert.True(g_oDB.IsInvoiceLoaded("ACC1001", "01-Jan-2010 00:00:00", "31-Jan-2010 00:00:00", lInvID))
        Assert.Equal("2/1", g_oDB.GetInvoiceTripCount(lInvID) & "/" & g_oDB.GetInvoiceFeeCount(lInvID))
    End Sub

    ''' <summary>Manage Invoices lists the imported invoices with their count; FMain's button opens it.</summary>
    <Fact>
    Public Sub ManageInvoicesListsTheImportedInvoices()
        DatabaseTests.FreshDatabase()
        g_oDB.AddInvoiceDetails("A2", "INV2", "01-Jul-2010 00:00:00", "31-Jul-2010 00:00:00", "inv2.txt")
        g_oDB.AddInvoiceDetails("A1", "INV1", "01-Jun-2010 00:00:00", "30-Jun-2010 00:00:00", "inv1.txt")
        Using oMain As New FMain
            DialogAnswers.Answer(DialogResult.Cancel)
            Press(oMain.cmdManageInvoices)
            Assert.Equal({"Obrovo Invoice Manager V4.0.2 - Manage  Invoices"}, DialogAnswers.Seen.Select(Function(s) s.Split("|"c)(0)))
        End Using
        Using oForm As New ManageInvoices
            oForm.Initialise(g_oDB.GetInvoices(True))
            oForm.Show()
            Assert.Equal("A1|INV1|inv1.txt;A2|INV2|inv2.txt / 2 Records", Grid(oForm))
            Assert.Equal("30/06/2010", CDate(oForm.grdViewInvoices.Rows(0).Cells("Edate").Value).ToString("dd/MM/yyyy"))
        End Using
    End Sub

    ''' <summary>Import reads a GLIDe and a GATe file chosen together; a file imported again is removed and re-imported on Yes, and left as it was on No.</summary>
    <Fact>
    Public Sub ImportReadsGlideAndGateFilesAndAsksBeforeReimporting()
        Dim aFiles() As String = SampleFiles("glide.txt", Glide, "gate.txt", GateText())
        Using oForm As ManageInvoices = OpenManageInvoices()
            Import(oForm, aFiles, DialogResult.OK)
            Assert.Contains(DialogAnswers.Seen, Function(s) s.Contains("Successfully imported 2 of the 2 selected files."))
            Assert.Equal("ACC1001|INV5001|gate.txt;ACC9001|INV9001|glide.txt / 2 Records", Grid(oForm))
            Assert.Equal({"2/1", "2/1"}, {Costs(oForm, 0), Costs(oForm, 1)})
            Assert.Equal("ABC123, FLEET1, 012345678901", String.Join(", ", {enuIDType.enuLPN, enuIDType.enuFleetID, enuIDType.enuETag}.Select(Function(t) g_oDB.SelectIDs(t).Fields(0).Value)))
            ' The day passes, which follow a trip, carry no eTag.
            g_oDB.CreateReportSQL(enuReportType.enuSummary, "01/01/2024", "31/01/2024", "", "", "", "", "AcctNo, FleetID, eTagSerial, LPN", False, "", "")
            Dim oRS As ADODB.Recordset = g_oDB.CreateCurrentReport()
            Dim aRows As New List(Of String)
            Do Until oRS.EOF
                aRows.Add(oRS.Fields("AcctNo").Value & "|" & oRS.Fields("eTagSerial").Value & "|" & oRS.Fields("LPN").Value)
                oRS.MoveNext()
            Loop
            Assert.Equal({"ACC1001||XYZ789", "ACC9001||XYZ789"}, aRows.Where(Function(s) s.EndsWith("XYZ789")))

            Import(oForm, {aFiles(1)}, DialogResult.No)
            Assert.Contains(DialogAnswers.Seen, Function(s) s.Contains("has already been imported"))
            Assert.DoesNotContain(DialogAnswers.Seen, Function(s) s.Contains("successfully imported"))
            Import(oForm, {aFiles(1)}, DialogResult.Yes)
            Assert.Contains(DialogAnswers.Seen, Function(s) s.Contains("The selected file was successfully imported."))
            Assert.Equal("ACC1001|INV5001|gate.txt;ACC9001|INV9001|glide.txt / 2 Records", Grid(oForm))
            Assert.Equal("2/1", Costs(oForm, 0))
        End Using
    End Sub

    ''' <summary>A file-format definition file changes the GATe layout, and a later GATe file of that version is read with the new positions.</summary>
    <Fact>
    Public Sub FormatFileSetsThePositionsOfLaterGateFiles()
        Dim aFiles() As String = SampleFiles("format.txt", String.Join(vbCrLf, "FFHEADER,9.0",
            "FF001,MIHHEADER,9.0,FileVer,1", "FF001,MIH005,9.0,AcctNo,2", "FF001,MIH005,9.0,InvNo,1", "FF001,MIH005,9.0,InvStartDate,3", "FF001,MIH005,9.0,InvEndDate,4",
            "FF001,MIH004,9.0,eTag,1", "FF001,MIH004,9.0,CostDate,2", "FF001,MIH004,9.0,Cost,3", "FF001,MIH004,9.0,CostGST,4", "FF001,MIH004,9.0,FleetID,5"),
            "gate9.txt", String.Join(vbCrLf, "MIHHEADER,9.0", "MIH005,INV7001,ACC7001,20240101,20240131", "MIH004,012345678901,20240105083000,5.50,0.50,FLEET9"))
        ' The last line of this file has no line break after it.
        File.WriteAllText(aFiles(1), File.ReadAllText(aFiles(1)).TrimEnd())
        Using oForm As ManageInvoices = OpenManageInvoices()
            Import(oForm, {aFiles(0)}, DialogResult.OK)
            Assert.Contains(DialogAnswers.Seen, Function(s) s.Contains("The selected file was successfully imported."))
            Assert.Equal(" / 0 Records", Grid(oForm))
            Import(oForm, {aFiles(1)}, DialogResult.OK)
            Assert.Equal("ACC7001|INV7001|gate9.txt / 1 Record", Grid(oForm))
            Assert.Equal("1/0", Costs(oForm, 0))
            Assert.Equal("FLEET9", g_oDB.SelectIDs(enuIDType.enuFleetID).Fields(0).Value)
        End Using
    End Sub

    ''' <summary>Archive copies the ticked invoice's source file, imported in this run, to Archives\AcctNo\ as InvNo_EndDate.txt and takes the invoice out of the database; a ticked invoice with no such file stays.</summary>
    <Fact>
    Public Sub ArchiveCopiesTheSourceFileAndRemovesTheInvoice()
        Dim aFiles() As String = SampleFiles("TIM_INV5001.txt", GateText())
        Dim strArchive As String = (GetAppPath() & "Archives/ACC1001/INV5001_20240131.txt").Replace("\", "/")
        If File.Exists(strArchive) Then File.Delete(strArchive)
        Using oForm As ManageInvoices = OpenManageInvoices()
            ' An invoice imported before this run has no source file to copy, so it stays.
            g_oDB.AddInvoiceDetails("A2", "INV2", "01-Jul-2010 00:00:00", "31-Jul-2010 00:00:00", "inv2.txt")
            Import(oForm, aFiles, DialogResult.OK)
            oForm.grdViewInvoices.Rows(0).Cells(0).Value = True
            oForm.grdViewInvoices.Rows(1).Cells(0).Value = True
            DialogAnswers.Answer(DialogResult.Yes)
            oForm.cmdArchive.PerformClick()
            Assert.Contains(DialogAnswers.Seen, Function(s) s.Contains("You have selected to archive 2 invoices."))
            Assert.Contains(DialogAnswers.Seen, Function(s) s.Contains("1 invoice has been archived successfully"))
            Assert.Equal("A2|INV2|inv2.txt / 1 Record", Grid(oForm))
        End Using
        Assert.Equal(File.ReadAllText(aFiles(0)), File.ReadAllText(strArchive))
        Assert.Equal("INV2", g_oDB.GetInvoices().Fields("InvRefNo").Value)
    End Sub

    ''' <summary>Delete removes the ticked invoice from the grid and the database after Yes.</summary>
    <Fact>
    Public Sub DeleteRemovesTheTickedInvoices()
        Dim aFiles() As String = SampleFiles("glide.txt", Glide, "gate.txt", GateText())
        Using oForm As ManageInvoices = OpenManageInvoices()
            Import(oForm, aFiles, DialogResult.OK)
            oForm.grdViewInvoices.Rows(1).Cells(0).Value = True
            DialogAnswers.Answer(DialogResult.Yes)
            oForm.cmdDelete.PerformClick()
            Assert.Contains(DialogAnswers.Seen, Function(s) s.Contains("You have selected to delete 1 invoice."))
            Assert.Equal("ACC1001|INV5001|gate.txt / 1 Record", Grid(oForm))
        End Using
        Dim lInvID As Integer
        Assert.False(g_oDB.IsInvoiceLoaded("ACC9001", "01-Jan-2024 00:00:00", "31-Jan-2024 00:00:00", lInvID))
        Assert.True(g_oDB.IsInvoiceLoaded("ACC1001", "01-Jan-2024 00:00:00", "31-Jan-2024 00:00:00", lInvID))
    End Sub

    ''' <summary>Files that are not invoices, lack the header, the account or the invoice dates are refused with their message, and the remaining files are offered; an empty grid has nothing to archive or delete.</summary>
    <Fact>
    Public Sub ImportRefusesFilesItCannotRead()
        Dim aFiles() As String = SampleFiles("other.txt", "HELLO,WORLD",
            "noheader.txt", "MIH005,ACC1,INV1,20240101,20240131" & vbCrLf & "MIHHEADER,1.0",
            "noaccount.txt", "MIHHEADER,1.0" & vbCrLf & "MIH004,012345678901,ABC123,NSW,G01,20240105083000",
            "nodates.txt", "MIHHEADER,1.0" & vbCrLf & "MIH005,ACC1,INV1,2024,2024")
        Using oForm As ManageInvoices = OpenManageInvoices()
            Import(oForm, aFiles, DialogResult.Yes)
            Dim aExpected() As String = {"file type is not supported", "import the remaining 3 invoices?", "missing the required header information", "import the remaining 2 invoices?", "missing the account details", "import the remaining invoice?", "Unable to import the selected invoice file."}
            Assert.Equal(aExpected, DialogAnswers.Seen.Select(Function(s) aExpected.FirstOrDefault(Function(x) s.Contains(x))).Where(Function(x) x IsNot Nothing))
            Assert.Equal(" / 0 Records", Grid(oForm))

            DialogAnswers.Answer(DialogResult.OK)
            oForm.cmdArchive.PerformClick()
            oForm.cmdDelete.PerformClick()
            Assert.Equal({"|Please import an invoice !||", "|Please import an invoice !||"}, DialogAnswers.Seen)
        End Using
    End Sub

    ''' <summary>Cancel during an import asks to confirm, then offers to remove what was imported so far; Yes to both leaves nothing.</summary>
    <Fact>
    Public Sub CancelRemovesThePartialImport()
        Dim aLines As New List(Of String) From {"MIHHEADER,1.0", "MIH005,ACC1001,INV5001,20240101,20240131"}
        For i As Integer = 0 To 999
            aLines.Add("MIH004,012345678901,ABC123,NSW,G01,20240105" & (100000 + i) & ",G05,,FLEET1,,,1.00,0.10")
        Next
        Dim aFiles() As String = SampleFiles("long.txt", String.Join(vbCrLf, aLines))
        Dim oCancel As New Timer With {.Interval = 10}
        AddHandler oCancel.Tick, Sub()
                                     For Each oImport As FImportFile In Application.OpenForms.OfType(Of FImportFile)().ToList()
                                         oCancel.Stop()
                                         oImport.cmdCancel.PerformClick()
                                     Next
                                 End Sub
        Using oForm As ManageInvoices = OpenManageInvoices()
            oCancel.Start()
            Import(oForm, aFiles, DialogResult.Yes)
            Assert.Contains(DialogAnswers.Seen, Function(s) s.Contains("Are you sure you wish to cancel the data import?"))
            Assert.Contains(DialogAnswers.Seen, Function(s) s.Contains("partially imported invoice details to be removed"))
            Assert.Equal(" / 0 Records", Grid(oForm))
        End Using
        Assert.True(g_oDB.GetInvoices().EOF)
    End Sub
End Class
