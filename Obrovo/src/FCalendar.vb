Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
''' <summary>
''' Modal date picker. Call Initialise before showing it, then read Cancelled and CalendarDate after
''' it closes.
''' </summary>
Friend Class FCalendar
	Inherits System.Windows.Forms.Form
	'UPGRADE_NOTE: DefInt A-Z statement was removed. Variables were explicitly declared as type Short. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFD4A1-6B1C-48AC-AB02-7925B5DC3AC8"'
	
	'------------------------------------------------
	' Name:		FCalendar.frm
	'------------------------------------------------
	
	
	' -----------------------------
	' Constants
	' -----------------------------
	
	Private Const mMOD_NAME As String = "FCalendar"
	
	' -----------------------------
	' Member Variables
	' -----------------------------
	'UPGRADE_NOTE: mstrDate was upgraded to m_strDate. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
	Private m_strDate As String
	'UPGRADE_NOTE: mfCancelled was upgraded to m_fCancelled. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
	Private m_fCancelled As Boolean
	''' <summary>
	''' These hold the screen position in twips, as passed to Initialise.
	''' </summary>
	Private m_X As Single
	Private m_Y As Single
	'UPGRADE_NOTE: mfMVHasFocus was upgraded to m_fMVHasFocus. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
	Private m_fMVHasFocus As Boolean
	
	' ------------------------
	' Methods
	' ------------------------
	
	Public Sub Initialise(Optional ByVal strDate As String = "", Optional ByVal X As Single = 0, Optional ByVal Y As Single = 0)
		Dim lngErrNum As Integer
		Dim strErrSrc As String
		Dim strErrDesc As String
		
		On Error GoTo ErrHandler
		
		' Set some defaults
		m_fCancelled = True
		
		' Any text that IsDate rejects falls back to the current date and time, so m_strDate
		' always holds a parseable date.
		If Not VB.IsDate(strDate) Then
			strDate = CStr(VB.Now)
		End If
		
		' Format and store the date which has been passed in
		m_strDate = VB6.Format(strDate, "dd mmm yyyy")
		
		m_X = X
		m_Y = Y
		
		ErrLabel: 
		On Error Resume Next
		
		' The error number is zero when nothing failed. Otherwise the error is raised to the
		' caller, with this method added to the source chain.
		If lngErrNum Then
			On Error GoTo 0
			Err.Raise(lngErrNum, strErrSrc, strErrDesc)
		End If
		
		Exit Sub
		
ErrHandler: 
		lngErrNum = Err.Number
		strErrSrc = "FCalendar.Initialise <-- " & Err.Source
		strErrDesc = Err.Description
		
		Resume ErrLabel
	End Sub
	
	' ------------------------
	' Properties
	' ------------------------
	
	Public ReadOnly Property CalendarDate() As String
		Get
			
			' This getter can overwrite the stored date with today's date as a side effect.
			If Not VB.IsDate(m_strDate) Then
				m_strDate = CStr(VB.Now)
			End If
			
			' Return the date selected
			CalendarDate = VB6.Format(m_strDate, "dd mmm yyyy")
		End Get
	End Property
	
	Public ReadOnly Property Cancelled() As Boolean
		Get
			Cancelled = m_fCancelled
		End Get
	End Property
	
	' ------------------------
	' Events
	' ------------------------
	
	' Clicking the OK Button does the same as double clicking the date on
	' the Month View control.
	'UPGRADE_WARNING: Event cmdOK.MouseUp may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Private Sub cmdOK_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdOK.MouseUp
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
		Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)
		With cmdOK
			' A release outside the button's area does nothing. The mouse position and the button
			' size are both in twips, so the comparison is in one unit.
			If (X < 0) Then Exit Sub
			If (X > VB6.PixelsToTwipsX(.Width)) Then Exit Sub
			If (Y < 0) Then Exit Sub
			If (Y > VB6.PixelsToTwipsY(.Height)) Then Exit Sub
		End With
		
		' The month view sets this flag when it gains focus. Clearing it here means one release
		' fires the click only once, until the view is entered again.
		If m_fMVHasFocus Then
			m_fMVHasFocus = False
			cmdOK_Click(cmdOK, New System.EventArgs())
		End If
	End Sub
	
	'UPGRADE_WARNING: Event cmdCancel.MouseUp may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Private Sub cmdCancel_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdCancel.MouseUp
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
		Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)
		With cmdCancel
			If (X < 0) Then Exit Sub
			If (X > VB6.PixelsToTwipsX(.Width)) Then Exit Sub
			If (Y < 0) Then Exit Sub
			If (Y > VB6.PixelsToTwipsY(.Height)) Then Exit Sub
		End With
		
		If m_fMVHasFocus Then
			m_fMVHasFocus = False
			cmdCancel_Click(cmdCancel, New System.EventArgs())
		End If
	End Sub
	
	'UPGRADE_WARNING: Event ctlMthView.Enter may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Private Sub ctlMthView_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ctlMthView.Enter
		m_fMVHasFocus = True
	End Sub
	
	Private Sub ctlMthView_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSComCtl2.DMonthViewEvents_KeyPressEvent) Handles ctlMthView.KeyPressEvent
		' Purpose:	Generic function that capture exit key (ESC) and OK key
		'			(ENTER) and selects the appropriate action
		
		' Input:	Standard key press argument
		
		Dim lngErrNum As Integer
		Dim strErrSrc As String
		Dim strErrDesc As String
		
		Dim MP As CMousePtr 'Instantiates Hourglass/Mouse pointers
		
		On Error GoTo ErrHandler
		
		MP = New CMousePtr
		
		' Act on certain Key press events on the form
		
		Select Case eventArgs.keyAscii
			' keyAscii holds a character code. Escape and Return share their values with the ASCII
			' ESC and CR codes.
			Case System.Windows.Forms.Keys.Escape
				' <Esc> key pressed - close form without making changes
				cmdCancel_Click(cmdCancel, New System.EventArgs())
			
			Case System.Windows.Forms.Keys.Return
				' <Enter> key pressed - Close form
				' (determines behaviour based on current control)
				cmdOK_Click(cmdOK, New System.EventArgs())
		End Select
		
		ErrLabel: 
		On Error Resume Next
		
		' An event handler has no caller to raise to, so errors are shown to the user instead.
		If lngErrNum Then
			On Error GoTo 0
			DisplayError((Me.Text), lngErrNum, strErrSrc, strErrDesc, False)
		End If
		
		' This releases the pointer object on both the normal path and the error path, because
		' both pass through ErrLabel.
		MP = Nothing
		
		Exit Sub
		
ErrHandler: 
		lngErrNum = Err.Number
		strErrSrc = "FCalendar.ctlMthView_KeyPress <-- " & Err.Source
		strErrDesc = Err.Description
		
		Resume ErrLabel
		
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Dim lngErrNum As Integer
		Dim strErrSrc As String
		Dim strErrDesc As String
		
		Dim MP As CMousePtr 'Instantiates Hourglass/Mouse pointers
		
		On Error GoTo ErrHandler
		
		MP = New CMousePtr
		
		' Close the form
		Me.Close()
		
		ErrLabel: 
		On Error Resume Next
		
		If lngErrNum Then
			On Error GoTo 0
			DisplayError((Me.Text), lngErrNum, strErrSrc, strErrDesc, False)
		End If
		
		MP = Nothing
		
		Exit Sub
		
ErrHandler: 
		lngErrNum = Err.Number
		strErrSrc = "FCalendar.cmdCancel_Click <-- " & Err.Source
		strErrDesc = Err.Description
		
		Resume ErrLabel
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Dim lngErrNum As Integer
		Dim strErrSrc As String
		Dim strErrDesc As String
		
		Dim MP As CMousePtr 'Instantiates Hourglass/Mouse pointers
		
		On Error GoTo ErrHandler
		
		MP = New CMousePtr
		
		' Update the selected date
		m_strDate = VB6.Format(ctlMthView.Value, "dd mmm yyyy")
		
		' Make sure we handle the cancel property
		m_fCancelled = False
		
		Me.Close()
		
		ErrLabel: 
		On Error Resume Next
		
		If lngErrNum Then
			On Error GoTo 0
			DisplayError((Me.Text), lngErrNum, strErrSrc, strErrDesc, False)
		End If
		
		MP = Nothing
		
		Exit Sub
		
ErrHandler: 
		lngErrNum = Err.Number
		strErrSrc = "FCalendar.cmdOK_Click <-- " & Err.Source
		strErrDesc = Err.Description
		
		Resume ErrLabel
		
	End Sub
	
	Private Sub ctlMthView_DateDblClick(ByVal eventSender As System.Object, ByVal eventArgs As AxMSComCtl2.DMonthViewEvents_DateDblClickEvent) Handles ctlMthView.DateDblClick
		Dim lngErrNum As Integer
		Dim strErrSrc As String
		Dim strErrDesc As String
		
		Dim MP As CMousePtr 'Instantiates Hourglass/Mouse pointers
		
		On Error GoTo ErrHandler
		
		MP = New CMousePtr
		
		' Update the selected date
		m_strDate = VB6.Format(eventArgs.dateDblClicked, "dd mmm yyyy")
		
		' Make sure we handle the cancel property
		m_fCancelled = False
		
		Me.Close()
		
		ErrLabel: 
		On Error Resume Next
		
		If lngErrNum Then
			On Error GoTo 0
			DisplayError((Me.Text), lngErrNum, strErrSrc, strErrDesc, False)
		End If
		
		MP = Nothing
		
		Exit Sub
		
ErrHandler: 
		lngErrNum = Err.Number
		strErrSrc = "FCalendar.ctlMthView_DateDblClick <-- " & Err.Source
		strErrDesc = Err.Description
		
		Resume ErrLabel
		
	End Sub
	
	Private Sub FCalendar_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim lngErrNum As Integer
		Dim strErrSrc As String
		Dim strErrDesc As String
		
		Dim MP As CMousePtr 'Instantiates Hourglass/Mouse pointers
		
		On Error GoTo ErrHandler
		
		MP = New CMousePtr
		
		' Only X and Y are applied, so the designer size is kept. Positions are 0,0 if Initialise
		' was not called first.
		Me.SetBounds(CInt(VB6.TwipsToPixelsX(m_X)), CInt(VB6.TwipsToPixelsY(m_Y)), 0, 0, System.Windows.Forms.BoundsSpecified.X Or System.Windows.Forms.BoundsSpecified.Y)
		' Load runs after Initialise, so the stored date is shown. Without Initialise, the empty
		' date falls back to today.
		ctlMthView.Value = CDate(CalendarDate)
		
		ErrLabel: 
		On Error Resume Next
		
		If lngErrNum Then
			On Error GoTo 0
			DisplayError((Me.Text), lngErrNum, strErrSrc, strErrDesc, False)
		End If
		
		MP = Nothing
		
		Exit Sub
		
ErrHandler: 
		lngErrNum = Err.Number
		strErrSrc = "FCalendar.Form_Load <-- " & Err.Source
		strErrDesc = Err.Description
		
		Resume ErrLabel
	End Sub
	
End Class
