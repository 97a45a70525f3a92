' Shows a file as read-only rich text in a form sized and placed in twips. Initialise must run
' first: it loads the file, stores the caption and path, and clamps the requested size to the
' primary screen. Load then reloads the file and fills the <VERSION> and <DATE> placeholders in
' the raw RTF, or shows a not-found message instead. It then positions and sizes the form from the
' stored fields, and Resize keeps the text box fitted to the form.
Imports System.Drawing.ContentAlignment
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class FRichTextBox
	Inherits System.Windows.Forms.Form
	'================================================================================
	' Constants
	'================================================================================
	
	Const mMOD_NAME As String = "FRichTextBox"
	
	'================================================================================
	' Member variables
	'================================================================================
	
	Private m_clsLayout As CLayout
	
	''' <summary>
	''' Only TopLeft, TopRight, TopCenter and the zero default move the form horizontally in Load.
	''' </summary>
	Private m_lFormPos As Drawing.ContentAlignment
	Private m_lFormHeight As Integer
	Private m_lFormWidth As Integer
	
	Private m_strCaption As String
	Private m_strPathAndFile As String
	Private m_fInitialising As Boolean
	
	'================================================================================
	' Procedures
	'================================================================================
	
	Public Sub Initialise(ByVal strCaption As String, ByVal strPathAndFile As String, Optional ByVal lFormPos As System.Drawing.ContentAlignment = MiddleCenter, Optional ByVal lFormWidth As Integer = 8000, Optional ByVal lFormHeight As Integer = 6000)
		' Errors are re-raised to the caller with this method's name prefixed to the source.
		On Error GoTo ErrHandler
		
		Dim lErrNum As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		
		' Loading first means a missing or unreadable file raises to the caller before any field
		' is set.
		rtbDataFromFile.LoadFile(strPathAndFile)

        m_strCaption = strCaption

        m_strPathAndFile = strPathAndFile
		
        ' At 15 twips per pixel a 1024-pixel screen is 15360 twips, so the default 8000 stays but
        ' a request of 20000 becomes 15360.
        m_lFormWidth = VB.IIf(lFormWidth > VB6.PixelsToTwipsX(Screen.PrimaryScreen.Bounds.Width), VB6.PixelsToTwipsX(Screen.PrimaryScreen.Bounds.Width), lFormWidth)
        m_lFormHeight = VB.IIf(lFormHeight > VB6.PixelsToTwipsY(Screen.PrimaryScreen.Bounds.Height), VB6.PixelsToTwipsY(Screen.PrimaryScreen.Bounds.Height), lFormHeight)

        m_lFormPos = lFormPos

ExitProc:
		On Error Resume Next
		' On Error GoTo 0 is needed so the raise reaches the caller instead of being swallowed by
		' On Error Resume Next; the saved values are used because Resume cleared Err.
		If lErrNum Then On Error GoTo 0 : Err.Raise(lErrNum, strErrSource, strErrDescription)
        Exit Sub

ErrHandler:
		lErrNum = Err.Number
		strErrSource = "FRichTextBox.Initialise <-- " & Err.Source
        strErrDescription = Err.Description
		Resume ExitProc
	End Sub
	
	'UPGRADE_WARNING: Event Form.Load may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Private Sub FRichTextBox_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error GoTo ErrHandler
		Dim strRtf As String

        Dim strErrSource As String, lErrNum As Integer, strErrDescription As String
		
        Dim moMousePtr As CMousePtr
		
		m_fInitialising = True
		
		m_clsLayout = New CLayout
		m_clsLayout.SetLayout(Me)

        Me.Text = m_strCaption
		
        If MFileUtils.FileExists(m_strPathAndFile) Then
            rtbDataFromFile.LoadFile(m_strPathAndFile)
            Dim oData As New DataObject

            ' Placeholders are matched in the raw RTF text, so <VERSION> and <DATE> must not be
            ' split by formatting codes in the file.
            strRtf = rtbDataFromFile.Rtf
            strRtf = VB.Replace(strRtf, "<VERSION>", MGlobal.strApplicationVersion)

            Dim strBuildDate As String

            ' The date comes from the running executable's file; if it cannot be read the
            ' placeholder is replaced with nothing.
            If Not MFileUtils.GetFileDate(GetAppPath() & My.Application.Info.AssemblyName & ".exe", strBuildDate, "dd/mm/yyyy") Then strBuildDate = ""
            strRtf = VB.Replace(strRtf, "<DATE>", strBuildDate)

            oData.SetData(DataFormats.Rtf, strRtf)
            rtbDataFromFile.Rtf = oData.GetData(DataFormats.Rtf)
        Else
            ' Backslashes in the path are doubled because a single one starts an RTF control word,
            ' so C:\a\b.rtf must be written as C:\\a\\b.rtf to show as typed.
            rtbDataFromFile.Rtf = VB.Replace("{\rtf1\ansi\deff0\deftab720{\fonttbl{\f0\fswiss MS Sans Serif;}{\f2\fswiss\fprq2 Arial Narrow;}}" & vbCrLf & "\deflang1033\pard\plain\f2\fs32\b File cannot be located:\par \deflang1033\pard\plain\f0\fs32 FILENAME" & vbCrLf & "\par }", "FILENAME", VB.Replace(m_strPathAndFile, "\", "\\"))
        End If

        rtbDataFromFile.ReadOnly = True

        Select Case m_lFormPos
            ' Case 0 treats the field's default, which is no ContentAlignment member, like
            ' TopLeft; Middle and Bottom alignments leave Left as it is.
            Case 0, System.Drawing.ContentAlignment.TopLeft

                Me.Left = 0

            Case System.Drawing.ContentAlignment.TopRight

                ' With a 15360-twip screen and an 8000-twip form, 7360 twips puts the form's right
                ' edge on the screen's, at about 490 pixels.
                Me.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Screen.PrimaryScreen.Bounds.Width) - m_lFormWidth)
            Case System.Drawing.ContentAlignment.TopCenter

                Me.Left = VB6.TwipsToPixelsX((VB6.PixelsToTwipsX(Screen.PrimaryScreen.Bounds.Width) - m_lFormWidth) / 2)
        End Select

        ' Top is centred whatever the alignment: a 768-pixel screen (11520 twips) and a 6000-twip
        ' form give 2760 twips, 184 pixels.
        Me.Top = VB6.TwipsToPixelsY((VB6.PixelsToTwipsY(Screen.PrimaryScreen.Bounds.Height) - m_lFormHeight) / 2)
		
        Me.Width = VB6.TwipsToPixelsX(m_lFormWidth)

        MHideCaret.HideTextBoxCaret(rtbDataFromFile.Handle.ToInt32)

        'this works to stop the richtextbox from scrolling back to the start after initialisation...
        SendKeys.Send("+")

        m_fInitialising = False


        Me.Height = VB6.TwipsToPixelsY(m_lFormHeight)

ExitProc:
        On Error Resume Next
        If lErrNum Then On Error GoTo 0 : MGlobal.DisplayError(Me.Text, lErrNum, strErrSource, strErrDescription, False)

        moMousePtr = Nothing
        Exit Sub

ErrHandler:
        lErrNum = Err.Number
        strErrSource = "FRichTextBox.Form_Load <-- " & Err.Source
        strErrDescription = Err.Description
        Resume ExitProc
	End Sub
	
	
	Private Sub FRichTextBox_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize, PictureBox1.Resize
		On Error GoTo ErrHandler
		
		Dim lErrNum As Integer
		Dim strErrSource As String
		Dim strErrDescription As String

		' The text box stays as wide as the form and 100 pixels shorter, whether the form or
		' PictureBox1 was resized.
		rtbDataFromFile.Size = New System.Drawing.Size(Me.Size.Width, Me.Size.Height - 100)
		
ExitProc:
		On Error Resume Next
        If lErrNum Then On Error GoTo 0 : MGlobal.DisplayError(Me.Text, lErrNum, strErrSource, strErrDescription, False)
		
        Dim moMousePtr As CMousePtr = Nothing
		Exit Sub
		
ErrHandler: 
        lErrNum = Err.Number
		strErrSource = "FRichTextBox.Form_Resize <-- " & Err.Source
		strErrDescription = Err.Description
		Resume ExitProc
	End Sub
End Class
