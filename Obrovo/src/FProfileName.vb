' Dialog that collects a profile name. Initialise pre-fills the text box and marks the dialog
' cancelled; OK trims and checks the entry, stores it and clears the cancelled flag; Cancel just
' closes. Callers read Cancelled and ProfileName after the form closes. After Initialise, only a
' successful OK sets Cancelled to False. Each routine records errors with a chained source, then
' re-raises or displays them once cleanup has run.
Option Strict Off
Option Explicit On
Imports ADODB

Friend Class FProfileName
	Inherits System.Windows.Forms.Form
	
	Const mMOD_NAME As String = "FProfileName"
	
	Private m_fCancelled As Boolean
	Private m_strProfileName As String
	
	''' <summary>
	''' Under Option Strict Off the Boolean flag converts to a String, so callers get "True" or
	''' "False".
	''' </summary>
	ReadOnly Property Cancelled() As String
		Get
			Cancelled = m_fCancelled
		End Get
	End Property
	ReadOnly Property ProfileName() As String
		Get
			ProfileName = m_strProfileName
		End Get
	End Property
	
	
	Sub Initialise(Optional ByVal strProfileName As String = "")
		
		Dim lErrNum As Integer
		Dim lErrSource As String
		Dim lErrDescription As String
		
		On Error GoTo ErrLabel
		
		' Starts out cancelled, so closing the form any way other than a valid OK reports no name.
		m_fCancelled = True
		txtProfileName.Text = strProfileName
		
ErrLabel2: 
		On Error Resume Next
		If lErrNum Then
			On Error GoTo 0
			' Initialise passes the error to its caller with the source prefixed, e.g.
			' "FProfileName.Initialise <-- " plus the original source.
			Err.Raise(lErrNum, lErrSource, lErrDescription)
		End If
		
		Exit Sub
		
ErrLabel: 
		lErrNum = Err.Number
		lErrSource = "FProfileName.Initialise <-- " & Err.Source
		lErrDescription = Err.Description

		Resume ErrLabel2
		
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		
		Dim lErrNum As Integer
		Dim lErrSource As String
		Dim lErrDescription As String
		
		On Error GoTo ErrLabel
		
		Dim MousePtr As New CMousePtr
		
		' The trimmed text is written back, so input of only spaces becomes empty and is rejected,
		' and the stored name has no outer spaces.
		txtProfileName.Text = Trim(txtProfileName.Text)
		If Len(txtProfileName.Text) = 0 Then
			Call ErrorBox("Please enter a name for the Profile.", My.Application.Info.Title & " - Profile")
			' The form stays open so the user can retry.
			txtProfileName.Focus()
		Else
			m_strProfileName = txtProfileName.Text
			m_fCancelled = False
			
			Me.Close()
		End If
		
ErrLabel2: 
		On Error Resume Next
		If lErrNum Then
			On Error GoTo 0
			Call DisplayError(Me.Text, lErrNum, lErrSource, lErrDescription, False)
		End If
		'UPGRADE_NOTE: Object MousePtr may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		MousePtr = Nothing
		
		Exit Sub
		
ErrLabel: 
		lErrNum = Err.Number
		lErrSource = "FProfileName.cmdOK_Click <-- " & Err.Source
		lErrDescription = Err.Description

		Resume ErrLabel2
		
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		
		Dim lErrNum As Integer
		Dim lErrSource As String
		Dim lErrDescription As String
		
		On Error GoTo ErrLabel
		
		Dim MousePtr As New CMousePtr
		
		Me.Close()
		
ErrLabel2: 
		On Error Resume Next
		If lErrNum Then
			On Error GoTo 0
			' Event handlers have no caller to catch the error, so it is displayed instead of
			' raised.
			Call DisplayError(Me.Text, lErrNum, lErrSource, lErrDescription, False)
		End If
		'UPGRADE_NOTE: Object MousePtr may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		MousePtr = Nothing
		
		Exit Sub
		
ErrLabel: 
		lErrNum = Err.Number
		lErrSource = "FProfileName.cmdCancel_Click <-- " & Err.Source
		lErrDescription = Err.Description

		Resume ErrLabel2
		
	End Sub
End Class
