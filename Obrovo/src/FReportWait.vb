' Shows progress and status text for a running report and lets the user cancel it. Initialise
' resets the cancel flag and sets the status label, after which the caller updates gifProgress and
' pumps events. A cancel click asks for confirmation; on Yes it sets the cancel flag, disables the
' form and changes the status, and on No it repaints the bar. Cancelled exposes that flag, and
' EnableCancel switches the cancel button and holds a CMousePtr while the button is off. Event
' handlers report errors through DisplayError, while Initialise raises them again to its caller.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class FReportWait
	Inherits System.Windows.Forms.Form

    '---------------------------------------------------------------------------------
    'usage:
    '
    '   call FReportWait.Initialise
    '   while Not finished
    '       FReportWait.gifProgress.Value = nPercent100
    '       doevents
    '   wend
    '   unload FReportWait

    '---------------------------------------------------------------------------------

    Const mMOD_NAME As String = "FReportWait"

    '**** mouse pointer management ****
    Private moMousePtr As CMousePtr

    ''' <summary>
    ''' Only a confirmed cancel click sets this to True, and only Initialise clears it. Once the
    ''' user confirms, it stays True for the rest of the run.
    ''' </summary>
    Private m_blnCancelled As Boolean

    '---------------------------------------------------------------------------------
    Private Sub cmdCancel_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        '---------------------------------------------------------------------------------
        Const PROC_NAME As String = "cmdCancel_Click"
        Dim nRaisingErrNo As Integer
        Dim sRaisingErrSource As String
        Dim sRaisingErrDesc As String

        On Error GoTo PROC_ERR

        ' Pause is set to True before the prompt, and only the No branch sets it back to False,
        ' which refreshes the bar. The Yes branch never resumes it, because the form is disabled
        ' from then on.
        Pause = True
        If YesNoBox("Are you sure you wish to cancel?", lblStatus.Text, False) Then
            m_blnCancelled = True
            ' With the whole form disabled the cancel button can't be clicked again, so the prompt
            ' can't reappear while the report stops. Status still works afterwards because it
            ' writes the label directly.
            Me.Enabled = False
            Status = "Cancelling Report..."
        Else
            Pause = False
        End If

PROC_EXIT:
        On Error Resume Next
        ' On the normal path nRaisingErrNo stays 0, so the error is shown only when PROC_ERR has
        ' run.
        If nRaisingErrNo <> 0 Then
            ' Plain error handling is restored first, so an error inside DisplayError is not
            ' swallowed by the Resume Next above.
            On Error GoTo 0
            Call DisplayError(Me.Text, nRaisingErrNo, sRaisingErrSource, sRaisingErrDesc, False)
        End If
        Exit Sub

PROC_ERR:
        nRaisingErrNo = Err.Number
        ' The handler's name is put in front of the source it received. For example, source "X"
        ' becomes "FReportWait.cmdCancel_Click <-- X", so the chain reads from the outermost call
        ' inwards.
        sRaisingErrSource = mMOD_NAME & "." & PROC_NAME & " <-- " & Err.Source
        sRaisingErrDesc = Err.Description
        Resume PROC_EXIT

    End Sub

    '---------------------------------------------------------------------------------
    Public Sub Initialise(ByVal strStatus As String)
        '---------------------------------------------------------------------------------
        Const PROC_NAME As String = "Initialise"
        Dim nRaisingErrNo As Integer
        Dim sRaisingErrSource As String
        Dim sRaisingErrDesc As String

        On Error GoTo PROC_ERR

        ' Clearing the flag lets the same form be reused for another report after an earlier run
        ' was cancelled.
        m_blnCancelled = False
        lblStatus.Text = strStatus

PROC_EXIT:
        On Error Resume Next
        If nRaisingErrNo <> 0 Then
            On Error GoTo 0
            ' Unlike the event handlers, Initialise raises the error again so the calling code
            ' handles it. Its source then starts with "FReportWait.Initialise <-- ".
            Err.Raise(nRaisingErrNo, sRaisingErrSource, sRaisingErrDesc)
        End If
        Exit Sub

PROC_ERR:
        nRaisingErrNo = Err.Number
        sRaisingErrSource = mMOD_NAME & "." & PROC_NAME & " <-- " & Err.Source
        sRaisingErrDesc = Err.Description
        Resume PROC_EXIT

    End Sub

    '---------------------------------------------------------------------------------
    Public WriteOnly Property Status() As String
        '---------------------------------------------------------------------------------

        Set(ByVal Value As String)
            lblStatus.Text = Value
        End Set

    End Property

    '---------------------------------------------------------------------------------
    Public WriteOnly Property Pause() As Boolean
        '---------------------------------------------------------------------------------

        Set(ByVal Value As Boolean)
            If Value = True Then
            Else
                ' Resuming redraws the bar at its current value; the caller still sets the value
                ' as the report advances.
                gifProgress.Refresh()
            End If
        End Set

    End Property

    '---------------------------------------------------------------------------------
    Public ReadOnly Property Cancelled() As Boolean
        '---------------------------------------------------------------------------------

        Get
            Cancelled = m_blnCancelled
        End Get

    End Property

    '---------------------------------------------------------------------------------
    Public WriteOnly Property ReportType() As String
        '---------------------------------------------------------------------------------

        Set(ByVal Value As String)
            ' This sets the frame's caption, which is separate from lblStatus, the label that
            ' Initialise and Status write.
            Frame1.Text = Value
        End Set

    End Property

    '---------------------------------------------------------------------------------
    Public Sub EnableCancel(ByVal blnEnable As Boolean)
        '---------------------------------------------------------------------------------

        cmdCancel.Enabled = blnEnable

        ' The button and the CMousePtr are switched in opposite directions, so passing the same
        ' value twice leaves the same state.
        If blnEnable Then
            moMousePtr = Nothing
        Else
            ' moMousePtr holds an instance only while cancel is disabled. Re-enabling cancel or
            ' Form_Terminate drops it.
            moMousePtr = New CMousePtr
        End If

    End Sub

    '---------------------------------------------------------------------------------
    Private Sub FReportWait_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        '---------------------------------------------------------------------------------
        Const PROC_NAME As String = "Form_Load"
        Dim nRaisingErrNo As Integer
        Dim sRaisingErrSource As String
        Dim sRaisingErrDesc As String

        On Error GoTo PROC_ERR

' Nothing runs before the exit block, so with nRaisingErrNo at 0 the handler simply returns.
PROC_EXIT:
        On Error Resume Next
        If nRaisingErrNo <> 0 Then
            On Error GoTo 0
            Call DisplayError(Me.Text, nRaisingErrNo, sRaisingErrSource, sRaisingErrDesc, False)
        End If
        Exit Sub

PROC_ERR:
        nRaisingErrNo = Err.Number
        sRaisingErrSource = mMOD_NAME & "." & PROC_NAME & " <-- " & Err.Source
        sRaisingErrDesc = Err.Description
        Resume PROC_EXIT

    End Sub

    '---------------------------------------------------------------------------------
    Private Sub Form_Terminate()
        '---------------------------------------------------------------------------------
        Const PROC_NAME As String = "Form_Terminate"
        Dim nRaisingErrNo As Integer
        Dim sRaisingErrSource As String
        Dim sRaisingErrDesc As String

        On Error GoTo PROC_ERR

        ' Setting the field to Nothing releases any CMousePtr that EnableCancel(False) created. If
        ' cancel was never disabled, the field is already Nothing.
        moMousePtr = Nothing

PROC_EXIT:
        On Error Resume Next
        If nRaisingErrNo <> 0 Then
            On Error GoTo 0
            Call DisplayError(Me.Text, nRaisingErrNo, sRaisingErrSource, sRaisingErrDesc, False)
        End If
        Exit Sub

PROC_ERR:
        nRaisingErrNo = Err.Number
        sRaisingErrSource = mMOD_NAME & "." & PROC_NAME & " <-- " & Err.Source
        sRaisingErrDesc = Err.Description
        Resume PROC_EXIT

    End Sub

End Class
