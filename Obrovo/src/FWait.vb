' Backs a wait dialog that shows a status line and a progress bar ranging from 0 to 100.
' Initialise builds the bar and sets its range, Status writes the label text, and setting Pause to
' False pushes the bar to its maximum. Load creates a CMousePtr held in a field for the form's
' lifetime and Form_Terminate releases it. Cancel closes the form only after the user confirms.
Imports VB = Microsoft.VisualBasic
Partial Friend Class FWait
	Inherits System.Windows.Forms.Form
	'================================================================================
	' Constants
	'================================================================================
	Const mMOD_NAME As String = "FWait"
	
	'================================================================================
	' Member objects
	'================================================================================
	
	Private moMousePtr As CMousePtr
	
	'================================================================================
	' Procedures
	'================================================================================
	
	
	Private Sub cmdCancel_Click()
		' Errors are shown through MGlobal.DisplayError with this handler's name prefixed to the
		' source, not raised.
		On Error GoTo ErrHandler
		
		Dim lErrNum As Integer
        Dim strErrSource As String
        Dim strErrDescription As String

        ' The status label text is passed as the prompt's second argument, and the form closes
        ' only when YesNoBox returns True.
        If MGlobal.YesNoBox("Are you sure you wish to cancel?", Me.lblStatus.Text, False) Then _
					Me.Close()
		
ExitProc:
        On Error Resume Next
        If lErrNum Then On Error GoTo 0 : MGlobal.DisplayError(Me.Text, lErrNum, strErrSource, strErrDescription, False)
		Exit Sub
		
ErrHandler:
        lErrNum = Err.Number
        strErrSource = "FWait.cmdCancel_Click <-- " & Err.Source
        strErrDescription = Err.Description
        Resume ExitProc
    End Sub
	
	Public Sub Initialise(ByVal strStatus As String)
		On Error GoTo ErrHandler
		
		Dim lErrNum As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		
		' A new ProgressBar replaces gifProgress on each call, so any value on the previous bar is
		' lost.
		Me.gifProgress = New System.Windows.Forms.ProgressBar()
		Dim strGIFFilePath As String = My.Application.Info.DirectoryPath & IIf(VB.Right(My.Application.Info.DirectoryPath, 1) = "\", "", "\") & "progressbar.gif"
		
		' The range of 0 to 100 matches the Increment(100) in Pause, which takes the bar from
		' empty straight to full.
		Me.gifProgress.Maximum = 100
		Me.gifProgress.Minimum = 0
		
ExitProc:
		On Error Resume Next
		' Unlike the event handlers, Initialise raises to its caller, with On Error GoTo 0 first
		' so the raise is not swallowed by On Error Resume Next.
		If lErrNum Then On Error GoTo 0 : Err.Raise(lErrNum, strErrSource, strErrDescription)
		Exit Sub
		
ErrHandler: 
		lErrNum = Err.Number
        strErrSource = "FWait.Initialise <-- " & Err.Source
		strErrDescription = Err.Description
		Resume ExitProc
	End Sub
	
    Public WriteOnly Property Status() As String
        Set(value As String)
            ' Writes straight to the label; the current status cannot be read back through this
            ' property.
            Me.lblStatus.Text = value
        End Set
    End Property
	
	Public WriteOnly Property Pause() As Boolean
		Set(ByVal Value As Boolean)
            If Value = True Then
            Else
                ' Increment stops at Maximum, so adding 100 fills the bar whatever its current
                ' value.
                Me.gifProgress.Increment(100)
            End If
		End Set
	End Property
	
	'UPGRADE_WARNING: Event Form.Load may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Private Sub FWait_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error GoTo ErrHandler
		
		Dim lErrNum As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		
		' This object is held for the form's lifetime and released in Form_Terminate.
		moMousePtr = New CMousePtr
		
ExitProc:
		On Error Resume Next
		If lErrNum Then On Error GoTo 0 : MGlobal.DisplayError(Me.Text, lErrNum, strErrSource, strErrDescription, False)
		Exit Sub
		
ErrHandler: 
		lErrNum = Err.Number
		strErrSource = "FWait.Form_Load <-- " & Err.Source
		strErrDescription = Err.Description
		Resume ExitProc
	End Sub
	
	'UPGRADE_WARNING: Event Form.Terminate has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
    Private Sub Form_Terminate()
        On Error GoTo ErrHandler

        Dim lErrNum As Integer
        Dim strErrSource As String
        Dim strErrDescription As String

        ' Clearing the field drops the form's hold on the CMousePtr created in Load.
        moMousePtr = Nothing

ExitProc:
        On Error Resume Next
        If lErrNum Then On Error GoTo 0 : MGlobal.DisplayError(Me.Text, lErrNum, strErrSource, strErrDescription, False)
        Exit Sub

ErrHandler:
        lErrNum = Err.Number
        strErrSource = "FWait.Form_Terminate <-- " & Err.Source
        strErrDescription = Err.Description
        Resume ExitProc
    End Sub
End Class
