' A user control that makes the inner checkbox chkButton act like a push button, with settable
' colors, caption, enabled state and bold font. Each property setter writes to chkButton and then
' raises its own change event. When the box becomes checked, the CheckStateChanged handler
' unchecks it, which runs the handler again and raises Click, so one user click gives one Click
' with the box left unchecked. ReadProperties and WriteProperties persist the same five values
' with matching defaults, and Resize keeps chkButton filling the control.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.Math
Friend Class ColCommandButton
	Inherits System.Windows.Forms.UserControl
	Const mMOD_NAME As String = "ColCommandButton"
	
	Public Event BackColorChange()
	Public Event ForeColorChange()
	Public Event EnabledChange()
	Public Event FontBoldChange()
	Public Event CaptionChange()
	
	Public Event Click(ByVal Sender As Object, ByVal e As EventArgs)
	
	<System.Diagnostics.DebuggerNonUserCode()>
	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub
	
	''' <summary>
	''' Runs twice per click: first on Checked, where it resets to Unchecked, then on that reset,
	''' where it raises Click.
	''' </summary>
	Private Sub chkButton_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkButton.CheckStateChanged
		Dim lErrNumber As Integer
		Dim sErrSource As String
		Dim sErrDescription As String
		On Error GoTo ErrHandler
		
		If chkButton.CheckState = System.Windows.Forms.CheckState.Checked Then
			chkButton.CheckState = System.Windows.Forms.CheckState.Unchecked
		Else
			' The EventArgs is Nothing, so Click handlers must not dereference e.
			RaiseEvent Click(Me, Nothing)
		End If
		
' Reached normally with lErrNumber at 0 and simply exits; after an error it re-raises with the
' routine name prefixed to Source, so callers see a chain of sources.
ErrExit: 
		On Error Resume Next
		If lErrNumber <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNumber, sErrSource, sErrDescription)
		End If
		Exit Sub
ErrHandler: 
		Dim iErrNumber As Integer = Err.Number
		lErrNumber = Err.Number
		sErrSource = "ColCommandButton.chkButton_Click <-- " & Err.Source
		sErrDescription = Err.Description
		Resume ErrExit
		
	End Sub
	
	''' <summary>
	''' Exposed as an OLE color integer (0x00BBGGRR), so pure red (255,0,0) reads as 255; FromOle
	''' converts back on set.
	''' </summary>
	Public Property BackColor() As Integer
		Get
			BackColor = System.Drawing.ColorTranslator.ToOle(chkButton.BackColor)
		End Get
		Set(ByVal Value As Integer)
			chkButton.BackColor = System.Drawing.ColorTranslator.FromOle(Value)
			RaiseEvent BackColorChange()
		End Set
	End Property
	
	Public Property Caption() As String
		Get
			Caption = chkButton.Text
		End Get
		Set(ByVal Value As String)
			chkButton.Text = Value
			RaiseEvent CaptionChange()
		End Set
	End Property
	
	Public Property Enabled() As Boolean
		Get
			Enabled = chkButton.Enabled
		End Get
		Set(ByVal Value As Boolean)
			chkButton.Enabled = Value
			RaiseEvent EnabledChange()
		End Set
	End Property
	
	Public Property FontBold() As Boolean
		Get
			FontBold = chkButton.Font.Bold
		End Get
		Set(ByVal Value As Boolean)
			' FontChangeBold returns a font with only the bold flag changed, which replaces
			' chkButton's font.
			chkButton.Font = VB6.FontChangeBold(chkButton.Font, Value)
			RaiseEvent FontBoldChange()
			
		End Set
	End Property
	
	
	Public Property ForeColor() As Integer
		Get
			ForeColor = System.Drawing.ColorTranslator.ToOle(chkButton.ForeColor)
		End Get
		Set(ByVal Value As Integer)
			chkButton.ForeColor = System.Drawing.ColorTranslator.FromOle(Value)
			RaiseEvent ForeColorChange()
		End Set
	End Property
	
	''' <summary>
	''' PropBag is late-bound, so each ReadProperty call is resolved at run time; any failure goes
	''' to the shared error exit.
	''' </summary>
	Private Sub UserControl_ReadProperties(ByRef PropBag As Object)
		Dim lErrNumber As Integer
		Dim sErrSource As String
		Dim sErrDescription As String
		On Error GoTo ErrHandler
		
		With chkButton
			' Each default here matches the one WriteProperties passes, so a value stored as its
			' default reads back unchanged.
			.BackColor = System.Drawing.ColorTranslator.FromOle(PropBag.ReadProperty("BackColor", System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
			.Text = PropBag.ReadProperty("Caption", "Caption")
			.Enabled = PropBag.ReadProperty("Enabled", True)
			.ForeColor = System.Drawing.ColorTranslator.FromOle(PropBag.ReadProperty("ForeColor", System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.ControlText)))
			' Bold is applied on top of the current font, so name and size stay as they are.
			.Font = VB6.FontChangeBold(.Font, PropBag.ReadProperty("FontBold", False))
		End With
		
ErrExit: 
		On Error Resume Next
		If lErrNumber <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNumber, sErrSource, sErrDescription)
		End If
		Exit Sub
ErrHandler: 
		Dim iErrNumber As Integer = Err.Number
		lErrNumber = Err.Number
		sErrSource = "ColCommandButton.UserControl_ReadProperties <-- " & Err.Source
		sErrDescription = Err.Description
		Resume ErrExit
		
	End Sub
	
	''' <summary>
	''' The third argument of each WriteProperty is the same default ReadProperties uses for that
	''' key.
	''' </summary>
	Private Sub UserControl_WriteProperties(ByRef PropBag As Object)
		Dim lErrNumber As Integer
		Dim sErrSource As String
		Dim sErrDescription As String
		On Error GoTo ErrHandler
		
		With chkButton
			PropBag.WriteProperty("BackColor", System.Drawing.ColorTranslator.ToOle(.BackColor), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control))
			PropBag.WriteProperty("Caption", .Text, "Caption")
			PropBag.WriteProperty("Enabled", .Enabled, True)
			PropBag.WriteProperty("ForeColor", System.Drawing.ColorTranslator.ToOle(.ForeColor), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.ControlText))
			PropBag.WriteProperty("FontBold", .Font.Bold, False)
		End With
		
ErrExit: 
		On Error Resume Next
		If lErrNumber <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNumber, sErrSource, sErrDescription)
		End If
		Exit Sub
ErrHandler: 
		Dim iErrNumber As Integer = Err.Number
		lErrNumber = Err.Number
		sErrSource = "ColCommandButton.UserControl_WriteProperties <-- " & Err.Source
		sErrDescription = Err.Description
		Resume ErrExit
		
	End Sub
	
	''' <summary>
	''' Stretches chkButton to the control's full size, so the whole surface takes clicks.
	''' </summary>
	Private Sub ColCommandButton_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
		Dim lErrNumber As Integer
		Dim sErrSource As String
		Dim sErrDescription As String
		On Error GoTo ErrHandler
		
		chkButton.Height = Me.Height
		chkButton.Width = Me.Width
		
ErrExit: 
		On Error Resume Next
		If lErrNumber <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNumber, sErrSource, sErrDescription)
		End If
		Exit Sub
ErrHandler: 
		Dim iErrNumber As Integer = Err.Number
		lErrNumber = Err.Number
		sErrSource = "ColCommandButton.UserControl_Resize <-- " & Err.Source
		sErrDescription = Err.Description
		Resume ErrExit
		
	End Sub
	
End Class
