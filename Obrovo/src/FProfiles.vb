' Shows profile records from an ADODB recordset in a grid whose column 0 holds a ticked or
' unticked picture. The user ticks entries in multi-select, single-select or view-only mode, and
' can rename or delete the selected profile. The caller must call Initialise before the form
' loads, because FProfiles_Load reads the recordset, view type and selection string stored there;
' after the form closes the caller reads Cancelled and SelectedItems. Rename and delete write
' through g_oDB, fetch a fresh recordset and rerun FProfiles_Load to rebuild the grid. m_lPrevItem
' links the load step and the click handler so single-select mode keeps one tick.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Friend Class FProfiles
	Inherits System.Windows.Forms.Form
	
	'* --------------------------------------------------------------
	'* Module Name: FProfiles
	'* --------------------------------------------------------------
	'*****************************************************************************
	' Name: FProfiles
	'
	' Description: Displays the list of Tunnel Profiles
	'              Does not allow user to modify or delete the Default Profile
	'*****************************************************************************
	
	'* --------------------------------------------------------------
	'* Constants
	'* --------------------------------------------------------------
	Const mMOD_NAME As String = "FProfiles"
	
	'* --------------------------------------------------------------
	'* Module Variables
	'* --------------------------------------------------------------
	Private m_oSourceRecordset As ADODB.Recordset
	''' <summary>
	''' Carries the incoming selection to TickSelectedItems on load, and holds the result built by
	''' cmdUpdate_Click once OK is pressed.
	''' </summary>
	Private m_strSelectedItems As String
	Private m_clsLayout As New CLayout
	
	''' <summary>
	''' True only while FProfiles_Load runs, so the resize handler ignores the resizes caused by the
	''' layout code.
	''' </summary>
	Private m_fInitialising As Boolean
	''' <summary>
	''' Starts True in Initialise and is cleared only by cmdUpdate_Click, so closing by any other
	''' path reports the dialog as cancelled.
	''' </summary>
	Private m_fCancelled As Boolean
	
	Private m_enuViewType As MGlobal.enuViewType
	
	''' <summary>
	''' Grid row last ticked in single-select mode, so the next tick can clear it; a value of 0 or
	''' less means no row is remembered.
	''' </summary>
	Private m_lPrevItem As Integer
	
	''' <summary>
	''' Stores the inputs for FProfiles_Load and does not touch the grid, which is filled when the
	''' form loads.
	''' </summary>
	Public Sub Initialise(ByVal strCaption As String, ByVal oRS As ADODB.Recordset, Optional ByVal enuView As MGlobal.enuViewType = MGlobal.enuViewType.enuMultiSelect, Optional ByVal strSelectedItems As String = "")
		On Error GoTo ErrLabel
		Dim lErrorNumber As Integer
		Dim strErrorSource As String
		Dim strErrorDescription As String
		
		
		m_oSourceRecordset = oRS
		m_fCancelled = True
		m_enuViewType = enuView
		
		m_strSelectedItems = strSelectedItems
		Me.Text = strCaption
		
		'If the database is readonly, don't allow the
		'user to rename/delete profiles
		If g_oDB.bNoWriteAccess Then
			cmdRename.Enabled = False
			cmdDelete.Enabled = False
		End If
		
' Shared exit path: with no error it just returns; after an error it raises it again to the
' caller, with this method's name prefixed to the source.
EndLabel: 
		
		On Error Resume Next
		If lErrorNumber <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrorNumber, strErrorSource, strErrorDescription)
		End If
		Exit Sub
		
' Saves the error details before Resume clears the Err object, so EndLabel can still report them.
ErrLabel: 
		lErrorNumber = Err.Number
		strErrorSource = "FProfiles.Initialise <-- " & Err.Source
		strErrorDescription = Err.Description
		Resume EndLabel
	End Sub
	
	Public ReadOnly Property SelectedItems() As String
		Get
			SelectedItems = m_strSelectedItems
		End Get
	End Property
	
	Public ReadOnly Property Cancelled() As Boolean
		Get
			Cancelled = m_fCancelled
		End Get
	End Property
	
	''' <summary>
	''' Leaves m_fCancelled as Initialise set it (True), so the caller sees a cancel.
	''' </summary>
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		On Error GoTo ErrLabel
		Dim lErrorNumber As Integer
		Dim strErrorSource As String
		Dim strErrorDescription As String
		' Every handler creates a CMousePtr on entry and releases it at EndLabel.
		Dim ThisMouse As New CMousePtr
		
		
		Me.Close()
		
EndLabel: 
		
		On Error Resume Next
		If lErrorNumber <> 0 Then
			On Error GoTo 0
			DisplayError(Me.Text, lErrorNumber, strErrorSource, strErrorDescription, False)
		End If
		ThisMouse = Nothing
		Exit Sub
		
ErrLabel: 
		lErrorNumber = Err.Number
		strErrorSource = "FProfiles.cmdCancel_Click <-- " & Err.Source
		strErrorDescription = Err.Description
		Resume EndLabel
	End Sub
	
	
	Private Sub cmdRename_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRename.Click
		On Error GoTo ErrLabel
		Dim lErrorNumber As Integer
		Dim strErrorSource As String
		Dim strErrorDescription As String
		Dim lRowNo As Integer
		Dim lProfileId As Integer
		Dim strProfileName As String
		Dim oNewName As FProfileName
		Dim ThisMouse As New CMousePtr
		
		' A result of 0 is treated as the Default Profile and refused with a message; a negative
		' result ends the handler without a message.
		lRowNo = MGridUtils.GetFirstSelectedItem(grdProfiles, picChecked)
		If lRowNo = 0 Then
			ErrorBox("Unable to modify the Default Profile.", Me.Text)
			GoTo EndLabel
		ElseIf lRowNo <= 0 Then 
			GoTo EndLabel
		End If
		
		
		With grdProfiles
			' Column 1 holds the numeric profile id and column 2 holds the display name; CInt
			' raises an error, which reaches ErrLabel, if column 1 is not numeric.
			lProfileId = CInt(.TextMatrix(lRowNo, 1))
			strProfileName = .TextMatrix(lRowNo, 2)
		End With
		
		oNewName = New FProfileName
		With oNewName
			.Initialise(strProfileName)
			
			' The CMousePtr is released before the modal dialog and created again only if the user
			' confirms, so it does not exist while the dialog is open.
			ThisMouse = Nothing
			
			.ShowDialog()
			
			If .Cancelled Then GoTo EndLabel
			ThisMouse = New CMousePtr
			
			strProfileName = .ProfileName
			
			g_oDB.UpdateProfileName(lProfileId, strProfileName)
			' The new name becomes the selection string before the reload, so TickSelectedItems
			' receives the renamed entry.
			m_strSelectedItems = strProfileName
			m_oSourceRecordset = g_oDB.GetProfiles(True)
			' Calling the Load handler directly rebuilds the grid from the fresh recordset and
			' reapplies the layout, without the form being recreated.
			FProfiles_Load(Me, New System.EventArgs())
		End With
		oNewName = Nothing
		
		
EndLabel: 
		
		On Error Resume Next
		If lErrorNumber <> 0 Then
			On Error GoTo 0
			DisplayError(Me.Text, lErrorNumber, strErrorSource, strErrorDescription, False)
		End If
		ThisMouse = Nothing
		Exit Sub
		
ErrLabel: 
		lErrorNumber = Err.Number
		strErrorSource = "FProfiles.cmdRename_Click <-- " & Err.Source
		strErrorDescription = Err.Description
		Resume EndLabel
	End Sub
	
	Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
		On Error GoTo ErrLabel
		Dim lErrorNumber As Integer
		Dim strErrorSource As String
		Dim strErrorDescription As String
		Dim lRowNo As Integer
		Dim oNewName As FProfileName
		Dim lProfileId As Integer
		Dim strProfileName As String
		Dim ThisMouse As New CMousePtr
		
		lRowNo = MGridUtils.GetFirstSelectedItem(grdProfiles, picChecked)
		' Same selection rules as rename: 0 means the Default Profile and a negative result ends
		' the handler without a message.
		If lRowNo = 0 Then
			ErrorBox("Unable to delete the Default Profile.", "")
			GoTo EndLabel
		ElseIf lRowNo <= 0 Then 
			GoTo EndLabel
		End If
		
		With grdProfiles
			lProfileId = CInt(.TextMatrix(lRowNo, 1))
			strProfileName = .TextMatrix(lRowNo, 2)
		End With
		
		If YesNoBox("You have selected to delete the profile named '" & strProfileName & "'." & vbNewLine & vbNewLine & "Are you sure?", "Delete Profile", False) Then
			g_oDB.DeleteProfile(lProfileId)
			
			' Row numbers change once a row is removed. The remembered row is therefore cleared,
			' and FProfiles_Load then sets it again from TickSelectedItems.
			m_lPrevItem = -1
			m_oSourceRecordset = g_oDB.GetProfiles(True)
			FProfiles_Load(Me, New System.EventArgs())
		End If
		oNewName = Nothing
		
EndLabel: 
		
		On Error Resume Next
		If lErrorNumber <> 0 Then
			On Error GoTo 0
			DisplayError(Me.Text, lErrorNumber, strErrorSource, strErrorDescription, False)
		End If
		ThisMouse = Nothing
		Exit Sub
		
ErrLabel: 
		lErrorNumber = Err.Number
		strErrorSource = "FProfiles.cmdDelete_Click <-- " & Err.Source
		strErrorDescription = Err.Description
		Resume EndLabel
	End Sub
	
	
	
	Private Sub cmdUpdate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUpdate.Click
		On Error GoTo ErrLabel
		Dim lErrorNumber As Integer
		Dim strErrorSource As String
		Dim strErrorDescription As String
		Dim iRow As Integer
		Dim lSelectIndex As Integer
		Dim strSelectedItems As String
		Dim ThisMouse As New CMousePtr
		
		lSelectIndex = 0
		
		'Get selection indexes
		With grdProfiles
			' Redraw is turned off while .Row and .Col move through the grid, and turned back on
			' once the loop ends.
			.Redraw = False
			' Row 0 is skipped because the data starts at row 1. Each ticked row adds its column 1
			' value followed by vbNewLine, so ticking ids 3 and 7 gives "3" & vbNewLine & "7" &
			' vbNewLine.
			For iRow = 1 To (.Rows - 1)
				.Row = iRow
				.Col = 0
				
				' Tick state is read by comparing the cell picture with the checked image, so the
				' grid pictures themselves are the selection state.
				If .CellPicture.Equals(picChecked.Image) Then
					strSelectedItems = strSelectedItems & .TextMatrix(iRow, 1) & vbNewLine
					lSelectIndex = lSelectIndex + 1
				End If
			Next iRow
			.Redraw = True
		End With
		
		With Me
			' Multi-select keeps the trailing vbNewLine and accepts an empty selection.
			' Single-select requires at least one tick.
			If m_enuViewType = MGlobal.enuViewType.enuSingleSelect Then
				' 	 For MultiSelect, the strSelectedItem has been passed in - on exit,
				'    it will have been modified to contain the user selections
				'    The format of the input string is:
				'        Item Name<New Line>
				'        Item Name<New Line>
				'        etc...
				'
				'    For SingleSelect, the strSelectedItem was passed in as "Key"
				'    <NewLine>"Value" - where "Key" was the item required and
				'    "Value" was set to an empty string. On exit, the string will be
				'    "Key" <NewLine> "Value" - where "Value" is the required
				'    return value.
				If lSelectIndex = 0 Then
					ErrorBox("Please select an item.", Me.Text)
					GoTo EndLabel
				End If
				
				' vbNewLine is two characters, so this strips the final terminator: a single
				' ticked id "7" & vbNewLine becomes "7".
				strSelectedItems = Strings.Left(strSelectedItems, Len(strSelectedItems) - 2)
			End If
			
			m_strSelectedItems = strSelectedItems
			m_fCancelled = False
			
			Me.Close()
		End With
		
EndLabel: 
		
		On Error Resume Next
		If lErrorNumber <> 0 Then
			On Error GoTo 0
			DisplayError(Me.Text, lErrorNumber, strErrorSource, strErrorDescription, False)
		End If
		ThisMouse = Nothing
		Exit Sub
		
ErrLabel: 
		lErrorNumber = Err.Number
		strErrorSource = "FProfiles.cmdUpdate_Click <-- " & Err.Source
		strErrorDescription = Err.Description
		Resume EndLabel
	End Sub
	
	Private Sub FProfiles_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
		On Error GoTo ErrLabel
		Dim lErrorNumber As Integer
		Dim strErrorSource As String
		Dim strErrorDescription As String
		Dim ThisMouse As New CMousePtr
		
		
		
		' The handler does no work of its own after this check, apart from the shared error
		' reporting.
		If (m_fInitialising = True) Then
			GoTo EndLabel
		End If
		
		
EndLabel: 
		
		On Error Resume Next
		If lErrorNumber <> 0 Then
			On Error GoTo 0
			DisplayError(Me.Text, lErrorNumber, strErrorSource, strErrorDescription, False)
		End If
		ThisMouse = Nothing
		Exit Sub
		
ErrLabel: 
		lErrorNumber = Err.Number
		strErrorSource = "FProfiles.Form_Resize <-- " & Err.Source
		strErrorDescription = Err.Description
		Resume EndLabel
	End Sub
	
	
	Private Sub FProfiles_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error GoTo ErrLabel
		Dim lErrorNumber As Integer
		Dim strErrorSource As String
		Dim strErrorDescription As String
		Dim lWidth As Integer
		Dim lTop As Integer
		Dim ThisMouse As New CMousePtr
		
		m_fInitialising = True
		
		' The grid is rebuilt from m_oSourceRecordset with every row unticked. TickSelectedItems
		' then ticks the rows that match m_strSelectedItems, and its return value gives the
		' starting row for single-select.
		LoadRecordSetIntoGrid(grdProfiles, m_oSourceRecordset, picUnchecked, True)
		m_lPrevItem = TickSelectedItems(m_strSelectedItems, grdProfiles, picChecked, picUnchecked, m_enuViewType, 2)
		' Rows minus the header row gives the record count, and the word is made plural unless the
		' count is 1.
		sbStatus.Text = (grdProfiles.Rows - 1) & " Record" & IIf((grdProfiles.Rows - 1) = 1, "", "s")
		
		lWidth = 900
		' The primary screen width is converted to twips, with a 1000-twip margin, and compared
		' with 900. At 15 twips per pixel a 1024-pixel screen gives 15360 - 1000 = 14360, so the
		' fixed pixel widths below are applied.
		If lWidth < (VB6.PixelsToTwipsX(Windows.Forms.Screen.PrimaryScreen.Bounds.Width) - 1000) Then
			grdProfiles.Width = 380
			cmdRename.Left = 400
			cmdDelete.Left = 400
			cmdUpdate.Left = 400
			cmdCancel.Left = 400
			
			Me.Width = 500
		End If
		
		' With more than 10 rows the designed heights are kept and only the positioning below
		' runs.
		If grdProfiles.Rows > 10 Then GoTo doPositioning
		' The grid is set to 3500 twips high. Delete is aligned to the grid's bottom edge, Rename
		' sits 150 twips above Delete, and the form height allows for Delete, the status bar and a
		' 500-twip margin.
		grdProfiles.Height = VB6.TwipsToPixelsY(3500)
		
		lTop = VB6.PixelsToTwipsY(grdProfiles.Top) + VB6.PixelsToTwipsY(grdProfiles.Height) - VB6.PixelsToTwipsY(cmdDelete.Height)
		cmdDelete.Top = VB6.TwipsToPixelsY(lTop)
		cmdRename.Top = VB6.TwipsToPixelsY(lTop - VB6.PixelsToTwipsY(cmdRename.Height) - 150)
		Me.Height = VB6.TwipsToPixelsY(lTop + VB6.PixelsToTwipsY(cmdDelete.Height) + VB6.PixelsToTwipsY(sbStatus.Height) + 500)
		
doPositioning: 
		
		' Single-select mode moves Cancel into the Update position, hides Update and relabels
		' Cancel as Close.
		If m_enuViewType = MGlobal.enuViewType.enuSingleSelect Then
			cmdCancel.Top = cmdUpdate.Top
			cmdUpdate.Visible = False
			cmdCancel.Text = "&Close"
		End If
		
		' Centres the form on the primary screen by halving the gap between the screen and form
		' sizes in twips, then converting back to pixels.
		Me.Top = VB6.TwipsToPixelsY((VB6.PixelsToTwipsY(Windows.Forms.Screen.PrimaryScreen.Bounds.Height) - VB6.PixelsToTwipsY(Me.Height)) / 2)
		Me.Left = VB6.TwipsToPixelsX((VB6.PixelsToTwipsX(Windows.Forms.Screen.PrimaryScreen.Bounds.Width) - VB6.PixelsToTwipsX(Me.Width)) / 2)
		
		m_clsLayout.SetLayout((Me))
		
EndLabel: 
		
		On Error Resume Next
		' Cleared even when an error occurs, so resize handling resumes afterwards.
		m_fInitialising = False
		If lErrorNumber <> 0 Then
			On Error GoTo 0
			DisplayError(Me.Text, lErrorNumber, strErrorSource, strErrorDescription, False)
		End If
		ThisMouse = Nothing
		Exit Sub
		
ErrLabel: 
		lErrorNumber = Err.Number
		strErrorSource = "FProfiles.Form_Load <-- " & Err.Source
		strErrorDescription = Err.Description
		Resume EndLabel
	End Sub
	
	Private Sub grdProfiles_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles grdProfiles.ClickEvent
		On Error GoTo ErrLabel
		Dim lErrorNumber As Integer
		Dim strErrorSource As String
		Dim strErrorDescription As String
		Dim lSwapRow As Integer
		Dim ThisMouse As New CMousePtr
		
		' View-only mode ignores clicks entirely, so ticks set on load cannot change.
		If m_enuViewType = MGlobal.enuViewType.enuViewOnly Then
			GoTo EndLabel
		End If
		
		With grdProfiles
			' A row below 1 is the header row and is ignored.
			If .Row < 1 Then
				GoTo EndLabel
			End If
			
			.Col = 0
			
			If .CellPicture.Equals(picChecked.Image) Then
				.CellPicture = picUnchecked.Image
				.CellBackColor = System.Drawing.Color.Black
			Else
				.CellPicture = picChecked.Image
				.CellBackColor = System.Drawing.Color.White
				
				' If we are doing a single select, then we have to remember which entry
				' was last selected (previously ticked) - when we tick another entry,
				' we must remove the tick from the previously ticked item
				If m_enuViewType = MGlobal.enuViewType.enuSingleSelect Then
					' Clicking a different row moves .Row to the previous row to untick it, and
					' leaves .Row there afterwards. Ticking the same row again, or ticking when no
					' row is remembered, only records the current row.
					If .Row <> m_lPrevItem And m_lPrevItem > 0 Then
						lSwapRow = .Row
						.Row = m_lPrevItem
						.CellPicture = picUnchecked.Image
						m_lPrevItem = lSwapRow
					Else
						m_lPrevItem = .Row
					End If
				End If
			End If
		End With
		
EndLabel: 
		
		On Error Resume Next
		If lErrorNumber <> 0 Then
			On Error GoTo 0
			DisplayError(Me.Text, lErrorNumber, strErrorSource, strErrorDescription, False)
		End If
		ThisMouse = Nothing
		Exit Sub
		
ErrLabel: 
		lErrorNumber = Err.Number
		strErrorSource = "FProfiles.grdProfiles_Click <-- " & Err.Source
		strErrorDescription = Err.Description
		Resume EndLabel
	End Sub
	
	
	''' <summary>
	''' Return and Space both toggle the current grid row through the click handler; all other keys
	''' are ignored.
	''' </summary>
	Private Sub FProfiles_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		Dim KeyCode As Short = eventArgs.KeyCode
		Dim Shift As Short = eventArgs.KeyData \ &H10000
		On Error GoTo ErrLabel
		Dim lErrorNumber As Integer
		Dim strErrorSource As String
		Dim strErrorDescription As String
		Dim ThisMouse As New CMousePtr
		
		Select Case KeyCode
			Case System.Windows.Forms.Keys.Return
				GoTo DoClick
			Case System.Windows.Forms.Keys.Space
				GoTo DoClick
		End Select
		
		GoTo EndLabel
DoClick: 
		grdProfiles_ClickEvent(grdProfiles, New System.EventArgs())
EndLabel: 
		
		On Error Resume Next
		If lErrorNumber <> 0 Then
			On Error GoTo 0
			DisplayError(Me.Text, lErrorNumber, strErrorSource, strErrorDescription, False)
		End If
		ThisMouse = Nothing
		Exit Sub
		
ErrLabel: 
		lErrorNumber = Err.Number
		strErrorSource = "FProfiles.Form_KeyDown <-- " & Err.Source
		strErrorDescription = Err.Description
		Resume EndLabel
	End Sub
	
	
End Class
