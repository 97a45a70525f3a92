' Stands in for the OLEPRO32 function OleTranslateColor.
Public Module OlePro32

    Private Const E_INVALIDARG As Integer = &H80070057

    ''' <summary>The system colours by their Windows COLOR_ index (25 is unused).</summary>
    Private ReadOnly m_astrSystemColours() As String = {"ScrollBar", "Desktop", "ActiveCaption", "InactiveCaption", "Menu", "Window", "WindowFrame", "MenuText", "WindowText", "ActiveCaptionText", "ActiveBorder", "InactiveBorder", "AppWorkspace", "Highlight", "HighlightText", "Control", "ControlDark", "GrayText", "ControlText", "InactiveCaptionText", "ControlLightLight", "ControlDarkDark", "ControlLight", "InfoText", "Info", "", "HotTrack", "GradientActiveCaption", "GradientInactiveCaption", "MenuHighlight", "MenuBar"}

    ''' <summary>
    ''' Puts the RGB value (red in the low byte) of an OLE colour into pccolorref: a system colour
    ''' (&amp;H800000nn) is looked up, an RGB colour (high byte 0, or 2 for palette-relative) is
    ''' taken as it is. Returns 0, or E_INVALIDARG for other colours, which need a palette.
    ''' </summary>
    Public Function OleTranslateColor(ByVal OLE_COLOR As Integer, ByVal HPALETTE As Integer, ByRef pccolorref As Integer) As Integer
        Select Case (OLE_COLOR >> 24) And &HFF
            Case &H80
                Dim lIndex As Integer = OLE_COLOR And &HFFFFFF
                If lIndex > 30 OrElse lIndex = 25 Then Return E_INVALIDARG
                pccolorref = ColorTranslator.ToWin32(Color.FromName(m_astrSystemColours(lIndex)))
            Case 0, 2
                pccolorref = OLE_COLOR And &HFFFFFF
            Case Else
                Return E_INVALIDARG
        End Select
        OleTranslateColor = 0
    End Function
End Module
