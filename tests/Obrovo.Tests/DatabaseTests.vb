''' <summary>CDatabase on obrovo.mdb beside the program: import, invoices, profiles, file layouts, reports, upgrade and compaction.</summary>
Public Class DatabaseTests
    Private Const SortBy As String = "AcctNo, FleetID, eTagSerial, LPN"

    ''' <summary>The database file the program opens.</summary>
    Private Shared Function DbFile() As String
        Return (GetAppPath() & "obrovo.mdb").Replace("\", "/")
    End Function

    ''' <summary>Makes a fresh obrovo.mdb beside the program from obrovo.sql plus any further SQL, and opens it as g_oDB, as Sub Main does.</summary>
    Friend Shared Function FreshDatabase(Optional ByVal strMoreSql As String = "", Optional ByVal bOpen As Boolean = True) As CDatabase
        Dim strDir As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(strDir, "Obrovo/src/obrovo.sql"))
            strDir = Path.GetDirectoryName(strDir.TrimEnd("/"c))
        Loop
        For Each strFile As String In {DbFile(), DbFile() & "-journal"}
            If File.Exists(strFile) Then File.Delete(strFile)
        Next
        Dim oStart As New Diagnostics.ProcessStartInfo("sqlite3", """" & DbFile() & """") With {.RedirectStandardInput = True, .UseShellExecute = False}
        Using oProcess As Diagnostics.Process = Diagnostics.Process.Start(oStart)
            oProcess.StandardInput.Write(File.ReadAllText(Path.Combine(strDir, "Obrovo/src/obrovo.sql")) & strMoreSql)
            oProcess.StandardInput.Close()
            oProcess.WaitForExit()
        End Using
        g_oDB = New CDatabase
        If bOpen Then g_oDB.Initialise()
        Return g_oDB
    End Function

    ''' <summary>Account A1: tag T1 on invoice INV1 (June 2010), tag T2 on INV2 (July 2010).</summary>
    Private Shared Sub AddSampleInvoices(ByVal oDB As CDatabase)
        Dim lInv1 As Integer = oDB.AddInvoiceDetails("A1", "INV1", "01-Jun-2010 00:00:00", "30-Jun-2010 00:00:00", "inv1.txt")
        Dim lInv2 As Integer = oDB.AddInvoiceDetails("A1", "INV2", "01-Jul-2010 00:00:00", "31-Jul-2010 00:00:00", "inv2.txt")
        Dim lT1 As Integer = oDB.AddETagDetails("A1", "T1", "ABC", "NSW", "F1")
        Dim lT2 As Integer = oDB.AddETagDetails("A1", "T2", "XYZ", "VIC", "F2")
        oDB.AddCostDetails(lInv1, lT1, "07-Jun-2010 08:00:00", 2, 0.2, 0, 0, True, "G1", "G2", "07-Jun-2010 08:10:00", "M2") ' Monday morning
        oDB.AddCostDetails(lInv1, lT1, "07-Jun-2010 20:00:00", 3, 0.3, 0, 0, True)     ' Monday evening
        oDB.AddCostDetails(lInv1, lT1, "12-Jun-2010 10:00:00", 4, 0.4, 0, 0, True)     ' Saturday
        oDB.AddCostDetails(lInv1, lT1, "08-Jun-2010 09:00:00", 0, 0, 1.1, 0.1, False)  ' Tuesday, a fee
        oDB.AddCostDetails(lInv2, lT2, "07-Jul-2010 12:00:00", 5.55, 0.55, 0, 0, True) ' Wednesday
    End Sub

    ''' <summary>Builds a report's SQL as FMain does (business hours Monday to Friday 06:00 to 18:00) and runs it.</summary>
    Private Shared Function Report(ByVal oDB As CDatabase, ByVal enuType As enuReportType, Optional ByVal strFrom As String = "01/06/2010", Optional ByVal strTo As String = "30/06/2010", Optional ByVal bByInvoice As Boolean = False, Optional ByVal strInvFrom As String = "", Optional ByVal strInvTo As String = "", Optional ByVal strAdvBusDays As String = "", Optional ByVal strAdvNonBusDays As String = "") As ADODB.Recordset
        oDB.CreateReportSQL(enuType, strFrom, strTo, "", "", "", "", SortBy, bByInvoice, strInvFrom, strInvTo, "2,3,4,5,6", "06:00", "18:00", strAdvBusDays, strAdvNonBusDays)
        Return oDB.CreateCurrentReport()
    End Function

    ''' <summary>The values of the named fields in the current row, joined by "|".</summary>
    Private Shared Function Row(ByVal oRS As ADODB.Recordset, ParamArray aNames() As String) As String
        Return String.Join("|", aNames.Select(Function(s) CStr(oRS.Fields(s).Value)))
    End Function

    ''' <summary>A tag stored again (in any case) gives its first ID; a repeated cost line is skipped.</summary>
    <Fact>
    Public Sub ImportStoresEachTagAndCostLineOnce()
        Dim oDB As CDatabase = FreshDatabase()
        Dim lInv As Integer = oDB.AddInvoiceDetails("A1", "INV1", "01-Jun-2010 00:00:00", "30-Jun-2010 00:00:00", "inv1.txt")
        Dim lTag As Integer = oDB.AddETagDetails("A1", "T1", "ABC", "NSW", "F1")
        Assert.Equal(lTag, oDB.AddETagDetails("a1", "t1", "abc", "nsw", "f1"))
        Assert.Equal(lTag + 1, oDB.AddETagDetails("A1", "T1", "ABC", "NSW", ""))
        oDB.AddCostDetails(lInv, lTag, "07-Jun-2010 08:00:00", 2, 0.2, 0, 0, True)
        oDB.AddCostDetails(lInv, lTag, "07-Jun-2010 08:00:00", 2, 0.2, 0, 0, True)
        oDB.AddCostDetails(lInv, lTag, "07-Jun-2010 08:00:00", 0, 0, 1, 0.1, False)
        Assert.Equal(1, oDB.GetInvoiceTripCount(lInv))
        Assert.Equal(1, oDB.GetInvoiceFeeCount(lInv))
    End Sub

    ''' <summary>An added invoice is found by account and dates; removing it takes its costs and the tags no other invoice uses.</summary>
    <Fact>
    Public Sub InvoiceIsFoundAndRemovedWithItsOrphanTags()
        Dim oDB As CDatabase = FreshDatabase()
        AddSampleInvoices(oDB)
        Dim lInvID As Integer = -1
        Assert.True(oDB.IsInvoiceLoaded("a1", "01-Jun-2010 00:00:00", "30-Jun-2010 00:00:00", lInvID))
        Assert.Equal(0, lInvID)
        Assert.False(oDB.IsInvoiceLoaded("A1", "01-Jun-2010 00:00:00", "29-Jun-2010 00:00:00", lInvID))
        Assert.Equal(3, oDB.GetInvoiceTripCount(0))

        oDB.RemoveInvoiceDetails(0)
        Assert.False(oDB.IsInvoiceLoaded("A1", "01-Jun-2010 00:00:00", "30-Jun-2010 00:00:00", lInvID))
        Assert.Equal(0, oDB.GetInvoiceTripCount(0))
        Dim oRS As ADODB.Recordset = oDB.SelectIDs(enuIDType.enuETag)
        Assert.Equal("T2", oRS.Fields(0).Value)
        oRS.MoveNext()
        Assert.True(oRS.EOF)
        Assert.True(oDB.IsInvoiceLoaded("A1", "01-Jul-2010 00:00:00", "31-Jul-2010 00:00:00", lInvID))
    End Sub

    ''' <summary>A profile with its own business hours is added, read, updated, renamed and deleted with its hours; the Default profile keeps its hours.</summary>
    <Fact>
    Public Sub ProfileLivesAndDiesWithItsBusinessHours()
        Dim oDB As CDatabase = FreshDatabase()
        Dim oProfile As New CProfile With {.strProfileDesc = "Fleet", .lRptType = 3, .strAcctIDs = "A1", .strDateFrom = "01/06/2010", .strDateTo = "30/06/2010"}
        oProfile.lBusHoursID = oDB.AddBusHours("1,5,07:00,17:00", "", "")
        Dim lID As Integer = oDB.AddProfile(oProfile)
        Assert.Equal(1, lID)
        Dim oRead As New CProfile
        oRead.ReadProfile(lID)
        Assert.Equal("Fleet|3|A1|01/06/2010|0", String.Join("|", oRead.strProfileDesc, oRead.lRptType, oRead.strAcctIDs, oRead.strDateFrom, oRead.lRangeOption))
        Assert.Equal("1,5,07:00,17:00", oDB.GetBusinessHours(lID, CDatabase.enuBusHoursType.ebhStdBusHours))

        oRead.strAcctIDs = "A2"
        oDB.UpdateProfile(oRead)
        oDB.UpdateBusHours(lID, "2,4,08:00,16:00", "", "")
        oDB.UpdateProfileName(lID, "Renamed")
        oRead.ReadProfile(lID)
        Assert.Equal("Renamed|A2", oRead.strProfileDesc & "|" & oRead.strAcctIDs)
        Assert.Equal("2,4,08:00,16:00", oDB.GetBusinessHours(lID, CDatabase.enuBusHoursType.ebhStdBusHours))

        oDB.DeleteProfile(lID)
        Assert.True(oDB.ReadProfile(lID).EOF)
        Assert.Equal(1, oDB.AddBusHours("", "", ""))
        Assert.Equal("1,5,06:00,18:00", oDB.GetBusinessHours(0, CDatabase.enuBusHoursType.ebhStdBusHours))
    End Sub

    ''' <summary>A file uses the newest layout at or below its version, or the oldest above it when there is none.</summary>
    <Fact>
    Public Sub FieldPositionsComeFromTheLayoutOfTheFileVersion()
        Dim oDB As CDatabase = FreshDatabase()
        Assert.True(oDB.AddFileFormat("MIH004", "2.0", "Cost", "13"))
        Dim aLine As Object = Split("MIH004,f1,f2,f3,f4,f5,f6,f7,f8,f9,f10,f11,f12,f13", ",")
        oDB.PrepareFieldLocations(1.5)
        Assert.Equal("f11|f4|f4", oDB.GetFileField(aLine, CDatabase.enuFieldRef.efrTRIP_Cost) & "|" & oDB.GetFileField(aLine, CDatabase.enuFieldRef.efrTRIP_GantryStart) & "|" & oDB.GetFileField(aLine, CDatabase.enuFieldRef.efrFILE_FieldPos))
        oDB.PrepareFieldLocations(2.5)
        Assert.Equal("f13", oDB.GetFileField(aLine, CDatabase.enuFieldRef.efrTRIP_Cost))
        oDB.PrepareFieldLocations(0.5)
        Assert.Equal("f11", oDB.GetFileField(aLine, CDatabase.enuFieldRef.efrTRIP_Cost))
    End Sub

    ''' <summary>Summary, Weekday and Business Hours (basic and advanced) totals, and the detailed reports' rows, for June 2010.</summary>
    <Fact>
    Public Sub ReportsSumAndListTheCosts()
        Dim oDB As CDatabase = FreshDatabase()
        AddSampleInvoices(oDB)
        Dim oRS As ADODB.Recordset = Report(oDB, enuReportType.enuSummary)
        Assert.Equal("T1|3|$9.00|$1.10|$10.10|$1.00", Row(oRS, "eTagSerial", "Trips", "Tolls", "Fees", "Total", "GST"))
        oRS.MoveNext()
        Assert.True(oRS.EOF)
        Assert.Equal(1, oDB.GetReportRecordCount())

        oRS = Report(oDB, enuReportType.enuWeekday)
        Assert.Equal("2010|Jun|2|$5.00|0|$1.10|1|$4.00|3|$10.10|$1.00", Row(oRS, "Year", "Month", "MonTrips", "MonTolls", "TueTrips", "TueFees", "SatTrips", "SatTolls", "TotalTrips", "GrandTotal", "TotalGST"))

        oRS = Report(oDB, enuReportType.enuBusHours)
        Assert.Equal("1|$2.00|$1.10|$0.30|2|$7.00|3|$10.10|$1.00", Row(oRS, "BusinessTrips", "BusinessTolls", "BusinessFees", "BusinessGST", "NonBusinessTrips", "NonBusinessTolls", "TotalTrips", "GrandTotal", "TotalGST"))

        ' Monday to Friday from 07:00 for 11 hours; Tuesday 8 June is a non-business day.
        oRS = Report(oDB, enuReportType.enuBusHoursAdv, strAdvBusDays:="0|1,07:00,11|1,07:00,11|1,07:00,11|1,07:00,11|1,07:00,11|0|", strAdvNonBusDays:="08/06/2010")
        Assert.Equal("INV1|1|$2.00|$0.00|2|$7.00|$1.10|$10.10", Row(oRS, "InvoiceNo", "BusinessTrips", "BusinessTolls", "BusinessFees", "NonBusinessTrips", "NonBusinessTolls", "NonBusinessFees", "GrandTotal"))

        oRS = Report(oDB, enuReportType.enuBusHoursDetailed)
        Assert.Equal("INV1|M2|2010/06/07|08:00|2010/06/07|08:10|$2.00|1", Row(oRS, "InvoiceNo", "TollRoad", "Expr1000", "StartTime", "Expr1001", "EndTime", "Tolls", "IsBH"))
        Assert.Equal(4, oDB.GetReportRecordCount())
        oRS = Report(oDB, enuReportType.enuBusHoursDetailed_NBH)
        Assert.Equal("2010/06/07|20:00", Row(oRS, "Expr1000", "StartTime"))
        oRS.MoveNext()
        Assert.Equal("2010/06/12|10:00", Row(oRS, "Expr1000", "StartTime"))
        oRS = Report(oDB, enuReportType.enuWeekdayDetailed)
        Assert.Equal(4, oDB.GetReportRecordCount())
        oRS = Report(oDB, enuReportType.enuBusHoursAdvDetailed_BH, strAdvBusDays:="0|1,07:00,11|1,07:00,11|1,07:00,11|1,07:00,11|1,07:00,11|0|", strAdvNonBusDays:="08/06/2010")
        Assert.Equal("2010/06/07|08:00|$2.00", Row(oRS, "Expr1000", "StartTime", "Tolls"))
        oRS.MoveNext()
        Assert.True(oRS.EOF)
    End Sub

    ''' <summary>A report covers the costs in its date range, or those of its invoice range (numbers with a prefix, or plain numbers) or single invoice; detailed rows run in date order across months.</summary>
    <Fact>
    Public Sub ReportsFilterByDateRangeOrInvoiceRange()
        Dim oDB As CDatabase = FreshDatabase()
        AddSampleInvoices(oDB)
        Assert.Equal("T2|1|$5.55", Row(Report(oDB, enuReportType.enuSummary, "01/07/2010", "31/07/2010"), "eTagSerial", "Trips", "Total"))
        Assert.Equal("T2|1|$5.55", Row(Report(oDB, enuReportType.enuSummary, "", "", True, "INV2", "INV3"), "eTagSerial", "Trips", "Total"))
        Assert.Equal("T1|3|$10.10", Row(Report(oDB, enuReportType.enuSummary, "", "", True, "inv1", ""), "eTagSerial", "Trips", "Total"))
        Assert.Equal("INV1, INV2", oDB.GetTripInvoices("INV0", "INV9"))
        Assert.Equal("01/06/2010 to 31/07/2010", oDB.GetTripDateRangeFromInvoice("INV1", "INV2"))

        ' A detailed report over two months lists each tag's trips in date order.
        oDB.AddCostDetails(oDB.AddInvoiceDetails("A1", "INV3", "01-Jul-2010 00:00:00", "31-Jul-2010 00:00:00", "inv3.txt"), oDB.AddETagDetails("A1", "T1", "ABC", "NSW", "F1"), "03-Jul-2010 10:00:00", 1, 0.1, 0, 0, True)
        Dim oRS As ADODB.Recordset = Report(oDB, enuReportType.enuWeekdayDetailed, "01/06/2010", "31/07/2010")
        Dim aDates As New List(Of String)
        Do Until oRS.EOF
            aDates.Add(Row(oRS, "eTagSerial", "Expr1000"))
            oRS.MoveNext()
        Loop
        Assert.Equal({"T1|2010/06/07", "T1|2010/06/07", "T1|2010/06/08", "T1|2010/06/12", "T1|2010/07/03", "T2|2010/07/07"}, aDates)

        ' Numeric invoice numbers are a numeric range for the report's accounts too.
        oDB.AddInvoiceDetails("A9", "9", "01-Aug-2010 00:00:00", "31-Aug-2010 00:00:00", "inv9.txt")
        oDB.AddInvoiceDetails("A10", "10", "01-Sep-2010 00:00:00", "30-Sep-2010 00:00:00", "inv10.txt")
        Assert.Equal("A10, A9", oDB.GetTripAccountsByInvoice("9", "10", ""))
    End Sub

    ''' <summary>A database from before 2.0 (no SystemSetting) gets the table, the new columns and layout rows; a 2.1.1 one becomes 3.0.0.</summary>
    <Fact>
    Public Sub UpgradeDatabaseBringsOldDatabasesToTheCurrentVersion()
        strApplicationVersion = "3.0.0"
        Dim oDB As CDatabase = FreshDatabase("DROP TABLE SystemSetting; ALTER TABLE Profiles DROP COLUMN RangeOption; ALTER TABLE Profiles DROP COLUMN InvoiceFrom; ALTER TABLE Profiles DROP COLUMN InvoiceTo; " &
            "ALTER TABLE Costs DROP COLUMN EndDate; ALTER TABLE Costs DROP COLUMN GantryStart; ALTER TABLE Costs DROP COLUMN GantryEnd; ALTER TABLE Costs DROP COLUMN TollWay; " &
            "DELETE FROM FileFormat WHERE FieldName IN ('GantryStart', 'GantryEnd', 'EndDate', 'TollWay'); UPDATE FileFormat SET FieldPos = 9 WHERE MIHSection = 'MIH004' AND FieldName = 'Cost'; UPDATE Profiles SET RptOutput = 1;")
        DialogAnswers.Answer(DialogResult.OK)
        Assert.True(oDB.UpgradeDatabase())
        Assert.Contains(DialogAnswers.Seen, Function(s) s.Contains("sucessfully upgraded"))
        Dim oProfile As New CProfile
        oProfile.ReadProfile(0)
        Assert.Equal("2|0|", oProfile.lRptOutput & "|" & oProfile.lRangeOption & "|" & oProfile.strInvoiceFrom)
        AddSampleInvoices(oDB)
        Assert.Equal("INV1|M2|2010/06/07", Row(Report(oDB, enuReportType.enuWeekdayDetailed), "InvoiceNo", "TollRoad", "Expr1000"))
        Dim aLine As Object = Split("MIH004,f1,f2,f3,f4,f5,f6,f7,f8,f9,f10,f11", ",")
        oDB.PrepareFieldLocations(1)
        Assert.Equal("f11|f4", oDB.GetFileField(aLine, CDatabase.enuFieldRef.efrTRIP_Cost) & "|" & oDB.GetFileField(aLine, CDatabase.enuFieldRef.efrTRIP_GantryStart))
        Assert.True(oDB.UpgradeDatabase())

        oDB = FreshDatabase("UPDATE SystemSetting SET SystemSettingValue = '2.1.1';")
        Assert.True(oDB.UpgradeDatabase())
        oDB = New CDatabase
        oDB.Initialise()
        DialogAnswers.Answer(DialogResult.OK)
        Assert.True(oDB.UpgradeDatabase())
        Assert.Empty(DialogAnswers.Seen)
    End Sub

    ''' <summary>CompactDB rewrites the closed database with its data, and refuses while a connection has it open.</summary>
    <Fact>
    Public Sub CompactDBRefusesWhileTheDatabaseIsOpen()
        Dim oDB As CDatabase = FreshDatabase(bOpen:=False)
        Assert.True(oDB.CompactDB(DbFile(), DbFile()))
        oDB.Initialise()
        Assert.False(New CDatabase().CompactDB(DbFile(), DbFile()))
        Dim oProfile As New CProfile
        oProfile.ReadProfile(0)
        Assert.Equal("Default Profile", oProfile.strProfileDesc)
        Assert.False(File.Exists(DbFile() & ".tmp"))
    End Sub
End Class
