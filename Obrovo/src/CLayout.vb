' Resizes and moves a form's controls according to layout letters stored in each control's Tag.
' SetLayout records the form's current size in twips as both the minimum size and the scaling
' reference, parses each Tag into style flags, and has AddControl cache each styled control's
' indents and size. RedrawLayout then walks that cache and recomputes positions and sizes from the
' form's current size. SetLayout must run before RedrawLayout, because the cache collection is
' created only there. Each routine traps errors, prefixes its own name to the error source and
' raises the error again.
Option Strict Off
Option Explicit On

Friend Class CLayout
	' ************************************************************
	'  CLayout
	' ************************************************************

	' ************************************************************
	' Constants/enums/UDTs
	' ************************************************************

	' General
	Private Const mMOD_NAME As String = "CLayout"

	' Layout types
	Public Enum enLayoutStyle
		''' <summary>
		''' Bit flags: the low four bits select edge anchoring and the high four select proportional
		''' scaling. Composite values are unions, so lsHorizontal is Left or Right, lsVertical is
		''' Top or Bottom, and lsFull sets all four anchors.
		''' </summary>
		lsNone = &H0 ' nothing
		lsLeft = &H1 ' Left H indent
		lsRight = &H2 ' Right H indent
		lsHorizontal = &H3 ' H stretch
		lsTop = &H4 ' Top V indent
		lsBottom = &H8 ' Bottom V indent
		lsVertical = &HC ' V stretch
		lsFull = &HF ' Stretch
		lsXProp = &H10 ' Proportional indent positions
		lsYProp = &H20 ' Proportional indent positions
		lsWProp = &H40 ' Proportional width
		lsDProp = &H80 'Proportional Height
	End Enum

	' ************************************************************
	' Module variables
	' ************************************************************

	Private m_Controls As Microsoft.VisualBasic.Collection

	''' <summary>
	''' Form size in twips captured by SetLayout; RedrawLayout uses it as a floor for the new size
	''' and as the divisor for proportional scaling.
	''' </summary>
	Private m_minWidth As Integer
	Private m_minHeight As Integer

	' ************************************************************
	' Class implementation
	' ************************************************************

	' --------------------------------------------------
	' PUBLIC/PRIVATE/FRIEND/MODULE SCOPE ROUTINES
	' --------------------------------------------------

	Private Sub AddControl(ByVal oCtrl As System.Windows.Forms.Control, ByVal oLayout As enLayoutStyle)
		Dim lErrNum As Integer, sErrSource, sErrDesc As String
		Dim oNewControl As CControl

		' Init variables
		oNewControl = New CControl

		' Indents are measured against the outer size of the containing form, and RedrawLayout
		' compares them against that same form size.
		On Error GoTo ErrorHandler

		' Set the element
		oNewControl.Style = oLayout
		oNewControl.Ctrl = oCtrl
		With oCtrl
			oNewControl.LeftIndent = Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsX(.Left)
			oNewControl.TopIndent = Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsY(.Top)
			' Example at 15 twips per pixel, with a form 400 px wide and a control at Left 20 and
			' Width 100: 6000 - (300 + 1500) = 4200 twips, which is 280 px of gap to the right.
			oNewControl.RightIndent = Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsX(.FindForm.Width) - (Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsX(.Width) + Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsX(.Left))
			oNewControl.BottomIndent = Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsY(.FindForm.Height) - (Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsY(.Height) + Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsY(.Top))
			oNewControl.Width = Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsX(.Width)
			oNewControl.Height = Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsY(.Height)
		End With

		' Add the element to the collection
		m_Controls.Add(oNewControl)

' Shared exit path: when a trapped error was recorded, it is raised again with the routine name
' prepended to its source, so callers see the chain of routines.
ExitHandler:
		On Error Resume Next
		If lErrNum <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNum, sErrSource, sErrDesc)
		End If
		Exit Sub

ErrorHandler:
		lErrNum = Err.Number
		sErrSource = "CLayout.AddControl <-- " & Err.Source
		sErrDesc = Err.Description
		Resume ExitHandler
	End Sub

	''' <summary>
	''' Clamps a twip value at zero so that stretched sizes and right or bottom anchored positions
	''' cannot go negative; for example -300 gives 0.
	''' </summary>
	Private Function NotNeg(ByVal X As Integer) As Integer
		' No negative value
		Dim lErrNum As Integer, sErrSource, sErrDesc As String

		On Error GoTo ErrorHandler
		NotNeg = Microsoft.VisualBasic.IIf(X < 0, 0, X)

ExitHandler:
		On Error Resume Next
		If lErrNum <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNum, sErrSource, sErrDesc)
		End If
		Exit Function

ErrorHandler:
		lErrNum = Err.Number
		sErrSource = "CLayout.NotNeg <-- " & Err.Source
		sErrDesc = Err.Description
		Resume ExitHandler
	End Function

	''' <summary>
	''' Letters are ORed together, so "LT" gives 5. Unmatched characters, including lowercase
	''' letters, are ignored. "N" discards everything collected so far, but later letters still add,
	''' so "LNR" gives lsRight. An empty or missing Tag gives lsNone.
	''' </summary>
	Private Function GetLayoutStyle(ByVal strStyle As String) As enLayoutStyle
		' Get the layout style of a string
		' The Style defined by the characters
		' N   : Nothing          F : Full
		' L   : Left             H : Horizontal
		' R   : Right            T : Top
		' B   : Bottom           V : Vertical
		' X,Y : Proportionals    D : Proportional Height
		' W   : Proportional Width
		Dim lErrNum As Integer, sErrSource, sErrDesc As String
		Dim nStyle As enLayoutStyle
		Dim i As Short
		Dim strValue As String

		On Error GoTo ErrorHandler

		' Init variables
		nStyle = enLayoutStyle.lsNone

		' Get the style
		For i = 1 To Len(strStyle)
			strValue = Mid(strStyle, i, 1)
			Select Case strValue
				Case "L"
					nStyle = nStyle Or enLayoutStyle.lsLeft
				Case "R"
					nStyle = nStyle Or enLayoutStyle.lsRight
				Case "T"
					nStyle = nStyle Or enLayoutStyle.lsTop
				Case "B"
					nStyle = nStyle Or enLayoutStyle.lsBottom
				Case "V"
					nStyle = nStyle Or enLayoutStyle.lsVertical
				Case "H"
					nStyle = nStyle Or enLayoutStyle.lsHorizontal
				Case "F"
					nStyle = nStyle Or enLayoutStyle.lsFull
				Case "X"
					nStyle = nStyle Or enLayoutStyle.lsXProp
				Case "Y"
					nStyle = nStyle Or enLayoutStyle.lsYProp
				Case "W"
					nStyle = nStyle Or enLayoutStyle.lsWProp
				Case "D"
					nStyle = nStyle Or enLayoutStyle.lsDProp
				Case "N"
					nStyle = enLayoutStyle.lsNone
			End Select
		Next i

		' Return
		GetLayoutStyle = nStyle

ExitHandler:
		On Error Resume Next
		If lErrNum <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNum, sErrSource, sErrDesc)
		End If
		Exit Function

ErrorHandler:
		lErrNum = Err.Number
		sErrSource = "CLayout.GetLayoutStyle <-- " & Err.Source
		sErrDesc = Err.Description
		Resume ExitHandler
	End Function

	''' <summary>
	''' The new form size is read once, for the first cached control, and reused for the rest. It is
	''' raised to the recorded minimum, so controls never shrink below the layout captured by
	''' SetLayout.
	''' </summary>
	Public Sub RedrawLayout()
		' Perform Resize on the form
		Dim lNewWidth, lNewHeight As Integer
		Dim lErrNum As Integer, sErrSource, sErrDesc As String
		Dim oControl As CControl

		On Error GoTo ErrorHandler

		' Loop on all elements
		For Each oControl In m_Controls
			' Get the New Height and width
			With oControl
				' A zero value marks the size as not yet read. The size comes from the first
				' control's form and is assumed to hold for every cached control.
				If lNewWidth = 0 Then
					lNewWidth = Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsX(.Ctrl.FindForm.Width)
					' Security
					If lNewWidth < m_minWidth Then lNewWidth = m_minWidth
				End If
				If lNewHeight = 0 Then
					lNewHeight = Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsY(.Ctrl.FindForm.Height)
					' Security
					If lNewHeight < m_minHeight Then lNewHeight = m_minHeight
				End If

				' Horizontal Size
				If (.Style And enLayoutStyle.lsLeft) = enLayoutStyle.lsLeft Then
					' Left Fixed
					.Ctrl.Left = Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsX(.LeftIndent)
				ElseIf (.Style And enLayoutStyle.lsXProp) = enLayoutStyle.lsXProp Then
					' Left Proportional
					.Ctrl.Left = Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsX(.LeftIndent * lNewWidth / m_minWidth)
				End If
				' Because lsHorizontal includes the Left bit, a stretched control always keeps its
				' left indent. Example: with the form grown from 6000 to 7500 twips, LeftIndent
				' 1500 and RightIndent 4200, the width becomes 1800 twips.
				If (.Style And enLayoutStyle.lsHorizontal) = enLayoutStyle.lsHorizontal Then
					' Horizontal Stretch
					.Ctrl.Width = Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsX(NotNeg(lNewWidth - .RightIndent - .LeftIndent))
				Else
					' This branch is reached only without both Left and Right set. Width scaling
					' runs before right anchoring, because the right-anchored position is computed
					' from the control's current width.
					If (.Style And enLayoutStyle.lsWProp) = enLayoutStyle.lsWProp Then
						' Width Proportional
						.Ctrl.Width = Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsX(.Width * lNewWidth / m_minWidth)
					End If
					' Here Right implies that Left is unset, so the right gap is kept by moving
					' the control. This overrides any proportional Left set just above.
					If (.Style And enLayoutStyle.lsRight) = enLayoutStyle.lsRight Then
						' Right Fixed
						.Ctrl.Left = Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsX(NotNeg(lNewWidth - .RightIndent - Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsX(.Ctrl.Width)))
					End If
				End If

				' Vertical Size
				If (.Style And enLayoutStyle.lsTop) = enLayoutStyle.lsTop Then
					' Top Fixed
					.Ctrl.Top = Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsY(.TopIndent)
				ElseIf (.Style And enLayoutStyle.lsYProp) = enLayoutStyle.lsYProp Then
					' Top Proportional
					.Ctrl.Top = Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsY(.TopIndent * lNewHeight / m_minHeight)
				End If
				' Mirrors the horizontal logic: Top wins over Y, V keeps both indents, and D
				' scaling runs before bottom anchoring.
				If (.Style And enLayoutStyle.lsVertical) = enLayoutStyle.lsVertical Then
					' Vertical Stretch
					.Ctrl.Height = Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsY(NotNeg(lNewHeight - .BottomIndent - .TopIndent))
				Else
					If (.Style And enLayoutStyle.lsDProp) = enLayoutStyle.lsDProp Then
						' Height Proportional
						.Ctrl.Height = Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsY(.Height * lNewHeight / m_minHeight)
					End If
					If (.Style And enLayoutStyle.lsBottom) = enLayoutStyle.lsBottom Then
						' Bottom Fixed
						.Ctrl.Top = Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsY(NotNeg(lNewHeight - .BottomIndent - Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsY(.Ctrl.Height)))
					End If
				End If
			End With

		Next oControl

ExitHandler:
		On Error Resume Next
		If lErrNum <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNum, sErrSource, sErrDesc)
		End If
		Exit Sub

ErrorHandler:
		lErrNum = Err.Number
		sErrSource = "CLayout.RedrawLayout <-- " & Err.Source
		sErrDesc = Err.Description
		Resume ExitHandler
	End Sub

	''' <summary>
	''' Captures the form's current size as the reference and minimum, then rebuilds the cache from
	''' the form's top-level Controls collection.
	''' </summary>
	Public Sub SetLayout(ByRef oForm As System.Windows.Forms.Form)
		' Set the layout options
		' On all the controls on the form

		Dim lErrNum As Integer, sErrSource, sErrDesc As String
		Dim oControl As System.Windows.Forms.Control
		Dim oLayoutStyle As enLayoutStyle
		On Error GoTo ErrorHandler

		' Retain minimum width
		m_minWidth = Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsX(oForm.Width)
		' Calling this again after a resize would make the new size the reference and replace all
		' cached indents.
		m_minHeight = Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsY(oForm.Height)

		' Reset Layout Cache
		m_Controls = New Microsoft.VisualBasic.Collection

		' Loop on all elements
		For Each oControl In oForm.Controls
			' Get the Layout Style
			oLayoutStyle = GetLayoutStyle(oControl.Tag)
			' A nonzero style converts to True, so controls whose Tag yields lsNone are not cached
			' and are never moved by RedrawLayout.
			If CInt(oLayoutStyle) Then
				' The Tag is parsed again here, giving the same style as oLayoutStyle.
				AddControl(oControl, GetLayoutStyle(oControl.Tag))
			End If
		Next oControl

ExitHandler:
		On Error Resume Next
		If lErrNum <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNum, sErrSource, sErrDesc)
		End If
		Exit Sub

ErrorHandler:
		lErrNum = Err.Number
		sErrSource = "CLayout.SetLayout <-- " & Err.Source
		sErrDesc = Err.Description
		Resume ExitHandler
	End Sub
End Class
