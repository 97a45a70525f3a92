Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class CDatabase

    ''' <summary>
    ''' Builds the Jet SQL text for one report type from a profile's filters, stores it in
    ''' mstrCurrentReportSQL and returns it, so that CreateCurrentReport and GetReportRecordCount
    ''' can later run the same text. The report range is either a full-day StartDate window or the
    ''' invoice condition from CreateInvoiceWhere. That range is put ahead of the account, fleet,
    ''' plate and tag filter from ConstructWhereClause and spliced into every branch. Summary,
    ''' business-hours and weekday types sum a derived table joined from Costs, eTagDetails and
    ''' Invoices, while the detailed types list one row per cost. Business-hours types split the
    ''' rows into a business half and a non-business half joined by UNION ALL, using either a simple
    ''' day list and time window or per-weekday windows parsed from strAdvBusDays. Any error is
    ''' caught, tagged with the method name and raised again.
    ''' </summary>
    Function CreateReportSQL(ByVal enuRptType As enuReportType, ByVal strFromDate As String, ByVal strToDate As String, ByVal strAcctIDs As String, ByVal strFleetIDs As String, ByVal strLPNs As String, ByVal streTagSerials As String, ByVal strSortBy As String, ByVal bReportRangeByInvoice As Boolean, ByVal sInvoiceFrom As String, ByVal sInvoiceTo As String, Optional ByVal strBHDayList As String = "2,3,4,5,6", Optional ByVal strBHTimeFrom As String = "06:00", Optional ByVal strBHTimeTo As String = "16:00", Optional ByVal strAdvBusDays As String = "", Optional ByVal strAdvNonBusDays As String = "") As String
        ' Any error jumps to ErrHandler, which saves the error and resumes at ExitProc to raise it
        ' again. The store into mstrCurrentReportSQL comes after the Select, so a failed build
        ' leaves the previous report SQL in place for CreateCurrentReport.
        On Error GoTo ErrHandler

        Dim sDateWhere As String
        Dim sInvoiceWhere As String
        ' Exactly one of the two range texts is filled here. Invoice mode leaves the date text
        ' empty and date mode leaves the invoice text empty, so each case below puts at most one
        ' of them in front of the filter.
        If bReportRangeByInvoice Then
            sInvoiceWhere = CreateInvoiceWhere(sInvoiceFrom, sInvoiceTo)
            sDateWhere = "" 'no dates
        Else
            sInvoiceWhere = "" 'no
            ' Both dates are reformatted as dd-mmm-yyyy inside Jet # date literals. The window
            ' runs from midnight of strFromDate to 11:59:59 PM of strToDate, so both end days
            ' count in full. The closing parenthesis is followed by a space so that strWhere can
            ' be appended directly.
            sDateWhere = "(C.StartDate>=#" & VB6.Format(strFromDate, "dd-mmm-yyyy") & " 12:00:00 AM# AND C.StartDate<=#" & VB6.Format(strToDate, "dd-mmm-yyyy") & " 11:59:59 PM#) " 'matching eventdate
        End If

        Dim strWhere As String
        Dim strSQL As String
        Dim X As Integer
        ' The four lists are trimmed before they are passed on, so blanks around the profile
        ' values do not reach the filter. Whatever ConstructWhereClause returns is placed after
        ' the range condition in every case, so its text becomes part of the SQL exactly as
        ' returned.
        strWhere = ConstructWhereClause(strAcctIDs.Trim, strFleetIDs.Trim, strLPNs.Trim, streTagSerials.Trim)
        ' Each case builds the complete statement in strSQL. An enuReportType value that has no
        ' case here goes to Case Else, which returns Nothing and leaves mstrCurrentReportSQL
        ' unchanged.
        Select Case enuRptType
            Case enuReportType.enuSummary
                ' The range condition gets its own leading AND because strWhere is spliced
                ' straight after the join conditions "C.eTagID = E.eTagID AND I.InvID = C.InvID".
                ' Every case repeats this pair of checks before it uses strWhere, and only one of
                ' the two checks can fire.
                If Len(sDateWhere) > 0 Then
                    strWhere = "AND " & sDateWhere & strWhere
                End If
                If Len(sInvoiceWhere) > 0 Then
                    strWhere = "AND " & sInvoiceWhere & strWhere
                End If
                ' The first column is an empty string, so column positions match the detailed
                ' reports, whose first column is InvoiceNo. Sums become text through Format with a
                ' pattern made of MDIMain.CurrencySymbol followed by 0.00, so Total converts the
                ' formatted Tolls and Fees back with CCur before adding them. For example, Tolls
                ' of 12.50 and Fees of 1.10 give a Total of 13.60.
                strSQL = "SELECT '', AcctNo, eTagSerial, LPN, State, FleetID, SUM(TripCount) AS Trips, " & _
                "Format(SUM(TripCost), """ & MDIMain.CurrencySymbol & "0.00"") AS Tolls, Format(SUM(FeeCost), """ & MDIMain.CurrencySymbol & "0.00"") AS Fees, " & _
                "Format((CCur(Tolls)+CCur(Fees)), """ & MDIMain.CurrencySymbol & "0.00"") AS Total, Format(SUM(FeeGST)+SUM(TripGST), """ & MDIMain.CurrencySymbol & "0.00"") AS GST "
                ' The inner query joins each cost row to its tag and its invoice and is used as a
                ' Jet derived table written as [ ... ]. AS TEMP. Grouping by account, tag, plate,
                ' state and fleet gives one row per tag, and SUM of Is_A_Trip gives that tag's
                ' trip count.
                strSQL = strSQL & "FROM [" & _
                "   SELECT I.InvRefNo, C.InvID, E.AcctNo, E.eTagSerial, E.LPN, E.State, E.FleetID, C.Is_A_Trip as TripCount, C.StartDate AS EventDate,  " & _
                "  C.TripCost, C.FeeCost, C.TripGST, C.FeeGST  " & _
                "  FROM Costs C, eTagDetails E, Invoices I  " & _
                "  WHERE C.eTagID = E.eTagID  " & _
                "  AND I.InvID = C.InvID  " & _
                "  " & strWhere & " " & _
                "  ]. AS TEMP GROUP BY '', AcctNo, eTagSerial, LPN, State, FleetID "
                ' strSortBy is inserted exactly as given, so it has to name columns or aliases
                ' that this outer select exposes.
                strSQL = strSQL & "ORDER BY " & strSortBy
            Case enuReportType.enuBusHours
                If Len(sDateWhere) > 0 Then
                    strWhere = "AND " & sDateWhere & strWhere
                End If
                If Len(sInvoiceWhere) > 0 Then
                    strWhere = "AND " & sInvoiceWhere & strWhere
                End If
                ' The shape matches the summary, with one set of columns for business trips and
                ' one for non-business trips. TotalTrips adds the two trip aliases, and the money
                ' totals re-add the formatted aliases through CCur, as the summary's Total does.
                strSQL = "SELECT '' AS InvoiceNo, AcctNo, eTagSerial, LPN, State, FleetID, SUM(BusTripCount) AS BusinessTrips, Format(SUM(BusToll), """ & MDIMain.CurrencySymbol & "0.00"") AS BusinessTolls, Format(SUM(BusFee), """ & MDIMain.CurrencySymbol & "0.00"") AS BusinessFees, " & _
                "Format(SUM(BusGST), """ & MDIMain.CurrencySymbol & "0.00"") AS BusinessGST, " & _
                "SUM(NonTripCount) AS NonBusinessTrips, " & _
                "Format(SUM(NonToll), """ & MDIMain.CurrencySymbol & "0.00"") AS NonBusinessTolls, Format(SUM(NonFee), """ & MDIMain.CurrencySymbol & "0.00"") AS NonBusinessFees, " & _
                "Format(SUM(NonGST), """ & MDIMain.CurrencySymbol & "0.00"") AS NonBusinessGST, " & _
                "(BusinessTrips+NonBusinessTrips) AS TotalTrips, " & _
                "Format((CCur(BusinessTolls)+CCur(NonBusinessTolls)), """ & MDIMain.CurrencySymbol & "0.00"") AS TotalTolls, " & _
                "Format((CCur(BusinessFees)+CCur(NonBusinessFees)), """ & MDIMain.CurrencySymbol & "0.00"") AS TotalFees, " & _
                "Format((CCur(TotalTolls)+CCur(TotalFees)), """ & MDIMain.CurrencySymbol & "0.00"") AS GrandTotal, " & _
                "Format((CCur(BusinessGST)+CCur(NonBusinessGST)), """ & MDIMain.CurrencySymbol & "0.00"") AS TotalGST "
                ' The two halves of the UNION ALL use opposite tests. The first keeps rows whose
                ' Weekday is in strBHDayList and whose hh:nn start lies between strBHTimeFrom and
                ' strBHTimeTo inclusive, and the second is the negation of that test. Each half
                ' fills its own columns and puts zeros in the other set, so the outer SUMs split
                ' the costs between the two sides. Times are compared as zero-padded hh:nn text,
                ' which sorts in clock order. With the defaults, a Monday (Weekday 2) trip at
                ' 07:30 is business, one at 16:01 is non-business, and any Sunday (Weekday 1) trip
                ' is non-business.
                strSQL = strSQL & "FROM [" & _
                "   SELECT I.InvRefNo, C.InvID, E.AcctNo, E.eTagSerial, E.LPN, E.State, E.FleetID, C.StartDate AS EventDate, C.Is_A_Trip as BusTripCount, C.TripCost AS BusToll, C.FeeCost as BusFee, (CCur(C.FeeGST)+CCur(C.TripGST)) as BusGST, 0 as NonTripCount, 0 AS NonToll, 0 AS NonFee, 0 AS NonGST   " & _
                "   FROM Costs C, eTagDetails E, Invoices I   " & _
                "   WHERE C.eTagID = E.eTagID   " & _
                "   AND I.InvID = C.InvID   " & _
                "   AND WeekDay(C.StartDate) IN (" & strBHDayList & ") AND (Format(C.StartDate, ""hh:nn"")>=" & InQuotes(strBHTimeFrom) & " AND Format(C.StartDate, ""hh:nn"")<=" & InQuotes(strBHTimeTo) & ")  " & _
                " " & strWhere & " " & _
                "   UNION ALL   SELECT I.InvRefNo, C.InvID, E.AcctNo, E.eTagSerial, E.LPN, E.State, E.FleetID, C.StartDate AS EventDate, 0 as BusTripCount, 0 AS BusToll, 0 AS BusFee, 0 as BusGST, C.Is_A_Trip as NonTripCount, C.TripCost AS NonToll, C.FeeCost as NonFee, (CCur(C.FeeGST)+CCur(C.TripGST)) as NonGST   " & _
                "   FROM Costs C, eTagDetails E, Invoices I   " & _
                "   WHERE C.eTagID = E.eTagID   " & _
                "   AND I.InvID = C.InvID   " & _
                "   AND (WeekDay(C.StartDate) NOT IN (" & strBHDayList & ") OR (Format(C.StartDate, ""hh:nn"")<" & InQuotes(strBHTimeFrom) & " OR Format(C.StartDate, ""hh:nn"")>" & InQuotes(strBHTimeTo) & "))  " & _
                " " & strWhere & " " & _
                "   ]. AS TEMP GROUP BY '', AcctNo, eTagSerial, LPN, State, FleetID "
                ' Rows are grouped per tag, so only strSortBy orders them. There is no date or
                ' time ordering here.
                strSQL = strSQL & "ORDER BY " & strSortBy
            ' The detailed business-hours report uses the same split as enuBusHours but keeps
            ' every cost row instead of summing.
            Case enuReportType.enuBusHoursDetailed
                If Len(sDateWhere) > 0 Then
                    strWhere = "AND " & sDateWhere & strWhere
                End If
                If Len(sInvoiceWhere) > 0 Then
                    strWhere = "AND " & sInvoiceWhere & strWhere
                End If
                ' The outer select lists each trip with its road, gantries, start and end columns
                ' and currency-formatted toll, fee and GST, and it keeps IsBH so the ORDER BY can
                ' use it.
                strSQL = "SELECT InvRefNo AS InvoiceNo, AcctNo, eTagSerial, LPN, State, FleetID, TripCount AS Trips, TollRoad, GantryStart, GantryEnd, Format(StartDate, ""yyyy/mm/dd""), StartTime, Format(EndDate, ""yyyy/mm/dd""), EndTime, Format(Toll, """ & MDIMain.CurrencySymbol & "0.00"") AS Tolls, Format(Fee, """ & MDIMain.CurrencySymbol & "0.00"") AS Fees, Format(TEMP.GST, """ & MDIMain.CurrencySymbol & "0.00"") AS GST, IsBH "
                ' Each half tags its rows with IsBH, 1 for the business test and 0 for its
                ' negation. ORDER BY IsBH DESC then puts all business rows before the non-business
                ' ones, sorted within each group by strSortBy, mstrStartDateOrder and StartTime.
                strSQL = strSQL & "FROM [" & _
                "   SELECT I.InvRefNo, C.InvID, E.AcctNo, E.eTagSerial, E.LPN, E.State, E.FleetID, C.Is_A_Trip as TripCount, TollWay As TollRoad, GantryStart, GantryEnd, Format(C.StartDate, ""dd/mm/yyyy"") AS StartDate, Format(C.StartDate, ""hh:nn"") AS StartTime, Format(C.EndDate, ""dd/mm/yyyy"") AS EndDate, Format(C.EndDate, ""hh:nn"") AS EndTime, C.TripCost AS Toll, C.FeeCost as Fee, (CCur(C.FeeGST)+CCur(C.TripGST)) as GST, 1 AS IsBH   " & _
                "   FROM Costs C, eTagDetails E, Invoices I   " & _
                "   WHERE C.eTagID = E.eTagID   " & _
                "   AND I.InvID = C.InvID   " & _
                "   AND WeekDay(C.StartDate) IN (" & strBHDayList & ") AND (Format(C.StartDate, ""hh:nn"")>=" & InQuotes(strBHTimeFrom) & " AND Format(C.StartDate, ""hh:nn"")<=" & InQuotes(strBHTimeTo) & ")  " & _
                " " & strWhere & " " & _
                "   UNION ALL   SELECT I.InvRefNo, C.InvID, E.AcctNo, E.eTagSerial, E.LPN, E.State, E.FleetID, C.Is_A_Trip as TripCount, TollWay As TollRoad, GantryStart, GantryEnd, Format(C.StartDate, ""dd/mm/yyyy"") AS StartDate, Format(C.StartDate, ""hh:nn"") AS StartTime, Format(C.EndDate, ""dd/mm/yyyy"") AS EndDate, Format(C.EndDate, ""hh:nn"") AS EndTime, C.TripCost AS Toll, C.FeeCost as Fee, (CCur(C.FeeGST)+CCur(C.TripGST)) as GST, 0 AS IsBH   " & _
                "   FROM Costs C, eTagDetails E, Invoices I   " & _
                "   WHERE C.eTagID = E.eTagID   " & _
                "   AND I.InvID = C.InvID   " & _
                "   AND (WeekDay(C.StartDate) NOT IN (" & strBHDayList & ") OR (Format(C.StartDate, ""hh:nn"")<" & InQuotes(strBHTimeFrom) & " OR Format(C.StartDate, ""hh:nn"")>" & InQuotes(strBHTimeTo) & "))  " & _
                " " & strWhere & " " & _
                "   ]. AS TEMP ORDER BY IsBH DESC, " & strSortBy & ", " & mstrStartDateOrder & ", StartTime"
            ' Only the business half of the detailed split is kept, and there is no IsBH column
            ' because every row would be 1.
            Case enuReportType.enuBusHoursDetailed_BH
                If Len(sDateWhere) > 0 Then
                    strWhere = "AND " & sDateWhere & strWhere
                End If
                If Len(sInvoiceWhere) > 0 Then
                    strWhere = "AND " & sInvoiceWhere & strWhere
                End If
                strSQL = "SELECT InvRefNo AS InvoiceNo, AcctNo, eTagSerial, LPN, State, FleetID, TripCount AS Trips, TollRoad, GantryStart, GantryEnd, Format(StartDate, ""yyyy/mm/dd""), StartTime, Format(EndDate, ""yyyy/mm/dd""), EndTime, Format(Toll, """ & MDIMain.CurrencySymbol & "0.00"") AS Tolls, Format(Fee, """ & MDIMain.CurrencySymbol & "0.00"") AS Fees, Format(TEMP.GST, """ & MDIMain.CurrencySymbol & "0.00"") AS GST "
                strSQL = strSQL & "FROM [" & _
                "   SELECT I.InvRefNo, C.InvID, E.AcctNo, E.eTagSerial, E.LPN, E.State, E.FleetID, C.Is_A_Trip as TripCount, TollWay As TollRoad, GantryStart, GantryEnd, Format(C.StartDate, ""dd/mm/yyyy"") AS StartDate, Format(C.StartDate, ""hh:nn"") AS StartTime, Format(C.EndDate, ""dd/mm/yyyy"") AS EndDate, Format(C.EndDate, ""hh:nn"") AS EndTime, C.TripCost AS Toll, C.FeeCost as Fee, (CCur(C.FeeGST)+CCur(C.TripGST)) as GST   " & _
                "   FROM Costs C, eTagDetails E, Invoices I   " & _
                "   WHERE C.eTagID = E.eTagID   " & _
                "   AND I.InvID = C.InvID   " & _
                "   AND WeekDay(C.StartDate) IN (" & strBHDayList & ") AND (Format(C.StartDate, ""hh:nn"")>=" & InQuotes(strBHTimeFrom) & " AND Format(C.StartDate, ""hh:nn"")<=" & InQuotes(strBHTimeTo) & ")  " & _
                " " & strWhere & " " & _
                "   ]. AS TEMP ORDER BY " & strSortBy & ", " & mstrStartDateOrder & ", StartTime"
            ' Only the non-business half is kept. Its test is the negation of the business test,
            ' so this type together with enuBusHoursDetailed_BH covers the same rows as
            ' enuBusHoursDetailed.
            Case enuReportType.enuBusHoursDetailed_NBH
                If Len(sDateWhere) > 0 Then
                    strWhere = "AND " & sDateWhere & strWhere
                End If
                If Len(sInvoiceWhere) > 0 Then
                    strWhere = "AND " & sInvoiceWhere & strWhere
                End If
                strSQL = "SELECT InvRefNo AS InvoiceNo, AcctNo, eTagSerial, LPN, State, FleetID, TripCount AS Trips, TollRoad, GantryStart, GantryEnd, Format(StartDate, ""yyyy/mm/dd""), StartTime, Format(EndDate, ""yyyy/mm/dd""), EndTime, Format(Toll, """ & MDIMain.CurrencySymbol & "0.00"") AS Tolls, Format(Fee, """ & MDIMain.CurrencySymbol & "0.00"") AS Fees, Format(TEMP.GST, """ & MDIMain.CurrencySymbol & "0.00"") AS GST "
                strSQL = strSQL & "FROM [" & _
                "   SELECT I.InvRefNo, C.InvID, E.AcctNo, E.eTagSerial, E.LPN, E.State, E.FleetID, C.Is_A_Trip as TripCount, TollWay As TollRoad, GantryStart, GantryEnd, Format(C.StartDate, ""dd/mm/yyyy"") AS StartDate, Format(C.StartDate, ""hh:nn"") AS StartTime, Format(C.EndDate, ""dd/mm/yyyy"") AS EndDate, Format(C.EndDate, ""hh:nn"") AS EndTime, C.TripCost AS Toll, C.FeeCost as Fee, (CCur(C.FeeGST)+CCur(C.TripGST)) as GST   " & _
                "   FROM Costs C, eTagDetails E, Invoices I   " & _
                "   WHERE C.eTagID = E.eTagID   " & _
                "   AND I.InvID = C.InvID   " & _
                "   AND (WeekDay(C.StartDate) NOT IN (" & strBHDayList & ") OR (Format(C.StartDate, ""hh:nn"")<" & InQuotes(strBHTimeFrom) & " OR Format(C.StartDate, ""hh:nn"")>" & InQuotes(strBHTimeTo) & "))  " & _
                " " & strWhere & " " & _
                "   ]. AS TEMP ORDER BY " & strSortBy & ", " & mstrStartDateOrder & ", StartTime"
            ' In advanced mode, strAdvBusDays holds one entry per weekday, each ending in "|", and
            ' index X stands for Weekday X + 1 (Sunday is 1 under Jet's default). An entry whose
            ' first character is 0 has no business window. Any other entry splits on commas into a
            ' flag, a start time and a length in hours, and that window may run past midnight into
            ' the next day. Two passes turn these windows into the OR-lists sWhereBH1 and
            ' sWhereNonBH1.
            Case enuReportType.enuBusHoursAdv
                Dim BusDayTimeRanges() As String
                Dim BusDayTimeRanges1 As String
                Dim BusDayTimeRanges2() As String
                Dim BHTimeRange() As String
                Dim BHTimeRange1() As String
                Dim a As Integer
                Dim dBHHours As Double
                ' In VB.NET one As clause types every name in the Dim, so all four of these are
                ' Date and both lists on the next line are String. The lists and BusDayTimeRanges1
                ' start as Nothing, which & and Len treat as an empty string.
                Dim dBHStartTime, dBHEndTime, dBHStart1EndTime, dLastTime As Date
                Dim sWhereBH1, sWhereNonBH1 As String

                ' The loop stops at UBound - 1 because the trailing "|" leaves an empty last
                ' element. Seven day entries give a UBound of 7, so X runs from 0 to 6. This first
                ' pass records for each day either "0" (no window, or a window that ends by 23:59)
                ' or "-1," followed by the hh:nn at which the window ends on the next day.
                BusDayTimeRanges = Split(strAdvBusDays, "|")
                For X = 0 To UBound(BusDayTimeRanges) - 1
                    ' The test reads only the first character through CDbl. A first character that
                    ' is not a digit makes CDbl fail, and that error reaches the caller through
                    ' ErrHandler.
                    If CDbl(Left(BusDayTimeRanges(X), 1)) = 0 Then
                        BusDayTimeRanges1 = BusDayTimeRanges1 & "0|"
                    Else
                        BHTimeRange = Split(BusDayTimeRanges(X), ",")
                        dBHHours = CDbl(BHTimeRange(2))
                        ' The start time is joined to today's date only to make a Date value. Only
                        ' the time of day matters, and every time in both passes uses the same
                        ' anchor. The end is the start plus the hours converted to minutes, so a
                        ' start of 20:00 with 6 hours gives 02:00 on the next day.
                        dBHStartTime = CDate(VB6.Format(Now, "dd mmm yyyy ") & BHTimeRange(1))
                        dBHEndTime = DateAdd(DateInterval.Minute, dBHHours * 60, dBHStartTime)
                        dLastTime = CDate(VB6.Format(Now, "dd mmm yyyy 23:59"))
                        ' dLastTime is 23:59 today, so an end after it means the window crosses
                        ' midnight. For 20:00 plus 6 hours this appends "-1,02:00|". A window of
                        ' 09:00 plus 8 hours ends at 17:00 and appends "0|". Formatting with hh:nn
                        ' drops the next-day date, so the spill end is kept as a plain time of
                        ' day.
                        If dBHEndTime > dLastTime Then
                            BusDayTimeRanges1 = BusDayTimeRanges1 & "-1," & VB6.Format(dBHEndTime, "hh:nn") & "|"
                        Else
                            BusDayTimeRanges1 = BusDayTimeRanges1 & "0|"
                        End If
                    End If
                Next
                ' BusDayTimeRanges2 has one element per day plus an empty last element from the
                ' trailing "|", so element X holds day X's spill-over.
                BusDayTimeRanges2 = Split(BusDayTimeRanges1, "|")

                ' The second pass looks at the previous day's spill-over for each day, then adds
                ' business and non-business conditions for Weekday X + 1 to the two lists.
                For X = 0 To UBound(BusDayTimeRanges) - 1
                    ' Day 0 wraps round to the last day, because UBound(BusDayTimeRanges2) - 1 is
                    ' the index of the final day entry. With seven days, Sunday (X = 0) reads
                    ' Saturday's spill at index 6, and every other day reads X - 1.
                    If X = 0 Then
                        a = UBound(BusDayTimeRanges2) - 1
                    Else
                        a = X - 1
                    End If
                    BHTimeRange1 = Split(BusDayTimeRanges2(a), ",")

                    ' dBHStart1EndTime is set only when the previous day spilled. It is read only
                    ' inside branches that test the same nonzero flag, so a value left over from
                    ' an earlier day is not used.
                    If CDbl(BHTimeRange1(0)) <> 0 Then dBHStart1EndTime = CDate(VB6.Format(Now, "dd mmm yyyy ") & BHTimeRange1(1))

                    ' For a day without its own window, the previous day decides. If the previous
                    ' day did not spill, the whole weekday is non-business. If it spilled to
                    ' 02:00, Saturday starts up to and including 02:00 are business and 02:01
                    ' onward is non-business.
                    If CDbl(Left(BusDayTimeRanges(X), 1)) = 0 Then
                        If CDbl(BHTimeRange1(0)) = 0 Then
                            sWhereNonBH1 = sWhereNonBH1 & "Weekday(C.StartDate)=" & X + 1 & " OR "
                        Else
                            sWhereNonBH1 = sWhereNonBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")>" & InQuotes(VB6.Format(dBHStart1EndTime, "hh:nn")) & ") OR "
                            sWhereBH1 = sWhereBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")<=" & InQuotes(VB6.Format(dBHStart1EndTime, "hh:nn")) & ") OR "
                        End If
                    Else
                        ' A day with its own window computes its start and end again. An end past
                        ' 23:59 is clamped to 23:59, because the part after midnight was already
                        ' recorded in the first pass and is handled when the next day is
                        ' processed.
                        BHTimeRange = Split(BusDayTimeRanges(X), ",")
                        dBHHours = CDbl(BHTimeRange(2))
                        dBHStartTime = CDate(VB6.Format(Now, "dd mmm yyyy ") & BHTimeRange(1))
                        dBHEndTime = DateAdd(DateInterval.Minute, dBHHours * 60, dBHStartTime)
                        dLastTime = CDate(VB6.Format(Now, "dd mmm yyyy 23:59"))
                        If dBHEndTime > dLastTime Then dBHEndTime = dLastTime

                        ' Case with no spill from the previous day. When the window ends before
                        ' 23:59, business runs from start to end inclusive and everything else is
                        ' non-business; 09:00 for 8 hours makes 09:00 through 17:00 business and
                        ' 08:59 and 17:01 non-business. Otherwise the window runs to the end of
                        ' the day, and only starts before the window's start are non-business.
                        If CDbl(BHTimeRange1(0)) = 0 Then
                            If dBHEndTime < dLastTime Then
                                sWhereNonBH1 = sWhereNonBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND (Format(C.StartDate, ""hh:nn"")<" & InQuotes(VB6.Format(dBHStartTime, "hh:nn")) & " OR Format(C.StartDate, ""hh:nn"")>" & InQuotes(VB6.Format(dBHEndTime, "hh:nn")) & ")) OR "
                                sWhereBH1 = sWhereBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")>=" & InQuotes(VB6.Format(dBHStartTime, "hh:nn")) & " AND Format(C.StartDate, ""hh:nn"")<=" & InQuotes(VB6.Format(dBHEndTime, "hh:nn")) & ") OR "
                            Else 'this Day BH interval is end with the day, midnight
                                sWhereNonBH1 = sWhereNonBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")<" & InQuotes(VB6.Format(dBHStartTime, "hh:nn")) & ") OR "
                                sWhereBH1 = sWhereBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")>=" & InQuotes(VB6.Format(dBHStartTime, "hh:nn")) & ") OR "
                            End If
                        Else
                            ' The previous day spilled as well. When the spill reaches or passes
                            ' this day's own end, the spill end alone splits the day: a spill to
                            ' 10:00 with an 08:00–09:00 window makes every start up to 10:00
                            ' business.
                            If dBHStart1EndTime >= dBHEndTime Then ' this BH-interval is within prev BH-interval, so the whole BH-interval is BH
                                sWhereNonBH1 = sWhereNonBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")>" & InQuotes(VB6.Format(dBHStart1EndTime, "hh:nn")) & ") OR "
                                sWhereBH1 = sWhereBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")<=" & InQuotes(VB6.Format(dBHStart1EndTime, "hh:nn")) & ") OR "
                            Else
                                ' When the spill end falls inside this day's window, the spill and
                                ' the window form one business stretch from midnight to the window
                                ' end. A spill to 08:30 with an 08:00–17:00 window makes starts up
                                ' to 17:00 business and later starts non-business.
                                If dBHStart1EndTime >= dBHStartTime Then ' this BH-interval  exist with prev BH-interval. so the part of BH-interval is BH, the rest is exist after the current BH-interval
                                    sWhereNonBH1 = sWhereNonBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")>" & InQuotes(VB6.Format(dBHEndTime, "hh:nn")) & ") OR "
                                    sWhereBH1 = sWhereBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")<=" & InQuotes(VB6.Format(dBHEndTime, "hh:nn")) & ") OR "
                                Else ' previous Day BH interval also extended in to this day. so this Day BH-interval starts at 00:00h to end time of prev BH-interval, or dbhstart till end of current BH-interval; and current non-BH-interval starts midnight of prev BH-interval till start of current BH-interval
                                    ' Here the spill ends before the window starts. Non-business
                                    ' is the gap strictly between the spill end and the window
                                    ' start, and the business condition is the exact complement of
                                    ' that gap within the weekday.
                                    sWhereNonBH1 = sWhereNonBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")>" & InQuotes(VB6.Format(dBHStart1EndTime, "hh:nn")) & " AND Format(C.StartDate, ""hh:nn"")<" & InQuotes(VB6.Format(dBHStartTime, "hh:nn")) & ") OR "
                                    sWhereBH1 = sWhereBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND (Format(C.StartDate, ""hh:nn"")<=" & InQuotes(VB6.Format(dBHStart1EndTime, "hh:nn")) & " OR Format(C.StartDate, ""hh:nn"")>=" & InQuotes(VB6.Format(dBHStartTime, "hh:nn")) & ")) OR "
                                End If
                            End If
                        End If
                    End If
                Next

                ' Every condition ends in " OR ". Cutting the last three characters removes "OR "
                ' and leaves a harmless trailing space, and the parentheses let the whole list
                ' follow AND as one term.
                If Len(sWhereNonBH1) > 0 Then sWhereNonBH1 = "(" & Left(sWhereNonBH1, Len(sWhereNonBH1) - 3) & ")"
                If Len(sWhereBH1) > 0 Then sWhereBH1 = "(" & Left(sWhereBH1, Len(sWhereBH1) - 3) & ")"

                ' The range and filter are prefixed only now. They stay out of the two lists and
                ' are appended after each half's closing parenthesis.
                If Len(sDateWhere) > 0 Then
                    strWhere = "AND " & sDateWhere & strWhere
                End If
                If Len(sInvoiceWhere) > 0 Then
                    strWhere = "AND " & sInvoiceWhere & strWhere
                End If
                ' Unlike the simple business-hours report, the first column is the invoice
                ' reference, and the GROUP BY below includes InvRefNo, so rows are split per
                ' invoice as well as per tag.
                strSQL = "SELECT InvRefNo AS InvoiceNo, AcctNo, eTagSerial, LPN, State, FleetID, SUM(BusTripCount) AS BusinessTrips, Format(SUM(BusToll), """ & MDIMain.CurrencySymbol & "0.00"") AS BusinessTolls, Format(SUM(BusFee), """ & MDIMain.CurrencySymbol & "0.00"") AS BusinessFees, " & _
                "Format(SUM(BusGST), """ & MDIMain.CurrencySymbol & "0.00"") AS BusinessGST, " & _
                "SUM(NonTripCount) AS NonBusinessTrips, " & _
                "Format(SUM(NonToll), """ & MDIMain.CurrencySymbol & "0.00"") AS NonBusinessTolls, Format(SUM(NonFee), """ & MDIMain.CurrencySymbol & "0.00"") AS NonBusinessFees, " & _
                "Format(SUM(NonGST), """ & MDIMain.CurrencySymbol & "0.00"") AS NonBusinessGST, " & _
                "(BusinessTrips+NonBusinessTrips) AS TotalTrips, " & _
                "Format((CCur(BusinessTolls)+CCur(NonBusinessTolls)), """ & MDIMain.CurrencySymbol & "0.00"") AS TotalTolls, " & _
                "Format((CCur(BusinessFees)+CCur(NonBusinessFees)), """ & MDIMain.CurrencySymbol & "0.00"") AS TotalFees, " & _
                "Format((CCur(TotalTolls)+CCur(TotalFees)), """ & MDIMain.CurrencySymbol & "0.00"") AS GrandTotal, " & _
                "Format((CCur(BusinessGST)+CCur(NonBusinessGST)), """ & MDIMain.CurrencySymbol & "0.00"") AS TotalGST "
                ' The business half starts with the usual joins. Its time condition is chosen next
                ' and leaves a parenthesis open.
                strSQL = strSQL & "FROM [" & _
                "  SELECT I.InvRefNo, C.InvID, E.AcctNo, E.eTagSerial, E.LPN, E.State, E.FleetID, C.StartDate AS EventDate, " & _
                "    C.Is_A_Trip as BusTripCount, C.TripCost AS BusToll, C.FeeCost as BusFee, (CCur(C.FeeGST)+CCur(C.TripGST)) as BusGST, " & _
                "    0 as NonTripCount, 0 AS NonToll, 0 AS NonFee, 0 AS NonGST   " & _
                "  FROM Costs C, eTagDetails E, Invoices I   " & _
                "  WHERE C.eTagID = E.eTagID   " & _
                "  AND I.InvID = C.InvID "
                ' The advanced business list is used when any day produced one. "1=0" is used when
                ' only non-business conditions exist, so this half returns no rows. When the
                ' passes produced nothing, for example when strAdvBusDays has no "|", the simple
                ' strBHDayList and time window are used instead.
                If Len(sWhereBH1) > 0 Then
                    strSQL = strSQL & "  AND (" & sWhereBH1
                ElseIf Len(sWhereNonBH1) > 0 Then
                    strSQL = strSQL & "  AND (1=0"
                Else
                    strSQL = strSQL & "  AND (WeekDay(C.StartDate) IN (" & strBHDayList & ") AND (Format(C.StartDate, ""hh:nn"")>=" & InQuotes(strBHTimeFrom) & " AND Format(C.StartDate, ""hh:nn"")<=" & InQuotes(strBHTimeTo) & ")"
                End If
                ' When strAdvNonBusDays is set, a NOT IN test on the start date's dd/mm/yyyy text,
                ' built from that list, is ANDed inside the open parenthesis and narrows the
                ' business half.
                If Len(strAdvNonBusDays) > 0 Then
                    strSQL = strSQL & "  AND Format(C.StartDate, ""dd/mm/yyyy"") NOT IN (" & InQuotes(Replace(strAdvNonBusDays, "|", "','")) & ")"
                End If
                ' This closes the business condition, appends the range and filter, and starts the
                ' non-business half with the same joins and zeroed business columns.
                strSQL = strSQL & ") " & _
                "    " & strWhere & " " & _
                "    UNION ALL    SELECT I.InvRefNo, C.InvID, E.AcctNo, E.eTagSerial, E.LPN, E.State, E.FleetID, C.StartDate AS EventDate, 0 as BusTripCount, 0 AS BusToll, 0 AS BusFee, 0 as BusGST, C.Is_A_Trip as NonTripCount, C.TripCost AS NonToll, C.FeeCost as NonFee, (CCur(C.FeeGST)+CCur(C.TripGST)) as NonGST   " & _
                "   FROM Costs C, eTagDetails E, Invoices I   " & _
                "   WHERE C.eTagID = E.eTagID   " & _
                "   AND I.InvID = C.InvID "
                ' The non-business condition uses the advanced list when there is one, otherwise
                ' the negation of the simple day-and-time test. There is no "1=0" alternative on
                ' this side.
                If Len(sWhereNonBH1) > 0 Then
                    strSQL = strSQL & "   AND (" & sWhereNonBH1
                Else
                    strSQL = strSQL & "   AND ((WeekDay(C.StartDate) NOT IN (" & strBHDayList & ") OR (Format(C.StartDate, ""hh:nn"")<" & InQuotes(strBHTimeFrom) & " OR Format(C.StartDate, ""hh:nn"")>" & InQuotes(strBHTimeTo) & "))"
                End If
                ' The list from GetValuesBetweenDates, given strAdvNonBusDays and the report's
                ' from and to dates, becomes an IN test on the start date's dd/mm/yyyy text. That
                ' test is ORed in, so it widens the non-business half, and nothing is added when
                ' the returned string is empty.
                If Len(strAdvNonBusDays) > 0 Then
                    Dim strAdvNonBusDays1 As String
                    strAdvNonBusDays1 = GetValuesBetweenDates(strAdvNonBusDays, strFromDate, strToDate, "|")
                    If Len(strAdvNonBusDays1) > 0 Then
                        strSQL = strSQL & " OR Format(C.StartDate, ""dd/mm/yyyy"") IN (" & InQuotes(Replace(strAdvNonBusDays1, "|", "','")) & ")"
                    End If
                End If
                ' This closes the OR group, appends the range and filter to this half, and ends
                ' the derived table, which is grouped by invoice reference and tag columns.
                strSQL = strSQL & ")" & _
                "    " & strWhere & " " & _
                "    ]. AS TEMP GROUP BY InvRefNo, AcctNo, eTagSerial, LPN, State, FleetID "
                strSQL = strSQL & "ORDER BY " & strSortBy
            ' The detailed advanced type runs the same two passes as enuBusHoursAdv on its own
            ' block-scoped copies of the variables. It then lists each cost row tagged with IsBH
            ' instead of summing.
            Case enuReportType.enuBusHoursAdvDetailed
                Dim BusDayTimeRanges() As String
                Dim BusDayTimeRanges1 As String
                Dim BusDayTimeRanges2() As String
                Dim BHTimeRange() As String
                Dim BHTimeRange1() As String
                Dim a As Integer
                Dim dBHHours As Double
                Dim dBHStartTime, dBHEndTime, dBHStart1EndTime, dLastTime As Date
                Dim sWhereBH1, sWhereNonBH1 As String

                ' The first pass is as in enuBusHoursAdv: each day gets "0|" or "-1," plus the
                ' next-day end time, and the loop stops one short of UBound because of the
                ' trailing "|".
                BusDayTimeRanges = Split(strAdvBusDays, "|")
                For X = 0 To UBound(BusDayTimeRanges) - 1
                    If CDbl(Left(BusDayTimeRanges(X), 1)) = 0 Then
                        BusDayTimeRanges1 = BusDayTimeRanges1 & "0|"
                    Else
                        BHTimeRange = Split(BusDayTimeRanges(X), ",")
                        dBHHours = CDbl(BHTimeRange(2))
                        dBHStartTime = CDate(VB6.Format(Now, "dd mmm yyyy ") & BHTimeRange(1))
                        dBHEndTime = DateAdd(DateInterval.Minute, dBHHours * 60, dBHStartTime)
                        dLastTime = CDate(VB6.Format(Now, "dd mmm yyyy 23:59"))
                        If dBHEndTime > dLastTime Then
                            BusDayTimeRanges1 = BusDayTimeRanges1 & "-1," & VB6.Format(dBHEndTime, "hh:nn") & "|"
                        Else
                            BusDayTimeRanges1 = BusDayTimeRanges1 & "0|"
                        End If
                    End If
                Next
                ' The spill entries are indexed the same way as the day entries, plus one empty
                ' trailing element.
                BusDayTimeRanges2 = Split(BusDayTimeRanges1, "|")

                ' The second pass is also the same. Each weekday reads the previous day's spill,
                ' with Sunday wrapping to the last day entry, and adds to both lists.
                For X = 0 To UBound(BusDayTimeRanges) - 1
                    If X = 0 Then
                        a = UBound(BusDayTimeRanges2) - 1
                    Else
                        a = X - 1
                    End If
                    BHTimeRange1 = Split(BusDayTimeRanges2(a), ",")

                    If CDbl(BHTimeRange1(0)) <> 0 Then dBHStart1EndTime = CDate(VB6.Format(Now, "dd mmm yyyy ") & BHTimeRange1(1))

                    If CDbl(Left(BusDayTimeRanges(X), 1)) = 0 Then
                        If CDbl(BHTimeRange1(0)) = 0 Then
                            sWhereNonBH1 = sWhereNonBH1 & "Weekday(C.StartDate)=" & X + 1 & " OR "
                        Else
                            sWhereNonBH1 = sWhereNonBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")>" & InQuotes(VB6.Format(dBHStart1EndTime, "hh:nn")) & ") OR "
                            sWhereBH1 = sWhereBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")<=" & InQuotes(VB6.Format(dBHStart1EndTime, "hh:nn")) & ") OR "
                        End If
                    Else
                        BHTimeRange = Split(BusDayTimeRanges(X), ",")
                        dBHHours = CDbl(BHTimeRange(2))
                        dBHStartTime = CDate(VB6.Format(Now, "dd mmm yyyy ") & BHTimeRange(1))
                        dBHEndTime = DateAdd(DateInterval.Minute, dBHHours * 60, dBHStartTime)
                        dLastTime = CDate(VB6.Format(Now, "dd mmm yyyy 23:59"))
                        If dBHEndTime > dLastTime Then dBHEndTime = dLastTime

                        If CDbl(BHTimeRange1(0)) = 0 Then
                            If dBHEndTime < dLastTime Then
                                sWhereNonBH1 = sWhereNonBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND (Format(C.StartDate, ""hh:nn"")<" & InQuotes(VB6.Format(dBHStartTime, "hh:nn")) & " OR Format(C.StartDate, ""hh:nn"")>" & InQuotes(VB6.Format(dBHEndTime, "hh:nn")) & ")) OR "
                                sWhereBH1 = sWhereBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")>=" & InQuotes(VB6.Format(dBHStartTime, "hh:nn")) & " AND Format(C.StartDate, ""hh:nn"")<=" & InQuotes(VB6.Format(dBHEndTime, "hh:nn")) & ") OR "
                            Else 'this Day BH interval is end with the day, midnight
                                sWhereNonBH1 = sWhereNonBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")<" & InQuotes(VB6.Format(dBHStartTime, "hh:nn")) & ") OR "
                                sWhereBH1 = sWhereBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")>=" & InQuotes(VB6.Format(dBHStartTime, "hh:nn")) & ") OR "
                            End If
                        Else
                            If dBHStart1EndTime >= dBHEndTime Then ' this BH-interval is within prev BH-interval, so the whole BH-interval is BH
                                sWhereNonBH1 = sWhereNonBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")>" & InQuotes(VB6.Format(dBHStart1EndTime, "hh:nn")) & ") OR "
                                sWhereBH1 = sWhereBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")<=" & InQuotes(VB6.Format(dBHStart1EndTime, "hh:nn")) & ") OR "
                            Else
                                If dBHStart1EndTime >= dBHStartTime Then ' this BH-interval  exist with prev BH-interval. so the part of BH-interval is BH, the rest is exist after the current BH-interval
                                    sWhereNonBH1 = sWhereNonBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")>" & InQuotes(VB6.Format(dBHEndTime, "hh:nn")) & ") OR "
                                    sWhereBH1 = sWhereBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")<=" & InQuotes(VB6.Format(dBHEndTime, "hh:nn")) & ") OR "
                                Else ' previous Day BH interval also extended in to this day. so this Day BH-interval starts at 00:00h to end time of prev BH-interval, or dbhstart till end of current BH-interval; and current non-BH-interval starts midnight of prev BH-interval till start of current BH-interval
                                    sWhereNonBH1 = sWhereNonBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")>" & InQuotes(VB6.Format(dBHStart1EndTime, "hh:nn")) & " AND Format(C.StartDate, ""hh:nn"")<" & InQuotes(VB6.Format(dBHStartTime, "hh:nn")) & ") OR "
                                    sWhereBH1 = sWhereBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND (Format(C.StartDate, ""hh:nn"")<=" & InQuotes(VB6.Format(dBHStart1EndTime, "hh:nn")) & " OR Format(C.StartDate, ""hh:nn"")>=" & InQuotes(VB6.Format(dBHStartTime, "hh:nn")) & ")) OR "
                                End If
                            End If
                        End If
                    End If
                Next

                ' The trailing "OR " is trimmed and the list is wrapped in parentheses, so each
                ' list goes after AND as one term.
                If Len(sWhereNonBH1) > 0 Then sWhereNonBH1 = "(" & Left(sWhereNonBH1, Len(sWhereNonBH1) - 3) & ")"
                If Len(sWhereBH1) > 0 Then sWhereBH1 = "(" & Left(sWhereBH1, Len(sWhereBH1) - 3) & ")"

                If Len(sDateWhere) > 0 Then
                    strWhere = "AND " & sDateWhere & strWhere
                End If
                If Len(sInvoiceWhere) > 0 Then
                    strWhere = "AND " & sInvoiceWhere & strWhere
                End If
                ' The outer select lists every trip with currency-formatted money columns and
                ' keeps IsBH for ordering.
                strSQL = "SELECT InvRefNo AS InvoiceNo, AcctNo, eTagSerial, LPN, State, FleetID, TripCount AS Trips, TollRoad, GantryStart, GantryEnd, Format(StartDate, ""yyyy/mm/dd""), StartTime, Format(EndDate, ""yyyy/mm/dd""), EndTime, Format(Toll, """ & MDIMain.CurrencySymbol & "0.00"") AS Tolls, Format(Fee, """ & MDIMain.CurrencySymbol & "0.00"") AS Fees, Format(TEMP.GST, """ & MDIMain.CurrencySymbol & "0.00"") AS GST, IsBH "
                strSQL = strSQL & "FROM [" & _
                "   SELECT I.InvRefNo, C.InvID, E.AcctNo, E.eTagSerial, E.LPN, E.State, E.FleetID, C.Is_A_Trip as TripCount, TollWay As TollRoad, GantryStart, GantryEnd, Format(C.StartDate, ""dd/mm/yyyy"") AS StartDate, Format(C.StartDate, ""hh:nn"") AS StartTime, Format(C.EndDate, ""dd/mm/yyyy"") AS EndDate, Format(C.EndDate, ""hh:nn"") AS EndTime, C.TripCost AS Toll, C.FeeCost as Fee, (CCur(C.FeeGST)+CCur(C.TripGST)) as GST, 1 AS IsBH   " & _
                "   FROM Costs C, eTagDetails E, Invoices I   " & _
                "   WHERE C.eTagID = E.eTagID   " & _
                "   AND I.InvID = C.InvID "
                ' The choice of business condition is the same three-way choice as in the advanced
                ' summary: the advanced list, "1=0" when only non-business conditions exist, or
                ' the simple day list and window.
                If Len(sWhereBH1) > 0 Then
                    strSQL = strSQL & "  AND (" & sWhereBH1
                ElseIf Len(sWhereNonBH1) > 0 Then
                    strSQL = strSQL & "  AND (1=0"
                Else
                    strSQL = strSQL & "  AND (WeekDay(C.StartDate) IN (" & strBHDayList & ") AND (Format(C.StartDate, ""hh:nn"")>=" & InQuotes(strBHTimeFrom) & " AND Format(C.StartDate, ""hh:nn"")<=" & InQuotes(strBHTimeTo) & ")"
                End If
                ' The NOT IN date test is added inside the open parenthesis, so it is ANDed with
                ' the chosen business condition.
                If Len(strAdvNonBusDays) > 0 Then
                    strSQL = strSQL & " AND Format(C.StartDate, ""dd/mm/yyyy"") NOT IN (" & InQuotes(Replace(strAdvNonBusDays, "|", "','")) & ") "
                End If
                ' The business half is closed and filtered. The non-business half follows and is
                ' tagged with IsBH 0.
                strSQL = strSQL & ") " & _
                "  " & strWhere & " " & _
                "  UNION ALL  " & _
                "  SELECT I.InvRefNo, C.InvID, E.AcctNo, E.eTagSerial, E.LPN, E.State, E.FleetID, C.Is_A_Trip as TripCount, TollWay As TollRoad, GantryStart, GantryEnd, Format(C.StartDate, ""dd/mm/yyyy"") AS StartDate, Format(C.StartDate, ""hh:nn"") AS StartTime, Format(C.EndDate, ""dd/mm/yyyy"") AS EndDate, Format(C.EndDate, ""hh:nn"") AS EndTime, C.TripCost AS Toll, C.FeeCost as Fee, (CCur(C.FeeGST)+CCur(C.TripGST)) as GST, 0 AS IsBH   " & _
                "  FROM Costs C, eTagDetails E, Invoices I   " & _
                "  WHERE C.eTagID = E.eTagID   " & _
                "  AND I.InvID = C.InvID "
                ' The non-business side uses the advanced list, or the negated simple test when
                ' the list is empty.
                If Len(sWhereNonBH1) > 0 Then
                    strSQL = strSQL & "  AND (" & sWhereNonBH1
                Else
                    strSQL = strSQL & "  AND ((WeekDay(C.StartDate) NOT IN (" & strBHDayList & ") OR (Format(C.StartDate, ""hh:nn"")<" & InQuotes(strBHTimeFrom) & " OR Format(C.StartDate, ""hh:nn"")>" & InQuotes(strBHTimeTo) & "))"
                End If
                ' The dates from GetValuesBetweenDates are ORed in, so they add rows to the
                ' non-business side. Nothing is added when that call returns an empty string.
                If Len(strAdvNonBusDays) > 0 Then
                    Dim strAdvNonBusDays1 As String
                    strAdvNonBusDays1 = GetValuesBetweenDates(strAdvNonBusDays, strFromDate, strToDate, "|")
                    If Len(strAdvNonBusDays1) > 0 Then
                        strSQL = strSQL & " OR Format(C.StartDate, ""dd/mm/yyyy"") IN (" & InQuotes(Replace(strAdvNonBusDays1, "|", "','")) & ")"
                    End If
                End If
                ' ORDER BY IsBH DESC puts the business half first, then orders by strSortBy,
                ' mstrStartDateOrder and StartTime.
                strSQL = strSQL & ")" & _
                "  " & strWhere & " " & _
                "  ]. AS TEMP ORDER BY IsBH DESC, " & strSortBy & ", " & mstrStartDateOrder & ", StartTime"

            ' Only the business half of the advanced detailed report is built, with the same two
            ' passes and no IsBH column.
            Case enuReportType.enuBusHoursAdvDetailed_BH
                Dim BusDayTimeRanges() As String
                Dim BusDayTimeRanges1 As String
                Dim BusDayTimeRanges2() As String
                Dim BHTimeRange() As String
                Dim BHTimeRange1() As String
                Dim a As Integer
                Dim dBHHours As Double
                Dim dBHStartTime, dBHEndTime, dBHStart1EndTime, dLastTime As Date
                Dim sWhereBH1, sWhereNonBH1 As String

                BusDayTimeRanges = Split(strAdvBusDays, "|")
                For X = 0 To UBound(BusDayTimeRanges) - 1
                    If CDbl(Left(BusDayTimeRanges(X), 1)) = 0 Then
                        BusDayTimeRanges1 = BusDayTimeRanges1 & "0|"
                    Else
                        BHTimeRange = Split(BusDayTimeRanges(X), ",")
                        dBHHours = CDbl(BHTimeRange(2))
                        dBHStartTime = CDate(VB6.Format(Now, "dd mmm yyyy ") & BHTimeRange(1))
                        dBHEndTime = DateAdd(DateInterval.Minute, dBHHours * 60, dBHStartTime)
                        dLastTime = CDate(VB6.Format(Now, "dd mmm yyyy 23:59"))
                        If dBHEndTime > dLastTime Then
                            BusDayTimeRanges1 = BusDayTimeRanges1 & "-1," & VB6.Format(dBHEndTime, "hh:nn") & "|"
                        Else
                            BusDayTimeRanges1 = BusDayTimeRanges1 & "0|"
                        End If
                    End If
                Next
                ' Element X of the split holds day X's spill-over, and the last element is the
                ' empty one left by the trailing "|".
                BusDayTimeRanges2 = Split(BusDayTimeRanges1, "|")

                For X = 0 To UBound(BusDayTimeRanges) - 1
                    If X = 0 Then
                        a = UBound(BusDayTimeRanges2) - 1
                    Else
                        a = X - 1
                    End If
                    ' The previous day's entry gives the flag, and when the previous day spilled,
                    ' the hh:nn at which its window ended.
                    BHTimeRange1 = Split(BusDayTimeRanges2(a), ",")

                    If CDbl(BHTimeRange1(0)) <> 0 Then dBHStart1EndTime = CDate(VB6.Format(Now, "dd mmm yyyy ") & BHTimeRange1(1))

                    If CDbl(Left(BusDayTimeRanges(X), 1)) = 0 Then
                        If CDbl(BHTimeRange1(0)) = 0 Then
                            sWhereNonBH1 = sWhereNonBH1 & "Weekday(C.StartDate)=" & X + 1 & " OR "
                        Else
                            sWhereNonBH1 = sWhereNonBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")>" & InQuotes(VB6.Format(dBHStart1EndTime, "hh:nn")) & ") OR "
                            sWhereBH1 = sWhereBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")<=" & InQuotes(VB6.Format(dBHStart1EndTime, "hh:nn")) & ") OR "
                        End If
                    Else
                        BHTimeRange = Split(BusDayTimeRanges(X), ",")
                        dBHHours = CDbl(BHTimeRange(2))
                        dBHStartTime = CDate(VB6.Format(Now, "dd mmm yyyy ") & BHTimeRange(1))
                        dBHEndTime = DateAdd(DateInterval.Minute, dBHHours * 60, dBHStartTime)
                        dLastTime = CDate(VB6.Format(Now, "dd mmm yyyy 23:59"))
                        If dBHEndTime > dLastTime Then dBHEndTime = dLastTime

                        If CDbl(BHTimeRange1(0)) = 0 Then
                            If dBHEndTime < dLastTime Then
                                sWhereNonBH1 = sWhereNonBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND (Format(C.StartDate, ""hh:nn"")<" & InQuotes(VB6.Format(dBHStartTime, "hh:nn")) & " OR Format(C.StartDate, ""hh:nn"")>" & InQuotes(VB6.Format(dBHEndTime, "hh:nn")) & ")) OR "
                                sWhereBH1 = sWhereBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")>=" & InQuotes(VB6.Format(dBHStartTime, "hh:nn")) & " AND Format(C.StartDate, ""hh:nn"")<=" & InQuotes(VB6.Format(dBHEndTime, "hh:nn")) & ") OR "
                            Else 'this Day BH interval is end with the day, midnight
                                sWhereNonBH1 = sWhereNonBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")<" & InQuotes(VB6.Format(dBHStartTime, "hh:nn")) & ") OR "
                                sWhereBH1 = sWhereBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")>=" & InQuotes(VB6.Format(dBHStartTime, "hh:nn")) & ") OR "
                            End If
                        Else
                            If dBHStart1EndTime >= dBHEndTime Then ' this BH-interval is within prev BH-interval, so the whole BH-interval is BH
                                sWhereNonBH1 = sWhereNonBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")>" & InQuotes(VB6.Format(dBHStart1EndTime, "hh:nn")) & ") OR "
                                sWhereBH1 = sWhereBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")<=" & InQuotes(VB6.Format(dBHStart1EndTime, "hh:nn")) & ") OR "
                            Else
                                If dBHStart1EndTime >= dBHStartTime Then ' this BH-interval  exist with prev BH-interval. so the part of BH-interval is BH, the rest is exist after the current BH-interval
                                    sWhereNonBH1 = sWhereNonBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")>" & InQuotes(VB6.Format(dBHEndTime, "hh:nn")) & ") OR "
                                    sWhereBH1 = sWhereBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")<=" & InQuotes(VB6.Format(dBHEndTime, "hh:nn")) & ") OR "
                                Else ' previous Day BH interval also extended in to this day. so this Day BH-interval starts at 00:00h to end time of prev BH-interval, or dbhstart till end of current BH-interval; and current non-BH-interval starts midnight of prev BH-interval till start of current BH-interval
                                    sWhereNonBH1 = sWhereNonBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")>" & InQuotes(VB6.Format(dBHStart1EndTime, "hh:nn")) & " AND Format(C.StartDate, ""hh:nn"")<" & InQuotes(VB6.Format(dBHStartTime, "hh:nn")) & ") OR "
                                    sWhereBH1 = sWhereBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND (Format(C.StartDate, ""hh:nn"")<=" & InQuotes(VB6.Format(dBHStart1EndTime, "hh:nn")) & " OR Format(C.StartDate, ""hh:nn"")>=" & InQuotes(VB6.Format(dBHStartTime, "hh:nn")) & ")) OR "
                                End If
                            End If
                        End If
                    End If
                Next

                ' The trailing "OR " is cut and the list is wrapped, as in the other advanced
                ' cases.
                If Len(sWhereNonBH1) > 0 Then sWhereNonBH1 = "(" & Left(sWhereNonBH1, Len(sWhereNonBH1) - 3) & ")"
                If Len(sWhereBH1) > 0 Then sWhereBH1 = "(" & Left(sWhereBH1, Len(sWhereBH1) - 3) & ")"

                If Len(sDateWhere) > 0 Then
                    strWhere = "AND " & sDateWhere & strWhere
                End If
                If Len(sInvoiceWhere) > 0 Then
                    strWhere = "AND " & sInvoiceWhere & strWhere
                End If
                strSQL = "SELECT InvRefNo AS InvoiceNo, AcctNo, eTagSerial, LPN, State, FleetID, TripCount AS Trips, TollRoad, GantryStart, GantryEnd, Format(StartDate, ""yyyy/mm/dd""), StartTime, Format(EndDate, ""yyyy/mm/dd""), EndTime, Format(Toll, """ & MDIMain.CurrencySymbol & "0.00"") AS Tolls, Format(Fee, """ & MDIMain.CurrencySymbol & "0.00"") AS Fees, Format(TEMP.GST, """ & MDIMain.CurrencySymbol & "0.00"") AS GST "
                strSQL = strSQL & "FROM [" & _
                "   SELECT I.InvRefNo, C.InvID, E.AcctNo, E.eTagSerial, E.LPN, E.State, E.FleetID, C.Is_A_Trip as TripCount, TollWay As TollRoad, GantryStart, GantryEnd, Format(C.StartDate, ""dd/mm/yyyy"") AS StartDate, Format(C.StartDate, ""hh:nn"") AS StartTime, Format(C.EndDate, ""dd/mm/yyyy"") AS EndDate, Format(C.EndDate, ""hh:nn"") AS EndTime, C.TripCost AS Toll, C.FeeCost as Fee, (CCur(C.FeeGST)+CCur(C.TripGST)) as GST   " & _
                "   FROM Costs C, eTagDetails E, Invoices I   " & _
                "   WHERE C.eTagID = E.eTagID   " & _
                "   AND I.InvID = C.InvID "
                ' If no day produced a business condition but non-business ones exist, "1=0" makes
                ' this report return no rows.
                If Len(sWhereBH1) > 0 Then
                    strSQL = strSQL & "  AND (" & sWhereBH1
                ElseIf Len(sWhereNonBH1) > 0 Then
                    strSQL = strSQL & "  AND (1=0"
                Else
                    strSQL = strSQL & "  AND (WeekDay(C.StartDate) IN (" & strBHDayList & ") AND (Format(C.StartDate, ""hh:nn"")>=" & InQuotes(strBHTimeFrom) & " AND Format(C.StartDate, ""hh:nn"")<=" & InQuotes(strBHTimeTo) & ")"
                End If
                ' The NOT IN date test is ANDed with the business condition inside the same
                ' parenthesis.
                If Len(strAdvNonBusDays) > 0 Then
                    strSQL = strSQL & " AND Format(C.StartDate, ""dd/mm/yyyy"") NOT IN (" & InQuotes(Replace(strAdvNonBusDays, "|", "','")) & ") "
                End If
                ' This closes the condition, appends the range and filter, and ends the derived
                ' table. The ORDER BY has no IsBH key because only business rows are present.
                strSQL = strSQL & ") " & _
                "  " & strWhere & " " & _
                "  ]. AS TEMP ORDER BY " & strSortBy & ", " & mstrStartDateOrder & ", StartTime"

            ' Only the non-business half of the advanced detailed report is built. The sWhereBH1
            ' text is produced by the passes but is not used in this case.
            Case enuReportType.enuBusHoursAdvDetailed_NBH
                Dim BusDayTimeRanges() As String
                Dim BusDayTimeRanges1 As String
                Dim BusDayTimeRanges2() As String
                Dim BHTimeRange() As String
                Dim BHTimeRange1() As String
                Dim a As Integer
                Dim dBHHours As Double
                Dim dBHStartTime, dBHEndTime, dBHStart1EndTime, dLastTime As Date
                Dim sWhereBH1, sWhereNonBH1 As String

                BusDayTimeRanges = Split(strAdvBusDays, "|")
                For X = 0 To UBound(BusDayTimeRanges) - 1
                    If CDbl(Left(BusDayTimeRanges(X), 1)) = 0 Then
                        BusDayTimeRanges1 = BusDayTimeRanges1 & "0|"
                    Else
                        BHTimeRange = Split(BusDayTimeRanges(X), ",")
                        dBHHours = CDbl(BHTimeRange(2))
                        dBHStartTime = CDate(VB6.Format(Now, "dd mmm yyyy ") & BHTimeRange(1))
                        dBHEndTime = DateAdd(DateInterval.Minute, dBHHours * 60, dBHStartTime)
                        dLastTime = CDate(VB6.Format(Now, "dd mmm yyyy 23:59"))
                        If dBHEndTime > dLastTime Then
                            BusDayTimeRanges1 = BusDayTimeRanges1 & "-1," & VB6.Format(dBHEndTime, "hh:nn") & "|"
                        Else
                            BusDayTimeRanges1 = BusDayTimeRanges1 & "0|"
                        End If
                    End If
                Next

                ' The spill list is split so that index X - 1, or the last day for X = 0, gives
                ' the previous day's state.
                BusDayTimeRanges2 = Split(BusDayTimeRanges1, "|")

                For X = 0 To UBound(BusDayTimeRanges) - 1
                    If X = 0 Then
                        a = UBound(BusDayTimeRanges2) - 1
                    Else
                        a = X - 1
                    End If
                    BHTimeRange1 = Split(BusDayTimeRanges2(a), ",")

                    If CDbl(BHTimeRange1(0)) <> 0 Then dBHStart1EndTime = CDate(VB6.Format(Now, "dd mmm yyyy ") & BHTimeRange1(1))

                    If CDbl(Left(BusDayTimeRanges(X), 1)) = 0 Then
                        If CDbl(BHTimeRange1(0)) = 0 Then
                            sWhereNonBH1 = sWhereNonBH1 & "Weekday(C.StartDate)=" & X + 1 & " OR "
                        Else
                            sWhereNonBH1 = sWhereNonBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")>" & InQuotes(VB6.Format(dBHStart1EndTime, "hh:nn")) & ") OR "
                            sWhereBH1 = sWhereBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")<=" & InQuotes(VB6.Format(dBHStart1EndTime, "hh:nn")) & ") OR "

                        End If
                    Else
                        BHTimeRange = Split(BusDayTimeRanges(X), ",")
                        dBHHours = CDbl(BHTimeRange(2))
                        dBHStartTime = CDate(VB6.Format(Now, "dd mmm yyyy ") & BHTimeRange(1))
                        dBHEndTime = DateAdd(DateInterval.Minute, dBHHours * 60, dBHStartTime)
                        dLastTime = CDate(VB6.Format(Now, "dd mmm yyyy 23:59"))
                        If dBHEndTime > dLastTime Then dBHEndTime = dLastTime

                        If CDbl(BHTimeRange1(0)) = 0 Then
                            If dBHEndTime < dLastTime Then
                                sWhereNonBH1 = sWhereNonBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND (Format(C.StartDate, ""hh:nn"")<" & InQuotes(VB6.Format(dBHStartTime, "hh:nn")) & " OR Format(C.StartDate, ""hh:nn"")>" & InQuotes(VB6.Format(dBHEndTime, "hh:nn")) & ")) OR "
                                sWhereBH1 = sWhereBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")>=" & InQuotes(VB6.Format(dBHStartTime, "hh:nn")) & " AND Format(C.StartDate, ""hh:nn"")<=" & InQuotes(VB6.Format(dBHEndTime, "hh:nn")) & ") OR "
                            Else 'this Day BH interval is end with the day, midnight
                                sWhereNonBH1 = sWhereNonBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")<" & InQuotes(VB6.Format(dBHStartTime, "hh:nn")) & ") OR "
                                sWhereBH1 = sWhereBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")>=" & InQuotes(VB6.Format(dBHStartTime, "hh:nn")) & ") OR "
                            End If
                        Else
                            If dBHStart1EndTime >= dBHEndTime Then ' this BH-interval is within prev BH-interval, so the whole BH-interval is BH
                                sWhereNonBH1 = sWhereNonBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")>" & InQuotes(VB6.Format(dBHStart1EndTime, "hh:nn")) & ") OR "
                                sWhereBH1 = sWhereBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")<=" & InQuotes(VB6.Format(dBHStart1EndTime, "hh:nn")) & ") OR "
                            Else
                                If dBHStart1EndTime >= dBHStartTime Then ' this BH-interval  exist with prev BH-interval. so the part of BH-interval is BH, the rest is exist after the current BH-interval
                                    sWhereNonBH1 = sWhereNonBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")>" & InQuotes(VB6.Format(dBHEndTime, "hh:nn")) & ") OR "
                                    sWhereBH1 = sWhereBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")<=" & InQuotes(VB6.Format(dBHEndTime, "hh:nn")) & ") OR "
                                Else ' previous Day BH interval also extended in to this day. so this Day BH-interval starts at 00:00h to end time of prev BH-interval, or dbhstart till end of current BH-interval; and current non-BH-interval starts midnight of prev BH-interval till start of current BH-interval
                                    sWhereNonBH1 = sWhereNonBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND Format(C.StartDate, ""hh:nn"")>" & InQuotes(VB6.Format(dBHStart1EndTime, "hh:nn")) & " AND Format(C.StartDate, ""hh:nn"")<" & InQuotes(VB6.Format(dBHStartTime, "hh:nn")) & ") OR "
                                    sWhereBH1 = sWhereBH1 & "(Weekday(C.StartDate)=" & X + 1 & " AND (Format(C.StartDate, ""hh:nn"")<=" & InQuotes(VB6.Format(dBHStart1EndTime, "hh:nn")) & " OR Format(C.StartDate, ""hh:nn"")>=" & InQuotes(VB6.Format(dBHStartTime, "hh:nn")) & ")) OR "
                                End If
                            End If
                        End If
                    End If
                Next

                ' Only the trimmed non-business list is used below. The business list is trimmed
                ' the same way but never added to the SQL here.
                If Len(sWhereNonBH1) > 0 Then sWhereNonBH1 = "(" & Left(sWhereNonBH1, Len(sWhereNonBH1) - 3) & ")"
                If Len(sWhereBH1) > 0 Then sWhereBH1 = "(" & Left(sWhereBH1, Len(sWhereBH1) - 3) & ")"

                If Len(sDateWhere) > 0 Then
                    strWhere = "AND " & sDateWhere & strWhere
                End If
                If Len(sInvoiceWhere) > 0 Then
                    strWhere = "AND " & sInvoiceWhere & strWhere
                End If
                strSQL = "SELECT InvRefNo AS InvoiceNo, AcctNo, eTagSerial, LPN, State, FleetID, TripCount AS Trips, TollRoad, GantryStart, GantryEnd, Format(StartDate, ""yyyy/mm/dd""), StartTime, Format(EndDate, ""yyyy/mm/dd""), EndTime, Format(Toll, """ & MDIMain.CurrencySymbol & "0.00"") AS Tolls, Format(Fee, """ & MDIMain.CurrencySymbol & "0.00"") AS Fees, Format(TEMP.GST, """ & MDIMain.CurrencySymbol & "0.00"") AS GST "
                strSQL = strSQL & "FROM [" & _
                "   SELECT I.InvRefNo, C.InvID, E.AcctNo, E.eTagSerial, E.LPN, E.State, E.FleetID, C.Is_A_Trip as TripCount, TollWay As TollRoad, GantryStart, GantryEnd, Format(C.StartDate, ""dd/mm/yyyy"") AS StartDate, Format(C.StartDate, ""hh:nn"") AS StartTime, Format(C.EndDate, ""dd/mm/yyyy"") AS EndDate, Format(C.EndDate, ""hh:nn"") AS EndTime, C.TripCost AS Toll, C.FeeCost as Fee, (CCur(C.FeeGST)+CCur(C.TripGST)) as GST   " & _
                "   FROM Costs C, eTagDetails E, Invoices I   " & _
                "   WHERE C.eTagID = E.eTagID   " & _
                "   AND I.InvID = C.InvID "
                ' The advanced non-business list is used when one exists, otherwise the negation
                ' of the simple day list and time window.
                If Len(sWhereNonBH1) > 0 Then
                    strSQL = strSQL & "  AND (" & sWhereNonBH1
                Else
                    strSQL = strSQL & "  AND ((WeekDay(C.StartDate) NOT IN (" & strBHDayList & ") OR (Format(C.StartDate, ""hh:nn"")<" & InQuotes(strBHTimeFrom) & " OR Format(C.StartDate, ""hh:nn"")>" & InQuotes(strBHTimeTo) & "))"
                End If
                ' The dates returned by GetValuesBetweenDates are ORed into the non-business
                ' condition, so they extend this report's rows.
                If Len(strAdvNonBusDays) > 0 Then
                    Dim strAdvNonBusDays1 As String
                    strAdvNonBusDays1 = GetValuesBetweenDates(strAdvNonBusDays, strFromDate, strToDate, "|")
                    If Len(strAdvNonBusDays1) > 0 Then
                        strSQL = strSQL & " OR Format(C.StartDate, ""dd/mm/yyyy"") IN (" & InQuotes(Replace(strAdvNonBusDays1, "|", "','")) & ")"
                    End If
                End If
                strSQL = strSQL & ") " & _
                "  " & strWhere & " " & _
                "  ]. AS TEMP ORDER BY " & strSortBy & ", " & mstrStartDateOrder & ", StartTime"


            ' The weekday report uses seven UNION ALL branches, one for each Weekday value from 1
            ' to 7 (Sunday first under Jet's default). Each branch puts the cost in its own day's
            ' four columns and zeros in the other 24, so the outer sums give per-day figures.
            Case enuReportType.enuWeekday
                If Len(sDateWhere) > 0 Then
                    strWhere = "AND " & sDateWhere & strWhere
                End If
                If Len(sInvoiceWhere) > 0 Then
                    strWhere = "AND " & sInvoiceWhere & strWhere
                End If
                ' There is one row per tag per year and month of EventDate. TotalTrips adds the
                ' seven trip aliases. TotalTolls and TotalFees add the raw sums before formatting,
                ' and GrandTotal converts those two formatted totals back with CCur.
                strSQL = "SELECT '' AS InvoiceNo, AcctNo, eTagSerial, LPN, State, FleetID, Year(EventDate) AS [Year], Format(EventDate,""mmm"") AS [Month], " & _
                "  Sum(MonTripCount) AS MonTrips, Format(Sum(MonToll), """ & MDIMain.CurrencySymbol & "0.00"") AS MonTolls, Format(Sum(MonFee), """ & MDIMain.CurrencySymbol & "0.00"") AS MonFees, Format(Sum(MonGST), """ & MDIMain.CurrencySymbol & "0.00"") AS TotalMonGST,  " & _
                 " Sum(TueTripCount) AS TueTrips, Format(Sum(TueToll), """ & MDIMain.CurrencySymbol & "0.00"") AS TueTolls, Format(Sum(TueFee), """ & MDIMain.CurrencySymbol & "0.00"") AS TueFees, Format(Sum(TueGST), """ & MDIMain.CurrencySymbol & "0.00"") AS TotalTueGST,  " & _
                 " Sum(WedTripCount) AS WedTrips, Format(Sum(WedToll), """ & MDIMain.CurrencySymbol & "0.00"") AS WedTolls, Format(Sum(WedFee), """ & MDIMain.CurrencySymbol & "0.00"") AS WedFees, Format(Sum(WedGST), """ & MDIMain.CurrencySymbol & "0.00"") AS TotalWedGST,  " & _
                 " Sum(ThuTripCount) AS ThuTrips, Format(Sum(ThuToll), """ & MDIMain.CurrencySymbol & "0.00"") AS ThuTolls, Format(Sum(ThuFee), """ & MDIMain.CurrencySymbol & "0.00"") AS ThuFees, Format(Sum(ThuGST), """ & MDIMain.CurrencySymbol & "0.00"") AS TotalThuGST,  " & _
                 " Sum(FriTripCount) AS FriTrips, Format(Sum(FriToll), """ & MDIMain.CurrencySymbol & "0.00"") AS FriTolls, Format(Sum(FriFee), """ & MDIMain.CurrencySymbol & "0.00"") AS FriFees, Format(Sum(FriGST), """ & MDIMain.CurrencySymbol & "0.00"") AS TotalFriGST,  " & _
                 " Sum(SatTripCount) AS SatTrips, Format(Sum(SatToll), """ & MDIMain.CurrencySymbol & "0.00"") AS SatTolls, Format(Sum(SatFee), """ & MDIMain.CurrencySymbol & "0.00"") AS SatFees, Format(Sum(SatGST), """ & MDIMain.CurrencySymbol & "0.00"") AS TotalSatGST,  " & _
                 " Sum(SunTripCount) AS SunTrips, Format(Sum(SunToll), """ & MDIMain.CurrencySymbol & "0.00"") AS SunTolls, Format(Sum(SunFee), """ & MDIMain.CurrencySymbol & "0.00"") AS SunFees, Format(Sum(SunGST), """ & MDIMain.CurrencySymbol & "0.00"") AS TotalSunGST,  " & _
                 " (SunTrips+MonTrips+TueTrips+WedTrips+ThuTrips+FriTrips+SatTrips) AS TotalTrips,  " & _
                 " Format((Sum(SunToll)+Sum(MonToll)+Sum(TueToll)+Sum(WedToll)+Sum(ThuToll)+Sum(FriToll)+Sum(SatToll)), """ & MDIMain.CurrencySymbol & "0.00"") AS TotalTolls,  " & _
                 " Format((Sum(SunFee)+Sum(MonFee)+Sum(TueFee)+Sum(WedFee)+Sum(ThuFee)+Sum(FriFee)+Sum(SatFee)), """ & MDIMain.CurrencySymbol & "0.00"") AS TotalFees,  " & _
                 " Format((CCur(TotalTolls)+CCur(TotalFees)), """ & MDIMain.CurrencySymbol & "0.00"") AS GrandTotal,  " & _
                 " Format((Sum(SunGST)+Sum(MonGST)+Sum(TueGST)+Sum(WedGST)+Sum(ThuGST)+Sum(FriGST)+Sum(SatGST)), """ & MDIMain.CurrencySymbol & "0.00"") AS TotalGST " & _
                "FROM ["
                ' In the Sunday branch, strWhere follows "= 1 " directly, so its leading AND joins
                ' onto the weekday test. Every branch carries the same filter, so all seven days
                ' are drawn from the same filtered rows.
                strSQL = strSQL & "  SELECT I.InvRefNo, C.InvID, E.AcctNo, E.eTagSerial, E.LPN, E.State, E.FleetID, C.StartDate AS EventDate,  " & _
                 " C.Is_A_Trip as SunTripCount, C.TripCost AS SunToll, C.FeeCost as SunFee, (CCur(C.FeeGST)+CCur(C.TripGST)) as SunGST,  " & _
                 " 0 as MonTripCount, 0 AS MonToll, 0 AS MonFee, 0 AS MonGST,  " & _
                 " 0 as TueTripCount, 0 AS TueToll, 0 AS TueFee, 0 AS TueGST,  " & _
                 " 0 as WedTripCount, 0 AS WedToll, 0 AS WedFee, 0 AS WedGST,  " & _
                 " 0 as ThuTripCount, 0 AS ThuToll, 0 AS ThuFee, 0 AS ThuGST,  " & _
                 " 0 as FriTripCount, 0 AS FriToll, 0 AS FriFee, 0 AS FriGST,  " & _
                 " 0 as SatTripCount, 0 AS SatToll, 0 AS SatFee, 0 AS SatGST  " & _
                 " FROM Costs C, eTagDetails E, Invoices I   " & _
                 " WHERE C.eTagID = E.eTagID   " & _
                 " AND I.InvID = C.InvID   " & _
                 " AND Weekday(C.StartDate) = 1 " & strWhere
                strSQL = strSQL & " UNION ALL  " & _
                " SELECT I.InvRefNo, C.InvID, E.AcctNo, E.eTagSerial, E.LPN, E.State, E.FleetID, C.StartDate AS EventDate,  " & _
                " 0 as SunTripCount, 0 AS SunToll, 0 AS SunFee, 0 AS SunGST,  " & _
                " C.Is_A_Trip as MonTripCount, C.TripCost AS MonToll, C.FeeCost as MonFee, (CCur(C.FeeGST)+CCur(C.TripGST)) as MonGST,  " & _
                " 0 as TueTripCount, 0 AS TueToll, 0 AS TueFee, 0 AS TueGST,  " & _
                " 0 as WedTripCount, 0 AS WedToll, 0 AS WedFee, 0 AS WedGST,  " & _
                " 0 as ThuTripCount, 0 AS ThuToll, 0 AS ThuFee, 0 AS ThuGST,  " & _
                " 0 as FriTripCount, 0 AS FriToll, 0 AS FriFee, 0 AS FriGST,  " & _
                " 0 as SatTripCount, 0 AS SatToll, 0 AS SatFee, 0 AS SatGST  " & _
                " FROM Costs C, eTagDetails E, Invoices I   " & _
                " WHERE C.eTagID = E.eTagID   " & _
                " AND I.InvID = C.InvID   " & _
                " AND Weekday(C.StartDate) = 2 " & strWhere
                strSQL = strSQL & " UNION ALL  " & _
                " SELECT I.InvRefNo, C.InvID, E.AcctNo, E.eTagSerial, E.LPN, E.State, E.FleetID, C.StartDate AS EventDate,  " & _
                " 0 as SunTripCount, 0 AS SunToll, 0 AS SunFee, 0 AS SunGST,  " & _
                " 0 as MonTripCount, 0 AS MonToll, 0 AS MonFee, 0 AS MonGST,  " & _
                " C.Is_A_Trip as TueTripCount, C.TripCost AS TueToll, C.FeeCost as TueFee, (CCur(C.FeeGST)+CCur(C.TripGST)) as TueGST,  " & _
                " 0 as WedTripCount, 0 AS WedToll, 0 AS WedFee, 0 AS WedGST,  " & _
                " 0 as ThuTripCount, 0 AS ThuToll, 0 AS ThuFee, 0 AS ThuGST,  " & _
                " 0 as FriTripCount, 0 AS FriToll, 0 AS FriFee, 0 AS FriGST,  " & _
                " 0 as SatTripCount, 0 AS SatToll, 0 AS SatFee, 0 AS SatGST  " & _
                " FROM Costs C, eTagDetails E, Invoices I   " & _
                " WHERE C.eTagID = E.eTagID   " & _
                " AND I.InvID = C.InvID   " & _
                " AND Weekday(C.StartDate) = 3 " & strWhere
                strSQL = strSQL & " UNION ALL  " & _
                " SELECT I.InvRefNo, C.InvID, E.AcctNo, E.eTagSerial, E.LPN, E.State, E.FleetID, C.StartDate AS EventDate,  " & _
                " 0 as SunTripCount, 0 AS SunToll, 0 AS SunFee, 0 AS SunGST,  " & _
                " 0 as MonTripCount, 0 AS MonToll, 0 AS MonFee, 0 AS MonGST,  " & _
                " 0 as TueTripCount, 0 AS TueToll, 0 AS TueFee, 0 AS TueGST,  " & _
                " C.Is_A_Trip as WedTripCount, C.TripCost AS WedToll, C.FeeCost as WedFee, (CCur(C.FeeGST)+CCur(C.TripGST)) as WedGST,  " & _
                " 0 as ThuTripCount, 0 AS ThuToll, 0 AS ThuFee, 0 AS ThuGST,  " & _
                " 0 as FriTripCount, 0 AS FriToll, 0 AS FriFee, 0 AS FriGST,  " & _
                " 0 as SatTripCount, 0 AS SatToll, 0 AS SatFee, 0 AS SatGST  " & _
                " FROM Costs C, eTagDetails E, Invoices I   " & _
                " WHERE C.eTagID = E.eTagID   " & _
                " AND I.InvID = C.InvID   " & _
                " AND Weekday(C.StartDate) = 4 " & strWhere
                strSQL = strSQL & " UNION ALL  " & _
                " SELECT I.InvRefNo, C.InvID, E.AcctNo, E.eTagSerial, E.LPN, E.State, E.FleetID, C.StartDate AS EventDate,  " & _
                " 0 as SunTripCount, 0 AS SunToll, 0 AS SunFee, 0 AS SunGST,  " & _
                " 0 as MonTripCount, 0 AS MonToll, 0 AS MonFee, 0 AS MonGST,  " & _
                " 0 as TueTripCount, 0 AS TueToll, 0 AS TueFee, 0 AS TueGST,  " & _
                " 0 as WedTripCount, 0 AS WedToll, 0 AS WedFee, 0 AS WedGST,  " & _
                " C.Is_A_Trip as ThuTripCount, C.TripCost AS ThuToll, C.FeeCost as ThuFee, (CCur(C.FeeGST)+CCur(C.TripGST)) as ThuGST,  " & _
                " 0 as FriTripCount, 0 AS FriToll, 0 AS FriFee, 0 AS FriGST,  " & _
                " 0 as SatTripCount, 0 AS SatToll, 0 AS SatFee, 0 AS SatGST  " & _
                " FROM Costs C, eTagDetails E, Invoices I   " & _
                " WHERE C.eTagID = E.eTagID   " & _
                " AND I.InvID = C.InvID   " & _
                " AND Weekday(C.StartDate) = 5 " & strWhere
                strSQL = strSQL & " UNION ALL  " & _
                " SELECT I.InvRefNo, C.InvID, E.AcctNo, E.eTagSerial, E.LPN, E.State, E.FleetID, C.StartDate AS EventDate,  " & _
                " 0 as SunTripCount, 0 AS SunToll, 0 AS SunFee, 0 AS SunGST,  " & _
                " 0 as MonTripCount, 0 AS MonToll, 0 AS MonFee, 0 AS MonGST,  " & _
                " 0 as TueTripCount, 0 AS TueToll, 0 AS TueFee, 0 AS TueGST,  " & _
                " 0 as WedTripCount, 0 AS WedToll, 0 AS WedFee, 0 AS WedGST,  " & _
                " 0 as ThuTripCount, 0 AS ThuToll, 0 AS ThuFee, 0 AS ThuGST,  " & _
                " C.Is_A_Trip as FriTripCount, C.TripCost AS FriToll, C.FeeCost as FriFee, (CCur(C.FeeGST)+CCur(C.TripGST)) as FriGST,  " & _
                " 0 as SatTripCount, 0 AS SatToll, 0 AS SatFee, 0 AS SatGST  " & _
                " FROM Costs C, eTagDetails E, Invoices I   " & _
                " WHERE C.eTagID = E.eTagID   " & _
                " AND I.InvID = C.InvID   " & _
                " AND Weekday(C.StartDate) = 6 " & strWhere
                ' The Saturday branch closes the derived table. Grouping also includes
                ' Month(EventDate) next to the month-name text, so the ORDER BY can sort months by
                ' number; sorting by name would put Apr before Jan.
                strSQL = strSQL & " UNION ALL  " & _
                " SELECT I.InvRefNo, C.InvID, E.AcctNo, E.eTagSerial, E.LPN, E.State, E.FleetID, C.StartDate AS EventDate,  " & _
                " 0 as SunTripCount, 0 AS SunToll, 0 AS SunFee, 0 AS SunGST,  " & _
                " 0 as MonTripCount, 0 AS MonToll, 0 AS MonFee, 0 AS MonGST,  " & _
                " 0 as TueTripCount, 0 AS TueToll, 0 AS TueFee, 0 AS TueGST,  " & _
                " 0 as WedTripCount, 0 AS WedToll, 0 AS WedFee, 0 AS WedGST,  " & _
                " 0 as ThuTripCount, 0 AS ThuToll, 0 AS ThuFee, 0 AS ThuGST,  " & _
                " 0 as FriTripCount, 0 AS FriToll, 0 AS FriFee, 0 AS FriGST,  " & _
                " C.Is_A_Trip as SatTripCount, C.TripCost AS SatToll, C.FeeCost as SatFee, (CCur(C.FeeGST)+CCur(C.TripGST)) as SatGST  " & _
                " FROM Costs C, eTagDetails E, Invoices I   " & _
                " WHERE C.eTagID = E.eTagID   " & _
                " AND I.InvID = C.InvID   " & _
                " AND Weekday(C.StartDate) = 7 " & strWhere & " " & _
                " ]. AS TEMP  GROUP BY '', AcctNo, eTagSerial, LPN, State, FleetID, Year(EventDate), Format(EventDate, ""MMM""), Month(EventDate) "
                ' strSortBy comes first, then year and month number, so each tag's months appear
                ' in calendar order.
                strSQL = strSQL & "ORDER BY " & strSortBy & ", Year(EventDate), Month(EventDate)"

            ' The detailed weekday report is a plain list of every filtered cost row, with no day
            ' split, grouping or IsBH column.
            Case enuReportType.enuWeekdayDetailed
                If Len(sDateWhere) > 0 Then
                    strWhere = "AND " & sDateWhere & strWhere
                End If
                If Len(sInvoiceWhere) > 0 Then
                    strWhere = "AND " & sInvoiceWhere & strWhere
                End If
                strSQL = "SELECT InvRefNo AS InvoiceNo, AcctNo, eTagSerial, LPN, State, FleetID, TripCount AS Trips, TollRoad, GantryStart, GantryEnd, Format(StartDate, ""yyyy/mm/dd""), StartTime, Format(EndDate, ""yyyy/mm/dd""), EndTime, Format(Toll, """ & MDIMain.CurrencySymbol & "0.00"") AS Tolls, Format(Fee, """ & MDIMain.CurrencySymbol & "0.00"") AS Fees, Format(TEMP.GST, """ & MDIMain.CurrencySymbol & "0.00"") AS GST "
                strSQL = strSQL & "FROM [" & _
                "   SELECT I.InvRefNo, C.InvID, E.AcctNo, E.eTagSerial, E.LPN, E.State, E.FleetID, C.Is_A_Trip as TripCount, TollWay As TollRoad, GantryStart, GantryEnd, Format(C.StartDate, ""dd/mm/yyyy"") AS StartDate, Format(C.StartDate, ""hh:nn"") AS StartTime, Format(C.EndDate, ""dd/mm/yyyy"") AS EndDate, Format(C.EndDate, ""hh:nn"") AS EndTime, C.TripCost AS Toll, C.FeeCost as Fee, (CCur(C.FeeGST)+CCur(C.TripGST)) as GST   " & _
                "   FROM Costs C, eTagDetails E, Invoices I    WHERE C.eTagID = E.eTagID    AND I.InvID = C.InvID    " & strWhere & "]. AS TEMP " & _
                "ORDER BY " & strSortBy & ", " & mstrStartDateOrder & ", StartTime"

            ' An unknown report type jumps to ExitProc with lngErrNum still 0. Nothing is raised,
            ' the function returns Nothing, and mstrCurrentReportSQL keeps its previous text.
            Case Else
                GoTo ExitProc
        End Select

        ' CreateCurrentReport and GetReportRecordCount run this stored text later, so a successful
        ' build replaces the report they produce.
        mstrCurrentReportSQL = strSQL
        CreateReportSQL = strSQL
        Exit Function

' The number, source and description are copied into locals before Resume, because Resume clears
' Err. The source is prefixed with the method name, so a chain reads like
' "CDatabase.CreateReportSQL <-- ..." when it reaches the caller.
ErrHandler:
        Dim lngErrNum As Integer
        lngErrNum = Err.Number
        Dim strErrSource As String
        strErrSource = "CDatabase.CreateReportSQL <-- " & Err.Source
        Dim strErrDescription As String
        strErrDescription = Err.Description

        Resume ExitProc
' ExitProc is reached only from ErrHandler or from Case Else, because the success path exits
' earlier. A zero lngErrNum means the Case Else path, so the function returns without raising.
ExitProc:
        On Error Resume Next
        If lngErrNum <> 0 Then
            On Error GoTo 0
            Err.Raise(lngErrNum, strErrSource, strErrDescription)
        End If
    End Function

End Class
