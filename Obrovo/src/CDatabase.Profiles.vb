' Runs the SQL for reports, report profiles, business-hours sets, file-format entries and invoices
' against the shared connection moConn. Each public method builds its SQL by concatenating
' strings, passes text values through InQuotes, and executes the result directly. Writes mostly
' follow an update-then-insert pattern: an UPDATE reports how many rows it touched, and zero
' triggers an INSERT. New profile and business-hours IDs are taken as the table's MAX plus one,
' and AddBusHours returns an ID that a profile then stores in its BusHoursID column. Every method
' traps errors, records them, and re-raises them with its own name prefixed to the source.
Option Strict Off
Option Explicit On

Imports ADOX
Imports ADODB
Imports JRO

Partial Friend Class CDatabase
	
	''' <summary>
	''' Runs the stored report query in mstrCurrentReportSQL and hands the open recordset to the
	''' caller.
	''' </summary>
	Public Function CreateCurrentReport() As ADODB.Recordset
		Dim lErrNumber As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		On Error GoTo ErrLabel
		
		Dim oRS As ADODB.Recordset
		
		' An empty query means there is no report, so the function leaves before touching the
		' connection and returns its default value, Nothing.
		If Len(mstrCurrentReportSQL) = 0 Then Exit Function
		oRS = moConn.Execute(mstrCurrentReportSQL)
		CreateCurrentReport = oRS
		' Only the local reference is released here; the function result still holds the
		' recordset.
		oRS = Nothing
		
		' Both the normal path and the handler (via Resume) arrive here. Resume Next stops cleanup
		' errors from re-entering the handler, and GoTo 0 must come before Err.Raise, or the raise
		' would be swallowed instead of reaching the caller.
		ErrExit:
		On Error Resume Next
		If lErrNumber <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNumber, strErrSource, strErrDescription)
		End If
		Exit Function
		
		ErrLabel:
		' The only branch is Case Else, so every error is captured. The source is chained: an
		' inner source X is raised as "CDatabase.CreateCurrentReport <-- X", and a caller using
		' the same pattern prefixes its own name again.
		Select Case Err.Number
			Case Else
				lErrNumber = Err.Number
				strErrSource = "CDatabase.CreateCurrentReport <-- " & Err.Source
				strErrDescription = Err.Description
		End Select
		Resume ErrExit
	End Function
	
	''' <summary>
	''' Counts the rows of the current report by wrapping its SQL as a derived table. For example,
	''' "SELECT * FROM T" becomes "SELECT COUNT(*) FROM (SELECT * FROM T)". An empty stored query
	''' returns 0 without querying.
	''' </summary>
	Public Function GetReportRecordCount() As Integer
		Dim lErrNumber As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		
		Dim oRS As ADODB.Recordset
		
		If Len(mstrCurrentReportSQL) = 0 Then
			GetReportRecordCount = 0
		Else
			oRS = moConn.Execute("SELECT COUNT(*) FROM (" & mstrCurrentReportSQL & ")")
			
			' The COUNT query yields one row with one field, and that field holds the total.
			GetReportRecordCount = oRS.Fields(0).Value
			oRS = Nothing
		End If
		
		ErrExit:
		On Error Resume Next
		If lErrNumber <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNumber, strErrSource, strErrDescription)
		End If
		Exit Function
		
		ErrLabel:
		Select Case Err.Number
			Case Else
				lErrNumber = Err.Number
				strErrSource = "CDatabase.GetReportRecordCount <-- " & Err.Source
				strErrDescription = Err.Description
		End Select
		Resume ErrExit
	End Function
	
	
	''' <summary>
	''' Makes a SQL text literal by doubling each single quote and then wrapping the value in
	''' quotes. For example, O'Brien becomes 'O''Brien', and an empty string becomes ''.
	''' </summary>
	Private Function InQuotes(ByVal strValue As String) As String
		Dim lErrNumber As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		On Error GoTo ErrLabel
		strValue = Replace(strValue, "'", "''")
		InQuotes = "'" & strValue & "'"
		
		ErrExit:
		On Error Resume Next
		If lErrNumber <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNumber, strErrSource, strErrDescription)
		End If
		Exit Function
		
		ErrLabel:
		Select Case Err.Number
			Case Else
				lErrNumber = Err.Number
				strErrSource = "CDatabase.InQuotes <-- " & Err.Source
				strErrDescription = Err.Description
		End Select
		Resume ErrExit
	End Function
	
	''' <summary>
	''' Stores the standard hours in the default business-hours row, whose BusHoursID is 0.
	''' </summary>
	Public Sub SetDefaultBusHours(ByVal strStdBusHours As String)
		Dim lAffected As Integer
		Dim lErrNumber As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		On Error GoTo ErrLabel
		
		Dim strSQL As String
		
		strSQL = "UPDATE BusHours SET StdBusHours=" & InQuotes(strStdBusHours) & " WHERE BusHoursID=0"
		moConn.Execute(strSQL, lAffected)
		' Execute writes the number of rows changed into lAffected, so zero here means no row with
		' ID 0 exists yet.
		If lAffected = 0 Then
			'default bushours doesn't exist, add it...
			strSQL = "INSERT INTO BusHours (BusHoursID, StdBusHours, AdvBusHours, AdvNonBusDays1, AdvNonBusDays2, AdvNonBusDays3, AdvNonBusDays4) VALUES (0, " & InQuotes(strStdBusHours) & ", '', '', '', '', '')"
			moConn.Execute(strSQL)
		End If
		
		ErrExit:
		On Error Resume Next
		If lErrNumber <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNumber, strErrSource, strErrDescription)
		End If
		Exit Sub
		
		ErrLabel:
		Select Case Err.Number
			Case Else
				lErrNumber = Err.Number
				strErrSource = "CDatabase.SetDefaultBusHours <-- " & Err.Source
				strErrDescription = Err.Description
		End Select
		Resume ErrExit
	End Sub
	
	''' <summary>
	''' Saves the hours for a profile into the BusHours row that the profile points to. If no
	''' profile has this ID, the sub returns quietly. A Null BusHoursID jumps to ErrExit while
	''' lErrNumber is still 0, so that case also returns without raising.
	''' </summary>
	Public Sub UpdateBusHours(ByVal lProfileID As Integer, ByVal strStdBusHours As String, ByVal strAdvBusDays As String, ByVal strAdvNonBusDays As String)
		Dim lAffected As Integer
		Dim lErrNumber As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		
		Dim strSQL As String
		Dim oRS As ADODB.Recordset
		Dim lBusHoursID As Integer
		' The bounds are 0 to 4, and only indices 1 to 4 are used, one for each 255-character
		' AdvNonBusDays column.
		Dim astrAdvNonBusDays(4) As String
		
		On Error GoTo ErrLabel
		
		'Get the BusHoursID for this profile
		strSQL = "SELECT BusHoursID FROM Profiles WHERE ProfileID=" & lProfileID
		oRS = moConn.Execute(strSQL)
		If oRS.EOF Then Exit Sub
		If IsDBNull(oRS.Fields(0).Value) Then GoTo ErrExit
		
		' Val turns the field value into a number for the later SQL.
		lBusHoursID = Val(oRS.Fields(0).Value)
		
		' Splits the non-business days text into 255-character pieces starting at positions 1,
		' 256, 511 and 766, which holds up to 1020 characters; anything past that is dropped. A
		' 600-character string gives pieces of 255, 255 and 90 characters, and the fourth is empty
		' because Mid returns "" when the start lies past the end.
		astrAdvNonBusDays(1) = Left(strAdvNonBusDays, 255)
		astrAdvNonBusDays(2) = Mid(strAdvNonBusDays, 256, 255)
		astrAdvNonBusDays(3) = Mid(strAdvNonBusDays, 511, 255)
		astrAdvNonBusDays(4) = Mid(strAdvNonBusDays, 766, 255)
		
		strSQL = "UPDATE BusHours SET StdBusHours=" & InQuotes(strStdBusHours) & ", AdvBusHours=" & InQuotes(strAdvBusDays) & ", AdvNonBusDays1=" & InQuotes(astrAdvNonBusDays(1)) & ", AdvNonBusDays2=" & InQuotes(astrAdvNonBusDays(2)) & ", AdvNonBusDays3=" & InQuotes(astrAdvNonBusDays(3)) & ", AdvNonBusDays4=" & InQuotes(astrAdvNonBusDays(4)) & " WHERE BusHoursID=" & lBusHoursID
		moConn.Execute(strSQL, lAffected)
		' Zero rows means the profile refers to a BusHours row that is missing. Inserting with the
		' same lBusHoursID keeps the profile's link valid.
		If lAffected = 0 Then
			'profile's busHours record doesn't exist, add it...
			strSQL = "INSERT INTO BusHours (BusHoursID, StdBusHours, AdvBusHours, AdvNonBusDays1, AdvNonBusDays2, AdvNonBusDays3, AdvNonBusDays4)"
			strSQL = strSQL & " VALUES (" & lBusHoursID & "," & InQuotes(strStdBusHours) & "," & InQuotes(strAdvBusDays) & "," & InQuotes(astrAdvNonBusDays(1)) & "," & InQuotes(astrAdvNonBusDays(2)) & "," & InQuotes(astrAdvNonBusDays(3)) & "," & InQuotes(astrAdvNonBusDays(4)) & ")"
			moConn.Execute(strSQL)
		End If
		
		ErrExit:
		On Error Resume Next
		If lErrNumber <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNumber, strErrSource, strErrDescription)
		End If
		Exit Sub
		
		ErrLabel:
		Select Case Err.Number
			Case Else
				lErrNumber = Err.Number
				strErrSource = "CDatabase.UpdateBusHours <-- " & Err.Source
				strErrDescription = Err.Description
		End Select
		Resume ErrExit
	End Sub
	
	''' <summary>
	''' Creates a new business-hours row and returns its ID, which the caller stores on a profile.
	''' The non-business days text is split into four 255-character pieces, as in UpdateBusHours.
	''' </summary>
	Public Function AddBusHours(ByVal strStdBusHours As String, ByVal strAdvBusDays As String, ByVal strAdvNonBusDays As String) As Integer
		Dim lErrNumber As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		On Error GoTo ErrLabel
		
		Dim strSQL As String
		Dim oRS As ADODB.Recordset
		Dim lBusHoursID As Integer
		
		lBusHoursID = 1
		'find the max BusHoursID...
		strSQL = "SELECT MAX(BusHoursID) FROM BusHours"
		
		oRS = moConn.Execute(strSQL)
		If Not oRS.EOF Then
			' On an empty table MAX gives Null, "" & Null gives "", and Val("") is 0, so the first
			' ID is 1. If the highest existing ID is 7, the new one is 8.
			lBusHoursID = Val("" & oRS.Fields(0).Value) + 1
		End If
		
		strSQL = "INSERT INTO BusHours (BusHoursID, StdBusHours, AdvBusHours, AdvNonBusDays1, AdvNonBusDays2, AdvNonBusDays3, AdvNonBusDays4) VALUES (" & lBusHoursID & ", " & InQuotes(strStdBusHours) & ", " & InQuotes(strAdvBusDays) & ", " & InQuotes(Left(strAdvNonBusDays, 255)) & ", " & InQuotes(Mid(strAdvNonBusDays, 256, 255)) & ", " & InQuotes(Mid(strAdvNonBusDays, 511, 255)) & ", " & InQuotes(Mid(strAdvNonBusDays, 766, 255)) & ")"
		moConn.Execute(strSQL)
		
		AddBusHours = lBusHoursID
		
		ErrExit:
		On Error Resume Next
		If lErrNumber <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNumber, strErrSource, strErrDescription)
		End If
		Exit Function
		
		ErrLabel:
		Select Case Err.Number
			Case Else
				lErrNumber = Err.Number
				strErrSource = "CDatabase.AddBusHours <-- " & Err.Source
				strErrDescription = Err.Description
		End Select
		Resume ErrExit
	End Function
	
	''' <summary>
	''' Upserts one file-format entry keyed on section, version and field name, and sets the field's
	''' position. Errors are re-raised, so a normal return gives True.
	''' </summary>
	Public Function AddFileFormat(ByVal strSection As String, ByVal strVersion As String, ByVal strFieldName As String, ByVal strFieldPos As String) As Boolean
		Dim lAffected As Integer
		Dim lErrNumber As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		On Error GoTo ErrLabel
		
		Dim strSQL As String
		
		AddFileFormat = False
		' Str(Val(...)) makes each numeric text a SQL number with a period decimal. Non-numeric
		' text such as "abc" becomes 0, and "3" becomes " 3" with a leading space, which SQL
		' accepts.
		strSQL = "UPDATE FileFormat SET MIHSection=" & InQuotes(strSection) & ", MIHVersion=" & Str(Val(strVersion)) & ", FieldName=" & InQuotes(strFieldName) & ", FieldPos=" & Str(Val(strFieldPos)) & " WHERE (MIHSection=" & InQuotes(strSection) & " AND MIHVersion=" & Str(Val(strVersion)) & " AND FieldName=" & InQuotes(strFieldName) & ")"
		
		moConn.Execute(strSQL, lAffected)
		If lAffected = 0 Then
			'record does not exist
			strSQL = "INSERT INTO FileFormat (MIHSection, MIHVersion, FieldName, FieldPos) VALUES (" & InQuotes(strSection) & ", " & Str(Val(strVersion)) & ", " & InQuotes(strFieldName) & ", " & Str(Val(strFieldPos)) & " )"
			moConn.Execute(strSQL)
		End If
		
		AddFileFormat = True
		
		ErrExit:
		On Error Resume Next
		If lErrNumber <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNumber, strErrSource, strErrDescription)
		End If
		Exit Function
		
		ErrLabel:
		Select Case Err.Number
			Case Else
				lErrNumber = Err.Number
				strErrSource = "CDatabase.AddFileFormat <-- " & Err.Source
				strErrDescription = Err.Description
		End Select
		Resume ErrExit
	End Function
	
	''' <summary>
	''' Inserts a profile under the next free ID and returns that ID. The passed object's own
	''' lProfileID is ignored, so the caller must take the return value to address the new row
	''' later.
	''' </summary>
	Public Function AddProfile(ByVal oProfileToAdd As CProfile) As Integer
		Dim lErrNumber As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		On Error GoTo ErrLabel
		
		Dim strSQL As String
		Dim oRS As ADODB.Recordset
		Dim lProfileID As Integer
		
		lProfileID = 1
		'find the max ProfileID...
		strSQL = "SELECT MAX(ProfileID) FROM Profiles"
		
		oRS = moConn.Execute(strSQL)
		If Not oRS.EOF Then
			' An empty Profiles table gives a Null MAX, which becomes 0 through Val, so the first
			' profile gets ID 1.
			lProfileID = Val("" & oRS.Fields(0).Value) + 1
		End If
		
		With oProfileToAdd
			strSQL = "INSERT INTO Profiles (ProfileID, ProfileDesc, RptType, RptOutput, AcctIDs, FleetIDs, LPNs, ETags, SortBy, DateFrom, DateTo, BusHoursID, BusHoursType, RangeOption, InvoiceFrom, InvoiceTo)"
			' Numeric members are concatenated as bare numbers, while text members go through
			' InQuotes. The column order must match the list on the line above.
			strSQL = strSQL & " VALUES (" & lProfileID & "," & InQuotes(.strProfileDesc) & "," & .lRptType & "," & .lRptOutput & "," & InQuotes(.strAcctIDs) & "," & InQuotes(.strFleetIDs) & "," & InQuotes(.strLPNs) & "," & InQuotes(.strETags) & "," & .lSortBy & "," & InQuotes(.strDateFrom) & "," & InQuotes(.strDateTo) & "," & .lBusHoursID & "," & .lBusHoursType & "," & .lRangeOption & "," & InQuotes(.strInvoiceFrom) & "," & InQuotes(.strInvoiceTo) & ")"
		End With
		
		moConn.Execute(strSQL)
		
		AddProfile = lProfileID
		
		ErrExit:
		On Error Resume Next
		If lErrNumber <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNumber, strErrSource, strErrDescription)
		End If
		Exit Function
		
		ErrLabel:
		Select Case Err.Number
			Case Else
				lErrNumber = Err.Number
				strErrSource = "CDatabase.AddProfile <-- " & Err.Source
				strErrDescription = Err.Description
		End Select
		Resume ErrExit
	End Function
	
	''' <summary>
	''' Writes every column of the profile. An ID of 0 is treated as never saved, so nothing
	''' happens.
	''' </summary>
	Public Sub UpdateProfile(ByVal oProfileToUpdate As CProfile)
		Dim lAffected As Integer
		Dim lErrNumber As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		On Error GoTo ErrLabel
		
		Dim strSQL As String
		
		With oProfileToUpdate
			If .lProfileID = 0 Then Exit Sub
			
			strSQL = "UPDATE Profiles SET ProfileDesc=" & InQuotes(.strProfileDesc) & ", RptType=" & .lRptType & ", RptOutput=" & .lRptOutput & ", AcctIDs=" & InQuotes(.strAcctIDs) & ", FleetIDs=" & InQuotes(.strFleetIDs) & ", LPNs=" & InQuotes(.strLPNs) & ", ETags=" & InQuotes(.strETags) & ", SortBy=" & .lSortBy & ", DateFrom=" & InQuotes(.strDateFrom) & ", DateTo=" & InQuotes(.strDateTo) & ", BusHoursID=" & .lBusHoursID & ", BusHoursType=" & .lBusHoursType & ", RangeOption=" & .lRangeOption & ", InvoiceFrom=" & InQuotes(.strInvoiceFrom) & ", InvoiceTo=" & InQuotes(.strInvoiceTo)
			strSQL = strSQL & " WHERE ProfileID=" & .lProfileID
		End With
		
		moConn.Execute(strSQL, lAffected)
		
		' When no row has this ID, the profile is inserted under its own lProfileID rather than a
		' MAX+1 value, so the caller's ID is kept.
		If lAffected = 0 Then
			'record does not exist
			With oProfileToUpdate
				strSQL = "INSERT INTO Profiles (ProfileID, ProfileDesc, RptType, RptOutput, AcctIDs, FleetIDs, LPNs, ETags, SortBy, DateFrom, DateTo, BusHoursID, BusHoursType, RangeOption, InvoiceFrom, InvoiceTo)"
				strSQL = strSQL & " VALUES (" & .lProfileID & "," & InQuotes(.strProfileDesc) & "," & .lRptType & "," & .lRptOutput & "," & InQuotes(.strAcctIDs) & "," & InQuotes(.strFleetIDs) & "," & InQuotes(.strLPNs) & "," & InQuotes(.strETags) & "," & .lSortBy & "," & InQuotes(.strDateFrom) & "," & InQuotes(.strDateTo) & "," & .lBusHoursID & "," & .lBusHoursType & "," & .lRangeOption & "," & InQuotes(.strInvoiceFrom) & "," & InQuotes(.strInvoiceTo) & ")"
			End With
			moConn.Execute(strSQL)
		End If
		
		ErrExit:
		On Error Resume Next
		If lErrNumber <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNumber, strErrSource, strErrDescription)
		End If
		Exit Sub
		
		ErrLabel:
		Select Case Err.Number
			Case Else
				lErrNumber = Err.Number
				strErrSource = "CDatabase.UpdateProfile <-- " & Err.Source
				strErrDescription = Err.Description
		End Select
		Resume ErrExit
	End Sub
	
	''' <summary>
	''' Renames an existing profile only. It does no insert when the ID is missing, and an ID of 0
	''' is skipped.
	''' </summary>
	Public Sub UpdateProfileName(ByVal lProfileID As Integer, ByVal strProfileName As String)
		Dim lErrNumber As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		On Error GoTo ErrLabel
		
		Dim strSQL As String
		
		If lProfileID = 0 Then Exit Sub
		
		strSQL = "UPDATE Profiles SET ProfileDesc=" & InQuotes(strProfileName) & " WHERE ProfileID=" & lProfileID
		moConn.Execute(strSQL)
		
		ErrExit:
		On Error Resume Next
		If lErrNumber <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNumber, strErrSource, strErrDescription)
		End If
		Exit Sub
		
		ErrLabel:
		Select Case Err.Number
			Case Else
				lErrNumber = Err.Number
				strErrSource = "CDatabase.UpdateProfileName <-- " & Err.Source
				strErrDescription = Err.Description
		End Select
		Resume ErrExit
	End Sub
	
	''' <summary>
	''' Returns the same sixteen columns that AddProfile writes. The recordset is at EOF when no
	''' profile has the ID.
	''' </summary>
	Public Function ReadProfile(ByVal lProfileID As Integer) As ADODB.Recordset
		Dim lErrNumber As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		On Error GoTo ErrLabel
		
		Dim strSQL As String
		Dim oRS As ADODB.Recordset
		
		strSQL = "SELECT ProfileID, ProfileDesc, RptType, RptOutput, AcctIDs, FleetIDs, LPNs, ETags, SortBy, DateFrom, DateTo, BusHoursID, BusHoursType, RangeOption, InvoiceFrom, InvoiceTo"
		strSQL = strSQL & " FROM Profiles WHERE ProfileID=" & lProfileID
		oRS = moConn.Execute(strSQL)
		ReadProfile = oRS
		oRS = Nothing
		
		ErrExit:
		On Error Resume Next
		If lErrNumber <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNumber, strErrSource, strErrDescription)
		End If
		Exit Function
		
		ErrLabel:
		Select Case Err.Number
			Case Else
				lErrNumber = Err.Number
				strErrSource = "CDatabase.ReadProfile <-- " & Err.Source
				strErrDescription = Err.Description
		End Select
		Resume ErrExit
	End Function
	
	''' <summary>
	''' Deletes a profile, then removes every BusHours row that no remaining profile uses. Row 0,
	''' the default hours, is always kept.
	''' </summary>
	Public Sub DeleteProfile(ByVal lProfileID As Integer)
		Dim lErrNumber As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		On Error GoTo ErrLabel
		
		Dim strSQL As String
		Dim oRS As ADODB.Recordset
		
		If lProfileID = 0 Then Exit Sub
		
		strSQL = "DELETE FROM Profiles WHERE ProfileID=" & lProfileID
		oRS = moConn.Execute(strSQL)
		
		'also remove associated bushours record
		' that are no longer in use
		strSQL = "DELETE FROM BusHours WHERE BusHoursID<>0 AND BusHoursID NOT IN (SELECT BusHoursID FROM Profiles WHERE ProfileID<>" & lProfileID & ")"
		' The sweep is not limited to the deleted profile's row. If profiles 3 and 5 share
		' BusHoursID 2 and profile 3 is deleted, row 2 stays because profile 5 still uses it,
		' while any row that only profile 3 used is removed.
		oRS = moConn.Execute(strSQL)
		
		ErrExit:
		On Error Resume Next
		If lErrNumber <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNumber, strErrSource, strErrDescription)
		End If
		Exit Sub
		
		ErrLabel:
		Select Case Err.Number
			Case Else
				lErrNumber = Err.Number
				strErrSource = "CDatabase.DeleteProfile <-- " & Err.Source
				strErrDescription = Err.Description
		End Select
		Resume ErrExit
	End Sub
	
	''' <summary>
	''' Lists profiles sorted by description. In display mode the numeric RptType is replaced by a
	''' readable label.
	''' </summary>
	Public Function GetProfiles(Optional ByVal fToDisplay As Boolean = False) As ADODB.Recordset
		Dim lErrNumber As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		On Error GoTo ErrLabel
		
		Dim strSQL As String
		
		If fToDisplay Then
			' The nested iif maps RptType 0, 1 and 2 to "Summary", "Weekday" and "Business Hours",
			' and any other value, such as 5, to "Unknown". The doubled quotes are VB escapes that
			' become double-quoted SQL literals.
			strSQL = "SELECT ProfileID AS ProfileID, ProfileDesc AS ProfileDesc, iif(RptType=0,""Summary"", iif(RptType=1,""Weekday"", iif(RptType=2,""Business Hours"",""Unknown""))) AS RptType, DateFrom AS DateFrom, DateTo AS DateTo FROM Profiles"
		Else
			strSQL = "SELECT ProfileID, ProfileDesc, RptType, DateFrom, DateTo FROM Profiles"
		End If
		
		strSQL = strSQL & " ORDER BY ProfileDesc ASC"
		GetProfiles = moConn.Execute(strSQL)
		
		ErrExit:
		On Error Resume Next
		If lErrNumber <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNumber, strErrSource, strErrDescription)
		End If
		Exit Function
		
		ErrLabel:
		Select Case Err.Number
			Case Else
				lErrNumber = Err.Number
				strErrSource = "CDatabase.GetProfiles <-- " & Err.Source
				strErrDescription = Err.Description
		End Select
		Resume ErrExit
	End Function
	
	''' <summary>
	''' Lists invoices sorted by account, reference number and start date. Display mode renames the
	''' columns to short aliases such as AccNumber and Fname, and the plain mode keeps the table's
	''' own names.
	''' </summary>
	Public Function GetInvoices(Optional ByVal fToDisplay As Boolean = False) As ADODB.Recordset
		Dim lErrNumber As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		On Error GoTo ErrLabel
		
		Dim strSQL As String
		
		If fToDisplay Then
			strSQL = "SELECT InvID AS ID, AcctNo AS AccNumber, InvRefNo as InvNumber, InvStartDate AS SDate, InvEndDate AS Edate, InvFilename AS Fname FROM Invoices"
		Else
			strSQL = "SELECT InvID, AcctNo, InvRefNo, InvStartDate, InvEndDate, InvFilename FROM Invoices"
		End If
		strSQL = strSQL & " ORDER BY AcctNo, InvRefNo, InvStartDate ASC"
		GetInvoices = moConn.Execute(strSQL)
		
		ErrExit:
		On Error Resume Next
		If lErrNumber <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNumber, strErrSource, strErrDescription)
		End If
		Exit Function
		
		ErrLabel:
		Select Case Err.Number
			Case Else
				lErrNumber = Err.Number
				strErrSource = "CDatabase.GetInvoices <-- " & Err.Source
				strErrDescription = Err.Description
		End Select
		Resume ErrExit
	End Function
End Class
