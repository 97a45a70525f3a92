Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
''' <summary>
''' Read-only rich-text viewer window that shows a document file with version and date placeholders
''' filled in; Initialise must be called before the form is shown, because Load reads the caption,
''' path, position and size it stores.
''' </summary>
Public Class FLegalDisclaimer
    Inherits System.Windows.Forms.Form

	Private Const mMOD_NAME As String = "FLegalDisclaimer"
	
	''' <summary>
	''' Applied to the whole form at the start of Load.
	''' </summary>
	Private m_clsLayout As CLayout
	''' <summary>
	''' Only TopLeft and TopCenter change the horizontal position in Load; any other value leaves
	''' Left as it is.
	''' </summary>
	Private m_lFormPos As System.Drawing.ContentAlignment
	''' <summary>
	''' Form height and width are held in twips and converted to pixels when applied.
	''' </summary>
	Private m_lFormHeight As Integer
	Private m_lFormWidth As Integer
	Private m_strCaption As String
	Private m_strPathAndFile As String
	
	Private m_fInitialising As Boolean
	
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	
	''' <summary>
	''' Loads the file at once so a missing or unreadable file fails here, then clamps the requested
	''' size to the primary screen; at 15 twips per pixel an 800-pixel-wide screen is 12000 twips,
	''' so the default width of 9000 is kept.
	''' </summary>
	Public Sub Initialise(ByVal strCaption As String, ByVal strPathAndFile As String, Optional ByVal lFormPos As System.Drawing.ContentAlignment = System.Drawing.ContentAlignment.MiddleCenter, Optional ByVal lFormWidth As Integer = 9000, Optional ByVal lFormHeight As Integer = 7000)
		
		Dim lErrNumber As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		
		On Error GoTo ErrLine
		
		' If this fails, none of the fields below are set and control jumps to ErrLine.
		rtbDataFromFile.LoadFile(strPathAndFile)
		
		m_strCaption = strCaption
		m_strPathAndFile = strPathAndFile
		
		m_lFormWidth = VB.IIf(lFormWidth > VB6.PixelsToTwipsX(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width), VB6.PixelsToTwipsX(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width), lFormWidth)
		m_lFormHeight = VB.IIf(lFormHeight > VB6.PixelsToTwipsY(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height), VB6.PixelsToTwipsY(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height), lFormHeight)
		m_lFormPos = lFormPos
		
' Any captured error is raised again to the caller, with this method's name prefixed to the source
' chain.
ExitLine: 
		On Error Resume Next
		If lErrNumber <> 0 Then
			On Error GoTo 0
			VB.Information.Err.Raise(lErrNumber, strErrSource, strErrDescription)
		End If
		Exit Sub
		
ErrLine: 
		Select Case VB.Information.Err.Number
			Case Else
				lErrNumber = VB.Information.Err.Number
				strErrSource = "FLegalDisclaimer.Initialise <-- " & VB.Information.Err.Source
				strErrDescription = VB.Information.Err.Description
				Resume ExitLine
		End Select
		
	End Sub
	
	Private Sub FLegalDisclaimer_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Dim sTempString As String
		Dim sFileDate As String
		Dim lErrNumber As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		Dim clsMousePtr As CMousePtr
		
		On Error GoTo ErrLine
		
		m_fInitialising = True
		
		m_clsLayout = New CLayout
		
		m_clsLayout.SetLayout(Me)
		
		Me.Text = m_strCaption
		
		' The file is read again and its RTF text is edited as a string, so the placeholders are
		' replaced wherever they appear in the markup.
		If MFileUtils.FileExists(m_strPathAndFile) Then
			rtbDataFromFile.LoadFile(m_strPathAndFile)
			Dim dataObject As System.Windows.Forms.DataObject
			dataObject = New System.Windows.Forms.DataObject
			sTempString = rtbDataFromFile.Rtf
			sTempString = Replace(sTempString, "<VERSION>", strApplicationVersion)
			'Replace <DATE> with the file's last modified date
			If Not GetFileDate(GetAppPath & My.Application.Info.AssemblyName & ".exe", sFileDate, "dd/mm/yyyy") Then
				sFileDate = ""
			End If
			sTempString = Replace(sTempString, "<DATE>", sFileDate)
			' The edited RTF is passed through a DataObject and assigned back to the box.
			Call dataObject.SetData(DataFormats.Rtf, sTempString)
			rtbDataFromFile.Rtf = dataObject.GetData(DataFormats.Rtf)
			
		Else
			' Backslashes in the path are doubled because a backslash starts an RTF control word;
			' without this, a path like C:\temp would be read as markup.
			rtbDataFromFile.Rtf = Replace("{\rtf1\ansi\deff0\deftab720{\fonttbl{\f0\fswiss MS Sans Serif;}{\f2\fswiss\fprq2 Arial Narrow;}}" & vbCrLf & "\deflang1033\pard\plain\f2\fs32\b File cannot be located:\par \deflang1033\pard\plain\f0\fs32 FILENAME" & vbCrLf & "\par }", "FILENAME", Replace(m_strPathAndFile, "\", "\\"))
		End If
		
		rtbDataFromFile.ReadOnly = True
		
		Select Case m_lFormPos
			Case System.Drawing.ContentAlignment.TopLeft
				' Places the form so its right edge meets the right edge of the screen.
				Me.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width) - m_lFormWidth)
			Case System.Drawing.ContentAlignment.TopCenter
				' Centres horizontally; a 15360-twip screen and a 9000-twip form give (15360 -
				' 9000) / 2 = 3180 twips, or 212 pixels.
				Me.Left = VB6.TwipsToPixelsX((VB6.PixelsToTwipsX(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width) - m_lFormWidth) / 2)
			Case 0
				Me.Left = 0
		End Select
		' The form is always centred vertically, whatever the alignment.
		Me.Top = VB6.TwipsToPixelsY((VB6.PixelsToTwipsY(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height) - m_lFormHeight) / 2)
		Me.Width = VB6.TwipsToPixelsX(m_lFormWidth)
		
		Call HideTextBoxCaret(rtbDataFromFile.Handle.ToInt32)
		
		'Force text box to resize properly
		SendKeys.Send("+")
		
		m_fInitialising = False
		
		' Height is set last, after the flag is cleared; the change raises Resize, which sizes the
		' text box.
		Me.Height = VB6.TwipsToPixelsY(m_lFormHeight)
		
ExitLine: 
		On Error Resume Next
		If lErrNumber <> 0 Then
			On Error GoTo 0
			' Errors during Load are shown to the user rather than raised again.
			MGlobal.DisplayError(Me.Text, lErrNumber, strErrSource, strErrDescription, False)
		End If
		clsMousePtr = Nothing
		Exit Sub
		
ErrLine: 
		Select Case VB.Information.Err.Number
			Case Else
				lErrNumber = VB.Information.Err.Number
				strErrSource = "FLegalDisclaimer.Form_Load <-- " & VB.Information.Err.Source
				strErrDescription = VB.Information.Err.Description
				Resume ExitLine
		End Select
		
	End Sub
	
	''' <summary>
	''' Runs for both the form and the text box; the box is given the form's full width and its
	''' height less 100 pixels.
	''' </summary>
	Private Sub FLegalDisclaimer_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize, rtbDataFromFile.Resize
		
		Dim lErrNumber As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		Dim clsMousePtr As CMousePtr
		
		On Error GoTo ErrLine
		
		rtbDataFromFile.Size = New System.Drawing.Size(Me.Size.Width, Me.Size.Height - 100)
		rtbDataFromFile.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedBoth
		
ExitLine: 
		On Error Resume Next
		If lErrNumber <> 0 Then
			On Error GoTo 0
			MGlobal.DisplayError(Me.Text, lErrNumber, strErrSource, strErrDescription, False)
		End If
		clsMousePtr = Nothing
		Exit Sub
		
ErrLine: 
		Select Case VB.Information.Err.Number
			Case Else
				lErrNumber = VB.Information.Err.Number
				strErrSource = "FLegalDisclaimer.Form_Resize <-- " & VB.Information.Err.Source
				strErrDescription = VB.Information.Err.Description
				Resume ExitLine
		End Select
		
	End Sub
	
End Class
