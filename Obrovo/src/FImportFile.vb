' This form either imports a toll invoice raw data file into the database through g_oDB, or
' exports selected invoices from the database to text files and then deletes them there.
' Initialise stores the mode and parameters. The Shown handler then runs ImportFile or
' ArchiveInvoices. ImportFile reads the file in large sections and splits each section into CRLF
' lines. It dispatches each line on the record code before its first separator, adding invoice,
' tag and cost rows. ArchiveInvoices writes each invoice as comma-separated records under an
' Archives folder per account, removes it from the database and raises InvoiceArchived. Both
' routines poll the shared cancel flag set by the Cancel button, and both close the form on every
' exit.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Friend Class FImportFile
	Inherits System.Windows.Forms.Form
	'Event that will be raised when each invoice is archived
	Public Event InvoiceArchived(ByVal lInvID As Integer)
	
	'Module name
	Const mMOD_NAME As String = "FImportFile"
	
	'Name of the file to be imported
	Private m_strFileName As String
	
	''' <summary>
	''' Format of the file being imported. Initialise sets it to GATe, and ImportFile replaces it
	''' from the content of the first section.
	''' </summary>
	Private m_FileType As enuFileType
	
	''' <summary>
	''' Field separator for the detected format: "," for GATe and "|" for GLIDe. It is used both to
	''' find a line's record code and to split the line into fields.
	''' </summary>
	Private m_FileField_Separator As String
	
	''' <summary>
	''' Text placed before every status message during an import. At the end of ImportFile it is
	''' also used to tell whether the status label still shows the initial reading message.
	''' </summary>
	Private m_strStatusPrefix As String
	
	''' <summary>
	''' Set just before each routine closes the form. If it is already set when the form is shown,
	''' the Shown handler closes the form.
	''' </summary>
	Private m_fUnloadMe As Boolean
	
	''' <summary>
	''' The Shown handler runs ImportFile for enuImportFile and ArchiveInvoices for any other mode.
	''' Inside ArchiveInvoices, enuArchiveByDate selects the date query and the title, and any other
	''' mode uses the ID list.
	''' </summary>
	Private m_enuImportMode As enuImportMode
	''' <summary>
	''' Cutoff date, read only by ArchiveInvoices in enuArchiveByDate mode.
	''' </summary>
	Private m_dtArchBefore As Date
	''' <summary>
	''' Invoice IDs and their delimiter, passed unchanged to GetInvoicesToArchiveByInvIDList when
	''' archiving by list.
	''' </summary>
	Private m_strInvIDs As String
	Private m_strDelim As String
	
	'Flag to manage cancel requests from user
	Private m_fCancel As Boolean
	''' <summary>
	''' Cleared by Initialise. It becomes True only when ImportFile reaches its end without jumping
	''' to an exit label; ArchiveInvoices never sets it.
	''' </summary>
	Private m_fCompleted As Boolean
	
	''' <summary>
	''' ImportFile sets it to 1 before its dialogs and resets it to 0 only in its own exit block.
	''' ArchiveInvoices neither reads nor changes it.
	''' </summary>
	Private I_YesNoCount As Integer 'used to avoid multiple confirmation dialog loops when performing an archive or import
	
	Private bInitialFileCheck As Boolean = False
	
	''' <summary>
	''' Declared without a type, so under Option Strict Off it returns the flag as an Object.
	''' </summary>
	Public ReadOnly Property SuccessfullyCompleted()
		Get
			SuccessfullyCompleted = m_fCompleted
		End Get
	End Property
	
	''' <summary>
	''' Must run before the form is shown, because the Shown handler dispatches on the mode stored
	''' here. It also resets the file type to GATe with a comma separator and clears the completion
	''' flag, so a reused form starts from the same state. The default archive date is the zero Date
	''' value, and the default ID delimiter is a pipe.
	''' </summary>
	Public Sub Initialise(ByVal imImportMode As enuImportMode, Optional ByVal strImportFilename As String = "", Optional ByVal dtArchiveBefore As Date = #12:00:00 AM#, Optional ByVal strStatusPrefix As String = "", Optional ByVal strInvIDsToArchive As String = "", Optional ByVal strDelim As String = "|")
		Const mTHIS_PROC As String = "Initialise"
		
		Dim lErrNumber As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		
		On Error GoTo procError
		
		m_strFileName = strImportFilename
		m_FileType = enuFileType.GATe
		m_FileField_Separator = ","
		
		m_enuImportMode = imImportMode
		m_dtArchBefore = dtArchiveBefore
		m_strStatusPrefix = strStatusPrefix
		
		m_strInvIDs = strInvIDsToArchive
		m_strDelim = strDelim
		
		m_fCompleted = False
		
' Shared exit pattern: Resume Next stops cleanup from re-entering the handler. Any captured error
' is then raised again with this routine's name prepended to its source, giving a chain such as
' "FImportFile.Initialise <-- original source".
PROC_EXIT: 
		On Error Resume Next
		If lErrNumber <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNumber, strErrSource, strErrDescription)
		End If
		Exit Sub
		
procError: 
		lErrNumber = Err.Number
		strErrSource = mMOD_NAME & "." & mTHIS_PROC & " <-- " & Err.Source
		strErrDescription = Err.Description
		Resume PROC_EXIT
	End Sub
	
	''' <summary>
	''' Imports m_strFileName section by section. Each record's values are passed to g_oDB, and
	''' lNumberOfSections does double duty: zero means no header has been seen yet, and after a
	''' header it holds the format version. Every path, including errors and the message labels at
	''' the end, leaves through PROC_EXIT, which closes the form.
	''' </summary>
	Private Sub ImportFile()
		Dim oMouse As New CMousePtr
		
		Dim strFileContents As String
		Dim strEachLine As String
		Dim dblImportStart As Double
		Dim dblRemainingSeconds As Double
		Dim dblSecondsElapsed As Double
		Dim dblRemoveStart As Double
		Dim strInvNo As String
		Dim strStartDateStd As String
		Dim strEndDateStd As String
		Dim strAcctNo As String
		Dim strETag As String
		Dim strCostDateStd As String
		Dim lCost As Double
		Dim lCostGST As Double
		Dim strLPN As String
		Dim strFleetRef As String
		Dim lETagSerial As Integer
		Dim strLPNState As String
		Dim strGantryStart As String
		Dim strGantryEnd As String
		Dim strTripEndDateStd As String
		Dim strTollWay As String
		Dim lInvID As Integer
		Dim strReason As String
		Dim strSPIDData As String
		Dim bUseTagAccount As Boolean
		
		Dim avDetails As Object
		Dim asWords() As String
		Dim strField As String
		
		Dim avLines As Object
		Dim lLineCount As Integer
		
		Dim strFileSectionType As String
		Dim strFileType As String
		Dim strSectionName As String
		Dim strFieldName As String
		
		Dim lStartPos As Integer
		Dim lIndex As Integer
		Dim lSepPos As Integer
		
		Dim sProgressMsg As String
		Dim lTotalFileSize As Integer
		' Characters requested from the file per section.
		Const lFileReadLen As Integer = 12800000
		Dim lSectionsTotal As Integer
		Dim lSectionCount As Integer
		
		Dim lNumberOfSections As Double
		
		Dim lImportedLineCount As Integer
		Dim sFileSectionType As String
		
		Dim lErrNumber As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		
		On Error GoTo procError
		
		m_fCancel = False
		pgbImport.Value = 0
		lblStatus.Text = m_strStatusPrefix & "Reading the contents of the file..."
		lblTimeRemaining.Text = "00:02:00"
		fraStatus.Visible = True
		Dim sAppName As String = My.Application.Info.Title & " - Import " & GetFileName(m_strFileName)
		Text = sAppName
		Refresh()
		
		' Reading starts at character 1. The section count is a ceiling division: a
		' 30,000,000-byte file gives 30,000,000 \ 12,800,000 = 2 with remainder 4,400,000, so 3
		' sections.
		lStartPos = 1
		lTotalFileSize = FileLen(m_strFileName)
		lSectionsTotal = lTotalFileSize \ lFileReadLen
		If lTotalFileSize Mod lFileReadLen > 0 Then
			lSectionsTotal = lSectionsTotal + 1
		End If
		
		' The loop ends only when lTotalFileSize drops to zero or below. In this method the only
		' thing that can change it is the ReadTextFileSection call, which receives it as an
		' argument.
		Do While lTotalFileSize > 0
			sProgressMsg = m_strStatusPrefix
			lSectionCount = lSectionCount + 1
			' The "Section n of m" label is shown only when the file needs more than one read.
			If lSectionsTotal > 1 Then
				sProgressMsg = sProgressMsg & "Section " & lSectionCount & " of " & lSectionsTotal & " - "
			End If
			
			'Load a section of the file
			If lStartPos > 1 Then
				' From the second section on, the unprocessed last element of the previous split
				' becomes the start of the new text. That element is the partial line after the
				' last CRLF, so a record cut at the read boundary is rejoined before splitting.
				strFileContents = avLines(lLineCount + 1)
			End If
			strFileContents = strFileContents & ReadTextFileSection(m_strFileName, lStartPos, lFileReadLen, lTotalFileSize)
			' The read position moves on by the length of the combined text, minus the carried
			' fragment, which was counted already. For example, a first read of 100 characters
			' moves start from 1 to 101; a 20-character fragment plus 100 new characters gives 101
			' + 120 - 20 = 201.
			lStartPos = lStartPos + Len(strFileContents)
			If lSectionCount > 1 Then lStartPos = lStartPos - Len(avLines(lLineCount + 1))
			' The ETA clock restarts for each section.
			dblImportStart = VB.DateAndTime.Timer
			
			'Split files into records
			avLines = Split(strFileContents, vbCrLf)
			lLineCount = UBound(avLines)
			If lTotalFileSize > 0 Then
				lLineCount = lLineCount - 1
			End If
			
			' Keeps the progress bar maximum at 1 or more when a section yields a single line.
			pgbImport.Maximum = CInt(VB.IIf(lLineCount > 0, lLineCount, 1))
			
			'File Type detection
			If lSectionCount > 1 Then
				'The file type was detected from the first section
			ElseIf VB.InStr(1, VB.Left(strFileContents, 1500), "MIHHEADER", CompareMethod.Text) Or VB.InStr(1, VB.Left(strFileContents, 1500), "MIHFILEHEADER", CompareMethod.Text) Then
				m_FileType = enuFileType.GATe
				m_FileField_Separator = ","
			ElseIf VB.InStr(1, VB.Left(strFileContents, 1500), "MIH201", CompareMethod.Text) Or VB.InStr(1, VB.Left(strFileContents, 1500), "MIH201", CompareMethod.Text) Then
				m_FileType = enuFileType.GLIDe
				m_FileField_Separator = "|"
			Else
				' Text with neither marker stops the import with the unsupported-format message.
				GoTo procUnsupported
			End If
			
			For lIndex = 0 To lLineCount
				sFileSectionType = "UNKNOWN"
				
				strEachLine = avLines(lIndex)
				' All double quotes are stripped before parsing, so field values are read without
				' their quoting.
				strEachLine = VB.Replace(strEachLine, """", "")
				
				' The record code is the text before the first separator. A line with no separator
				' keeps "UNKNOWN", which matches no case below and is skipped.
				lSepPos = InStr(1, strEachLine, m_FileField_Separator)
				If lSepPos > 0 Then
					sFileSectionType = VB.Left(strEachLine, lSepPos - 1)
				End If
				
				'Quit if the Header line is missing
				If lNumberOfSections = 0 Then
					' A header must appear within the first 11 lines (indices 0 to 10). Once index
					' 11 is reached without one, the import ends with the missing-header message.
					If lIndex > 10 Then
						GoTo procNoHeader
					End If
				End If
				' This first Select only rejects file types other than the two known ones; the
				' work is done by the next Select.
				Select Case m_FileType
					Case enuFileType.GLIDe
					Case enuFileType.GATe

					Case Else
						GoTo procUnsupported
				End Select
				Select Case m_FileType
					Case enuFileType.GLIDe
						'Recognised sections to be processed from any file format are:
						Select Case UCase(sFileSectionType)
							' GLIDe header. The version is the first number in field 2, found by
							' GetFirstNumber; for example "v2.1" gives 2.1, and a field with no
							' digits gives 0, which still counts as no header.
							Case "MIH201"
								'Document Header
								If lNumberOfSections <= 0 Then
									lblStatus.Text = sProgressMsg & "Reading header information..."
									avDetails = Split(strEachLine, m_FileField_Separator)
									lNumberOfSections = GetFirstNumber(avDetails(2))
								End If
								strInvNo = avDetails(1)

							' GLIDe line item. Its dates from fields 6 and 7 are held for the
							' following MIH205 line, which uses them in the duplicate check and in
							' the new invoice row, so MIH202 has to come before MIH205.
							Case "MIH202"
								'Document Line Item
								If lNumberOfSections = 0 Then
									GoTo procNoHeader
								End If
								lblStatus.Text = sProgressMsg & "Importing document details..."
								avDetails = Split(strEachLine, m_FileField_Separator)
								strInvNo = avDetails(1)
								strStartDateStd = RevDate2StdDate(avDetails(6))
								strEndDateStd = RevDate2StdDate(avDetails(7))

							Case "MIH203"
							'Document Text Record

							Case "MIH205"
								'Document Attachment Record
								If lNumberOfSections = 0 Then
									GoTo procNoHeader
								End If
								' GLIDe attachment record, which carries the account number in
								' field 2. If the account and the period from MIH202 already hold
								' an invoice, the user chooses between aborting, which leaves the
								' flag unset, and removing the old data before it is imported
								' again.
								lblStatus.Text = sProgressMsg & "Importing account details..."
								avDetails = Split(strEachLine, m_FileField_Separator)
								strAcctNo = avDetails(2)
								strInvNo = avDetails(1)
								If g_oDB.IsInvoiceLoaded(strAcctNo, strStartDateStd, strEndDateStd, lInvID) Then
									' Time spent removing old data is measured here so it can be
									' left out of the ETA.
									dblRemoveStart = VB.DateAndTime.Timer
									' The Shown handler starts ImportFile only while this count is 0.
									I_YesNoCount = 1

									If Not YesNoBox("The selected Invoice file has already been imported.  Would you like to remove the imported data and re-import from the invoice file?" & vbCrLf & vbCrLf & _
											"Note: this should only be performed if previous attempts to import the file have failed.", sAppName, False) Then
										GoTo PROC_EXIT
									Else
										lblStatus.Text = sProgressMsg & "Removing account details..."
										Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
										System.Windows.Forms.Application.DoEvents()

										g_oDB.RemoveInvoiceDetails(lInvID, pgbImport)

										Cursor.Current = System.Windows.Forms.Cursors.Default
										' Moving the section start time forward by the removal
										' time keeps the per-line average, and so the ETA, based
										' on import work only.
										dblImportStart = dblImportStart + (VB.DateAndTime.Timer - dblRemoveStart)
										lblStatus.Text = sProgressMsg & "Importing account details..."
									End If
								End If
								' The returned ID is kept in lInvID, and every cost record added
								' afterwards is attached to it.
								lInvID = g_oDB.AddInvoiceDetails(strAcctNo, strInvNo, strStartDateStd, strEndDateStd, GetFileName(m_strFileName))
								lImportedLineCount = lImportedLineCount + 1

							Case "MIH206"
							'Document Note Record
							'This is used to specify information such as Vehicles

							Case "MIH210"
							'Document Media Record

							Case "MIH211"
							'Document Classification Record

							Case "MIH212"
							'Document Trade Record

							Case "MIH215"
							'Document Bank Record

							Case "MIH216"
							'Document Legal text

							Case "MIH220"
								'Document Items
								'This is used to specify both Fee and Trip information
								If lNumberOfSections = 0 Then
									GoTo procNoHeader
								End If
								' The sub-type in field 2 decides the handling. DAYPASS, FEE and
								' TRIP lines are stored; PAYMENT, TRIPSUM and any other value are
								' read but ignored.
								lblStatus.Text = sProgressMsg & "Retail Financial Transaction..."
								avDetails = Split(strEachLine, m_FileField_Separator)
								strSPIDData = avDetails(2)
								Select Case UCase(strSPIDData)
									Case "DAYPASS"
										lblStatus.Text = sProgressMsg & "Importing Day Pass details..."
										'==== DAY PASS RECORDS ====
										strCostDateStd = RevDate2StdDate(avDetails(11))
										' Day pass: date from field 11, cost and GST from fields
										' 19 and 20, plate and state from fields 23 and 24, and no
										' tag. Unlike FEE and TRIP, this branch does not check for
										' an account number first.
										lCost = Val(avDetails(19))
										lCostGST = Val(avDetails(20))
										strLPN = avDetails(23)
										strLPNState = avDetails(24)
										strETag = ""
										' A negative serial from AddETagDetails ends the import
										' after a bare "ERROR" message.
										lETagSerial = g_oDB.AddETagDetails(strAcctNo, strETag, strLPN, strLPNState, "")
										If lETagSerial < 0 Then
											MsgBox("ERROR")
											GoTo PROC_EXIT
										End If
										' Day passes use the same argument positions as trips:
										' cost and GST as the fourth and fifth arguments, zero fee
										' amounts and True.
										Call g_oDB.AddCostDetails(lInvID, lETagSerial, strCostDateStd, lCost, lCostGST, 0, 0, True, "", "", "", "")
										lImportedLineCount = lImportedLineCount + 1
									Case "FEE"
										If lNumberOfSections = 0 Then
											GoTo procNoHeader
										End If
										'==== FEE RECORDS ====
										If Len(strAcctNo) <= 0 Then GoTo procNoAccount
										' Fee lines take their date from field 13, not field 11 as
										' day passes do. The category in field 8 decides which
										' vehicle fields are read: every listed category takes
										' plate and state from fields 23 and 24, and TOKEN also
										' takes the tag from field 9.
										lblStatus.Text = sProgressMsg & "Importing fee details..."
										avDetails = Split(strEachLine, m_FileField_Separator)
										strCostDateStd = RevDate2StdDate(avDetails(13))
										lCost = Val(avDetails(19))
										lCostGST = Val(avDetails(20))
										strLPN = ""
										strLPNState = ""
										strETag = ""
										bUseTagAccount = False
										Select Case CStr(avDetails(8))
											Case "VEHICLE"
												strLPN = avDetails(23)
												strLPNState = avDetails(24)
											Case "ACCOUNT"
												strLPN = avDetails(23)
												strLPNState = avDetails(24)
											Case "ENFORCEMENT"
												strLPN = avDetails(23)
												strLPNState = avDetails(24)
											Case "TOKEN"
												strLPN = avDetails(23)
												strLPNState = avDetails(24)
												strETag = avDetails(9)
											Case Else
										End Select
										lETagSerial = g_oDB.AddETagDetails(strAcctNo, strETag, strLPN, strLPNState, "")
										If lETagSerial < 0 Then
											MsgBox("ERROR")
											GoTo PROC_EXIT
										End If
										' Fees pass zero trip amounts and put the cost and GST in
										' the sixth and seventh arguments with False. This split
										' between argument positions is the only difference from
										' how trips are stored.
										Call g_oDB.AddCostDetails(lInvID, lETagSerial, strCostDateStd, 0, 0, lCost, lCostGST, False, "", "", "", "")
										lImportedLineCount = lImportedLineCount + 1
									Case "PAYMENT"
									Case "TRIP"
										If lNumberOfSections = 0 Then
											GoTo procNoHeader
										End If
										'==== TRIP RECORDS ====
										If Len(strAcctNo) <= 0 Then GoTo procNoAccount
										' Trip fields are tag 9, start date 13, end date 14, cost
										' 19, GST 20, gantries 21 and 22, plate 23, state 24 and
										' fleet reference 25.
										lblStatus.Text = sProgressMsg & "Importing trip details..."
										avDetails = Split(strEachLine, m_FileField_Separator)
										strETag = avDetails(9)
										strCostDateStd = RevDate2StdDate(avDetails(13))
										lCost = Val(avDetails(19))
										lCostGST = Val(avDetails(20))
										strLPN = avDetails(23)
										strLPNState = avDetails(24)
										strFleetRef = avDetails(25)
										' Doubled backslashes are collapsed, so the text A\\B is
										' stored as A\B.
										strGantryStart = Replace(avDetails(21), "\\", "\")
										strGantryEnd = Replace(avDetails(22), "\\", "\")
										strTripEndDateStd = RevDate2StdDate(avDetails(14))
										' The toll road name comes from field 32 when that field
										' is not blank, and from field 7 otherwise.
										If Len(Trim(avDetails(32))) > 0 Then
											strTollWay = avDetails(32)
										Else
											strTollWay = avDetails(7)
										End If

										' Any tag text containing "No Tag", in any case, is stored
										' as an empty tag.
										If VB.InStr(1, strETag, "No Tag", CompareMethod.Text) > 0 Then strETag = ""

										lETagSerial = g_oDB.AddETagDetails(strAcctNo, strETag, strLPN, strLPNState, strFleetRef)
										If lETagSerial < 0 Then
											MsgBox("ERROR")
											GoTo PROC_EXIT
										End If
										Call g_oDB.AddCostDetails(lInvID, lETagSerial, strCostDateStd, lCost, lCostGST, 0, 0, True, strGantryStart, strGantryEnd, strTripEndDateStd, strTollWay)
										lImportedLineCount = lImportedLineCount + 1

									Case "TRIPSUM"
									Case Else
								End Select

							Case "MIH230"
							'Document Non-Retail / Reseller Value Based Transaction

							Case "MIH290"
							'Message Comment Text

							Case "MIH299"
							'Fin Non-Retail / Reseller Document Trailer

							Case "MIH999"
							'Message Trailer
							'We don't do anything here

							Case Else
						End Select
					Case enuFileType.GATe
						Select Case UCase(sFileSectionType)
							Case "MIHHEADER", "MIHFILEHEADER"
								'Header (Rev 1 and Rev 2 files)
								If lNumberOfSections <= 0 Then
									' The GATe header version is normalised. Values above 100 lose
									' 100, values below 1 gain 1, and the result is rounded to one
									' decimal. For example 101.83 becomes 1.8, 0.5 becomes 1.5,
									' and an empty field (Val gives 0) becomes 1. The version is
									' then passed to PrepareFieldLocations, and all later
									' GetFileField lookups run after that call.
									lblStatus.Text = sProgressMsg & "Reading header information..."
									avDetails = Split(strEachLine, m_FileField_Separator)
									lNumberOfSections = Val(g_oDB.GetFileField(avDetails, CDatabase.enuFieldRef.efrHDR_Ver))
									If lNumberOfSections > 100 Then
										lNumberOfSections = lNumberOfSections - 100
									End If
									If lNumberOfSections < 1 Then lNumberOfSections = lNumberOfSections + 1
									lNumberOfSections = Math.Round(lNumberOfSections, 1)
									'Open file formatting file and read field details
									g_oDB.PrepareFieldLocations(lNumberOfSections)
								End If
							Case "MIH005"
								'Account Specific Header
								If lNumberOfSections = 0 Then GoTo procNoHeader
								' GATe account line. Its fields are found through GetFileField by
								' reference rather than by fixed position. The dates on this line
								' feed the duplicate-invoice prompt, which works the same way as
								' in the GLIDe MIH205 branch.
								lblStatus.Text = sProgressMsg & "Importing account details..."
								avDetails = Split(strEachLine, m_FileField_Separator)
								strAcctNo = g_oDB.GetFileField(avDetails, CDatabase.enuFieldRef.efrACCT_AcctNo)
								strInvNo = g_oDB.GetFileField(avDetails, CDatabase.enuFieldRef.efrACCT_InvNo)
								strEndDateStd = RevDate2StdDate(g_oDB.GetFileField(avDetails, CDatabase.enuFieldRef.efrACCT_InvEndDate))
								strStartDateStd = RevDate2StdDate(g_oDB.GetFileField(avDetails, CDatabase.enuFieldRef.efrACCT_InvStartDate))
								If g_oDB.IsInvoiceLoaded(strAcctNo, strStartDateStd, strEndDateStd, lInvID) Then
									dblRemoveStart = VB.DateAndTime.Timer
									If Not YesNoBox("The selected Invoice file has already been imported.  Would you like to remove the imported data and re-import from the invoice file?" & vbCrLf & vbCrLf & _
										"Note: this should only be performed if previous attempts to import the file have failed.", sAppName, False) Then
										GoTo PROC_EXIT
									Else
										lblStatus.Text = sProgressMsg & "Removing account details..."
										Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
										System.Windows.Forms.Application.DoEvents()

										Call g_oDB.RemoveInvoiceDetails(lInvID, pgbImport)

										Cursor.Current = System.Windows.Forms.Cursors.Default
										dblImportStart = dblImportStart + (VB.DateAndTime.Timer - dblRemoveStart)
										lblStatus.Text = sProgressMsg & "Importing account details..."
									End If
								End If
								lInvID = g_oDB.AddInvoiceDetails(strAcctNo, strInvNo, strStartDateStd, strEndDateStd, GetFileName(m_strFileName))
								lImportedLineCount = lImportedLineCount + 1
							Case "MIH004"
								'Trip Record
								If lNumberOfSections = 0 Then GoTo procNoHeader
								' Trip and fee lines need both a header and a preceding account
								' line, because each is stored against strAcctNo and the lInvID
								' created by MIH005.
								If Len(strAcctNo) <= 0 Then GoTo procNoAccount
								lblStatus.Text = sProgressMsg & "Importing trip details..."
								avDetails = Split(strEachLine, m_FileField_Separator)
								strETag = g_oDB.GetFileField(avDetails, CDatabase.enuFieldRef.efrTRIP_ETag)
								strCostDateStd = RevDate2StdDate(g_oDB.GetFileField(avDetails, CDatabase.enuFieldRef.efrTRIP_CostDate))
								lCost = Val(g_oDB.GetFileField(avDetails, CDatabase.enuFieldRef.efrTRIP_Cost))
								lCostGST = Val(g_oDB.GetFileField(avDetails, CDatabase.enuFieldRef.efrTRIP_CostGST))
								strLPN = g_oDB.GetFileField(avDetails, CDatabase.enuFieldRef.efrTRIP_LPN)
								strLPNState = g_oDB.GetFileField(avDetails, CDatabase.enuFieldRef.efrTRIP_LPNState)
								strFleetRef = g_oDB.GetFileField(avDetails, CDatabase.enuFieldRef.efrTRIP_FleetID)
								strGantryStart = Replace(g_oDB.GetFileField(avDetails, CDatabase.enuFieldRef.efrTRIP_GantryStart), "\\", "\")
								strGantryEnd = Replace(g_oDB.GetFileField(avDetails, CDatabase.enuFieldRef.efrTRIP_GantryEnd), "\\", "\")
								strTripEndDateStd = RevDate2StdDate(g_oDB.GetFileField(avDetails, CDatabase.enuFieldRef.efrTRIP_EndDate))
								strTollWay = g_oDB.GetFileField(avDetails, CDatabase.enuFieldRef.efrTRIP_TollWay)

								'Avoids Crash where data missing
								If VB.InStr(1, strETag, "No Tag", CompareMethod.Text) > 0 Then strETag = ""

								lETagSerial = g_oDB.AddETagDetails(strAcctNo, strETag, strLPN, strLPNState, strFleetRef)
								If lETagSerial < 0 Then
									MsgBox("ERROR")
									GoTo PROC_EXIT
								End If
								Call g_oDB.AddCostDetails(lInvID, lETagSerial, strCostDateStd, lCost, lCostGST, 0, 0, True, strGantryStart, strGantryEnd, strTripEndDateStd, strTollWay)
								lImportedLineCount = lImportedLineCount + 1

							Case "MIH010"
								'Fee Record
								If lNumberOfSections = 0 Then GoTo procNoHeader
								' In a GATe fee line, the fee type decides where the plate or tag
								' is found.
								If Len(strAcctNo) <= 0 Then GoTo procNoAccount
								lblStatus.Text = sProgressMsg & "Importing fee details..."
								avDetails = Split(strEachLine, m_FileField_Separator)
								strCostDateStd = RevDate2StdDate(g_oDB.GetFileField(avDetails, CDatabase.enuFieldRef.efrFEE_CostDate))
								lCost = Val(g_oDB.GetFileField(avDetails, CDatabase.enuFieldRef.efrFEE_Cost))
								lCostGST = Val(g_oDB.GetFileField(avDetails, CDatabase.enuFieldRef.efrFEE_CostGST))
								strLPN = ""
								strLPNState = ""
								strETag = ""
								bUseTagAccount = False

								strField = g_oDB.GetFileField(avDetails, CDatabase.enuFieldRef.efrFEE_FeeTypeData)
								strSPIDData = g_oDB.GetFileField(avDetails, CDatabase.enuFieldRef.efrFEE_FeeDesc)
								strReason = g_oDB.GetFileField(avDetails, CDatabase.enuFieldRef.efrFEE_FeeReason)
								Select Case UCase(g_oDB.GetFileField(avDetails, CDatabase.enuFieldRef.efrFEE_FeeType))
									Case "VEHICLE"
										' Padding with spaces guarantees that element 0 exists
										' even when the type data is empty; only the first word is
										' used as the plate.
										asWords = Split(strField & Space(2), " ")
										strLPN = asWords(0)
									Case "VEHICLE NOTICE"
										asWords = Split(strField & Space(2), " ")
										strLPN = asWords(0)
									Case "TAG"
										asWords = Split(strField & Space(2), " ")
										' For TAG fees, the first word of the type data goes
										' through LocateETagInString to get the tag.
										strETag = LocateETagInString(asWords(0))
									Case Else
										' "TAG ACCOUNT" lines written by ArchiveInvoices land in
										' this Case Else branch.
										If UCase(strSPIDData) = UCase("Tunnel Closure Rebate") Then
											asWords = Split(strReason & Space(6), " ")
											strETag = LocateETagInString(asWords(0))
										ElseIf UCase(VB.Left(strReason, 3)) = "NSW" Or UCase(VB.Left(strReason, 3)) = "QLD" Then
											asWords = Split(strReason & Space(6), " ")
											strLPN = asWords(3)
											strETag = LocateETagInString(asWords(5))
										Else
											' Otherwise the reason, the description and the type
											' data are tried in that order. The first that yields
											' a 12-character result from LocateETagInString is
											' used, and the last attempt is kept even if shorter.
											strETag = LocateETagInString(strReason)
											bUseTagAccount = Len(strETag) = 12
											If Not bUseTagAccount Then
												strETag = LocateETagInString(strSPIDData)
												bUseTagAccount = Len(strETag) = 12
												If Not bUseTagAccount Then
													strETag = LocateETagInString(strField)
													bUseTagAccount = Len(strETag) = 12
												End If
											End If
										End If
								End Select

								lETagSerial = g_oDB.AddETagDetails(strAcctNo, strETag, strLPN, strLPNState, "")
								If lETagSerial < 0 Then
									MsgBox("ERROR")
									GoTo PROC_EXIT
								End If
								Call g_oDB.AddCostDetails(lInvID, lETagSerial, strCostDateStd, 0, 0, lCost, lCostGST, False, "", "", "", "")
								lImportedLineCount = lImportedLineCount + 1

							Case "MIH009"
								'Day Pass Record
								If lNumberOfSections = 0 Then GoTo procNoHeader
								' GATe day pass. It is stored like the GLIDe DAYPASS branch but
								' with fields found through GetFileField, and here an account line
								' is required first.
								If Len(strAcctNo) <= 0 Then GoTo procNoAccount
								lblStatus.Text = sProgressMsg & "Importing Day Pass details..."
								avDetails = Split(strEachLine, m_FileField_Separator)
								strCostDateStd = RevDate2StdDate(g_oDB.GetFileField(avDetails, CDatabase.enuFieldRef.efrDAY_CostDate))
								lCost = Val(g_oDB.GetFileField(avDetails, CDatabase.enuFieldRef.efrDAY_Cost))
								lCostGST = Val(g_oDB.GetFileField(avDetails, CDatabase.enuFieldRef.efrDAY_CostGST))
								strLPN = g_oDB.GetFileField(avDetails, CDatabase.enuFieldRef.efrDAY_LPN)
								strLPNState = g_oDB.GetFileField(avDetails, CDatabase.enuFieldRef.efrDAY_LPNState)
								strETag = ""

								lETagSerial = g_oDB.AddETagDetails(strAcctNo, strETag, strLPN, strLPNState, "")
								If lETagSerial < 0 Then
									MsgBox("ERROR")
									GoTo PROC_EXIT
								End If
								Call g_oDB.AddCostDetails(lInvID, lETagSerial, strCostDateStd, lCost, lCostGST, 0, 0, True, "", "", "", "")
								lImportedLineCount = lImportedLineCount + 1

							' A file-format definition header. Its version comes from the
							' HdrVersion lookup; if that is 0, the version is taken from field 1,
							' and if that is 0 too, it is 1. A non-numeric field 1 fails
							' conversion and ends the import through procError.
							Case "FFHEADER"
								lblStatus.Text = sProgressMsg & "Reading header information..."
								avDetails = Split(strEachLine, m_FileField_Separator)
								lNumberOfSections = Val(g_oDB.GetFileField(avDetails, CDatabase.enuFieldRef.efrFILE_HdrVersion))
								If lNumberOfSections = 0 Then
									lNumberOfSections = avDetails(1)
									If lNumberOfSections = 0 Then lNumberOfSections = 1
								End If
								g_oDB.PrepareFieldLocations(lNumberOfSections)
								' A placeholder account value, so the final account check passes
								' for a format definition file, which has no MIH005 line.
								strAcctNo = "File Format"
							Case "FF001"
								' Each format definition line is stored with AddFileFormat.
								If lNumberOfSections = 0 Then GoTo procNoHeader
								lblStatus.Text = sProgressMsg & "Importing data format information..."
								avDetails = Split(strEachLine, m_FileField_Separator)
								strFileSectionType = g_oDB.GetFileField(avDetails, CDatabase.enuFieldRef.efrFILE_Section)
								' When the section lookup is empty, the code falls back to fixed
								' positions 1 to 4. That needs at least five fields (UBound of 4
								' or more); otherwise the import stops.
								If Len(strFileSectionType) = 0 Then
									If UBound(avDetails) < 4 Then
										MsgBox("ERROR")
										GoTo PROC_EXIT
									End If
									strFileSectionType = avDetails(1)
									strFileType = avDetails(2)
									strSectionName = avDetails(3)
									strFieldName = avDetails(4)
								Else
									' With a section value present, version and field position are
									' stored as numbers converted back to text.
									strFileType = Val(g_oDB.GetFileField(avDetails, CDatabase.enuFieldRef.efrFILE_Version))
									strSectionName = g_oDB.GetFileField(avDetails, CDatabase.enuFieldRef.efrFILE_FieldName)
									strFieldName = Val(g_oDB.GetFileField(avDetails, CDatabase.enuFieldRef.efrFILE_FieldPos))
								End If
								If Not g_oDB.AddFileFormat(strFileSectionType, strFileType, strSectionName, strFieldName) Then
									MsgBox("ERROR")
									GoTo PROC_EXIT
								End If
								lImportedLineCount = lImportedLineCount + 1
							Case Else
								'Unrecognised Line Code
						End Select
					Case Else
						GoTo procUnsupported
				End Select
				' The bar counts lines within the current section, matching the maximum set for
				' that section.
				pgbImport.Value = lIndex
				' The ETA is refreshed when the imported count ends in 1: after the 1st, 11th,
				' 21st and so on. It uses remaining lines times the average seconds per imported
				' line; 5 seconds for 11 lines with 989 lines left gives about 450 seconds.
				' DoEvents here is what lets a Cancel click set m_fCancel.
				If lImportedLineCount Mod 10 = 1 Then
					dblSecondsElapsed = VB.DateAndTime.Timer - dblImportStart
					dblRemainingSeconds = (lLineCount - lIndex) * (dblSecondsElapsed / lImportedLineCount)
					lblTimeRemaining.Text = Seconds2Time(dblRemainingSeconds)
					pgbImport.Refresh()
					fraStatus.Refresh()
					System.Windows.Forms.Application.DoEvents()
				End If
				' The cancel flag is checked after every line. Confirming ends the import. If
				' lines were already imported, the user may also remove the current invoice, but
				' only once an account and start date are known. Declining clears the flag and the
				' import continues.
				If m_fCancel Then
					I_YesNoCount = 1
					If MessageBox.Show("Are you sure you wish to cancel the data import?", sAppName, MessageBoxButtons.YesNo) = DialogResult.Yes Then
						If lImportedLineCount > 0 Then
							If YesNoBox("Would you like the partially imported invoice details to be removed from the database?", sAppName, True) Then
								'Need to remove items that have been imported to date
								If Len(strAcctNo) > 0 And Len(strStartDateStd) > 0 Then
									lblStatus.Text = "Removing account details..."
									Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
									cmdCancel.Enabled = False
									System.Windows.Forms.Application.DoEvents()

									Call g_oDB.RemoveInvoiceDetails(lInvID, pgbImport)

									Cursor.Current = System.Windows.Forms.Cursors.Default
								End If
							End If
						End If
						GoTo PROC_EXIT
					Else
						m_fCancel = False
					End If
				End If
			Next lIndex
		Loop
		
		' Reached only after all sections are processed without an early exit.
		dblRemainingSeconds = 0
		lblTimeRemaining.Text = Seconds2Time(dblRemainingSeconds)
		pgbImport.Value = pgbImport.Maximum
		fraStatus.Refresh()
		
		'lNumberOfSections zero means header not imported
		If lNumberOfSections = 0 And lblStatus.Text = m_strStatusPrefix & "Reading the contents of the file..." Then
			' The missing-header message is shown only if no header was counted and the status
			' text is still the initial reading message.
			GoTo procNoHeader
		End If
		'No account number means account detail header not imported
		If Len(strAcctNo) <= 0 Then GoTo procNoAccount
		' Reaching this line is the only way SuccessfullyCompleted becomes True.
		m_fCompleted = True

' Common exit for success, cancel, error and every message label. It resets the UI and the dialog
' counter, marks the form for unloading and closes it, then raises any captured error again to the
' caller.
PROC_EXIT: 
		On Error Resume Next
		lblStatus.Text = ""
		fraStatus.Visible = False
		cmdCancel.Enabled = True
		I_YesNoCount = 0
		m_fUnloadMe = True
		Me.Close()
		If lErrNumber <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNumber, strErrSource, strErrDescription)
		End If
		Exit Sub
		
procError: 
		lErrNumber = Err.Number
		' The error source here is built from the form's Name, not the module constant.
		strErrSource = Me.Name & ".ImportFile <-- " & Err.Source
		strErrDescription = Err.Description
		Resume PROC_EXIT
' Each message label reports its problem and then falls through to PROC_EXIT with the completion
' flag still False.
procUnsupported: 
		Call MsgBox( _
					"The selected file type is not supported by this application." & vbCrLf & vbCrLf & _
					"Please ensure that the file is a valid " & My.Application.Info.CompanyName & " Invoice raw data file." & vbCrLf & vbCrLf & _
					"Only two types of files are supported: " & vbCrLf & _
					" - GATe: with either a Header (MIHHEADER) or a File Header (MIHFILEHEADER) depending on the file version. Fields are comma ("","") separated." & vbCrLf & _
					" - GLIDe: with a Document section (MIH201). Fields are pipe separated (""|"").", _
					VB.MsgBoxStyle.Critical, sAppName)
		GoTo PROC_EXIT
procNoHeader: 
		Call MsgBox( _
				"The selected file is missing the required header information." & vbCrLf & vbCrLf & _
				"Please ensure that the file is a valid " & My.Application.Info.CompanyName & " Invoice raw data file.", _
				VB.MsgBoxStyle.Critical, sAppName)
		GoTo PROC_EXIT
procNoAccount: 
		Call MsgBox( _
				"The selected file is missing the account details." & vbCrLf & vbCrLf & _
				"Please ensure that the file is a valid " & My.Application.Info.CompanyName & " Invoice raw data file.", _
				VB.MsgBoxStyle.Critical, sAppName)
		GoTo PROC_EXIT
	End Sub
	
	''' <summary>
	''' Returns Val of the text from the first digit found onward. Only positions up to Len-1 are
	''' tested; if none matches, lIndex ends at Len, so Val of the last character is returned. An
	''' empty string leaves lIndex at 1, and the result is Val("") = 0.
	''' </summary>
	Private Function GetFirstNumber(ByVal strTheString As String) As Double
		Dim lIndex As Integer
		For lIndex = 1 To Len(strTheString) - 1
			If IsNumeric(Mid(strTheString, lIndex, 1)) Then Exit For
		Next 
		GetFirstNumber = Val(Mid(strTheString, lIndex))
	End Function
	
	Private Function RevDate2StdDate(ByVal strDate As String) As String
		Const mTHIS_PROC As String = "RevDate2StdDate"
		
		Dim lErrNumber As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		
		On Error GoTo procError
		
		'Takes a Date field in the revised version, and convert it to a sensible form.
		
		'Expected form:     YYYYMMDDHHNNSS
		'Converted to:      DD-MMM-YYYY HH:NN:SS
		
		Const lENTRY_LENGTH As Integer = 8
		' Inputs shorter than 8 characters become an empty string.
		If Len(strDate) < lENTRY_LENGTH Then
			RevDate2StdDate = ""
		Else
			Dim sTmp As String

			' The day is characters 7-8 and the year is the first 4. The month name comes from
			' formatting a day-28 date built from characters 5-6 with "MMM".
			sTmp = Mid(strDate, 7, 2) & "-" & VB6.Format("28-" & Mid(strDate, 5, 2) & "-2000", "MMM") & "-" & VB.Left(strDate, 4)
			' Hours, minutes and seconds come from characters 9-10, 11-12 and 13-14. When these
			' are absent, "00" is used, so an 8-character input gives a time of 00:00:00.
			sTmp = sTmp & " " & VB.Left(Mid(strDate, 9, 2) & "00", 2) & ":" & VB.Left(Mid(strDate, 11, 2) & "00", 2) & ":" & _
				VB.Left(Mid(strDate, 13, 2) & "00", 2)
			RevDate2StdDate = sTmp
		End If

PROC_EXIT: 
		On Error Resume Next
		If lErrNumber <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNumber, strErrSource, strErrDescription)
		End If
		Exit Function
		
procError: 
		lErrNumber = Err.Number
		strErrSource = mMOD_NAME & "." & mTHIS_PROC & " <-- " & Err.Source
		strErrDescription = Err.Description
		Resume PROC_EXIT
	End Function
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Const mTHIS_PROC As String = "cmdCancel_Click"
		
		Dim lErrNumber As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		
		On Error GoTo procError
		
		Dim oMouse As New CMousePtr
		
		' Only sets the flag. The running loop notices it at its next DoEvents-and-check point and
		' asks for confirmation there.
		m_fCancel = True
		
PROC_EXIT: 
		On Error Resume Next
		If lErrNumber <> 0 Then
			On Error GoTo 0
			DisplayError(Me.Text, lErrNumber, strErrSource, strErrDescription, False)
		End If
		oMouse = Nothing
		Exit Sub
		
procError: 
		lErrNumber = Err.Number
		strErrSource = mMOD_NAME & "." & mTHIS_PROC & " <-- " & Err.Source
		strErrDescription = Err.Description
		Resume PROC_EXIT
	End Sub
	
	''' <summary>
	''' Although named after Activate, this handles Shown, so the import or archive starts when the
	''' form is first displayed. Shown and ImportFile run on the UI thread, and the loops keep the
	''' form responsive only through DoEvents.
	''' </summary>
	Private Sub FImportFile_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Shown
		Const mTHIS_PROC As String = "Form_Activate"
		
		Dim lErrNumber As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		
		On Error GoTo procError
		
		Dim oMouse As New CMousePtr
		
		If m_fUnloadMe Then Me.Close()

		' Archive modes ignore I_YesNoCount and always call ArchiveInvoices.
		Select Case m_enuImportMode
			Case enuImportMode.enuImportFile
				' The work starts once, when the form is first shown.
				If I_YesNoCount = 0 Then Call ImportFile()
			Case Else
				Call ArchiveInvoices()
		End Select
		
PROC_EXIT: 
		On Error Resume Next
		If lErrNumber <> 0 Then
			On Error GoTo 0
			Call DisplayError(Me.Text, lErrNumber, strErrSource, strErrDescription, False)
			Me.Close()
		End If
		oMouse = Nothing
		Exit Sub
		
procError: 
		' Any error is replaced with vbObjectError and a message that includes the original number
		' and description; it is displayed, and then the form closes.
		lErrNumber = vbObjectError
		strErrSource = mMOD_NAME & "." & mTHIS_PROC & " <-- " & Err.Source
		strErrDescription = "Unable to import the selected invoice file." & vbCrLf & "Error " & Err.Number & " - " & Err.Description
		Resume PROC_EXIT
	End Sub
	
	Private Sub FImportFile_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Const mTHIS_PROC As String = "Form_Load"
		
		Dim lErrNumber As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		
		On Error GoTo procError
		
		Dim oMouse As New CMousePtr
		
		' Hides the status frame until work starts and places it 105 twips from the top-left,
		' converted to pixels.
		With fraStatus
			.Visible = False
			.Top = VB6.TwipsToPixelsY(105)
			.Left = VB6.TwipsToPixelsX(105)
		End With
	
PROC_EXIT: 
		On Error Resume Next
		If lErrNumber <> 0 Then
			On Error GoTo 0
			DisplayError(Me.Text, lErrNumber, strErrSource, strErrDescription, False)
		End If
		oMouse = Nothing
		Exit Sub
		
procError: 
		lErrNumber = Err.Number
		strErrSource = mMOD_NAME & "." & mTHIS_PROC & " <-- " & Err.Source
		strErrDescription = Err.Description
		Resume PROC_EXIT
	End Sub

	''' <summary>
	''' DoEvents first processes any pending Cancel click. If the flag is set, the user confirms or
	''' declines; declining clears it. The returned value is the flag after that exchange. Every
	''' call in ArchiveInvoices passes False, so from there the removal question is never asked.
	''' </summary>
	Private Function UserHasCancelled(ByVal fInvoiceImported As Boolean, ByVal lInvID As Integer) As Boolean
		Const mTHIS_PROC As String = "UserHasCancelled"
		
		Dim lErrNumber As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		
		On Error GoTo procError
		
		System.Windows.Forms.Application.DoEvents()
		If m_fCancel Then
			Dim strMsg As String
			If m_enuImportMode = enuImportMode.enuImportFile Then
				strMsg = "Are you sure you wish to cancel the data import?"
			Else
				strMsg = "Are you sure you wish to cancel the data archival?"
			End If
			If Not YesNoBox(strMsg, Me.Text, False) Then
				m_fCancel = False
			Else
				If fInvoiceImported Then
					If YesNoBox("Would you like the partially imported invoice details to be removed from the database?", Me.Text, True) Then
						lblStatus.Text = "Removing invoice details..."
						Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
						cmdCancel.Enabled = False
						System.Windows.Forms.Application.DoEvents()
						Call g_oDB.RemoveInvoiceDetails(lInvID, pgbImport)
						Cursor.Current = System.Windows.Forms.Cursors.Default
					End If
				End If
			End If
		End If
		UserHasCancelled = m_fCancel
		
PROC_EXIT: 
		On Error Resume Next
		If lErrNumber <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNumber, strErrSource, strErrDescription)
		End If
		Exit Function
		
procError: 
		lErrNumber = Err.Number
		strErrSource = mMOD_NAME & "." & mTHIS_PROC & " <-- " & Err.Source
		strErrDescription = Err.Description
		Resume PROC_EXIT
	End Function
	
	Private Sub ArchiveInvoices()
		'Archives all invoices that match the current archive criteria
		Dim strFolder_Archives As String
		' Per invoice: write an archive file, then delete the invoice from the database and raise
		' InvoiceArchived. An invoice is removed only after all of its trip and fee lines have
		' been written.
		Dim strInvoiceFolder_Archives As String
		Dim lInvID As Integer
		Dim rsInvoices2Archive As ADODB.Recordset
		Dim avRowData As Object
		Dim lRowCount As Integer
		Dim lIndex As Integer
		Dim lInvoiceTripCount As Integer
		Dim lInvoiceFeeCount As Integer
		Dim lTripCount As Integer
		Dim dblTripsStartTime As Double
		Dim dblSecondsElapsed As Double
		Dim dblSecondsRemaining As Double
		Dim lAcctNo As String
		Dim lInvNo As String
		Dim strInvStart As String
		Dim strInvEnd As String
		Dim rsTrips As ADODB.Recordset
		Dim rsFees As ADODB.Recordset
		Dim strExportFile As String
		Dim strInvoiceFileID As String
		Dim avFields() As String
		Dim strLineDetails As String
		Dim strInvoiceProgressPrefix As String
		Dim bFromEtag As Boolean
		
		Dim lErrNumber As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		
		On Error GoTo procError
		
		m_fCancel = False
		pgbImport.Value = 0
		
		If m_enuImportMode = enuImportMode.enuArchiveByDate Then
			Me.Text = "Archiving invoices prior to " & VB6.Format(m_dtArchBefore, "d mmm yyyy")
		Else
			Me.Text = "Archiving Invoices"
		End If
		lblStatus.Text = "Identifying invoices to archive..."
		lblTimeRemaining.Text = "00:00:00"
		fraStatus.Visible = True
		Me.Refresh()
		
		' Archives are written under an Archives folder in the application path, with one
		' subfolder per account.
		strFolder_Archives = GetAppPath() & "Archives\"
		CreateDirectory(strFolder_Archives)
		
		Dim lMaxFieldPos As Integer
		Dim fvFormatVersion As Single
		' Exports always use layout version 1.8. A file re-imported through the GATe header branch
		' keeps 1.8, since it is neither above 100 nor below 1, so the same field positions are
		' used both ways.
		fvFormatVersion = 1.8F
		g_oDB.PrepareFieldLocations(fvFormatVersion)
		lMaxFieldPos = g_oDB.GetMaxFieldPos
		
		'Get list of invoices to archive from the Database
		If m_enuImportMode = enuImportMode.enuArchiveByDate Then
			rsInvoices2Archive = g_oDB.GetInvoicesToArchiveByDate(m_dtArchBefore)
		Else
			rsInvoices2Archive = g_oDB.GetInvoicesToArchiveByInvIDList(m_strInvIDs, m_strDelim)
		End If
		
		With rsInvoices2Archive
			If .EOF Then
				'Nothing to do
				.Close()
			Else
				' GetRows returns a two-dimensional array indexed as (column, row). Columns 0 to 4
				' are read as ID, account, invoice number, start date and end date.
				avRowData = .GetRows()
				.Close()
				rsInvoices2Archive = Nothing
				
				If UserHasCancelled(False, lInvID) Then GoTo PROC_EXIT
				
				' Row count is the upper bound of dimension 2 plus one.
				lRowCount = UBound(avRowData, 2) + 1
				For lIndex = 0 To lRowCount - 1
					lInvID = avRowData(0, lIndex)
					lAcctNo = avRowData(1, lIndex)
					lInvNo = avRowData(2, lIndex)
					strInvStart = avRowData(3, lIndex)
					strInvEnd = avRowData(4, lIndex)
					
					strInvoiceProgressPrefix = "Invoice " & lIndex + 1 & " of " & lRowCount & " - "
					lblStatus.Text = strInvoiceProgressPrefix & "Exporting invoice details..."
					
					'Calculate the number of tracking stages involved in the archival of this invoice
					lInvoiceTripCount = g_oDB.GetInvoiceTripCount(lInvID)
					lInvoiceTripCount = lInvoiceTripCount + g_oDB.GetInvoiceFeeCount(lInvID)
					
					pgbImport.Value = 0
					pgbImport.Maximum = lInvoiceTripCount + 15
					
					'Get a correct folder to put the invoice in
					strInvoiceFolder_Archives = strFolder_Archives & lAcctNo & "\"
					' The archive file is named from the invoice number and the end date as
					' yyyymmdd. An existing .txt with that name is copied to .bak and deleted, so
					' the new export never appends to old content.
					CreateDirectory(strInvoiceFolder_Archives)
					
					'Set Invoice File ID
					strInvoiceFileID = lInvNo & "_" & VB6.Format(strInvEnd, "yyyymmdd")
					If FileExists(strInvoiceFolder_Archives & strInvoiceFileID & ".txt") Then
						FileCopy(strInvoiceFolder_Archives & strInvoiceFileID & ".txt", strInvoiceFolder_Archives & strInvoiceFileID & ".bak")
						Kill(strInvoiceFolder_Archives & strInvoiceFileID & ".txt")
					End If
					strExportFile = strInvoiceFolder_Archives & strInvoiceFileID & ".txt"

					pgbImport.Value = pgbImport.Value + 5

					' A string of lMaxFieldPos+1 commas splits into lMaxFieldPos+2 empty fields.
					' For example, a maximum position of 30 gives 31 commas and 32 elements, so
					' every position the layout can name has a slot before the record code is put
					' in element 0.
					avFields = Split(New String(","c, lMaxFieldPos + 1), ",")
					avFields(0) = "MIHHEADER"
					' SetFileField places the value at the position PrepareFieldLocations assigned
					' for this reference.
					g_oDB.SetFileField(avFields, CDatabase.enuFieldRef.efrHDR_Ver, fvFormatVersion)
					strLineDetails = Join(avFields, ",")
					AppendTextToFile(strExportFile, strLineDetails)

					pgbImport.Value = pgbImport.Value + 5

					avFields = Split(New String(","c, lMaxFieldPos + 1), ",")
					avFields(0) = "MIH005"
					g_oDB.SetFileField(avFields, CDatabase.enuFieldRef.efrACCT_AcctNo, CStr(lAcctNo))
					g_oDB.SetFileField(avFields, CDatabase.enuFieldRef.efrACCT_InvNo, lInvNo)
					g_oDB.SetFileField(avFields, CDatabase.enuFieldRef.efrACCT_InvStartDate, VB6.Format(strInvStart, "yyyymmddhhnnss"))
					g_oDB.SetFileField(avFields, CDatabase.enuFieldRef.efrACCT_InvEndDate, VB6.Format(strInvEnd, "yyyymmddhhnnss"))
					strLineDetails = Join(avFields, ",")
					AppendTextToFile(strExportFile, strLineDetails)

					pgbImport.Value = pgbImport.Value + 5
					If UserHasCancelled(False, lInvID) Then GoTo PROC_EXIT

					'Trips
					strLineDetails = ""
					' Trip lines are buffered in strLineDetails and appended to the file in
					' batches rather than one by one.
					lblStatus.Text = strInvoiceProgressPrefix & "Exporting trip details..."
					lInvoiceTripCount = g_oDB.GetInvoiceTripCount(lInvID)
					If lInvoiceTripCount > 0 Then
						rsTrips = g_oDB.GetInvoiceTrips(lInvID)
						dblTripsStartTime = VB.DateAndTime.Timer
						With rsTrips
							Do While Not .EOF
								avFields = Split(New String(","c, lMaxFieldPos + 1), ",")
								avFields(0) = "MIH004"

								g_oDB.SetFileField(avFields, CDatabase.enuFieldRef.efrTRIP_ETag, "" & .Fields("eTagSerial").Value)
								g_oDB.SetFileField(avFields, CDatabase.enuFieldRef.efrTRIP_CostDate, VB6.Format("" & .Fields("StartDate").Value, "yyyymmddhhnnss"))
								g_oDB.SetFileField(avFields, CDatabase.enuFieldRef.efrTRIP_Cost, "" & .Fields("TripCost").Value)
								g_oDB.SetFileField(avFields, CDatabase.enuFieldRef.efrTRIP_CostGST, "" & .Fields("TripGST").Value)
								g_oDB.SetFileField(avFields, CDatabase.enuFieldRef.efrTRIP_LPN, "" & .Fields("LPN").Value)
								g_oDB.SetFileField(avFields, CDatabase.enuFieldRef.efrTRIP_LPNState, "" & .Fields("State").Value)
								g_oDB.SetFileField(avFields, CDatabase.enuFieldRef.efrTRIP_FleetID, "" & .Fields("FleetID").Value)
								g_oDB.SetFileField(avFields, CDatabase.enuFieldRef.efrTRIP_GantryStart, "" & .Fields("GantryStart").Value)
								g_oDB.SetFileField(avFields, CDatabase.enuFieldRef.efrTRIP_GantryEnd, "" & .Fields("GantryEnd").Value)
								g_oDB.SetFileField(avFields, CDatabase.enuFieldRef.efrTRIP_EndDate, VB6.Format("" & .Fields("EndDate").Value, "yyyymmddhhnnss"))
								g_oDB.SetFileField(avFields, CDatabase.enuFieldRef.efrTRIP_TollWay, "" & .Fields("TollWay").Value)
								' With lTripCount at 50, 100 and so on (checked before
								' incrementing), the buffer is flushed without its final CRLF, the
								' ETA is updated and cancellation is checked. The first flush
								' therefore writes 51 lines.
								strLineDetails = strLineDetails & Join(avFields, ",") & vbCrLf

								If (lTripCount >= 50) And (lTripCount Mod 50 = 0) Then
									If Len(strLineDetails) > Len(vbCrLf) Then
										strLineDetails = VB.Left(strLineDetails, Len(strLineDetails) - Len(vbCrLf))
										AppendTextToFile(strExportFile, strLineDetails)
										strLineDetails = ""
									End If

									dblSecondsElapsed = VB.DateAndTime.Timer - dblTripsStartTime
									' Remaining steps are the bar maximum minus trips done,
									' multiplied by the average seconds per trip so far.
									dblSecondsRemaining = (pgbImport.Maximum - lTripCount) * (dblSecondsElapsed / lTripCount)
									lblTimeRemaining.Text = Seconds2Time(dblSecondsRemaining)
									pgbImport.Refresh()
									fraStatus.Refresh()
									System.Windows.Forms.Application.DoEvents()
									If UserHasCancelled(False, lInvID) Then
										.Close()
										rsTrips = Nothing
										GoTo PROC_EXIT
									End If
								End If
								lTripCount = lTripCount + 1
								.MoveNext()
								pgbImport.Value = pgbImport.Value + 1
							Loop
							' Whatever is left after the loop is flushed the same way, with its
							' trailing CRLF removed.
							If Len(strLineDetails) > 0 Then
								strLineDetails = VB.Left(strLineDetails, Len(strLineDetails) - Len(vbCrLf))
								AppendTextToFile(strExportFile, strLineDetails)
								strLineDetails = ""
							End If
							.Close()
							rsTrips = Nothing
						End With
					End If

					If UserHasCancelled(False, lInvID) Then GoTo PROC_EXIT

					' Using 1 when there were no trips avoids dividing by zero in the ETA below.
					If lTripCount = 0 Then lTripCount = 1
					dblSecondsElapsed = VB.DateAndTime.Timer - dblTripsStartTime
					dblSecondsRemaining = (pgbImport.Maximum - lTripCount) * (dblSecondsElapsed / lTripCount)
					lblTimeRemaining.Text = Seconds2Time(dblSecondsRemaining)
					' The trip count is kept in the label's Tag, so the fee ETA can divide elapsed
					' time by trips plus fees processed.
					lblTimeRemaining.Tag = lTripCount
					pgbImport.Refresh()
					fraStatus.Refresh()
					System.Windows.Forms.Application.DoEvents()

					'Fees
					lblStatus.Text = strInvoiceProgressPrefix & "Exporting fee details..."
					' The counter is reused for fees, so the batch points fall at every 50 fees.
					lTripCount = 0
					strLineDetails = ""
					lInvoiceFeeCount = g_oDB.GetInvoiceFeeCount(lInvID)
					If lInvoiceFeeCount > 0 Then
						rsFees = g_oDB.GetInvoiceFees(lInvID)
						With rsFees
							Do While Not .EOF
								avFields = Split(New String(","c, lMaxFieldPos + 1), ",")
								avFields(0) = "MIH010"

								g_oDB.SetFileField(avFields, CDatabase.enuFieldRef.efrFEE_CostDate, VB6.Format("" & .Fields("StartDate").Value, "yyyymmddhhnnss"))
								g_oDB.SetFileField(avFields, CDatabase.enuFieldRef.efrFEE_Cost, "" & .Fields("FeeCost").Value)
								g_oDB.SetFileField(avFields, CDatabase.enuFieldRef.efrFEE_CostGST, "" & .Fields("FeeGST").Value)
								' A fee is tied to a tag when its eTagSerial field is non-empty.
								bFromEtag = Len("" & .Fields("eTagSerial").Value) > 0

								'Determine the type of fee and location of information
								If Len(.Fields("LPN").Value) + Len(.Fields("State").Value) > 0 Then
									' Fee type encoding, which the GATe MIH010 import branch reads
									' back. Plate with tag becomes TAG ACCOUNT with the reason
									' "NSW or QLD <plate> - <tag>". Plate only becomes VEHICLE
									' with "<plate> <state>". Tag only becomes TAG with the
									' serial. Neither becomes TAG ACCOUNT carrying the account
									' number.
									If bFromEtag Then
										g_oDB.SetFileField(avFields, CDatabase.enuFieldRef.efrFEE_FeeType, "TAG ACCOUNT")
										g_oDB.SetFileField(avFields, CDatabase.enuFieldRef.efrFEE_FeeReason, "NSW or QLD " & .Fields("LPN").Value & " - " & .Fields("eTagSerial").Value)
										g_oDB.SetFileField(avFields, CDatabase.enuFieldRef.efrFEE_FeeDesc, "" & .Fields("eTagSerial").Value)
									Else
										'VEHICLE
										g_oDB.SetFileField(avFields, CDatabase.enuFieldRef.efrFEE_FeeType, "VEHICLE")
										g_oDB.SetFileField(avFields, CDatabase.enuFieldRef.efrFEE_FeeTypeData, "" & .Fields("LPN").Value & " " & .Fields("State").Value)
									End If
								Else
									If bFromEtag Then
										g_oDB.SetFileField(avFields, CDatabase.enuFieldRef.efrFEE_FeeType, "TAG")
										g_oDB.SetFileField(avFields, CDatabase.enuFieldRef.efrFEE_FeeTypeData, "" & .Fields("eTagSerial").Value)
									Else
										g_oDB.SetFileField(avFields, CDatabase.enuFieldRef.efrFEE_FeeType, "TAG ACCOUNT")
										g_oDB.SetFileField(avFields, CDatabase.enuFieldRef.efrFEE_FeeTypeData, CStr(lAcctNo))
									End If
								End If

								strLineDetails = strLineDetails & Join(avFields, ",") & vbCrLf

								If (lTripCount >= 50) And (lTripCount Mod 50 = 0) Then
									If Len(strLineDetails) > Len(vbCrLf) Then
										strLineDetails = VB.Left(strLineDetails, Len(strLineDetails) - Len(vbCrLf))
										AppendTextToFile(strExportFile, strLineDetails)
										strLineDetails = ""
									End If

									dblSecondsElapsed = VB.DateAndTime.Timer - dblTripsStartTime
									dblSecondsRemaining = (pgbImport.Maximum - lTripCount) * (dblSecondsElapsed / (lTripCount + Val(lblTimeRemaining.Tag)))
									lblTimeRemaining.Text = Seconds2Time(dblSecondsRemaining)
									pgbImport.Refresh()
									fraStatus.Refresh()
									System.Windows.Forms.Application.DoEvents()
									If UserHasCancelled(False, lInvID) Then GoTo PROC_EXIT
								End If
								lTripCount = lTripCount + 1
								.MoveNext()
								pgbImport.Value = pgbImport.Value + 1
							Loop
							If Len(strLineDetails) > 0 Then
								strLineDetails = VB.Left(strLineDetails, Len(strLineDetails) - Len(vbCrLf))
								AppendTextToFile(strExportFile, strLineDetails)
								strLineDetails = ""
							End If
							.Close()
							rsFees = Nothing
						End With
					End If

					If UserHasCancelled(False, lInvID) Then GoTo PROC_EXIT

					dblSecondsElapsed = VB.DateAndTime.Timer - dblTripsStartTime
					dblSecondsRemaining = (pgbImport.Maximum - lTripCount) * (dblSecondsElapsed / (lTripCount + Val(lblTimeRemaining.Tag)))
					lblTimeRemaining.Text = Seconds2Time(dblSecondsRemaining)
					pgbImport.Refresh()
					fraStatus.Refresh()
					System.Windows.Forms.Application.DoEvents()

					'Removing invoice details...
					lblStatus.Text = "Removing invoice details from database..."
					' The invoice is deleted only after its file is fully written; a cancel before
					' this point leaves the database rows in place.
					Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
					System.Windows.Forms.Application.DoEvents()

					Call g_oDB.RemoveInvoiceDetails(lInvID, pgbImport)
					pgbImport.Value = pgbImport.Maximum
					lblTimeRemaining.Text = Seconds2Time(0)

					'This is raised so that Archive Reports can be prepared automatically
					RaiseEvent InvoiceArchived(lInvID)

					' The event passes the ID of an invoice that has just been removed from the
					' database.
					Cursor.Current = System.Windows.Forms.Cursors.Default

				Next lIndex

				' Reports the total number of rows found. It is reached only when the loop
				' finishes without cancellation.
				MsgBox(lRowCount & " invoice" & IIf(lRowCount = 1, " has", "s have") & " been archived successfully to " & vbCrLf & strFolder_Archives, MsgBoxStyle.OkOnly, Me.Text)
			End If
		End With
		
' Clears the status display, re-enables Cancel and closes the form. Any captured error is then
' raised again to the Shown handler.
PROC_EXIT: 
		lblStatus.Text = ""
		fraStatus.Visible = False
		cmdCancel.Enabled = True
		m_fUnloadMe = True
		Me.Close()
		If lErrNumber <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNumber, strErrSource, strErrDescription)
		End If
		Exit Sub
		
procError: 
		lErrNumber = Err.Number
		strErrSource = Me.Name & ".ArchiveInvoices <-- " & Err.Source
		strErrDescription = Err.Description
		Resume PROC_EXIT
	End Sub
	
End Class
