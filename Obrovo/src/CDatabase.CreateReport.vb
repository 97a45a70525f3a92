Option Strict Off
Option Explicit On

Imports ADODB
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class CDatabase

    ''' <summary>
    ''' Builds one Jet SQL query for the chosen report type over the joined Costs, eTagDetails and
    ''' Invoices tables, runs it on moConn and returns the recordset. A period filter, either an
    ''' invoice range from CreateInvoiceWhere or a whole-day StartDate range, is prefixed to the
    ''' account, fleet, plate and tag filter from ConstructWhereClause, and the result is repeated
    ''' inside every branch of the bracketed derived table. Business-hours reports send each cost
    ''' row to a business or a non-business branch joined by UNION ALL. The advanced variants first
    ''' turn the per-weekday schedule in strAdvBusDays into time predicates. Errors are raised again
    ''' with this function added to their source, and an unknown report type returns Nothing.
    ''' </summary>
    Public Function CreateReport(ByVal enuRptType As MGlobal.enuReportType, ByVal strFromDate As String, ByVal strToDate As String, ByVal strAcctIDs As String, ByVal strFleetIDs As String, ByVal strLPNs As String, ByVal streTagSerials As String, ByVal strSortBy As String, ByVal bReportRangeByInvoice As Boolean, ByVal sInvoiceFrom As String, ByVal sInvoiceTo As String, Optional ByVal strBHDayList As String = "2,3,4,5,6", Optional ByVal strBHTimeFrom As String = "06:00", Optional ByVal strBHTimeTo As String = "16:00", Optional ByVal strAdvBusDays As String = "", Optional ByVal strAdvNonBusDays As String = "") As Recordset

        ' Any failure below jumps to ErrorHandler, which records the error and leaves through
        ' ExitHere. This includes a CDbl or CDate conversion of badly formed schedule text and a
        ' failed Execute.
        On Error GoTo ErrorHandler

        Dim oRS As Recordset
        Dim strDateWhere As String
        Dim strWhereClause As String
        Dim strInvoiceWhere As String
        Dim strQuery As String

        ' lErr, sSource and sDescription hold a captured error until ExitHere raises it again; on
        ' the normal path lErr stays 0 and nothing is raised.
        Dim lErr As Integer
        Dim sSource, sDescription As String

        '//Check to see if Report Periods are to be used or Entered along with account
        If bReportRangeByInvoice Then
            ' Invoice mode replaces the date range entirely. strDateWhere is emptied so that at
            ' most one of the two period filters can be prefixed in the report cases below.
            strInvoiceWhere = CreateInvoiceWhere(sInvoiceFrom, sInvoiceTo)
            strDateWhere = ""
        Else
            strInvoiceWhere = ""
            ' The dates are reformatted as dd-mmm-yyyy so the month is spelled out inside the #
            ' literal and cannot be read with day and month swapped. The range runs from 12:00:00
            ' AM of the from-day to 11:59:59 PM of the to-day, so passing the same date twice
            ' covers that whole day. The string has no leading AND; each report case adds it.
            strDateWhere = "(C.StartDate>=#" & VB6.Format(strFromDate, "dd-mmm-yyyy") & " 12:00:00 AM# AND C.StartDate<=#" & VB6.Format(strToDate, "dd-mmm-yyyy") & " 11:59:59 PM#) "
        End If

        '//GET WHERE CLAUSE TO DEFINE RESULTS
        strWhereClause = ConstructWhereClause(strAcctIDs, strFleetIDs, strLPNs, streTagSerials)

        ' Every case prefixes the period filter onto strWhereClause, then appends strWhereClause
        ' after the join conditions of each inner SELECT, so all UNION branches are filtered
        ' alike. strSortBy goes into ORDER BY as given, so it must be valid ordering text for that
        ' case's outer SELECT.
        Select Case enuRptType
            Case MGlobal.enuReportType.enuSummary
                ' Only one of these two prefixes can apply, because the other filter string was
                ' set to empty above. If CreateInvoiceWhere returns an empty string,
                ' strWhereClause is used alone.
                If Len(strDateWhere) > 0 Then strWhereClause = "AND " & strDateWhere & strWhereClause
                If Len(strInvoiceWhere) > 0 Then strWhereClause = "AND " & strInvoiceWhere & strWhereClause
                ' Summary: one row per invoice, account, tag, plate, state and fleet. Tolls and
                ' Fees are already $0.00 text, so Total turns them back into currency with CCur
                ' before adding; Tolls $12.50 and Fees $1.10 give Total $13.60. Trips is the sum
                ' of C.Is_A_Trip, not a row count.
                strQuery = "SELECT InvRefNo AS InvoiceNo, AcctNo, eTagSerial, LPN, State, FleetID, SUM(TripCount) AS Trips, " & _
                            "Format(SUM(TripCost), ""$0.00"") AS Tolls, Format(SUM(FeeCost), ""$0.00"") AS Fees, " & _
                            "Format((CCur(Tolls)+CCur(Fees)), ""$0.00"") AS Total, Format(SUM(FeeGST)+SUM(TripGST), ""$0.00"") AS GST " & _
                            "FROM [ " & _
                            "  SELECT I.InvRefNo, C.InvID, E.AcctNo, E.eTagSerial, E.LPN, E.State, E.FleetID, C.Is_A_Trip as TripCount, C.StartDate AS EventDate, C.TripCost, C.FeeCost, C.TripGST, C.FeeGST " & _
                            "  FROM Costs C, eTagDetails E, Invoices I " & _
                            "  WHERE C.eTagID = E.eTagID " & _
                            "  AND I.InvID = C.InvID " & _
                            "  " & strWhereClause & " " & _
                            "  ]. AS TEMP GROUP BY InvRefNo, AcctNo, eTagSerial, LPN, State, FleetID ORDER BY " & strSortBy

            ' With the defaults, and Weekday counting Sunday as 1, the list 2,3,4,5,6 is Monday to
            ' Friday and the window is 06:00 to 16:00. A Tuesday trip at 07:30 is business; one at
            ' 16:30, or on a Saturday, is non-business. A trip at 16:00:45 is still business
            ' because it formats to 16:00.
            Case MGlobal.enuReportType.enuBusHours
                If Len(strDateWhere) > 0 Then strWhereClause = "AND " & strDateWhere & strWhereClause
                If Len(strInvoiceWhere) > 0 Then strWhereClause = "AND " & strInvoiceWhere & strWhereClause
                ' The first branch keeps rows whose weekday is in strBHDayList and whose hh:nn
                ' start is within the window inclusive. The second branch's condition is its exact
                ' negation, so each row lands in one branch and fills only its Bus or Non columns,
                ' with the other set zero. Times are compared as text, so strBHTimeFrom and
                ' strBHTimeTo must be zero-padded 24-hour hh:nn; "6:00" would sort after "07:30".
                strQuery = "SELECT InvRefNo AS InvoiceNo, AcctNo, eTagSerial, LPN, State, FleetID, SUM(BusTripCount) AS BusinessTrips, " & _
                            "Format(SUM(BusToll), ""$0.00"") AS BusinessTolls, Format(SUM(BusFee), ""$0.00"") AS BusinessFees, Format(SUM(BusGST), ""$0.00"") AS BusinessGST, " & _
                            "SUM(NonTripCount) AS NonBusinessTrips, Format(SUM(NonToll), ""$0.00"") AS NonBusinessTolls, " & _
                            "Format(SUM(NonFee), ""$0.00"") AS NonBusinessFees, Format(SUM(NonGST), ""$0.00"") AS NonBusinessGST, " & _
                            "(BusinessTrips+NonBusinessTrips) AS TotalTrips, Format((CCur(BusinessTolls)+CCur(NonBusinessTolls)), ""$0.00"") AS TotalTolls," & _
                            " Format((CCur(BusinessFees)+CCur(NonBusinessFees)), ""$0.00"") AS TotalFees, " & _
                            "Format((CCur(TotalTolls)+CCur(TotalFees)), ""$0.00"") AS GrandTotal, Format((CCur(BusinessGST)+CCur(NonBusinessGST)), ""$0.00"") AS TotalGST " & _
                            "FROM [ " & _
                            "  SELECT I.InvRefNo, C.InvID, E.AcctNo, E.eTagSerial, E.LPN, E.State, E.FleetID, C.StartDate AS EventDate, C.Is_A_Trip as BusTripCount, " & _
                            "    C.TripCost AS BusToll, C.FeeCost as BusFee, (CCur(C.FeeGST)+CCur(C.TripGST)) as BusGST, 0 as NonTripCount, 0 AS NonToll, 0 AS NonFee, 0 AS NonGST " & _
                            "  FROM Costs C, eTagDetails E, Invoices I " & _
                            "  WHERE C.eTagID = E.eTagID " & _
                            "  AND I.InvID = C.InvID " & _
                            "  AND WeekDay(C.StartDate) IN (" & strBHDayList & ") AND (Format(C.StartDate, ""hh:nn"")>=" & InQuotes(strBHTimeFrom) & " AND Format(C.StartDate, ""hh:nn"")<=" & InQuotes(strBHTimeTo) & ")   " & strWhereClause & " " & _
                            "  UNION ALL " & _
                            "  SELECT I.InvRefNo, C.InvID, E.AcctNo, E.eTagSerial, E.LPN, E.State, E.FleetID, C.StartDate AS EventDate, 0 as BusTripCount, 0 AS BusToll, 0 AS BusFee, 0 as BusGST, " & _
                            "    C.Is_A_Trip as NonTripCount, C.TripCost AS NonToll, C.FeeCost as NonFee, (CCur(C.FeeGST)+CCur(C.TripGST)) as NonGST " & _
                            "  FROM Costs C, eTagDetails E, Invoices I " & _
                            "  WHERE C.eTagID = E.eTagID " & _
                            "  AND I.InvID = C.InvID " & _
                            "  AND (WeekDay(C.StartDate) NOT IN (" & strBHDayList & ") OR (Format(C.StartDate, ""hh:nn"")<" & InQuotes(strBHTimeFrom) & " OR Format(C.StartDate, ""hh:nn"")>" & InQuotes(strBHTimeTo) & "))   " & strWhereClause & " " & _
                            "  ]. AS TEMP GROUP BY InvRefNo, AcctNo, eTagSerial, LPN, State, FleetID ORDER BY " & strSortBy

            ' Detailed business hours: no grouping, one output row per cost record.
            Case MGlobal.enuReportType.enuBusHoursDetailed
                If Len(strDateWhere) > 0 Then strWhereClause = "AND " & strDateWhere & strWhereClause
                If Len(strInvoiceWhere) > 0 Then strWhereClause = "AND " & strInvoiceWhere & strWhereClause
                ' Uses the same two complementary branches as the summary, but each row is tagged
                ' IsBH 1 or 0 instead of splitting columns. ORDER BY IsBH DESC puts all business
                ' rows first, then strSortBy, the module's mstrStartDateOrder text and StartTime,
                ' which as hh:nn text sorts in clock order within a day.
                strQuery = "SELECT InvRefNo AS InvoiceNo, AcctNo, eTagSerial, LPN, State, FleetID, TripCount AS Trips, TollRoad, GantryStart, GantryEnd, " & _
                            "Format(StartDate, ""yyyy/mm/dd""), StartTime, " & _
                            "Format(EndDate, ""yyyy/mm/dd""), EndTime, Format(Toll, ""$0.00"") AS Tolls, Format(Fee, ""$0.00"") AS Fees, " & _
                            "Format(TEMP.GST, ""$0.00"") AS GST, IsBH " & _
                            "FROM [ " & _
                            "  SELECT I.InvRefNo, C.InvID, E.AcctNo, E.eTagSerial, E.LPN, E.State, E.FleetID, C.Is_A_Trip as TripCount, TollWay As TollRoad, GantryStart, GantryEnd, Format(C.StartDate, ""dd/mm/yyyy"") AS StartDate, " & _
                            "    Format(C.StartDate, ""hh:nn"") AS StartTime, Format(C.EndDate, ""dd/mm/yyyy"") AS EndDate, Format(C.EndDate, ""hh:nn"") AS EndTime, C.TripCost AS Toll, C.FeeCost as Fee, (CCur(C.FeeGST)+CCur(C.TripGST)) as GST, 1 AS IsBH " & _
                            "  FROM Costs C, eTagDetails E, Invoices I " & _
                            "  WHERE C.eTagID = E.eTagID " & _
                            "  AND I.InvID = C.InvID " & _
                            "  AND WeekDay(C.StartDate) IN (" & strBHDayList & ") AND (Format(C.StartDate, ""hh:nn"")>=" & InQuotes(strBHTimeFrom) & " AND Format(C.StartDate, ""hh:nn"")<=" & InQuotes(strBHTimeTo) & ")   " & strWhereClause & " " & _
                            "  UNION ALL " & _
                            "  SELECT I.InvRefNo, C.InvID, E.AcctNo, E.eTagSerial, E.LPN, E.State, E.FleetID, C.Is_A_Trip as TripCount, TollWay As TollRoad, GantryStart, GantryEnd, Format(C.StartDate, ""dd/mm/yyyy"") AS StartDate, " & _
                            "    Format(C.StartDate, ""hh:nn"") AS StartTime, Format(C.EndDate, ""dd/mm/yyyy"") AS EndDate, Format(C.EndDate, ""hh:nn"") AS EndTime, C.TripCost AS Toll, C.FeeCost as Fee, (CCur(C.FeeGST)+CCur(C.TripGST)) as GST, 0 AS IsBH " & _
                            "  FROM Costs C, eTagDetails E, Invoices I " & _
                            "  WHERE C.eTagID = E.eTagID " & _
                            "  AND I.InvID = C.InvID " & _
                            "  AND (WeekDay(C.StartDate) NOT IN (" & strBHDayList & ") OR (Format(C.StartDate, ""hh:nn"")<" & InQuotes(strBHTimeFrom) & " OR Format(C.StartDate, ""hh:nn"")>" & InQuotes(strBHTimeTo) & "))   " & strWhereClause & " " & _
                            "  ]. AS TEMP ORDER BY IsBH DESC, " & strSortBy & ", " & mstrStartDateOrder & ", StartTime"

            ' Advanced business hours: strAdvBusDays gives one schedule entry per weekday. The two
            ' loops below turn it into sToDays (business) and sFromDays (non-business) predicates
            ' that replace the simple strBHDayList window.
            Case MGlobal.enuReportType.enuBusHoursAdv
                '//ADV BUSINESS HOURS
                '//NEED TO CREATE ARRAY OF ALL DATES WITH BUSINESS HOURS
                Dim arrBusDaysFrom() As String
                ' Holds the comma fields of one schedule entry: field 1 is a start time and field
                ' 2 a duration in hours.
                Dim arrBusDayFROMECD() As String
                Dim sStartDateTime As Date
                Dim sEndDateTime As Date
                Dim lDurationHrs As Double
                Dim sEndTime As Date
                Dim arrDatesTo() As String
                Dim arrDateTo() As String
                Dim sDateNextStart As Date
                Dim iIndex As Integer
                Dim iPrevIndex As Integer
                Dim sDatesTo As String
                ' sFromDays collects non-business day terms and sToDays business day terms; both
                ' start empty, and an empty result changes how the query is built below.
                Dim sFromDays As String
                Dim sToDays As String

                ' Entries are separated by "|", and index 0 is Weekday 1. The loops stop at UBound
                ' - 1, so the text is expected to end with "|": seven entries plus a trailing "|"
                ' split into eight elements, and entries 0 to 6 are read. An empty string splits
                ' into one empty element, both loops do nothing, and the query falls back to the
                ' strBHDayList window.
                arrBusDaysFrom = Split(strAdvBusDays, "|")
                For iIndex = 0 To UBound(arrBusDaysFrom) - 1
                    ' An entry whose first character is 0 is a day without business hours. Any
                    ' other entry is read as comma fields, such as "1,08:00,8". The first
                    ' character must be numeric, or CDbl fails and the report raises an error.
                    If CDbl(Left(arrBusDaysFrom(iIndex), 1)) = 0 Then
                        sDatesTo = sDatesTo & "0|"
                    Else
                        arrBusDayFROMECD = Split(arrBusDaysFrom(iIndex), ",")
                        lDurationHrs = CDbl(arrBusDayFROMECD(2))
                        ' The start time is attached to today's date only so it can be compared
                        ' with the 23:59 limit; the calendar date itself plays no part in the
                        ' result.
                        sStartDateTime = CDate(VB6.Format(Now, "dd mmm yyyy ") & arrBusDayFROMECD(1))
                        ' The duration in hours becomes minutes: 8.5 hours adds 510 minutes, so a
                        ' start of 08:00 ends at 16:30.
                        sEndDateTime = DateAdd(Microsoft.VisualBasic.DateInterval.Minute, lDurationHrs * 60, sStartDateTime)
                        sEndTime = CDate(VB6.Format(Now, "dd mmm yyyy 23:59"))
                        ' This first pass only records whether a day's period runs past 23:59 into
                        ' the next day. For "1,22:00,4" the end is 02:00 the next day, later than
                        ' 23:59, so "-1,02:00" is stored; "1,08:00,8" ends at 16:00 and stores
                        ' "0". An end of exactly 23:59 is not later, so it stores "0".
                        If DateTime.Compare(sEndDateTime, sEndTime) > 0 Then
                            sDatesTo = sDatesTo & "-1" & "," & VB6.Format(sEndDateTime, "hh:nn") & "|"
                        Else
                            sDatesTo = sDatesTo & "0|"
                        End If
                    End If
                Next iIndex
                ' arrDatesTo lines up index for index with arrBusDaysFrom. Because sDatesTo was
                ' built with a trailing "|", it also ends in one empty element.
                arrDatesTo = Split(sDatesTo, "|")

                ' Second pass: each day is judged together with the previous day's spill-over,
                ' which covers this day from 00:00 up to the stored time.
                For iIndex = 0 To UBound(arrBusDaysFrom) - 1
                    If iIndex = 0 Then
                        ' Day 0 wraps around to the last schedule entry, because
                        ' UBound(arrDatesTo) - 1 is the index of the final real entry. With seven
                        ' entries, the first day looks back to entry 6.
                        iPrevIndex = UBound(arrDatesTo) - 1
                    Else
                        iPrevIndex = iIndex - 1
                    End If
                    ' arrDateTo(0) is 0 when the previous day stays within its own date. It is -1
                    ' when the previous day spills, and then arrDateTo(1) holds the hh:nn at which
                    ' that period ends on this day.
                    arrDateTo = Split(arrDatesTo(iPrevIndex), ",")
                    ' sDateNextStart is set only when the previous day spills. Every branch that
                    ' reads it is reached only in that case, so a value left from an earlier pass
                    ' is never used.
                    If CDbl(arrDateTo(0)) <> 0 Then
                        sDateNextStart = CDate(VB6.Format(Now, "dd mmm yyyy ") & arrDateTo(1))
                    End If

                    ' Each term appended below ends with " OR " and tests Weekday(C.StartDate) =
                    ' index + 1. Each day adds one term to sFromDays, plus one to sToDays when it
                    ' has any business time.
                    If CDbl(Left(arrBusDaysFrom(iIndex), 1)) = 0 Then
                        If CDbl(arrDateTo(0)) = 0 Then
                            '//OUTSIDE BUSINESS HOURS
                            sFromDays = sFromDays & "Weekday(C.StartDate)=" & CStr(iIndex + 1) & " OR "
                        Else
                            ' This day has no hours of its own but is covered by the previous
                            ' day's spill. Times after the spill end are non-business; times up to
                            ' and including it are business. A Saturday period spilling to 02:00
                            ' makes Sunday 01:30 business and 02:30 non-business.
                            sFromDays = sFromDays & "(Weekday(C.StartDate)=" & CStr(iIndex + 1) & " AND Format(C.StartDate, ""hh:nn"")>" & InQuotes(VB6.Format(sDateNextStart, "hh:nn")) & ") OR "
                            sToDays = sToDays & "(Weekday(C.StartDate)=" & CStr(iIndex + 1) & " AND Format(C.StartDate, ""hh:nn"")<=" & InQuotes(VB6.Format(sDateNextStart, "hh:nn")) & ") OR "
                        End If
                    Else
                        '//BUSINESS HOURS
                        '//NEED TO CREATE ARRAY OF ALL DATES WITH BUSINESS HOURS
                        arrBusDayFROMECD = Split(arrBusDaysFrom(iIndex), ",")

                        lDurationHrs = CDbl(arrBusDayFROMECD(2))
                        sStartDateTime = CDate(VB6.Format(Now, "dd mmm yyyy ") & arrBusDayFROMECD(1))
                        sEndDateTime = DateAdd(Microsoft.VisualBasic.DateInterval.Minute, lDurationHrs * 60, sStartDateTime)
                        sEndTime = CDate(VB6.Format(Now, "dd mmm yyyy 23:59"))
                        ' A period running past midnight is cut at 23:59 for this day; the
                        ' remainder was recorded in the first pass and is applied to the next day.
                        If DateTime.Compare(sEndDateTime, sEndTime) > 0 Then sEndDateTime = sEndTime

                        ' Without spill-in from the previous day, the business window runs from
                        ' this day's start to its end, which may have been capped.
                        If CDbl(arrDateTo(0)) = 0 Then
                            ' An end before 23:59 gives a closed window: "1,08:00,8" makes 08:00
                            ' to 16:00 business and anything before 08:00 or after 16:00
                            ' non-business.
                            If DateTime.Compare(sEndDateTime, sEndTime) < 0 Then
                                sFromDays = sFromDays & "(Weekday(C.StartDate)=" & CStr(iIndex + 1) & " AND (Format(C.StartDate, ""hh:nn"")<" & InQuotes(VB6.Format(sStartDateTime, "hh:nn")) & " OR Format(C.StartDate, ""hh:nn"")>" & InQuotes(VB6.Format(sEndDateTime, "hh:nn")) & ")) OR "
                                sToDays = sToDays & "(Weekday(C.StartDate)=" & CStr(iIndex + 1) & " AND Format(C.StartDate, ""hh:nn"")>=" & InQuotes(VB6.Format(sStartDateTime, "hh:nn")) & " AND Format(C.StartDate, ""hh:nn"")<=" & InQuotes(VB6.Format(sEndDateTime, "hh:nn")) & ") OR "
                            Else
                                ' When the end was capped at 23:59, or is exactly 23:59, the
                                ' window is open-ended: everything from the start time on is
                                ' business, and only earlier times are non-business.
                                sFromDays = sFromDays & "(Weekday(C.StartDate)=" & CStr(iIndex + 1) & " AND Format(C.StartDate, ""hh:nn"")<" & InQuotes(VB6.Format(sStartDateTime, "hh:nn")) & ") OR "
                                sToDays = sToDays & "(Weekday(C.StartDate)=" & CStr(iIndex + 1) & " AND Format(C.StartDate, ""hh:nn"")>=" & InQuotes(VB6.Format(sStartDateTime, "hh:nn")) & ") OR "
                            End If
                        Else
                            '//Trip goes over to next day start
                            If DateTime.Compare(sDateNextStart, sEndDateTime) >= 0 Then
                                '//TURNAROUND TIME
                                sFromDays = sFromDays & "(Weekday(C.StartDate)=" & CStr(iIndex + 1) & " AND Format(C.StartDate, ""hh:nn"")>" & InQuotes(VB6.Format(sDateNextStart, "hh:nn")) & ") OR "
                                ' The previous day's spill reaches at least this day's end, so
                                ' this day's own window lies inside it: business up to the spill
                                ' end, non-business after. Monday "1,20:00,10" spills to 06:00 and
                                ' Tuesday "1,03:00,2" ends at 05:00, so Tuesday is business up to
                                ' 06:00.
                                sToDays = sToDays & "(Weekday(C.StartDate)=" & CStr(iIndex + 1) & " AND Format(C.StartDate, ""hh:nn"")<=" & InQuotes(VB6.Format(sDateNextStart, "hh:nn")) & ") OR "
                            Else
                                ' Here this day ends after the spill end. If the spill end is at
                                ' or after this day's start, the two periods overlap and merge
                                ' from 00:00 to this day's end. Monday "1,22:00,4" spills to 02:00
                                ' and Tuesday "1,01:00,8" runs 01:00 to 09:00, so Tuesday is
                                ' business up to 09:00 and non-business after it.
                                If DateTime.Compare(sDateNextStart, sStartDateTime) >= 0 Then
                                    '//OVERNIGHTER
                                    sFromDays = sFromDays & "(Weekday(C.StartDate)=" & CStr(iIndex + 1) & " AND Format(C.StartDate, ""hh:nn"")>" & InQuotes(VB6.Format(sEndDateTime, "hh:nn")) & ") OR "
                                    sToDays = sToDays & "(Weekday(C.StartDate)=" & CStr(iIndex + 1) & " AND Format(C.StartDate, ""hh:nn"")<=" & InQuotes(VB6.Format(sEndDateTime, "hh:nn")) & ") OR "
                                Else
                                    '//CLUSTER OF BUSINESS HOURS'
                                    sFromDays = sFromDays & "(Weekday(C.StartDate)=" & CStr(iIndex + 1) & " AND Format(C.StartDate, ""hh:nn"")>" & InQuotes(VB6.Format(sDateNextStart, "hh:nn")) & " AND Format(C.StartDate, ""hh:nn"")<" & InQuotes(VB6.Format(sStartDateTime, "hh:nn")) & ") OR "
                                    ' The spill ends before this day's start, leaving a gap. Times
                                    ' strictly between the spill end and the start are
                                    ' non-business; times up to the spill end, or from the start
                                    ' on, are business. With Monday spilling to 02:00 and Tuesday
                                    ' starting at 08:00, Tuesday 05:00 is non-business and 01:00
                                    ' or 09:00 is business.
                                    sToDays = sToDays & "(Weekday(C.StartDate)=" & CStr(iIndex + 1) & " AND (Format(C.StartDate, ""hh:nn"")<=" & InQuotes(VB6.Format(sDateNextStart, "hh:nn")) & " OR Format(C.StartDate, ""hh:nn"")>=" & InQuotes(VB6.Format(sStartDateTime, "hh:nn")) & ")) OR "
                                End If
                            End If
                        End If
                    End If
                Next iIndex
                ' Removing three characters drops the "OR " of the final " OR " and leaves a
                ' trailing space. The parentheses then group all day terms, giving "(A OR B )".
                If Len(sFromDays) > 0 Then
                    sFromDays = "(" & Left(sFromDays, Len(sFromDays) - 3) & ")"
                End If

                If Len(sToDays) > 0 Then
                    sToDays = "(" & Left(sToDays, Len(sToDays) - 3) & ")"
                End If

                ' Same period-filter prefixing as the other cases. It must happen before
                ' strWhereClause is appended to both branches below.
                If Len(strDateWhere) > 0 Then strWhereClause = "AND " & strDateWhere & strWhereClause
                If Len(strInvoiceWhere) > 0 Then strWhereClause = "AND " & strInvoiceWhere & strWhereClause

                ' The business branch starts here, and its day condition is chosen below. The "("
                ' opened by "AND (" is closed by the ")" at the start of the next block, after the
                ' optional exclusion of non-business dates.
                strQuery = "SELECT InvRefNo AS InvoiceNo, AcctNo, eTagSerial, LPN, State, FleetID, SUM(BusTripCount) AS BusinessTrips, " & _
                            "Format(SUM(BusToll), ""$0.00"") AS BusinessTolls, Format(SUM(BusFee), ""$0.00"") AS BusinessFees, Format(SUM(BusGST), ""$0.00"") AS BusinessGST, " & _
                            "SUM(NonTripCount) AS NonBusinessTrips, Format(SUM(NonToll), ""$0.00"") AS NonBusinessTolls, " & _
                            "Format(SUM(NonFee), ""$0.00"") AS NonBusinessFees, Format(SUM(NonGST), ""$0.00"") AS NonBusinessGST, " & _
                            "(BusinessTrips+NonBusinessTrips) AS TotalTrips, Format((CCur(BusinessTolls)+CCur(NonBusinessTolls)), ""$0.00"") AS TotalTolls," & _
                            " Format((CCur(BusinessFees)+CCur(NonBusinessFees)), ""$0.00"") AS TotalFees, " & _
                            "Format((CCur(TotalTolls)+CCur(TotalFees)), ""$0.00"") AS GrandTotal, Format((CCur(BusinessGST)+CCur(NonBusinessGST)), ""$0.00"") AS TotalGST " & _
                            "FROM [" & _
                            "  SELECT I.InvRefNo, C.InvID, E.AcctNo, E.eTagSerial, E.LPN, E.State, E.FleetID, C.StartDate AS EventDate, C.Is_A_Trip as BusTripCount, " & _
                            "    C.TripCost AS BusToll, C.FeeCost as BusFee, (CCur(C.FeeGST)+CCur(C.TripGST)) as BusGST, 0 as NonTripCount, 0 AS NonToll, 0 AS NonFee, 0 AS NonGST " & _
                            "  FROM Costs C, eTagDetails E, Invoices I " & _
                            "  WHERE C.eTagID = E.eTagID " & _
                            "  AND I.InvID = C.InvID "
                ' If sToDays holds any business term, it is used. If there are none but sFromDays
                ' is set, every scheduled day is non-business, so "1=0" makes this branch select
                ' nothing. If both are empty, the simple strBHDayList window is used.
                If Len(sToDays) > 0 Then
                    strQuery = strQuery & "  AND (" & sToDays
                ElseIf Len(sFromDays) > 0 Then
                    strQuery = strQuery & "  AND (1=0"
                Else
                    strQuery = strQuery & "  AND (WeekDay(C.StartDate) IN (" & strBHDayList & ") AND (Format(C.StartDate, ""hh:nn"")>=" & InQuotes(strBHTimeFrom) & " AND Format(C.StartDate, ""hh:nn"")<=" & InQuotes(strBHTimeTo) & ")"
                End If
                ' Dates in strAdvNonBusDays are taken out of the business branch whatever their
                ' time. They are compared as text with Format(C.StartDate, "dd/mm/yyyy"), so they
                ' must be "|"-separated dd/mm/yyyy; any other layout never matches. Each "|"
                ' becomes "','" so that each date is its own item of the IN list.
                If Len(strAdvNonBusDays) > 0 Then
                    strQuery = strQuery & "  AND Format(C.StartDate, ""dd/mm/yyyy"") NOT IN (" & InQuotes(Replace(strAdvNonBusDays, "|", "','")) & ")"
                End If
                ' Closes the business condition group, applies the caller's filters to this branch
                ' and starts the non-business branch.
                strQuery = strQuery & ")    " & strWhereClause & " " & _
                            "    UNION ALL " & _
                            "    SELECT I.InvRefNo, C.InvID, E.AcctNo, E.eTagSerial, E.LPN, E.State, E.FleetID, C.StartDate AS EventDate, 0 as BusTripCount, 0 AS BusToll, 0 AS BusFee, 0 as BusGST, " & _
                            "      C.Is_A_Trip as NonTripCount, C.TripCost AS NonToll, C.FeeCost as NonFee, (CCur(C.FeeGST)+CCur(C.TripGST)) as NonGST " & _
                            "    FROM Costs C, eTagDetails E, Invoices I " & _
                            "    WHERE C.eTagID = E.eTagID " & _
                            "    AND I.InvID = C.InvID "
                ' The non-business branch uses sFromDays, or the exact negation of the simple
                ' window when no schedule terms exist.
                If Len(sFromDays) > 0 Then
                    strQuery = strQuery & "   AND (" & sFromDays
                Else
                    strQuery = strQuery & "   AND ((WeekDay(C.StartDate) NOT IN (" & strBHDayList & ") OR (Format(C.StartDate, ""hh:nn"")<" & InQuotes(strBHTimeFrom) & " OR Format(C.StartDate, ""hh:nn"")>" & InQuotes(strBHTimeTo) & "))"
                End If
                If Len(strAdvNonBusDays) > 0 Then
                    ' strAdvNonBusDays is overwritten here with the result of
                    ' GetValuesBetweenDates for the report's from and to dates. The business
                    ' branch has already used the full list, so moving this line earlier would
                    ' change which dates the business branch excludes.
                    strAdvNonBusDays = GetValuesBetweenDates(strAdvNonBusDays, strFromDate, strToDate, "|")
                    If Len(strAdvNonBusDays) > 0 Then
                        ' The listed dates are OR'd into the non-business condition. Together with
                        ' the NOT IN exclusion on the business side, a trip on a date kept by
                        ' GetValuesBetweenDates moves from business to non-business, even inside
                        ' business hours.
                        strQuery = strQuery & " OR Format(C.StartDate, ""dd/mm/yyyy"") IN (" & InQuotes(Replace(strAdvNonBusDays, "|", "','")) & ")"
                    End If
                End If
                ' Closes the non-business condition group, applies the caller's filters again to
                ' this branch, and groups as in the simple business-hours summary.
                strQuery = strQuery & ")    " & strWhereClause & " " & _
                            "    ]. AS TEMP GROUP BY InvRefNo, AcctNo, eTagSerial, LPN, State, FleetID ORDER BY " & strSortBy


            ' Detailed form of the advanced report. The schedule parsing and day terms are built
            ' exactly as in the case above, but the outer query lists every cost row with an IsBH
            ' flag, as the simple detailed report does.
            Case MGlobal.enuReportType.enuBusHoursAdvDetailed
                '//ADV BUSINESS HOURS
                '//NEED TO CREATE ARRAY OF ALL DATES WITH BUSINESS HOURS
                Dim arrBusDaysFrom() As String
                Dim arrBusDayFROMECD() As String
                Dim sStartDateTime As Date
                Dim sEndDateTime As Date
                Dim lDurationHrs As Double
                Dim sEndTime As Date
                Dim arrDatesTo() As String
                Dim arrDateTo() As String
                Dim sDateNextStart As Date
                Dim iIndex As Integer
                Dim iPrevIndex As Integer
                Dim sDatesTo As String
                Dim sFromDays As String
                Dim sToDays As String

                arrBusDaysFrom = Split(strAdvBusDays, "|")
                For iIndex = 0 To UBound(arrBusDaysFrom) - 1
                    If CDbl(Left(arrBusDaysFrom(iIndex), 1)) = 0 Then
                        sDatesTo = sDatesTo & "0|"
                    Else
                        arrBusDayFROMECD = Split(arrBusDaysFrom(iIndex), ",")
                        lDurationHrs = CDbl(arrBusDayFROMECD(2))
                        sStartDateTime = CDate(VB6.Format(Now, "dd mmm yyyy ") & arrBusDayFROMECD(1))
                        sEndDateTime = DateAdd(Microsoft.VisualBasic.DateInterval.Minute, lDurationHrs * 60, sStartDateTime)
                        sEndTime = CDate(VB6.Format(Now, "dd mmm yyyy 23:59"))
                        If DateTime.Compare(sEndDateTime, sEndTime) > 0 Then
                            sDatesTo = sDatesTo & "-1" & "," & VB6.Format(sEndDateTime, "hh:nn") & "|"
                        Else
                            sDatesTo = sDatesTo & "0|"
                        End If
                    End If
                Next iIndex
                arrDatesTo = Split(sDatesTo, "|")
                ' Pairs each day with the previous day's spill, wrapping day 0 to the last entry,
                ' exactly as in the summary form.
                For iIndex = 0 To UBound(arrBusDaysFrom) - 1
                    If iIndex = 0 Then
                        iPrevIndex = UBound(arrDatesTo) - 1
                    Else
                        iPrevIndex = iIndex - 1
                    End If
                    arrDateTo = Split(arrDatesTo(iPrevIndex), ",")
                    If CDbl(arrDateTo(0)) <> 0 Then
                        sDateNextStart = CDate(VB6.Format(Now, "dd mmm yyyy ") & arrDateTo(1))
                    End If

                    If CDbl(Left(arrBusDaysFrom(iIndex), 1)) = 0 Then
                        If CDbl(arrDateTo(0)) = 0 Then
                            '//OUTSIDE BUSINESS HOURS
                            sFromDays = sFromDays & "Weekday(C.StartDate)=" & CStr(iIndex + 1) & " OR "
                        Else
                            sFromDays = sFromDays & "(Weekday(C.StartDate)=" & CStr(iIndex + 1) & " AND Format(C.StartDate, ""hh:nn"")>" & InQuotes(VB6.Format(sDateNextStart, "hh:nn")) & ") OR "
                            sToDays = sToDays & "(Weekday(C.StartDate)=" & CStr(iIndex + 1) & " AND Format(C.StartDate, ""hh:nn"")<=" & InQuotes(VB6.Format(sDateNextStart, "hh:nn")) & ") OR "
                        End If
                    Else
                        '//BUSINESS HOURS
                        '//NEED TO CREATE ARRAY OF ALL DATES WITH BUSINESS HOURS
                        arrBusDayFROMECD = Split(arrBusDaysFrom(iIndex), ",")

                        lDurationHrs = CDbl(arrBusDayFROMECD(2))
                        sStartDateTime = CDate(VB6.Format(Now, "dd mmm yyyy ") & arrBusDayFROMECD(1))
                        sEndDateTime = DateAdd(Microsoft.VisualBasic.DateInterval.Minute, lDurationHrs * 60, sStartDateTime)
                        sEndTime = CDate(VB6.Format(Now, "dd mmm yyyy 23:59"))
                        If DateTime.Compare(sEndDateTime, sEndTime) > 0 Then sEndDateTime = sEndTime

                        If CDbl(arrDateTo(0)) = 0 Then
                            If DateTime.Compare(sEndDateTime, sEndTime) < 0 Then
                                sFromDays = sFromDays & "(Weekday(C.StartDate)=" & CStr(iIndex + 1) & " AND (Format(C.StartDate, ""hh:nn"")<" & InQuotes(VB6.Format(sStartDateTime, "hh:nn")) & " OR Format(C.StartDate, ""hh:nn"")>" & InQuotes(VB6.Format(sEndDateTime, "hh:nn")) & ")) OR "
                                sToDays = sToDays & "(Weekday(C.StartDate)=" & CStr(iIndex + 1) & " AND Format(C.StartDate, ""hh:nn"")>=" & InQuotes(VB6.Format(sStartDateTime, "hh:nn")) & " AND Format(C.StartDate, ""hh:nn"")<=" & InQuotes(VB6.Format(sEndDateTime, "hh:nn")) & ") OR "
                            Else
                                sFromDays = sFromDays & "(Weekday(C.StartDate)=" & CStr(iIndex + 1) & " AND Format(C.StartDate, ""hh:nn"")<" & InQuotes(VB6.Format(sStartDateTime, "hh:nn")) & ") OR "
                                sToDays = sToDays & "(Weekday(C.StartDate)=" & CStr(iIndex + 1) & " AND Format(C.StartDate, ""hh:nn"")>=" & InQuotes(VB6.Format(sStartDateTime, "hh:nn")) & ") OR "
                            End If
                        Else
                            '//Trip goes over to next day start
                            If DateTime.Compare(sDateNextStart, sEndDateTime) >= 0 Then
                                '//TURNAROUND TIME
                                sFromDays = sFromDays & "(Weekday(C.StartDate)=" & CStr(iIndex + 1) & " AND Format(C.StartDate, ""hh:nn"")>" & InQuotes(VB6.Format(sDateNextStart, "hh:nn")) & ") OR "
                                sToDays = sToDays & "(Weekday(C.StartDate)=" & CStr(iIndex + 1) & " AND Format(C.StartDate, ""hh:nn"")<=" & InQuotes(VB6.Format(sDateNextStart, "hh:nn")) & ") OR "
                            Else
                                If DateTime.Compare(sDateNextStart, sStartDateTime) >= 0 Then
                                    '//OVERNIGHTER
                                    sFromDays = sFromDays & "(Weekday(C.StartDate)=" & CStr(iIndex + 1) & " AND Format(C.StartDate, ""hh:nn"")>" & InQuotes(VB6.Format(sEndDateTime, "hh:nn")) & ") OR "
                                    sToDays = sToDays & "(Weekday(C.StartDate)=" & CStr(iIndex + 1) & " AND Format(C.StartDate, ""hh:nn"")<=" & InQuotes(VB6.Format(sEndDateTime, "hh:nn")) & ") OR "
                                Else
                                    '//CLUSTER OF BUSINESS HOURS'
                                    sFromDays = sFromDays & "(Weekday(C.StartDate)=" & CStr(iIndex + 1) & " AND Format(C.StartDate, ""hh:nn"")>" & InQuotes(VB6.Format(sDateNextStart, "hh:nn")) & " AND Format(C.StartDate, ""hh:nn"")<" & InQuotes(VB6.Format(sStartDateTime, "hh:nn")) & ") OR "
                                    sToDays = sToDays & "(Weekday(C.StartDate)=" & CStr(iIndex + 1) & " AND (Format(C.StartDate, ""hh:nn"")<=" & InQuotes(VB6.Format(sDateNextStart, "hh:nn")) & " OR Format(C.StartDate, ""hh:nn"")>=" & InQuotes(VB6.Format(sStartDateTime, "hh:nn")) & ")) OR "
                                End If
                            End If
                        End If
                    End If
                Next iIndex
                If Len(sFromDays) > 0 Then
                    sFromDays = "(" & Left(sFromDays, Len(sFromDays) - 3) & ")"
                End If

                If Len(sToDays) > 0 Then
                    sToDays = "(" & Left(sToDays, Len(sToDays) - 3) & ")"
                End If

                If Len(strDateWhere) > 0 Then strWhereClause = "AND " & strDateWhere & strWhereClause
                If Len(strInvoiceWhere) > 0 Then strWhereClause = "AND " & strInvoiceWhere & strWhereClause

                strQuery = "SELECT InvRefNo AS InvoiceNo, AcctNo, eTagSerial, LPN, State, FleetID, TripCount AS Trips, TollRoad, GantryStart, GantryEnd, " & _
                           "Format(StartDate, ""yyyy/mm/dd""), StartTime, " & _
                           "Format(EndDate, ""yyyy/mm/dd""), EndTime, Format(Toll, ""$0.00"") AS Tolls, Format(Fee, ""$0.00"") AS Fees, " & _
                           "Format(TEMP.GST, ""$0.00"") AS GST, IsBH " & _
                           "FROM [ " & _
                           "  SELECT I.InvRefNo, C.InvID, E.AcctNo, E.eTagSerial, E.LPN, E.State, E.FleetID, C.Is_A_Trip as TripCount, TollWay As TollRoad, GantryStart, GantryEnd, Format(C.StartDate, ""dd/mm/yyyy"") AS StartDate, " & _
                           "    Format(C.StartDate, ""hh:nn"") AS StartTime, Format(C.EndDate, ""dd/mm/yyyy"") AS EndDate, Format(C.EndDate, ""hh:nn"") AS EndTime, C.TripCost AS Toll, C.FeeCost as Fee, (CCur(C.FeeGST)+CCur(C.TripGST)) as GST, 1 AS IsBH " & _
                           "  FROM Costs C, eTagDetails E, Invoices I " & _
                           "  WHERE C.eTagID = E.eTagID " & _
                           "  AND I.InvID = C.InvID "

                ' Same branch choice as the summary form: the business terms if any, else "1=0"
                ' when every day is non-business, else the strBHDayList window.
                If Len(sToDays) > 0 Then
                    strQuery = strQuery & "  AND (" & sToDays
                ElseIf Len(sFromDays) > 0 Then
                    strQuery = strQuery & "  AND (1=0"
                Else
                    strQuery = strQuery & "  AND (WeekDay(C.StartDate) IN (" & strBHDayList & ") AND (Format(C.StartDate, ""hh:nn"")>=" & InQuotes(strBHTimeFrom) & " AND Format(C.StartDate, ""hh:nn"")<=" & InQuotes(strBHTimeTo) & ")"
                End If
                ' This exclusion uses the full, unnarrowed list, because strAdvNonBusDays is only
                ' narrowed in the non-business block below.
                If Len(strAdvNonBusDays) > 0 Then
                    strQuery = strQuery & " AND Format(C.StartDate, ""dd/mm/yyyy"") NOT IN (" & InQuotes(Replace(strAdvNonBusDays, "|", "','")) & ") "
                End If
                strQuery = strQuery & ")    " & strWhereClause & " " & _
                            "    UNION ALL " & _
                            "    SELECT I.InvRefNo, C.InvID, E.AcctNo, E.eTagSerial, E.LPN, E.State, E.FleetID, C.Is_A_Trip as TripCount, TollWay As TollRoad, GantryStart, GantryEnd, Format(C.StartDate, ""dd/mm/yyyy"") AS StartDate, " & _
                            "      Format(C.StartDate, ""hh:nn"") AS StartTime, Format(C.EndDate, ""dd/mm/yyyy"") AS EndDate, Format(C.EndDate, ""hh:nn"") AS EndTime, C.TripCost AS Toll, C.FeeCost as Fee, (CCur(C.FeeGST)+CCur(C.TripGST)) as GST, 0 AS IsBH " & _
                            "    FROM Costs C, eTagDetails E, Invoices I " & _
                            "    WHERE C.eTagID = E.eTagID " & _
                            "    AND I.InvID = C.InvID "
                If Len(sFromDays) > 0 Then
                    strQuery = strQuery & "  AND (" & sFromDays
                Else
                    strQuery = strQuery & "  AND ((WeekDay(C.StartDate) NOT IN (" & strBHDayList & ") OR (Format(C.StartDate, ""hh:nn"")<" & InQuotes(strBHTimeFrom) & " OR Format(C.StartDate, ""hh:nn"")>" & InQuotes(strBHTimeTo) & "))"
                End If
                If Len(strAdvNonBusDays) > 0 Then
                    ' Narrowing to the report's from and to dates comes after the business branch,
                    ' as in the summary form.
                    strAdvNonBusDays = GetValuesBetweenDates(strAdvNonBusDays, strFromDate, strToDate, "|")
                    If Len(strAdvNonBusDays) > 0 Then
                        strQuery = strQuery & " OR Format(C.StartDate, ""dd/mm/yyyy"") IN (" & InQuotes(Replace(strAdvNonBusDays, "|", "','")) & ")"
                    End If
                End If
                ' Business rows (IsBH 1) sort first, then strSortBy, mstrStartDateOrder and
                ' StartTime.
                strQuery = strQuery & ")    " & strWhereClause & " " & _
                            "    ]. AS TEMP ORDER BY IsBH DESC, " & strSortBy & ", " & mstrStartDateOrder & ", StartTime"

            ' Weekday breakdown: seven UNION ALL branches, one for each Weekday value from 1
            ' (Sunday under the default week start) to 7. Each branch fills only its own day's
            ' four columns and sets the rest to zero, so summing per group gives per-day totals
            ' side by side.
            Case MGlobal.enuReportType.enuWeekday
                If Len(strDateWhere) > 0 Then strWhereClause = "AND " & strDateWhere & strWhereClause
                If Len(strInvoiceWhere) > 0 Then strWhereClause = "AND " & strInvoiceWhere & strWhereClause
                '//SELECTS EACH DAY NAME
                strQuery = "SELECT InvRefNo AS InvoiceNo, AcctNo, eTagSerial, LPN, State, FleetID, Year(EventDate) AS [Year], Format(EventDate,""mmm"") AS [Month], " & _
                           "  Sum(MonTripCount) AS MonTrips, Format(Sum(MonToll), ""$0.00"") AS MonTolls, Format(Sum(MonFee), ""$0.00"") AS MonFees, Format(Sum(MonGST), ""$0.00"") AS TotalMonGST, " & _
                           "  Sum(TueTripCount) AS TueTrips, Format(Sum(TueToll), ""$0.00"") AS TueTolls, Format(Sum(TueFee), ""$0.00"") AS TueFees, Format(Sum(TueGST), ""$0.00"") AS TotalTueGST, " & _
                           "  Sum(WedTripCount) AS WedTrips, Format(Sum(WedToll), ""$0.00"") AS WedTolls, Format(Sum(WedFee), ""$0.00"") AS WedFees, Format(Sum(WedGST), ""$0.00"") AS TotalWedGST, " & _
                           "  Sum(ThuTripCount) AS ThuTrips, Format(Sum(ThuToll), ""$0.00"") AS ThuTolls, Format(Sum(ThuFee), ""$0.00"") AS ThuFees, Format(Sum(ThuGST), ""$0.00"") AS TotalThuGST, " & _
                           "  Sum(FriTripCount) AS FriTrips, Format(Sum(FriToll), ""$0.00"") AS FriTolls, Format(Sum(FriFee), ""$0.00"") AS FriFees, Format(Sum(FriGST), ""$0.00"") AS TotalFriGST, " & _
                           "  Sum(SatTripCount) AS SatTrips, Format(Sum(SatToll), ""$0.00"") AS SatTolls, Format(Sum(SatFee), ""$0.00"") AS SatFees, Format(Sum(SatGST), ""$0.00"") AS TotalSatGST, " & _
                           "  Sum(SunTripCount) AS SunTrips, Format(Sum(SunToll), ""$0.00"") AS SunTolls, Format(Sum(SunFee), ""$0.00"") AS SunFees, Format(Sum(SunGST), ""$0.00"") AS TotalSunGST, " & _
                           "  (SunTrips+MonTrips+TueTrips+WedTrips+ThuTrips+FriTrips+SatTrips) AS TotalTrips, " & _
                           "  Format((Sum(SunToll)+Sum(MonToll)+Sum(TueToll)+Sum(WedToll)+Sum(ThuToll)+Sum(FriToll)+Sum(SatToll)), ""$0.00"") AS TotalTolls, " & _
                           "  Format((Sum(SunFee)+Sum(MonFee)+Sum(TueFee)+Sum(WedFee)+Sum(ThuFee)+Sum(FriFee)+Sum(SatFee)), ""$0.00"") AS TotalFees, " & _
                           "  Format((CCur(TotalTolls)+CCur(TotalFees)), ""$0.00"") AS GrandTotal, " & _
                           "  Format((Sum(SunGST)+Sum(MonGST)+Sum(TueGST)+Sum(WedGST)+Sum(ThuGST)+Sum(FriGST)+Sum(SatGST)), ""$0.00"") AS TotalGST FROM ["

                ' strWhereClause is appended to each of the seven branches separately. A branch
                ' without it would let that day's rows ignore the caller's filters and period.
                strQuery = strQuery & "  SELECT I.InvRefNo, C.InvID, E.AcctNo, E.eTagSerial, E.LPN, E.State, E.FleetID, C.StartDate AS EventDate, " & _
                          "  C.Is_A_Trip as SunTripCount, C.TripCost AS SunToll, C.FeeCost as SunFee, (CCur(C.FeeGST)+CCur(C.TripGST)) as SunGST, " & _
                          "  0 as MonTripCount, 0 AS MonToll, 0 AS MonFee, 0 AS MonGST, " & _
                          "  0 as TueTripCount, 0 AS TueToll, 0 AS TueFee, 0 AS TueGST, " & _
                          "  0 as WedTripCount, 0 AS WedToll, 0 AS WedFee, 0 AS WedGST, " & _
                          "  0 as ThuTripCount, 0 AS ThuToll, 0 AS ThuFee, 0 AS ThuGST, " & _
                          "  0 as FriTripCount, 0 AS FriToll, 0 AS FriFee, 0 AS FriGST, " & _
                          "  0 as SatTripCount, 0 AS SatToll, 0 AS SatFee, 0 AS SatGST " & _
                          "  FROM Costs C, eTagDetails E, Invoices I " & _
                          "  WHERE C.eTagID = E.eTagID " & _
                          "  AND I.InvID = C.InvID " & _
                          "  AND Weekday(C.StartDate) = 1 " & strWhereClause
                ' Weekday 2 fills the Mon columns. The column list must stay in the same order in
                ' all branches, because UNION ALL matches columns by position.
                strQuery = strQuery & " UNION ALL " & _
                          "  SELECT I.InvRefNo, C.InvID, E.AcctNo, E.eTagSerial, E.LPN, E.State, E.FleetID, C.StartDate AS EventDate, " & _
                          "  0 as SunTripCount, 0 AS SunToll, 0 AS SunFee, 0 AS SunGST, " & _
                          "  C.Is_A_Trip as MonTripCount, C.TripCost AS MonToll, C.FeeCost as MonFee, (CCur(C.FeeGST)+CCur(C.TripGST)) as MonGST, " & _
                          "  0 as TueTripCount, 0 AS TueToll, 0 AS TueFee, 0 AS TueGST, " & _
                          "  0 as WedTripCount, 0 AS WedToll, 0 AS WedFee, 0 AS WedGST, " & _
                          "  0 as ThuTripCount, 0 AS ThuToll, 0 AS ThuFee, 0 AS ThuGST, " & _
                          "  0 as FriTripCount, 0 AS FriToll, 0 AS FriFee, 0 AS FriGST, " & _
                          "  0 as SatTripCount, 0 AS SatToll, 0 AS SatFee, 0 AS SatGST " & _
                          "  FROM Costs C, eTagDetails E, Invoices I " & _
                          "  WHERE C.eTagID = E.eTagID " & _
                          "  AND I.InvID = C.InvID " & _
                          "  AND Weekday(C.StartDate) = 2 " & strWhereClause
                strQuery = strQuery & " UNION ALL " & _
                          "  SELECT I.InvRefNo, C.InvID, E.AcctNo, E.eTagSerial, E.LPN, E.State, E.FleetID, C.StartDate AS EventDate, " & _
                          "  0 as SunTripCount, 0 AS SunToll, 0 AS SunFee, 0 AS SunGST, " & _
                          "  0 as MonTripCount, 0 AS MonToll, 0 AS MonFee, 0 AS MonGST, " & _
                          "  C.Is_A_Trip as TueTripCount, C.TripCost AS TueToll, C.FeeCost as TueFee, (CCur(C.FeeGST)+CCur(C.TripGST)) as TueGST, " & _
                          "  0 as WedTripCount, 0 AS WedToll, 0 AS WedFee, 0 AS WedGST, " & _
                          "  0 as ThuTripCount, 0 AS ThuToll, 0 AS ThuFee, 0 AS ThuGST, " & _
                          "  0 as FriTripCount, 0 AS FriToll, 0 AS FriFee, 0 AS FriGST, " & _
                          "  0 as SatTripCount, 0 AS SatToll, 0 AS SatFee, 0 AS SatGST " & _
                          "  FROM Costs C, eTagDetails E, Invoices I " & _
                          "  WHERE C.eTagID = E.eTagID " & _
                          "  AND I.InvID = C.InvID " & _
                          "  AND Weekday(C.StartDate) = 3 " & strWhereClause
                strQuery = strQuery & " UNION ALL " & _
                          "  SELECT I.InvRefNo, C.InvID, E.AcctNo, E.eTagSerial, E.LPN, E.State, E.FleetID, C.StartDate AS EventDate, " & _
                          "  0 as SunTripCount, 0 AS SunToll, 0 AS SunFee, 0 AS SunGST, " & _
                          "  0 as MonTripCount, 0 AS MonToll, 0 AS MonFee, 0 AS MonGST, " & _
                          "  0 as TueTripCount, 0 AS TueToll, 0 AS TueFee, 0 AS TueGST, " & _
                          "  C.Is_A_Trip as WedTripCount, C.TripCost AS WedToll, C.FeeCost as WedFee, (CCur(C.FeeGST)+CCur(C.TripGST)) as WedGST, " & _
                          "  0 as ThuTripCount, 0 AS ThuToll, 0 AS ThuFee, 0 AS ThuGST, " & _
                          "  0 as FriTripCount, 0 AS FriToll, 0 AS FriFee, 0 AS FriGST, " & _
                          "  0 as SatTripCount, 0 AS SatToll, 0 AS SatFee, 0 AS SatGST " & _
                          "  FROM Costs C, eTagDetails E, Invoices I " & _
                          "  WHERE C.eTagID = E.eTagID " & _
                          "  AND I.InvID = C.InvID " & _
                          "  AND Weekday(C.StartDate) = 4 " & strWhereClause

                strQuery = strQuery & " UNION ALL " & _
                          "  SELECT I.InvRefNo, C.InvID, E.AcctNo, E.eTagSerial, E.LPN, E.State, E.FleetID, C.StartDate AS EventDate, " & _
                          "  0 as SunTripCount, 0 AS SunToll, 0 AS SunFee, 0 AS SunGST, " & _
                          "  0 as MonTripCount, 0 AS MonToll, 0 AS MonFee, 0 AS MonGST, " & _
                          "  0 as TueTripCount, 0 AS TueToll, 0 AS TueFee, 0 AS TueGST, " & _
                          "  0 as WedTripCount, 0 AS WedToll, 0 AS WedFee, 0 AS WedGST, " & _
                          "  C.Is_A_Trip as ThuTripCount, C.TripCost AS ThuToll, C.FeeCost as ThuFee, (CCur(C.FeeGST)+CCur(C.TripGST)) as ThuGST, " & _
                          "  0 as FriTripCount, 0 AS FriToll, 0 AS FriFee, 0 AS FriGST, " & _
                          "  0 as SatTripCount, 0 AS SatToll, 0 AS SatFee, 0 AS SatGST " & _
                          "  FROM Costs C, eTagDetails E, Invoices I " & _
                          "  WHERE C.eTagID = E.eTagID " & _
                          "  AND I.InvID = C.InvID " & _
                          "  AND Weekday(C.StartDate) = 5 " & strWhereClause

                strQuery = strQuery & " UNION ALL " & _
                          "  SELECT I.InvRefNo, C.InvID, E.AcctNo, E.eTagSerial, E.LPN, E.State, E.FleetID, C.StartDate AS EventDate, " & _
                          "  0 as SunTripCount, 0 AS SunToll, 0 AS SunFee, 0 AS SunGST, " & _
                          "  0 as MonTripCount, 0 AS MonToll, 0 AS MonFee, 0 AS MonGST, " & _
                          "  0 as TueTripCount, 0 AS TueToll, 0 AS TueFee, 0 AS TueGST, " & _
                          "  0 as WedTripCount, 0 AS WedToll, 0 AS WedFee, 0 AS WedGST, " & _
                          "  0 as ThuTripCount, 0 AS ThuToll, 0 AS ThuFee, 0 AS ThuGST, " & _
                          "  C.Is_A_Trip as FriTripCount, C.TripCost AS FriToll, C.FeeCost as FriFee, (CCur(C.FeeGST)+CCur(C.TripGST)) as FriGST, " & _
                          "  0 as SatTripCount, 0 AS SatToll, 0 AS SatFee, 0 AS SatGST " & _
                          "  FROM Costs C, eTagDetails E, Invoices I " & _
                          "  WHERE C.eTagID = E.eTagID " & _
                          "  AND I.InvID = C.InvID " & _
                          "  AND Weekday(C.StartDate) = 6 " & strWhereClause
                ' The last branch closes the derived table. Grouping also by Year and
                ' Month(EventDate) gives one row per tag per calendar month. Month(EventDate) is
                ' grouped so ORDER BY can use the month number, which sorts months in calendar
                ' order rather than by the alphabetical order of the mmm names.
                strQuery = strQuery & " UNION ALL " & _
                          "  SELECT I.InvRefNo, C.InvID, E.AcctNo, E.eTagSerial, E.LPN, E.State, E.FleetID, C.StartDate AS EventDate, " & _
                          "  0 as SunTripCount, 0 AS SunToll, 0 AS SunFee, 0 AS SunGST, " & _
                          "  0 as MonTripCount, 0 AS MonToll, 0 AS MonFee, 0 AS MonGST, " & _
                          "  0 as TueTripCount, 0 AS TueToll, 0 AS TueFee, 0 AS TueGST, " & _
                          "  0 as WedTripCount, 0 AS WedToll, 0 AS WedFee, 0 AS WedGST, " & _
                          "  0 as ThuTripCount, 0 AS ThuToll, 0 AS ThuFee, 0 AS ThuGST, " & _
                          "  0 as FriTripCount, 0 AS FriToll, 0 AS FriFee, 0 AS FriGST, " & _
                          "  C.Is_A_Trip as SatTripCount, C.TripCost AS SatToll, C.FeeCost as SatFee, (CCur(C.FeeGST)+CCur(C.TripGST)) as SatGST " & _
                          "  FROM Costs C, eTagDetails E, Invoices I " & _
                          "  WHERE C.eTagID = E.eTagID " & _
                          "  AND I.InvID = C.InvID " & _
                          "  AND Weekday(C.StartDate) = 7 " & strWhereClause & " ]. AS TEMP " & _
                                " GROUP BY InvRefNo, AcctNo, eTagSerial, LPN, State, FleetID, Year(EventDate), Format(EventDate, ""MMM""), Month(EventDate) " & _
                                " ORDER BY " & strSortBy & ", Year(EventDate), Month(EventDate)"

            ' Detailed weekday report: one row per cost record, with no grouping and no weekday
            ' split; only the shared filters limit the rows.
            Case MGlobal.enuReportType.enuWeekdayDetailed
                If Len(strDateWhere) > 0 Then strWhereClause = "AND " & strDateWhere & strWhereClause
                If Len(strInvoiceWhere) > 0 Then strWhereClause = "AND " & strInvoiceWhere & strWhereClause
                '//NOTE : NO GROUPING ON DETAILED REPORTS!!!! LIST EVERY SINGLE TRIP + GANTRIES EVEN IF THE SAME!!!!!!
                strQuery = "SELECT InvRefNo AS InvoiceNo, AcctNo, eTagSerial, LPN, State, FleetID, TripCount AS Trips, TollRoad, GantryStart, GantryEnd, " & _
                            "Format(StartDate, ""yyyy/mm/dd""), StartTime, " & _
                            "Format(EndDate, ""yyyy/mm/dd""), EndTime, Format(Toll, ""$0.00"") AS Tolls, Format(Fee, ""$0.00"") AS Fees, " & _
                            "Format(TEMP.GST, ""$0.00"") AS GST " & _
                            "FROM [ " & _
                            "  SELECT I.InvRefNo, C.InvID, E.AcctNo, E.eTagSerial, E.LPN, E.State, E.FleetID, C.Is_A_Trip as TripCount, TollWay As TollRoad, GantryStart, GantryEnd, Format(C.StartDate, ""dd/mm/yyyy"") AS StartDate, " & _
                            "    Format(C.StartDate, ""hh:nn"") AS StartTime, Format(C.EndDate, ""dd/mm/yyyy"") AS EndDate, Format(C.EndDate, ""hh:nn"") AS EndTime, C.TripCost AS Toll, C.FeeCost as Fee, (CCur(C.FeeGST)+CCur(C.TripGST)) as GST " & _
                            "  FROM Costs C, eTagDetails E, Invoices I " & _
                            "  WHERE C.eTagID = E.eTagID " & _
                            "  AND I.InvID = C.InvID " & _
                            "  " & strWhereClause & "" & _
                            "]. AS TEMP ORDER BY " & strSortBy & ", " & mstrStartDateOrder & ", StartTime"

            ' An unknown report type skips execution. lErr is still 0, so the function returns
            ' Nothing without raising.
            Case Else
                '//This shoudn't happen but just in case
                GoTo ExitHere
        End Select

        ' The query runs on the module's moConn connection. If it fails, control goes to
        ' ErrorHandler, and CreateReport stays Nothing.
        oRS = moConn.Execute(strQuery)
        CreateReport = oRS
        ' Only the local reference is released; the returned value still refers to the same
        ' recordset.
        oRS = Nothing


ExitHere:
        ' Errors during cleanup are ignored. A captured error is raised again with handlers turned
        ' off, so it reaches the caller.
        On Error Resume Next
        If lErr Then
            On Error GoTo 0
            Err.Raise(lErr, sSource, sDescription)
        End If
        Exit Function
ErrorHandler:
        ' Err is copied here because Resume ExitHere clears it.
        lErr = Err.Number
        ' The source grows as a chain: "CDatabase.CreateReport <-- " followed by the source of the
        ' failing call.
        sSource = "CDatabase.CreateReport <-- " & Err.Source
        sDescription = Err.Description
        Resume ExitHere
    End Function

End Class
