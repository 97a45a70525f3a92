' Handles the main form's events. On load it sets the report fields to their defaults, fills the
' business-hours day pickers and sets the date range to the financial year that starts on 1 April.
' It then asks the database whether invoices from before the previous FBT year exist and offers to
' archive them. Report-type options rebuild a dated output filename and show it shortened in a
' textbox, ID lookup buttons open a picker filled from the database or offer to import invoices,
' and the disclaimer label opens a rich-text window kept in a form field. Every handler traps
' errors at Error_Handler, which records the number, a chained source and the description, then
' resumes at Error_Handler_Exit; event handlers display the error there, while helper routines
' re-raise it to their caller.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class FMain
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Returns True only when From is non-blank and, if To is given, the range holds: either both
	''' values are numeric with From not above To, or both are a letter prefix followed by a number,
	''' with the same prefix and From's number not above To's. Each failure shows a message, moves
	''' focus to the field at fault and leaves the result False.
	''' </summary>
	Private Function ValidateInvoice() As Boolean
		
		Dim intChrPos As Short
		Dim strChr As String
		
		' The letter prefix scanned from each value, compared between From and To.
		Dim strBeforeNumericFrom As String
		Dim strBeforeNumericTo As String
		
		' Whatever follows the prefix; it must be numeric or empty to pass the first checks.
		Dim strAfterNumericFrom As String
		Dim strAfterNumericTo As String
		
		' Set first so that every Exit Function below reports failure.
		ValidateInvoice = False
		
		If Len(VB.Trim(Me.txtInvoiceFrom.Text)) = 0 Then
			
			ErrorBox("Please enter an invoice number for From Invoice #.", Me.Text)
			txtInvoiceFrom.Focus()
			
		Else
			
			If Len(VB.Trim(Me.txtInvoiceTo.Text)) > 0 Then
				
				' And binds tighter than Or, so this catches exactly one value being numeric, e.g.
				' From "123" with To "AB12".
				If VB.IsNumeric(txtInvoiceTo.Text) And Not VB.IsNumeric(txtInvoiceFrom.Text) Or Not VB.IsNumeric(txtInvoiceTo.Text) And VB.IsNumeric(txtInvoiceFrom.Text) Then
					
					ErrorBox("Invalid invoice range. The invoice numbers must either both be numeric or both be alphanumeric.", Me.Text)
					txtInvoiceTo.Focus()
					Exit Function
					
				ElseIf VB.IsNumeric(txtInvoiceTo.Text) And VB.IsNumeric(txtInvoiceFrom.Text) Then 
					
					' Compared with CDbl so that "9" and "10" compare as numbers rather than text;
					' equal values pass.
					If CDbl(txtInvoiceFrom.Text) > CDbl(txtInvoiceTo.Text) Then
						
						ErrorBox("Please enter an invoice number for To Invoice # that is greater than From Invoice #.", Me.Text)
						txtInvoiceTo.Focus()
						Exit Function
						
					End If
					
				ElseIf Not VB.IsNumeric(txtInvoiceTo.Text) And Not VB.IsNumeric(txtInvoiceFrom.Text) Then 
					
					' Collects leading characters while they match letters or a space, e.g.
					' "TRANS2034239" gives prefix "TRANS" and remainder "2034239"; the first other
					' character stops the scan.
					For intChrPos = 1 To Len(txtInvoiceFrom.Text)
						strChr = Mid(txtInvoiceFrom.Text, intChrPos, 1)
						If strChr Like "[A-Z a-z]" Then
							strBeforeNumericFrom = strBeforeNumericFrom & strChr
						Else
							Exit For
						End If
					Next intChrPos
					' An all-letter value leaves the remainder empty, which passes the next check
					' and is rejected later by the missing-number tests.
					strAfterNumericFrom = VB.Right(txtInvoiceFrom.Text, Len(txtInvoiceFrom.Text) - Len(strBeforeNumericFrom))
					' The remainder only has to satisfy IsNumeric, so any text IsNumeric accepts
					' passes here.
					If Len(strAfterNumericFrom) > 0 And Not VB.IsNumeric(strAfterNumericFrom) Then
						
						ErrorBox("Invoice # must either be numeric or start with letters and end in numbers. The following are valid examples:" & vbNewLine & "43141991" & vbNewLine & "TRANS2034239", Me.Text)
						txtInvoiceFrom.Focus()
						Exit Function
						
					End If
					
					' Same prefix scan as for From, applied to To.
					For intChrPos = 1 To Len(txtInvoiceTo.Text)
						strChr = Mid(txtInvoiceTo.Text, intChrPos, 1)
						If strChr Like "[A-Z a-z]" Then
							strBeforeNumericTo = strBeforeNumericTo & strChr
						Else
							Exit For
						End If
					Next intChrPos
					strAfterNumericTo = VB.Right(txtInvoiceTo.Text, Len(txtInvoiceTo.Text) - Len(strBeforeNumericTo))
					If Len(strAfterNumericTo) > 0 And Not VB.IsNumeric(strAfterNumericTo) Then
						
						ErrorBox("Invoice # must either be numeric or start with letters and end in numbers. The following are valid examples:" & vbNewLine & "43141991" & vbNewLine & "TRANS2034239", Me.Text)
						Me.txtInvoiceTo.Focus()
						Exit Function
						
					End If
					
					' Prefixes are tested first, so "AB5" to "CD9" fails here before the number
					' parts are looked at.
					If strBeforeNumericFrom <> strBeforeNumericTo Then
						
						ErrorBox("Both invoice numbers must begin with the same letters.", Me.Text)
						txtInvoiceTo.Focus()
						Exit Function
						
					ElseIf Len(strAfterNumericFrom) = 0 Then 
						
						ErrorBox("From Invoice # is missing the number part.", Me.Text)
						txtInvoiceFrom.Focus()
						Exit Function
						
					ElseIf Len(strAfterNumericTo) = 0 Then 
						
						ErrorBox("To Invoice # is missing the number part.", Me.Text)
						txtInvoiceTo.Focus()
						Exit Function
						
					ElseIf Len(strAfterNumericFrom) > 0 And Len(strAfterNumericTo) > 0 Then 
						
						' Example: "TRANS100" to "TRANS99" compares 100 with 99 and is rejected;
						' "TRANS99" to "TRANS100" passes.
						If CDbl(strAfterNumericFrom) > CDbl(strAfterNumericTo) Then
							
							ErrorBox("Please enter an invoice number for To Invoice # that is greater than From Invoice #.", Me.Text)
							txtInvoiceTo.Focus()
							Exit Function
							
						End If
						
					End If
					
				End If
				
			End If
			
			' Also reached when To is blank, in which case From is accepted whatever it contains.
			ValidateInvoice = True
			
		End If
		
	End Function
	
	''' <summary>
	''' Sets every input to its default, applies the header colours, then opens the database and
	''' offers archiving before the form is used.
	''' </summary>
	Private Sub FMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Const wcPROC As String = "Form_Load"
		
		Dim lngErrNumber As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		
		On Error GoTo Error_Handler
		
		Dim strMsg As String
		Dim strFBTDate As String
		
		Dim objMP As CMousePtr
		
		Dim iCounter As Integer
		
		Dim intYear As Integer
		
		objMP = New CMousePtr
		
		lblHeader.Text = My.Application.Info.Title
		
		' Built from the report type that is checked at this point; see GetOutputFilename.
		Call SetFilePathInTextbox(txtOutputFile, GetOutputFilename("csv"))
		
		lblCompany.Text = "Example Tolls Pty Ltd" & vbLf & "1300 000 001" & vbLf & "www.tolls.example"
		lblCompany.ForeColor = System.Drawing.Color.Black
		
		' Checking this option raises optBusHours_CheckedChanged, which enables the business-hours
		' frame; the call to EnableBusinessHoursFrame(False) further down comes later and so
		' leaves it disabled.
		optBusHours(0).Checked = True
		
		' WeekdayName is 1-based while combo item indexes are 0-based, hence iCounter - 1.
		For iCounter = 1 To 7
			VB6.SetItemString(cboDayFrom, iCounter - 1, WeekdayName(iCounter, False, VB.FirstDayOfWeek.Sunday))
			VB6.SetItemString(cboDayTo, iCounter - 1, WeekdayName(iCounter, False, VB.FirstDayOfWeek.Sunday))
		Next iCounter
		' Items run from Sunday whatever the system's first day of the week, so indexes 1 and 5 are
		' Monday and Friday.
		cboDayFrom.SelectedIndex = 1 'MONDAY
		cboDayTo.SelectedIndex = 5 'FRIDAY
		
		' Start of the current 1 April financial year: a date in February of year Y gives 1 April
		' of Y - 1, a date in May of Y gives 1 April of Y.
		intYear = Year(Now)
		If Now < CDate("1 Apr " & intYear) Then
			intYear = intYear - 1
		End If
		
		' Both dates are shown as dd/mm/yyyy, running from that 1 April to today.
		txtDateFrom.Text = VB6.Format("1 Apr " & intYear, "dd/mm/yyyy")
		txtDateTo.Text = VB6.Format(Now, "dd/mm/yyyy")
		
		' "(ALL)" is the initial value of each ID filter; a lookup replaces it with the chosen
		' items.
		txtAcctID.Text = "(ALL)"
		txtFleetIDs.Text = "(ALL)"
		txtLPNs.Text = "(ALL)"
		txtTags.Text = "(ALL)"
		
		' These assignments come after the earlier ones to the header and company labels, so their
		' values are the ones shown.
		Me.Text = My.Application.Info.Title
		lblHeader.Text = My.Application.Info.Title
		lblCompany.Text = "Example Tolls Group" & Chr(10) & "1300 000 002" & Chr(10) & "tolls.example" & Chr(10) & "support@tolls.example"
		lblViewDisclaimer.Text = "View the Disclaimer"
		
		' FromOle reads each value as an OLE colour, whose byte order is blue, green, red, so the
		' same hex read as RGB would give a different colour.
		lblSwish.BackColor = System.Drawing.ColorTranslator.FromOle(&HF6F6F6)
		lblCompany.ForeColor = System.Drawing.ColorTranslator.FromOle(&H14A248)
		lblViewDisclaimer.ForeColor = System.Drawing.ColorTranslator.FromOle(&H14A248)
		shpHeader.BackColor = System.Drawing.ColorTranslator.FromOle(&H14A248)
		lblHeader.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
		
		Call EnableBusinessHoursFrame(False)
		
		'Create and open the database
		intYear = Year(Now)
		' From April onwards the year is bumped, so the cutoff below becomes 1 April of the
		' previous year; in January to March it is 1 April two years back. In both cases this is
		' the start of the previous FBT year.
		If Month(Now) > 3 Then
			intYear = intYear + 1
		End If
		
		strFBTDate = "1 April " & CStr(intYear - 2)
		
		' The database object must exist and be initialised before IsArchiveRequired is asked
		' about the cutoff.
		g_oDB = New CDatabase
		Call g_oDB.Initialise()
		
		If g_oDB.IsArchiveRequired(CDate(strFBTDate)) Then
			
			strMsg = "The database contains invoices that were issued prior to the previous FBT year (ie. prior to " & strFBTDate & ")." & vbNewLine & vbNewLine
			strMsg = strMsg & "Would you like to archive the outdated invoices?"
			
			If YesNoBox(strMsg, My.Application.Info.Title & " - Archive", False) Then
				
				'Archive out-of-date invoices (FBT year)
				Dim frmArchive As New FImportFile
				With frmArchive
					' Archive-by-date mode with the FBT cutoff and a "|" delimiter; the remaining
					' string arguments are left empty.
					.Initialise(enuImportMode.enuArchiveByDate, "", CDate(strFBTDate), "", "", "|")
					' The pointer object is released before the modal dialog opens.
					objMP = Nothing
					VB6.ShowForm(frmArchive, 1, Me)
				End With
				
			End If
			
		End If
		
' The error, if any, is only displayed here because this is an event handler with no caller to
' pass it to.
Error_Handler_Exit: 
		
		On Error Resume Next
		
		If lngErrNumber <> 0 Then
			On Error GoTo 0
			DisplayError(Me.Text, lngErrNumber, strErrSource, strErrDescription, False)
		End If
		
		objMP = Nothing
		
		Exit Sub
		
Error_Handler: 
		
		' Values are copied out of Err before Resume, which clears it.
		lngErrNumber = Err.Number
		strErrSource = "FMain." & wcPROC & " <-- " & Err.Source
		strErrDescription = Err.Description
		
		Resume Error_Handler_Exit
		
	End Sub
	
	''' <summary>
	''' Stores the full path in the textbox's Tag and tooltip and displays a version shortened to
	''' fit the box's width, so code that needs the real path should read Tag rather than Text.
	''' </summary>
	Private Sub SetFilePathInTextbox(ByRef ctlTextBox As System.Windows.Forms.TextBox, ByVal strPathOrFilename As String)
		
		Const wcPROC As String = "SetFilePathInTextbox"
		
		Dim lngErrNumber As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		
		Dim objForm As Form
		' A throwaway form supplies a Graphics object whose device context PathCompactByWidth uses
		' to measure the text.
		objForm = New Form
		
		Dim hWnd As Long
		Dim objGraphics As Graphics
		objGraphics = objForm.CreateGraphics
		hWnd = objGraphics.GetHdc.ToInt32
		
		On Error GoTo Error_Handler
		
		With ctlTextBox
			.Tag = strPathOrFilename
			Me.ToolTip1.SetToolTip(ctlTextBox, strPathOrFilename)
			' Converting the width to twips and dividing by twips-per-pixel gives pixels again; 5
			' pixels are taken off as a margin, so a 200-pixel box allows 195.
			.Text = PathCompactByWidth(hWnd, strPathOrFilename, VB6.PixelsToTwipsX(.Width) / VB6.TwipsPerPixelX - 5)
		End With
		
Error_Handler_Exit: 
		
		On Error Resume Next
		
		' The device context goes back before the Graphics is disposed, which refuses while it is out.
		objGraphics.ReleaseHdc()
		objGraphics.Dispose()
		
		' Re-raised with the chained source so the calling handler shows a single message naming
		' both procedures.
		If lngErrNumber <> 0 Then
			On Error GoTo 0
			Err.Raise(lngErrNumber, strErrSource, strErrDescription)
		End If
		
		Exit Sub
		
Error_Handler: 
		
		lngErrNumber = Err.Number
		strErrSource = "FMain." & wcPROC & " <-- " & Err.Source
		strErrDescription = Err.Description
		
		Resume Error_Handler_Exit
		
	End Sub
	
	''' <summary>
	''' Builds the report file path from the checked report type, the current date and the given
	''' extension.
	''' </summary>
	Private Function GetOutputFilename(ByVal strExt As String) As String
		
		Const wcPROC As String = "GetOutputFilename"
		
		Dim lngErrNumber As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		
		On Error GoTo Error_Handler
		
		Dim enType As Integer
		
		Dim enCounter As Integer
		
		Dim strType As String
		
		' Scans from the highest index down and stops at the first checked option; if none is
		' checked, enType stays 0.
		For enCounter = optRptType.Count - 1 To 0 Step -1
			If optRptType.Item(enCounter).Checked Then
				enType = enCounter
				Exit For
			End If
		Next enCounter
		
		Select Case enType
			Case enuReportType.enuSummary
				strType = "Summary"
			Case enuReportType.enuWeekday
				strType = "Weekday"
			Case 2 ' optRptType(2) is Business Hours
				strType = "BusinessHours"
			Case Else
				strType = "Report"
		End Select
		
		' The name is the type word followed by the day, the short month name and the four-digit
		' year, then the extension, inside a Reports folder under the application path.
		GetOutputFilename = GetAppPath & "Reports\" & strType & VB6.Format(Now, "ddmmmyyyy") & "." & strExt
		
Error_Handler_Exit: 
		
		On Error Resume Next
		
		If lngErrNumber <> 0 Then
			On Error GoTo 0
			Err.Raise(lngErrNumber, strErrSource, strErrDescription)
		End If
		
		Exit Function
		
Error_Handler: 
		
		lngErrNumber = Err.Number
		strErrSource = "FMain." & wcPROC & " <-- " & Err.Source
		strErrDescription = Err.Description
		
		Resume Error_Handler_Exit
		
	End Function
	
	''' <summary>
	''' One handler serves the four lookup buttons; the control-array index chooses which ID list to
	''' fetch and which textbox receives the selection.
	''' </summary>
	Private Sub cmdLookupIDs_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles _cmdLookupIDs_0.Click, _cmdLookupIDs_1.Click, _cmdLookupIDs_2.Click, _cmdLookupIDs_3.Click, cmdLookupIDs.Click
		
		Dim lngErrNumber As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		
		Dim frmInvoices As ManageInvoices
		
		Dim Index As Short = cmdLookupIDs.GetIndex(Sender)
		
		Const wcPROC As String = "cmdLookupIDs_Click"
		
		On Error GoTo Error_Handler
		
		Dim strTitle As String
		Dim txtTextbox As System.Windows.Forms.TextBox
		Dim enIDType As enuIDType
		Dim rsData As ADODB.Recordset
		Dim lngInvoices As Integer
		
		Dim frmAccounts As ManageAccounts
		
		Dim objMP As CMousePtr
		objMP = New CMousePtr
		
		' A fresh database object is created and initialised on every click before it is queried.
		g_oDB = New CDatabase
		Call g_oDB.Initialise()
		
		'Determine the type of ID to be looked up
		' and set the form fields appropriately
		Select Case Index
			Case 0
				strTitle = "All Known Accounts"
				enIDType = enuIDType.enuAcctID
				txtTextbox = Me.txtAcctID
			Case 1
				strTitle = "All Known Fleet IDs"
				enIDType = enuIDType.enuFleetID
				txtTextbox = Me.txtFleetIDs
			Case 2
				strTitle = "All Known Licence Plate Numbers"
				enIDType = enuIDType.enuLPN
				txtTextbox = Me.txtLPNs
			Case 3
				strTitle = "All Known e-Tag Serial Numbers"
				enIDType = enuIDType.enuETag
				txtTextbox = Me.txtTags
			Case Else
				' An unknown index exits quietly, with no message.
				GoTo Error_Handler_Exit
		End Select
		
		rsData = g_oDB.SelectIDs(enIDType)
		
		' EOF on a freshly opened recordset means it has no rows.
		If rsData.EOF Then
			
			If enIDType <> enuIDType.enuAcctID Then
				
				'No data in recordset; let's check if any accounts exist
				rsData = g_oDB.SelectIDs(enuIDType.enuAcctID)
				
				If Not rsData.EOF Then
					
					' The account rows are counted only to choose singular or plural wording in
					' the message.
					lngInvoices = 0
					Do While Not rsData.EOF
						lngInvoices = lngInvoices + 1
						rsData.MoveNext()
					Loop
					
					'Entries exist in tblInvoices, but not in tblAccounts
					ErrorBox("No data available." & "  Although " & IIf(lngInvoices = 1, "an invoice has", "several invoices have") & " been imported, " & IIf(lngInvoices = 1, "it does not", "none of them") & " contain any " & VB.Right(strTitle, Len(strTitle) - Len("All Known ")) & ".", strTitle)
					GoTo Error_Handler_Exit
					
				End If
				
			End If
			
			If YesNoBox("No data available.  Please ensure that at least one invoice has been imported before attempting to create a report." & vbCrLf & vbCrLf & "Would you like to import an invoice now?", strTitle, True) Then
				
				' When the user agrees, the invoice manager is opened modally with the invoice
				' list so one can be imported.
				rsData = g_oDB.GetInvoices(True)
				
				If Not frmInvoices Is Nothing Then
					frmInvoices.Close()
					frmInvoices = Nothing
				End If
				
				frmInvoices = New ManageInvoices
				With frmInvoices
					.Initialise(rsData)
					objMP = Nothing
					VB6.ShowForm(frmInvoices, 1, Me)
				End With
				
			End If
			
		Else
			
			' When rows exist, the picker is shown modally; the selection replaces the textbox
			' contents only if the user did not cancel.
			frmAccounts = New ManageAccounts
			With frmAccounts
				.Initialise(strTitle, rsData)
				objMP = Nothing
				VB6.ShowForm(frmAccounts, 1, Me)
				If Not .Cancelled Then
					txtTextbox.Text = .SelectedItems
					txtTextbox.Focus()
				End If
			End With
			
		End If
		
Error_Handler_Exit: 
		
		On Error Resume Next
		
		If lngErrNumber <> 0 Then
			On Error GoTo 0
			DisplayError(Me.Text, lngErrNumber, strErrSource, strErrDescription, False)
		End If
		
		objMP = Nothing
		
		Exit Sub
		
Error_Handler: 
		
		lngErrNumber = Err.Number
		strErrSource = "FMain." & wcPROC & " <-- " & Err.Source
		strErrDescription = Err.Description
		
		Resume Error_Handler_Exit
		
	End Sub
	
	''' <summary>
	''' Asks for confirmation before the main form closes.
	''' </summary>
	Private Sub FMain_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		
		Dim lngErrNumber As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		
		Dim Cancel As Boolean = eventArgs.Cancel
		Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
		
		Const wcPROC As String = "Form_QueryUnload"
		
		On Error GoTo Error_Handler
		
		' Answering No sets Cancel, which keeps the form open, and skips the rest of the handler.
		If Not YesNoBox("Exiting " & My.Application.Info.Title & "." & vbCrLf & vbCrLf & "Are you sure?", Me.Text, False) Then
			eventArgs.Cancel = True
			GoTo Error_Handler_Exit
		End If
		
		If m_frmInstructions Is Nothing Then
			m_frmInstructions = New FRichTextBox
			m_frmInstructions.Close()
		End If
		
		If m_frmDisclaimer Is Nothing Then
			m_frmDisclaimer = New FRichTextBox
			m_frmDisclaimer.Close()
		End If
		
		If m_frmFAQs Is Nothing Then
			m_frmFAQs = New FRichTextBox
			m_frmFAQs.Close()
		End If
		
Error_Handler_Exit: 
		
		On Error Resume Next
		
		If lngErrNumber <> 0 Then
			On Error GoTo 0
			DisplayError(Me.Text, lngErrNumber, strErrSource, strErrDescription, False)
		End If
		
		Exit Sub
		
Error_Handler: 
		
		lngErrNumber = Err.Number
		strErrSource = "FMain." & wcPROC & " <-- " & Err.Source
		strErrDescription = Err.Description
		
		Resume Error_Handler_Exit
		
		eventArgs.Cancel = Cancel
	End Sub
	
	''' <summary>
	''' Opens the disclaimer window without blocking the main form. Any window already open is
	''' closed first, so each click reloads Disclaimer.rtf from the application path.
	''' </summary>
	Private Sub lblViewDisclaimer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblViewDisclaimer.Click
		
		Const wcPROC As String = "lblViewDisclaimer_Click"
		
		Dim lngErrNumber As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		
		On Error GoTo Error_Handler
		
		Dim strTitle As String
		
		Dim objMP As CMousePtr
		
		strTitle = My.Application.Info.Title & " - Disclaimer"
		
		If Not m_frmDisclaimer Is Nothing Then
			m_frmDisclaimer.Close()
			m_frmDisclaimer = Nothing
		End If
		
		If m_frmDisclaimer Is Nothing Then
			
			' Created again on every click because the branch above always clears the field.
			m_frmDisclaimer = New FRichTextBox
			m_frmDisclaimer.Initialise(strTitle, GetAppPath & "Disclaimer.rtf", System.Drawing.ContentAlignment.MiddleCenter, 8000, 6000)
			
			' Show, unlike the modal ShowForm calls elsewhere, leaves the main form usable while
			' the disclaimer is open.
			m_frmDisclaimer.Show()
			
		End If
		
		If m_frmDisclaimer.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
			'Make sure window is not minimized
			m_frmDisclaimer.WindowState = System.Windows.Forms.FormWindowState.Normal
		End If
		
Error_Handler_Exit: 
		
		On Error Resume Next
		
		If lngErrNumber <> 0 Then
			On Error GoTo 0
			DisplayError(Me.Text, lngErrNumber, strErrSource, strErrDescription, False)
		End If
		
		objMP = Nothing
		
		Exit Sub
		
Error_Handler: 
		
		lngErrNumber = Err.Number
		strErrSource = "FMain." & wcPROC & " <-- " & Err.Source
		strErrDescription = Err.Description
		
		Resume Error_Handler_Exit
		
	End Sub
	
	Private Sub lblViewDisclaimer_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblViewDisclaimer.MouseDown
		
		Dim lngErrNumber As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
		Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)
		
		Const wcPROC As String = "lblViewDisclaimer_MouseDown"
		
		On Error GoTo Error_Handler
		
		Dim objMP As CMousePtr
		objMP = New CMousePtr
		
		' Sets the label to the same colour Load gives it.
		lblViewDisclaimer.ForeColor = System.Drawing.ColorTranslator.FromOle(&H14A248)
		
Error_Handler_Exit: 
		
		On Error Resume Next
		
		If lngErrNumber <> 0 Then
			On Error GoTo 0
			DisplayError(Me.Text, lngErrNumber, strErrSource, strErrDescription, False)
		End If
		
		objMP = Nothing
		
		Exit Sub
		
Error_Handler: 
		
		lngErrNumber = Err.Number
		strErrSource = "FMain." & wcPROC & " <-- " & Err.Source
		strErrDescription = Err.Description
		
		Resume Error_Handler_Exit
		
	End Sub
	
	Private Sub lblViewDisclaimer_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblViewDisclaimer.MouseMove
		
		Dim lngErrNumber As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
		Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)
		
		Const wcPROC As String = "lblViewDisclaimer_MouseMove"
		
		On Error GoTo Error_Handler
		
		' The hand pointer signals that the label acts as a link while the mouse is over it.
		ShowHandMousepointer()
		
Error_Handler_Exit: 
		
		On Error Resume Next
		
		If lngErrNumber <> 0 Then
			On Error GoTo 0
			DisplayError(Me.Text, lngErrNumber, strErrSource, strErrDescription, False)
		End If
		
		Exit Sub
		
Error_Handler: 
		
		lngErrNumber = Err.Number
		strErrSource = "FMain." & wcPROC & " <-- " & Err.Source
		strErrDescription = Err.Description
		
		Resume Error_Handler_Exit
		
	End Sub
	
	Private Sub lblViewDisclaimer_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblViewDisclaimer.MouseUp
		
		Dim lngErrNumber As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
		Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)
		
		Const wcPROC As String = "lblViewDisclaimer_MouseUp"
		
		On Error GoTo Error_Handler
		
		' Sets the label to the same colour Load gives it.
		lblViewDisclaimer.ForeColor = System.Drawing.ColorTranslator.FromOle(&H14A248)
		
Error_Handler_Exit: 
		
		On Error Resume Next
		
		If lngErrNumber <> 0 Then
			On Error GoTo 0
			DisplayError(Me.Text, lngErrNumber, strErrSource, strErrDescription, False)
		End If
		
		Exit Sub
		
Error_Handler: 
		
		lngErrNumber = Err.Number
		strErrSource = "FMain." & wcPROC & " <-- " & Err.Source
		strErrDescription = Err.Description
		
		Resume Error_Handler_Exit
		
	End Sub
	
	''' <summary>
	''' Runs when the advanced business-hours form raises Unloaded. The chosen business and
	''' non-business days are copied into the form fields only if that form was not cancelled.
	''' </summary>
	Private Sub m_frmAdvBusHours_Unloaded() Handles m_frmAdvBusHours.Unloaded
		
		Const wcPROC As String = "m_frmAdvBusHours_Unloaded"
		
		Dim lngErrNumber As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		
		On Error GoTo Error_Handler
		
		Dim objMP As CMousePtr
		objMP = New CMousePtr
		
		With m_frmAdvBusHours
			If Not .Cancelled Then
				m_strAdvBusDays = .BusinessDays
				m_strAdvNonBusDays = .NonBusinessDays
			End If
		End With
		
		' The main form is re-enabled and activated here, so it regains focus once the other form
		' has gone.
		Me.Enabled = True
		Call Activate()
		
Error_Handler_Exit: 
		
		On Error Resume Next
		
		If lngErrNumber <> 0 Then
			On Error GoTo 0
			DisplayError(Me.Text, lngErrNumber, strErrSource, strErrDescription, False)
		End If
		
		objMP = Nothing
		
		Exit Sub
		
Error_Handler: 
		
		lngErrNumber = Err.Number
		strErrSource = "FMain." & wcPROC & " <-- " & Err.Source
		strErrDescription = Err.Description
		
		Resume Error_Handler_Exit
		
	End Sub
	
	''' <summary>
	''' CheckedChanged fires for the option losing its check as well as the one gaining it; only the
	''' newly checked option acts. The frame is enabled whichever option it is.
	''' </summary>
	Private Sub optBusHours_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBusHours.CheckedChanged
		
		Dim lngErrNumber As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		
		If eventSender.Checked Then
			Dim Index As Short = optBusHours.GetIndex(eventSender)
			
			Const wcPROC As String = "optBusHours_Click"
			
			On Error GoTo Error_Handler
			
			Dim objMP As CMousePtr
			objMP = New CMousePtr
			
			Call EnableBusinessHoursFrame(True)
			
Error_Handler_Exit: 
			
			On Error Resume Next
			
			If lngErrNumber <> 0 Then
				On Error GoTo 0
				DisplayError(Me.Text, lngErrNumber, strErrSource, strErrDescription, False)
			End If
			
			objMP = Nothing
			
			Exit Sub
			
Error_Handler: 
			
			lngErrNumber = Err.Number
			strErrSource = "FMain." & wcPROC & " <-- " & Err.Source
			strErrDescription = Err.Description
			
			Resume Error_Handler_Exit
			
		End If
	End Sub
	
	''' <summary>
	''' Refreshes the output filename for the newly checked report type and enables the
	''' business-hours frame only for index 2.
	''' </summary>
	Private Sub optRptType_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRptType.CheckedChanged
		
		Dim lngErrNumber As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		
		' Skips the event raised for the option being unchecked, so the work runs once per change.
		If eventSender.Checked Then
			Dim Index As Short = optRptType.GetIndex(eventSender)
			
			Const wcPROC As String = "optRptType_Click"
			
			On Error GoTo Error_Handler
			
			Dim objMP As CMousePtr
			objMP = New CMousePtr
			
			' The filename is rebuilt first, because GetOutputFilename reads whichever option is
			' now checked.
			Call SetFilePathInTextbox(txtOutputFile, GetOutputFilename("csv"))
			
			Call EnableBusinessHoursFrame(Index = 2) ' optRptType(2) is Business Hours
			
Error_Handler_Exit: 
			
			On Error Resume Next
			
			If lngErrNumber <> 0 Then
				On Error GoTo 0
				DisplayError(Me.Text, lngErrNumber, strErrSource, strErrDescription, False)
			End If
			
			objMP = Nothing
			
			Exit Sub
			
Error_Handler: 
			
			lngErrNumber = Err.Number
			strErrSource = "FMain." & wcPROC & " <-- " & Err.Source
			strErrDescription = Err.Description
			
			Resume Error_Handler_Exit
			
		End If
	End Sub
	
	''' <summary>
	''' Shows the focus shape whose index matches the sort option that received focus.
	''' </summary>
	Private Sub optSortCriteria_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optSortCriteria_0.Enter, _optSortCriteria_3.Enter, _optSortCriteria_2.Enter, _optSortCriteria_1.Enter, optSortCriteria.Enter
		
		Dim lngErrNumber As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		
		Dim Index As Short = optSortCriteria.GetIndex(eventSender)
		
		Const wcPROC As String = "optSortCriteria_GotFocus"
		
		On Error GoTo Error_Handler
		
		Dim objMP As CMousePtr
		objMP = New CMousePtr
		
		shpSortFocus(Index).Visible = True
		
Error_Handler_Exit: 
		
		On Error Resume Next
		
		If lngErrNumber <> 0 Then
			On Error GoTo 0
			DisplayError(Me.Text, lngErrNumber, strErrSource, strErrDescription, False)
		End If
		
		objMP = Nothing
		
		Exit Sub
		
Error_Handler: 
		
		lngErrNumber = Err.Number
		strErrSource = "FMain." & wcPROC & " <-- " & Err.Source
		strErrDescription = Err.Description
		
		Resume Error_Handler_Exit
		
	End Sub
End Class
