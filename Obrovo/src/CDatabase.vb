Option Strict Off
Option Explicit On

Imports Microsoft.Office.Interop
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class CDatabase

	'---------------------------------------------------------------------------------------
	' Module    : CDatabase
	' Purpose   : Encapsulate database actions
	'---------------------------------------------------------------------------------------
	Private Const mMOD_NAME As String = "CDatabase"

	' Does      : Module member variables
	'---------------------------------------------------------------------------------------
	' Does      : DB Interface
	Private moConn As ADODB.Connection
	''' <summary>
	''' This must always be MAX(eTagID) + 1 in eTagDetails. Initialise and RemoveInvoiceDetails
	''' recompute it from the table, and AddETagDetails advances it after each successful insert.
	''' </summary>
	Private mlNextETagID As Integer							' Used in generating unique PKs for eTagID column in tblETag

	Private mlFieldPos_a() As Integer           ' Used in ProcessInvoice as temp storage for field positions
	Private mstrCurrentReportSQL As String      ' Used in IFRCommon, common vars
	Private Shared mbNoWriteAccess As Boolean   ' T if database is in read-only mode, for whatever reason (invalid password, expired grace period, whatever); shared, so every later g_oDB keeps the start-up check's result

	Public ReadOnly Property bNoWriteAccess() As Boolean
		Get
			bNoWriteAccess = mbNoWriteAccess
		End Get
	End Property

	'---------------------------------------------------------------------------------------
	' Does      : Module constants
	'---------------------------------------------------------------------------------------
	Const mstrDBName As String = "obrovo.mdb"
	Const mstrDBPwd As String = "DB_PASSWORD"					' DB Password

	Const mstrTblETag As String = "eTagDetails"
	Const mstrTblCosts As String = "Costs"
	Const mstrTblInv As String = "Invoices"
	' Orders the report rows by their dd/mm/yyyy StartDate text as dates: year, month, then day.
	Const mstrStartDateOrder As String = "Mid(StartDate, 7, 4), Mid(StartDate, 4, 2), Mid(StartDate, 1, 2)"

	'---------------------------------------------------------------------------------------
	' Procedure : Initialise
	' Does      : Class constructor code
	'---------------------------------------------------------------------------------------
	'
	Public Sub Initialise()
		Const mTHIS As String = "CDatabase.Initialise"
		Dim oWait As FWait
		Dim strSQL As String
		Dim strDBName As String
		Dim rs As ADODB.Recordset
		Dim lErrNum As Integer
		Dim strErrSrc As String
		Dim strErrDesc As String

		On Error GoTo BAD_ALL

		' set proc vars
		strDBName = GetAppPath() & mstrDBName
		' 1e8 is 100,000,000 bytes. Above that size a wait form is shown, because compaction then
		' takes noticeably long. Compaction itself runs on every start whatever the size.
		If (Val(GetFileSize(strDBName, False)) > 1e8) Then
			' Need to compact the DB - set up the busy form
			oWait = New FWait
			Call oWait.Initialise("Compacting database...")
			Call oWait.Show()
			Call oWait.Refresh()
		End If
		' This has to run before moConn is opened, because Jet cannot compact a database that has
		' an open connection. CompactDB handles its own errors, so a failed compaction does not
		' stop start-up.
		Call CompactDB(strDBName, strDBName)

		' we've either just compacted the db
		' (making the filesize as small as possible) or we 
		' think it's small enough to work with,
		' so we destroy the wait form immediately if it was created
		If Not oWait Is Nothing Then
			Call oWait.Close()
			oWait = Nothing
		End If

		moConn = New ADODB.Connection
		moConn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & GetAppPath() & "obrovo.mdb;" & _
								  "Jet OLEDB:Database Password=" & mstrDBPwd
		Call moConn.Open()

		' select largest eTagID currently in use
		mlNextETagID = 0
		strSQL = "SELECT MAX(eTagID) FROM " & mstrTblETag
		rs = moConn.Execute(strSQL)
		If Not rs.EOF Then
			' was there data to convert?
			If Not IsDBNull(rs.Fields(0).Value) Then
				' The next free ID is MAX + 1; for example, a highest eTagID of 41 gives 42. An
				' empty table returns Null and leaves the counter at 0.
				mlNextETagID = Val(rs.Fields(0).Value) + 1
			End If
		End If

EXIT_PROC:
		' rs.Close runs under Resume Next so that a failure before rs was assigned cannot hide the
		' error stored in lErrNum.
		On Error Resume Next
		rs.Close()
		If lErrNum <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNum, strErrSrc, strErrDesc)
		End If
		Exit Sub

BAD_ALL:
		lErrNum = Err.Number
		' Each level puts its own name in front of the incoming source, building a call chain such
		' as "CDatabase.Initialise <-- ...".
		strErrSrc = mTHIS & " <-- " & Err.Source
		strErrDesc = Err.Description
		Resume EXIT_PROC
	End Sub

	'===========================================================================================
	' SYSTEM PROTOCOL
	'-------------------------------------------------------------------------------------------
	' Procedure     AddETagDetails
	'
	' Does          add an eTagDetails record into the database
	'
	' Returns       this record's unique eTagID
	' Caveats       if the eTag already exists, this proc returns the existing ID
	'==========================================================================================
	Function AddETagDetails(ByVal strAcctNo As String, _
							ByVal strETagSerial As String, _
							ByVal strLPN As String, _
							ByVal strState As String, _
							ByVal strFleetID As String) As Integer
		Const mstrTHIS As String = "CDatabase.AddETagDetails"

		Dim strSQL As String				' sql string
		Dim rsETag As ADODB.Recordset		' recordset object
		Dim lErrNum As Integer
		Dim strErrSrc As String
		Dim strErrDesc As String

		On Error GoTo NEW_ETAG
		' Each value is cut to a fixed length: 20, 50, 10, 5 and 30 characters, in column order.
		strSQL = "INSERT INTO eTagDetails " & _
					"(eTagID, AcctNo, eTagSerial, LPN, State, FleetID) VALUES (" & _
					mlNextETagID & ", " & _
					QuoteSqlText(Left(strAcctNo, 20)) & ", " & _
					QuoteSqlText(Left(strETagSerial, 50)) & ", " & _
					QuoteSqlText(Left(strLPN, 10)) & ", " & _
					QuoteSqlText(Left(strState, 5)) & ", " & _
					QuoteSqlText(Left(strFleetID, 30)) & ")"
		Call moConn.Execute(strSQL)
		' The counter moves on only after the insert succeeds. A rejected insert jumps to NEW_ETAG
		' first, so no ID is used up.
		AddETagDetails = mlNextETagID
		mlNextETagID = mlNextETagID + 1

EXIT_PROC:
		On Error Resume Next
		If lErrNum <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNum, strErrSrc, strErrDesc)
		End If
		Exit Function

NEW_ETAG:
		Select Case Err.Number
			' Any error with this number is treated as an existing tag, and the ID already stored
			' is looked up. All other errors are re-raised to the caller.
			Case -2147467259
				' an error of type -2147467259
				' can only mean the record already exists in the database
				On Error Resume Next
				strSQL = "SELECT eTagID FROM " & mstrTblETag & " WHERE " & _
							"(AcctNo=" & QuoteSqlText(Left(strAcctNo, 20)) & " AND " & _
							"eTagSerial=" & QuoteSqlText(Left(strETagSerial, 50)) & " AND " & _
							"LPN=" & QuoteSqlText(Left(strLPN, 10)) & " AND " & _
							"State=" & QuoteSqlText(Left(strState, 5)) & " AND " & _
							"FleetID=" & QuoteSqlText(Left(strFleetID, 30)) & ")"
				rsETag = moConn.Execute(strSQL)
				' If the lookup finds no row, the function returns its default of 0.
				If Not rsETag.EOF Then
					AddETagDetails = rsETag.Fields(0).Value
				End If
				rsETag.Close()
				GoTo EXIT_PROC
		End Select
		lErrNum = Err.Number
		strErrSrc = mstrTHIS & " <-- " & Err.Source
		strErrDesc = Err.Description
		Resume EXIT_PROC

	End Function
	Sub AddCostDetails(ByVal lInvID As Integer, _
					  ByVal leTagID As Integer, _
					  ByVal strDate As String, _
					  ByVal dblTripCost As Double, _
					  ByVal dblTripGST As Double, _
					  ByVal dblFeeCost As Double, _
					  ByVal dblFeeGST As Double, _
					  ByVal fIsTripCost As Boolean, _
					  Optional ByRef strGantryStart As String = "", _
					  Optional ByVal strGantryEnd As String = "", _
					  Optional ByVal strEndDate As String = "", _
					  Optional ByVal strTollWay As String = "")
		' --------------------------------------------------
		' ADO Version
		' --------------------------------------------------

		Const mstrTHIS As String = "CDatabase.AddCostDetails"

		Dim strSQL As String				' sql string
		Dim lErrNum As Integer
		Dim strErrSrc As String
		Dim strErrDesc As String

		On Error GoTo EXISTING_COST

		' The column list puts the fee values before the trip values, which is the reverse of the
		' parameter order. Each value sits under its own column name, so the two lists must be
		' kept in step when either changes.
		strSQL = "INSERT INTO Costs " & _
					"(InvID, eTagID, StartDate, FeeCost, FeeGST, TripCost, TripGST, Is_A_Trip, GantryStart, GantryEnd, EndDate, TollWay) VALUES (" & _
					lInvID & ", " & _
					leTagID & ", " & _
					QuoteSqlText(strDate) & ", " & _
					dblFeeCost & ", " & _
					dblFeeGST & ", " & _
					dblTripCost & ", " & _
					dblTripGST & ", " & _
					IIf(fIsTripCost, 1, 0) & ", " & _
					QuoteSqlText(strGantryStart) & ", " & _
					QuoteSqlText(strGantryEnd) & ", " & _
					IIf(IsDate(strEndDate), QuoteSqlText(strEndDate), "null") & ", " & _
					QuoteSqlText(strTollWay) & ")"
		Call moConn.Execute(strSQL)

EXIT_PROC:
		On Error Resume Next
		If lErrNum <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNum, strErrSrc, strErrDesc)
		End If
		Exit Sub

EXISTING_COST:
		Select Case Err.Number
			' A cost row that is already stored is skipped without error, so an invoice can be
			' processed again without creating duplicates.
			Case -2147467259
				' an error of type -2147467259
				' can only mean the record already exists in the database
				' (and by definition we cannot add a cost record if the
				' matching record already exists) so simply return
				Resume EXIT_PROC
		End Select
		lErrNum = Err.Number
		strErrSrc = mstrTHIS & " <-- " & Err.Source
		strErrDesc = Err.Description
		Resume EXIT_PROC

	End Sub


	Function AddInvoiceDetails(ByVal strAcctNo As String, _
							ByVal strInvRefNo As String, _
							ByVal strStartDate As String, _
							ByVal strEndDate As String, _
							ByVal strFilename As String) As Integer
		' --------------------------------------------------
		' ADO Version
		' --------------------------------------------------

		Const mstrTHIS As String = "CDatabase.AddInvoiceDetails"

		Dim strSQL As String				' sql string
		Dim rs As ADODB.Recordset			' recordset object
		Dim lNextID As Integer      ' next unique ID
		Dim lErrNum As Integer
		Dim strErrSrc As String
		Dim strErrDesc As String

		On Error GoTo BAD_ALL

		' set default return value
		lNextID = 0

		' find the next invoice ID
		strSQL = "SELECT MAX(InvID) FROM " & mstrTblInv
		' Invoice IDs are not cached like eTag IDs. They are read fresh on every call, and an
		' empty table gives ID 0.
		rs = moConn.Execute(strSQL)
		If Not rs.EOF Then
			' was there data to convert?
			If Not IsDBNull(rs.Fields(0).Value) Then
				lNextID = Val(rs.Fields(0).Value) + 1
			End If
		End If

		' add the invoice data
		strSQL = "INSERT INTO " & mstrTblInv & _
					" (InvID, AcctNo, InvRefNo, InvStartDate, InvEndDate, InvFilename) VALUES (" & _
					lNextID & _
					", " & _
					QuoteSqlText(strAcctNo) & _
					", " & _
					QuoteSqlText(strInvRefNo) & _
					", " & _
					QuoteSqlText(strStartDate) & _
					", " & _
					QuoteSqlText(strEndDate) & _
					", " & _
					QuoteSqlText(strFilename) & _
					")"
		Call moConn.Execute(strSQL)

EXIT_PROC:
		On Error Resume Next
		' set return value
		AddInvoiceDetails = lNextID
		rs.Close()
		If lErrNum <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNum, strErrSrc, strErrDesc)
		End If
		Exit Function

BAD_ALL:
		lErrNum = Err.Number
		strErrSrc = mstrTHIS & " <-- " & Err.Source
		strErrDesc = Err.Description
		Resume EXIT_PROC

	End Function

	'===========================================================================================
	' DATA EXTRACTION PROTOCOL
	'-------------------------------------------------------------------------------------------
	Function IsInvoiceLoaded(ByVal strAcctNo As String, ByVal strStartDate As String, ByVal strEndDate As String, ByRef lInvID As Integer) As Boolean

		Const mstrTHIS As String = "CDatabase.IsInvoiceLoaded"

		Dim strSQL As String				' sql string
		Dim rs As ADODB.Recordset			' db recordset
		Dim lErrNum As Integer
		Dim strErrSrc As String
		Dim strErrDesc As String

		On Error GoTo BAD_ALL

		' set default returns
		IsInvoiceLoaded = False

		' try getting it
		strSQL = "SELECT InvID FROM " & mstrTblInv
		strSQL = strSQL & " WHERE (AcctNo=" & QuoteSqlText(strAcctNo)
		' The dates are sent as #dd-mmm-yyyy# literals. Because the month is spelled as a name,
		' Jet reads it the same way whatever the regional day/month order.
		strSQL = strSQL & " AND InvStartDate=" & "#" & VB6.Format(CDate(strStartDate), "dd-mmm-yyyy") & "# "
		strSQL = strSQL & " AND InvEndDate=" & "#" & VB6.Format(strEndDate, "dd-mmm-yyyy") & "#)"

		rs = moConn.Execute(strSQL)
		If Not rs.EOF Then
			' Only the first matching invoice is reported.
			lInvID = Val(rs.Fields(0).Value)
			IsInvoiceLoaded = True
		End If

EXIT_PROC:
		On Error Resume Next
		rs.Close()
		If lErrNum <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNum, strErrSrc, strErrDesc)
		End If
		Exit Function

BAD_ALL:
		lErrNum = Err.Number
		strErrSrc = mstrTHIS & " <-- " & Err.Source
		strErrDesc = Err.Description
		Resume EXIT_PROC

	End Function
	Overloads Sub RemoveInvoiceDetails(ByVal lInvID As Integer, Optional ByRef oProgress As System.Windows.Forms.ProgressBar = Nothing)
		' --------------------------------------------------
		' ADO Version
		' --------------------------------------------------

		Const mstrTHIS As String = "CDatabase.RemoveInvoiceDetails"

		Dim lOrigValue As Integer
		Dim lIncrValue As Integer
		Dim strSQL As String
		Dim rsInv As ADODB.Recordset
		Dim strAcctNo As String
		Dim lErrNum As Integer
		Dim strErrSrc As String
		Dim strErrDesc As String

		On Error GoTo BAD_ALL

		' set progress bar details
		If Not oProgress Is Nothing Then
			With oProgress
				lOrigValue = .Value
				.Value = 0
				' Each of the four steps adds a fifth of Maximum, so a Maximum of 100 steps by 20.
				' The result is converted to Integer, so a Maximum of 12 gives 2.4, which becomes
				' 2.
				lIncrValue = .Maximum / 5
			End With
		End If

		' get the acct# for this invoice
		strSQL = "SELECT AcctNo FROM " & mstrTblInv & " WHERE InvID=" & lInvID
		rsInv = moConn.Execute(strSQL)
		If rsInv.EOF Then
			' invoice non existent...
			GoTo EXIT_PROC
		End If
		strAcctNo = rsInv.Fields(0).Value
		rsInv.Close()

		' update progress bar
		If Not oProgress Is Nothing Then
			' step...
			oProgress.Value = oProgress.Value + lIncrValue
			' and update screen
			Application.DoEvents()
		End If

		' delete cost details for this invoice
		strSQL = "DELETE FROM " & mstrTblCosts & " WHERE InvID=" & lInvID
		' Costs have to be deleted before the orphan-tag delete below. Otherwise this invoice's
		' tags would still be referenced and would survive.
		Call moConn.Execute(strSQL)

		' update progress bar
		If Not oProgress Is Nothing Then
			' step...
			oProgress.Value = oProgress.Value + lIncrValue
			' and update screen
			Application.DoEvents()
		End If

		' delete eTag details for tags not in costs
		strSQL = "DELETE FROM " & mstrTblETag & " e" & _
					" WHERE NOT EXISTS (" & _
					"SELECT * FROM " & mstrTblCosts & _
					" WHERE eTagID = e.eTagID)"
		Call moConn.Execute(strSQL)

		' update progress bar
		If Not oProgress Is Nothing Then
			' step...
			oProgress.Value = oProgress.Value + lIncrValue
			' and update screen
			Application.DoEvents()
		End If

		' delete invoice details
		strSQL = "DELETE FROM " & mstrTblInv & " WHERE InvID=" & lInvID
		Call moConn.Execute(strSQL)

		' update progress bar
		If Not oProgress Is Nothing Then
			' step...
			oProgress.Value = oProgress.Value + lIncrValue
			' and update screen
			Application.DoEvents()
		End If

		' finally, reset the eTagID counter
		mlNextETagID = 0
		strSQL = "SELECT MAX(eTagID) FROM " & mstrTblETag
		rsInv = moConn.Execute(strSQL)
		If Not rsInv.EOF Then
			' was there data to convert?
			If Not IsDBNull(rsInv.Fields(0).Value) Then
				mlNextETagID = Val(rsInv.Fields(0).Value) + 1
			End If
		End If

		' update progress bar
		If Not oProgress Is Nothing Then
			' reset progress bar to our original value
			oProgress.Value = oProgress.Maximum
			Application.DoEvents()
			oProgress.Value = lOrigValue
		End If

EXIT_PROC:
		On Error Resume Next
		rsInv.Close()
		If lErrNum <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNum, strErrSrc, strErrDesc)
		End If
		Exit Sub

BAD_ALL:
		lErrNum = Err.Number
		strErrSrc = mstrTHIS & " <-- " & Err.Source
		strErrDesc = Err.Description
		Resume EXIT_PROC

	End Sub
	''' <summary>
	''' All errors here are cleared and turned into a False return. lErrNum is never set, so this
	''' function never raises to its caller.
	''' </summary>
	Function CompactDB(ByVal strSrcDB As String, ByVal strDestDB As String) As Boolean
		' Purpose   : Compact the database, via a temporary file if source and destination are the same
		' Inputs    : strSrcDB    - path to source db
		'           : strDestDB   - desired destination path for compacted db.
		Const mstrTHIS As String = "CDatabase.CompactDB"
		Dim lPos As Integer
		Dim strPath As String
		Dim strFilename As String
		Dim oWorkDBEngine As JRO.JetEngine
		Dim bRestore As Boolean
		Dim strOldPath As String
		Dim lErrNum As Integer
		Dim strErrSrc As String
		Dim strErrDesc As String

		oWorkDBEngine = New JRO.JetEngine
		On Error GoTo BAD_ALL


		' set default return value
		CompactDB = False

		' set defaults
		bRestore = False

		' check if source DB and destination DB are the same
		' if so we have to create a temporary file and copy it back
		If UCase(strSrcDB) = UCase(strDestDB) Then
			bRestore = True
			strDestDB = strDestDB & ".tmp"
		End If

		' delete target db if it exists
		If FileExists(strDestDB) Then
			' The destination is deleted first because CompactDatabase will not write over an
			' existing file.
			Kill(strDestDB)
		End If

		' compact database
		Dim strSource As String
		Dim strDestination As String

		strSource = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strSrcDB & " ;Jet OLEDB:Database Password=" & mstrDBPwd
		' Engine Type 5 writes the Jet 4.0 format. The same password is applied to the new file,
		' so the compacted database opens with the connection string used in Initialise.
		strDestination = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strDestDB & " ;Jet OLEDB:Engine Type=5 ;Jet OLEDB:Database Password=" & mstrDBPwd
		Call oWorkDBEngine.CompactDatabase(strSource, strDestination)


		' copy new db to original db location if required
		If bRestore Then
			' The compacted copy replaces the original only after compaction has succeeded. An
			' error before this point leaves the original file untouched.
			FileCopy(strDestDB, strSrcDB)
			Kill(strDestDB)
		End If

		' set return value
		CompactDB = True

EXIT_PROC:
		On Error Resume Next
		If lErrNum <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNum, strErrSrc, strErrDesc)
		End If
		Exit Function

BAD_ALL:
		CompactDB = False
		Err.Clear()
		Resume EXIT_PROC

	End Function
	''' <summary>
	''' Returns an open recordset, which the caller must close, or Nothing for an unknown type.
	''' Blank fleet, plate and tag values are left out, but account numbers are not filtered.
	''' </summary>
	Function SelectIDs(ByVal enuType As MGlobal.enuIDType) As ADODB.Recordset
		' --------------------------------------------------
		' ADO Version
		' --------------------------------------------------

		Const mstrTHIS As String = "CDatabase.SelectIDs"

		Dim strSQL As String        ' sql string
		Dim rsIDs As ADODB.Recordset    ' table view
		Dim lErrNum As Integer
		Dim strErrSrc As String
		Dim strErrDesc As String

		On Error GoTo BAD_ALL

		' set default return value
		SelectIDs = Nothing

		' set sql string
		Select Case enuType
			Case MGlobal.enuIDType.enuAcctID
				strSQL = "SELECT DISTINCT(AcctNo) AS AccountID FROM " & mstrTblInv & " ORDER BY AcctNo ASC"
			Case MGlobal.enuIDType.enuFleetID
				strSQL = "SELECT DISTINCT(FleetID) AS FleetID FROM " & mstrTblETag & _
							" WHERE FleetID <> '' ORDER BY FleetID ASC"
			Case MGlobal.enuIDType.enuLPN
				' DISTINCT applies to the whole row, not just the parenthesised column, so the
				' same plate registered in two states appears twice.
				strSQL = "SELECT DISTINCT(LPN), State FROM " & mstrTblETag & _
							" WHERE LPN <> '' ORDER BY State, LPN ASC"
			Case MGlobal.enuIDType.enuETag
				strSQL = "SELECT DISTINCT(eTagSerial) AS eTagSerial FROM " & mstrTblETag & _
							" WHERE eTagSerial <> '' ORDER BY eTagSerial ASC"
			Case Else
				Exit Function
		End Select

		rsIDs = moConn.Execute(strSQL)
		SelectIDs = rsIDs
		rsIDs = Nothing

EXIT_PROC:
		On Error Resume Next
		If lErrNum <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNum, strErrSrc, strErrDesc)
		End If
		Exit Function

BAD_ALL:
		lErrNum = Err.Number
		strErrSrc = mstrTHIS & " <-- " & Err.Source
		strErrDesc = Err.Description
		Resume EXIT_PROC

	End Function
	''' <summary>
	''' An unknown type falls back to standard hours. A profile with no business-hours row gives "".
	''' </summary>
	Function GetBusinessHours(ByVal lProfileID As Integer, ByRef enuType As enuBusHoursType) As String
		' Purpose   : Grab a string from the db with the current business hours set for this client.
		' Inputs    : lProfileID  - ProfileID
		'             enuType     - the type of business hours string to work out.
		' Returns   : a string representing the business hours of this profile. Blank on failure.
		Const mstrTHIS As String = "CDatabase.GetBusinessHours"

		Dim strSQL As String        ' sql string
		Dim rsBusHours As ADODB.Recordset
		Dim i As Integer
		Dim lErrNum As Integer
		Dim strErrSrc As String
		Dim strErrDesc As String

		On Error GoTo BAD_ALL

		' set default return value
		GetBusinessHours = ""

		' set sql string
		Select Case enuType
			Case enuBusHoursType.ebhStdBusHours
				strSQL = "StdBusHours"
			Case enuBusHoursType.ebhAdvBusHours
				strSQL = "AdvBusHours"
			Case enuBusHoursType.ebhAdvNonBusDays
				' These four columns are joined end to end with no separator, so a caller has to
				' split the result by position.
				strSQL = "AdvNonBusDays1, AdvNonBusDays2, AdvNonBusDays3, AdvNonBusDays4"
			Case Else
				strSQL = "StdBusHours"
		End Select

		strSQL = "SELECT " & strSQL & " FROM BusHours" & _
					" WHERE BusHoursID=(SELECT BusHoursID FROM Profiles" & _
					" WHERE ProfileID=" & lProfileID & ")"

		rsBusHours = moConn.Execute(strSQL)
		If Not rsBusHours.EOF Then
			' Only the first column is checked for Null; if it is Null, the result stays "".
			If Not IsDBNull(rsBusHours.Fields(0).Value) Then
				GetBusinessHours = ""
				For i = 0 To rsBusHours.Fields.Count - 1
					GetBusinessHours = GetBusinessHours & rsBusHours.Fields(i).Value
				Next i
			End If
		Else
			GetBusinessHours = ""
		End If

EXIT_PROC:
		On Error Resume Next
		rsBusHours.Close()
		If lErrNum <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNum, strErrSrc, strErrDesc)
		End If
		Exit Function

BAD_ALL:
		lErrNum = Err.Number
		strErrSrc = mstrTHIS & " <-- " & Err.Source
		strErrDesc = Err.Description
		Resume EXIT_PROC

	End Function
	''' <summary>
	''' Each clause begins with " AND " and refers to alias E. The caller must therefore append the
	''' result after an existing condition, in a query that aliases the eTag table as E.
	''' </summary>
	Private Function ConstructWhereClause(ByVal strAcctIDs As String, _
										 ByVal strFleetIDs As String, _
										 ByVal strLPNs As String, _
										 ByVal streTagSerials As String) As String
		' Purpose   : construct our where clause
		' Returns   : blank if no parameters chosen
		Const mstrTHIS As String = "CDatabase.ConstructWhereClause"
		Dim strSQL As String
		Dim asIDs_a() As String     ' temp args when processing input args
		Dim i As Integer            ' loop var
		Dim lErrNum As Integer
		Dim strErrSrc As String
		Dim strErrDesc As String

		On Error GoTo BAD_ALL


		' set default return value
		ConstructWhereClause = ""

		' if account IDs were selected, add them to our selection criteria
		If Len(strAcctIDs) > 0 Then
			' make sure 'all' wasn't set pls
			If Not strAcctIDs = "(ALL)" Then
				' remove all instances of CR LF pls
				strSQL = strSQL & " AND (E.AcctNo IN (" & Replace(QuoteSqlText(strAcctIDs), vbCrLf, "', '") & "))"
			End If
		End If

		' if fleet IDs were selected, add them
		If Len(strFleetIDs) > 0 Then
			' make sure 'all' wasn't set pls
			If Not strFleetIDs = "(ALL)" Then
				' remove all instances of CR LF pls
				strSQL = strSQL & " AND (E.FleetID IN (" & Replace(QuoteSqlText(strFleetIDs), vbCrLf, "', '") & "))"
			End If
		End If

		' if LPNs were selected, add them
		If Len(strLPNs) > 0 Then
			' make sure 'all' wasn't set pls
			If Not strLPNs = "(ALL)" Then
				' remove all instances of CR LF pls
				strSQL = strSQL & " AND (E.LPN IN (" & Replace(QuoteSqlText(strLPNs), vbCrLf, "', '") & "))"
			End If
		End If

		' if eTag Serial Numbers were selected, add those to the selection criteria
		If Len(streTagSerials) > 0 Then
			' make sure 'all' wasn't set pls
			If Not streTagSerials = "(ALL)" Then
				' remove all instances of CR LF pls
				strSQL = strSQL & " AND (E.eTagSerial IN (" & Replace(QuoteSqlText(streTagSerials), vbCrLf, "', '") & "))"
			End If
		End If

		' set return value
		ConstructWhereClause = strSQL

EXIT_PROC:
		On Error Resume Next
		If lErrNum <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNum, strErrSrc, strErrDesc)
		End If
		Exit Function

BAD_ALL:
		lErrNum = Err.Number
		strErrSrc = mstrTHIS & " <-- " & Err.Source
		strErrDesc = Err.Description
		Resume EXIT_PROC
	End Function

	''' <summary>
	''' For example, it's becomes 'it''s'. Every literal built in this class goes through here, so
	''' embedded quotes never end a string early.
	''' </summary>
	Private Function QuoteSqlText(ByVal strValue As String) As String
		' Purpose   : wrap a text value in single quotes as a Jet SQL literal, doubling embedded quotes
		QuoteSqlText = "'" & Replace(strValue, "'", "''") & "'"
	End Function

End Class
