' Fills an MSFlexGrid from an ADO recordset and keeps a tick state for each row in the grid's
' fixed column 0. A ticked row has the checked picture on a white background, and an unticked row
' has the unchecked picture on a black background. LoadRecordSetIntoGrid reserves column 0 for
' that marker and places the recordset fields in columns 1 onward, which is why the other routines
' read IDs from column 1 and compare text in column 2 by default. TickSelectedItems and
' SelectOrDeselectAll write the marker, and GetFirstSelectedItem and GetSelectedItems read it
' back. Each routine captures an error, prefixes its source with the module and routine name, and
' re-raises it from Exit_Routine.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Text
Module MGridUtils

    ''' <summary>
    ''' Module name that each routine puts in front of Err.Source, so a re-raised error shows the
    ''' chain it passed through, such as "MGridUtils.GetSelectedItems &lt;-- " followed by the inner
    ''' source.
    ''' </summary>
    Private Const mMOD_NAME As String = "MGridUtils"

    ' PARAMETERS: ctlGrid - Grid to fill
    '             oRS - Source recordset
    '             picChecked - Checked picture
    '             fShowHeader - Show field names as header row
    ' RETURNS: True if records were loaded
    Public Function LoadRecordSetIntoGrid(ByRef ctlGrid As AxMSFlexGridLib.AxMSFlexGrid, ByRef oRS As ADODB.Recordset, ByRef picChecked As System.Windows.Forms.PictureBox, Optional ByVal fShowHeader As Boolean = True) As Boolean

        Dim lErrNumber As Integer
        Dim strErrSource As String
        Dim strErrDescription As String
        Dim strData As String
        Dim vRows As Object
        Dim iCol As Short
        Dim iRow As Short

        Const m_SUBROUTINE_NAME As String = "LoadRecordSetIntoGrid"

        On Error GoTo Err_Routine

        LoadRecordSetIntoGrid = False
        ' Setting two rows, then adding and removing row 1, discards any earlier data and leaves
        ' only row 0 and one blank row 1; that blank row is stripped after loading.
        ctlGrid.Rows = 2
        ctlGrid.AddItem("")
        ctlGrid.RemoveItem(1)
        ctlGrid.FixedCols = 1
        ' The grid gets one more column than the recordset has fields: column 0 is the fixed
        ' marker column, and field n lands in column n + 1.
        ctlGrid.Cols = oRS.Fields.Count + 1
        If fShowHeader Then
            ctlGrid.FixedRows = 1
            For iCol = 0 To oRS.Fields.Count - 1
                ' TextArray is indexed as row * Cols + col, so index iCol + 1 is a cell in row 0
                ' and the field names fill the header starting at column 1.
                ctlGrid.set_TextArray(iCol + 1, oRS.Fields(iCol).Name)
                ctlGrid.set_ColAlignment(iCol + 1, 0)
            Next iCol
        End If
        ctlGrid.Redraw = False

        If Not oRS.EOF And Not oRS.BOF Then
            oRS.MoveFirst()
            ' With -1, GetString returns every row from the current position as tab-separated
            ' fields with CrLf after each row, and Null is written as a space; MoveFirst before it
            ' makes sure no rows are skipped.
            strData = oRS.GetString(ADODB.StringFormatEnum.adClipString, -1, vbTab, vbCrLf, " ")
            vRows = Split(strData, vbCrLf)
            ' The text ends with a CrLf, so Split yields one trailing empty element that the loop
            ' stops short of; two records split into three elements, and only elements 0 and 1 are
            ' added.
            For iRow = 0 To UBound(vRows) - 1
                ' The leading space and tab fill column 0 so the fields start in column 1, and
                ' each new row follows the blank row 1, hence row iRow + 2.
                ctlGrid.AddItem(" " & vbTab + vRows(iRow))
                ctlGrid.Row = iRow + 2
                ctlGrid.Col = 0
            Next iRow
            LoadRecordSetIntoGrid = True
        Else
            ctlGrid.Redraw = True
            LoadRecordSetIntoGrid = False
            GoTo Exit_Routine
        End If

        ' Remove empty rows at the top of the grid
        If ctlGrid.Rows > 2 Then
            ' Errors are ignored here so that a refused RemoveItem cannot undo a load that already
            ' succeeded; a loaded row at the top whose first field is empty text is removed as
            ' well.
            On Error Resume Next
            Do While ctlGrid.Rows > 2 AndAlso ctlGrid.get_TextMatrix(1, 1) = ""
                ctlGrid.RemoveItem(1)
            Loop
            Err.Clear()
            On Error GoTo Err_Routine
        End If

        If Not fShowHeader Then
            ' Without a header, row 0 becomes an ordinary, non-fixed row once loading is done.
            ctlGrid.FixedRows = 0
        End If
        ctlGrid.Redraw = True

Exit_Routine:

        On Error Resume Next
        ' Redraw is turned back on here as well, so the grid repaints even when an error skipped
        ' the normal path.
        ctlGrid.Redraw = True
        If lErrNumber <> 0 Then
            On Error GoTo 0
            ' The captured error is raised only after cleanup, and On Error GoTo 0 sends it to the
            ' caller instead of back into this handler.
            Err.Raise(lErrNumber, strErrSource, strErrDescription)
        End If
        Exit Function

Err_Routine:

        lErrNumber = Err.Number
        ' The source is extended rather than replaced, so the inner source stays after the arrow.
        strErrSource = mMOD_NAME & "." & m_SUBROUTINE_NAME & " <-- " & Err.Source
        strErrDescription = Err.Description
        Resume Exit_Routine

    End Function

    ' PARAMETERS: oMSFlexGrid - Grid to size
    ' RETURNS: Width value
    Public Function SetGridColumnWidth(ByRef oMSFlexGrid As AxMSFlexGridLib.AxMSFlexGrid) As Integer

        Dim lTotalWidth As Integer
        Dim lErrNumber As Integer
        Dim strErrSource As String
        Dim strErrDescription As String
        Dim lRow As Integer
        Dim lCol As Integer
        Dim lMaxWidth As Integer
        Dim strText As String
        Dim lWidth As Integer

        Const m_SUBROUTINE_NAME As String = "SetGridColumnWidth"

        On Error GoTo Err_Routine

        With oMSFlexGrid
            ' Each column is sized to its widest cell across all rows, header included; a column
            ' whose header reads exactly "ID" keeps width 0 and so is hidden.
            For lCol = 0 To .Cols - 1
                lMaxWidth = 0
                If .get_TextMatrix(0, lCol) <> "ID" Then
                    For lRow = 0 To oMSFlexGrid.Rows - 1
                        strText = .get_TextMatrix(lRow, lCol)
                        ' Text is measured in pixels with the grid's own font and converted to
                        ' twips, the unit that ColWidth takes.
                        lWidth = VB6.PixelsToTwipsX(TextRenderer.MeasureText(strText, oMSFlexGrid.Font).Width)
                        If lWidth > lMaxWidth Then
                            lMaxWidth = lWidth
                        End If
                    Next lRow
                    ' Adds 200 twips of padding; at 15 twips per pixel, a widest text of 60 pixels
                    ' gives 900 + 200 = 1100.
                    lMaxWidth = lMaxWidth + 200
                End If
                oMSFlexGrid.set_ColWidth(lCol, lMaxWidth)
                lTotalWidth = lTotalWidth + lMaxWidth
            Next lCol
        End With

        SetGridColumnWidth = 1000

Exit_Routine:

        On Error Resume Next
        If lErrNumber <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNumber, strErrSource, strErrDescription)
        End If
        Exit Function

Err_Routine:

        lErrNumber = Err.Number
        strErrSource = mMOD_NAME & "." & m_SUBROUTINE_NAME & " <-- " & Err.Source
        strErrDescription = Err.Description
        Resume Exit_Routine

    End Function

    ' PARAMETERS: oMSFlexGrid - Grid to scan
    '             oSelectedPic - Selected picture
    ' RETURNS: First selected row or 0
    Public Function GetFirstSelectedItem(ByRef oMSFlexGrid As AxMSFlexGridLib.AxMSFlexGrid, ByRef oSelectedPic As System.Windows.Forms.PictureBox) As Integer

        Dim lErrNumber As Integer
        Dim strErrSource As String
        Dim strErrDescription As String
        Dim lRow As Integer

        Const m_SUBROUTINE_NAME As String = "GetFirstSelectedItem"

        On Error GoTo Err_Routine

        With oMSFlexGrid
            .Redraw = False
            ' Scanning starts at row 1 to skip the header; the first row whose column-0 picture is
            ' the selected image, or whose column-0 background is white, is returned, and 0 comes
            ' back when none matches because the result is never set.
            For lRow = 1 To .Rows - 1
                .Row = lRow
                .Col = 0
                If .CellPicture.Equals(oSelectedPic.Image) Or .CellBackColor = Color.White Then
                    GetFirstSelectedItem = lRow
                    ' Redraw is restored before the early exit because Exit_Routine does not
                    ' restore it.
                    .Redraw = True
                    GoTo Exit_Routine
                End If
            Next lRow
            .Redraw = True
        End With

Exit_Routine:

        On Error Resume Next
        If lErrNumber <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNumber, strErrSource, strErrDescription)
        End If
        Exit Function

Err_Routine:

        lErrNumber = Err.Number
        strErrSource = mMOD_NAME & "." & m_SUBROUTINE_NAME & " <-- " & Err.Source
        strErrDescription = Err.Description
        Resume Exit_Routine

    End Function

    ' PARAMETERS: oMSFlexGrid - Grid to scan
    '             oSelectedPic - Selected picture
    '             strDelim - Delimiter
    '             fReturnIDs - Return IDs instead of row numbers
    ' RETURNS: Delimited list of items
    Public Function GetSelectedItems(ByRef oMSFlexGrid As AxMSFlexGridLib.AxMSFlexGrid, ByRef oSelectedPic As System.Windows.Forms.PictureBox, Optional ByVal strDelim As String = "|", Optional ByVal fReturnIDs As Boolean = False) As String

        Dim strItems As String
        Dim lErrNumber As Integer
        Dim strErrSource As String
        Dim strErrDescription As String
        Dim lSavedRow As Integer
        Dim lSavedCol As Integer
        Dim lRow As Integer

        Const m_SUBROUTINE_NAME As String = "GetSelectedItems"

        On Error GoTo Err_Routine

        With oMSFlexGrid
            .Redraw = False
            ' Row and Col are saved because the scan moves the current cell, and they are put back
            ' afterwards.
            lSavedRow = .Row
            lSavedCol = .Col
            For lRow = 1 To .Rows - 1
                .Row = lRow
                .Col = 0
                ' OrElse tests for a missing picture first, so Equals is never called on Nothing.
                If IsNothing(.CellPicture) OrElse Not .CellPicture.Equals(oSelectedPic.Image) Then
                    ' Rows without the selected picture are not included.
                ElseIf fReturnIDs Then
                    ' Column 1 holds the first recordset field as LoadRecordSetIntoGrid places it.
                    strItems = strItems & .get_TextMatrix(lRow, 1) & strDelim
                Else
                    strItems = strItems & CStr(lRow) & strDelim
                End If
            Next lRow
            .Row = lSavedRow
            .Col = lSavedCol
            .Redraw = True
        End With

        If Len(strItems) > 0 Then
            ' Drops the delimiter after the last item, so rows 2 and 5 with "|" turn "2|5|" into
            ' "2|5"; with no ticked rows, strItems was never assigned and is returned as it
            ' stands.
            strItems = Left(strItems, Len(strItems) - Len(strDelim))
        End If
        GetSelectedItems = strItems

Exit_Routine:

        On Error Resume Next
        If lErrNumber <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNumber, strErrSource, strErrDescription)
        End If
        Exit Function

Err_Routine:

        lErrNumber = Err.Number
        strErrSource = mMOD_NAME & "." & m_SUBROUTINE_NAME & " <-- " & Err.Source
        strErrDescription = Err.Description
        Resume Exit_Routine

    End Function

    ' PARAMETERS: strSelectedItems - Line-delimited items or "(ALL)"
    '             oMSFlexGrid - Grid to update
    '             picChecked - Checked picture
    '             picUnchecked - Unchecked picture
    '             enuGridViewType - Single or multi select
    '             lColToCompare - Column to compare with the items
    ' RETURNS: Selected row in single select mode, otherwise 0
    Public Function TickSelectedItems(ByVal strSelectedItems As String, ByRef oMSFlexGrid As AxMSFlexGridLib.AxMSFlexGrid, ByRef picChecked As System.Windows.Forms.PictureBox, ByRef picUnchecked As System.Windows.Forms.PictureBox, Optional ByRef enuGridViewType As MGlobal.enuViewType = MGlobal.enuViewType.enuMultiSelect, Optional ByRef lColToCompare As Integer = 2) As Integer

        Dim lSelectedRow As Integer
        Dim lErrNumber As Integer
        Dim strErrSource As String
        Dim strErrDescription As String
        Dim lRow As Integer
        Dim strItems As String
        Dim fTick As Boolean
        Dim fAll As Boolean
        Dim lTempRow As Integer

        Const m_SUBROUTINE_NAME As String = "TickSelectedItems"

        On Error GoTo Err_Routine

        TickSelectedItems = 0
        ' Only the exact text "(ALL)" ticks every row; any other text is matched item by item.
        fAll = (strSelectedItems = "(ALL)")
        ' Wrapping the text in LFs and turning each CR into LF puts a LF on both sides of every
        ' item: "A", CrLf, "B" becomes LF A LF LF B LF, and collapsing doubled LFs leaves LF A LF
        ' B LF.
        strItems = vbLf & strSelectedItems & vbLf
        strItems = Replace(strItems, vbCr, vbLf)
        strItems = Replace(strItems, vbLf & vbLf, vbLf)

        With oMSFlexGrid
            .Redraw = False
            .Col = 0
            For lRow = 1 To .Rows - 1
                .Row = lRow
                fTick = fAll
                ' Searching for the cell text between two LFs matches whole items only, ignoring
                ' case, so a cell "AB" does not match an item "ABC".
                If InStr(1, strItems, vbLf & .get_TextMatrix(lRow, lColToCompare) & vbLf, CompareMethod.Text) > 0 Then
                    fTick = True
                End If
                If fTick Then
                    ' The picture and the background are set together because GetFirstSelectedItem
                    ' and GetSelectedItems test them.
                    .CellPicture = picChecked.Image
                    .CellBackColor = Color.White
                Else
                    .CellPicture = picUnchecked.Image
                    .CellBackColor = Color.Black
                End If
                ' In single-select mode, a later match unticks the picture and background of the
                ' earlier row, so the last matching row is returned.
                If fTick And enuGridViewType = MGlobal.enuViewType.enuSingleSelect Then
                    If Not (.Row = lSelectedRow) And lSelectedRow > 0 Then
                        lTempRow = .Row
                        ' The current row moves to the earlier match to untick it and is not moved
                        ' back, since the next pass sets .Row again.
                        .Row = lSelectedRow
                        .CellPicture = picUnchecked.Image
                        .CellBackColor = Color.Black
                        lSelectedRow = lTempRow
                    Else
                        lSelectedRow = .Row
                    End If
                End If
            Next lRow
            .Row = 1
            .Redraw = True
        End With

        ' Multi-select mode returns 0; single-select mode returns the last matching row, or 0 if
        ' no row matched.
        If enuGridViewType = MGlobal.enuViewType.enuSingleSelect Then
            TickSelectedItems = lSelectedRow
        End If

Exit_Routine:

        On Error Resume Next
        If lErrNumber <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNumber, strErrSource, strErrDescription)
        End If
        Exit Function

Err_Routine:

        lErrNumber = Err.Number
        strErrSource = mMOD_NAME & "." & m_SUBROUTINE_NAME & " <-- " & Err.Source
        strErrDescription = Err.Description
        Resume Exit_Routine

    End Function

    ' PARAMETERS: fSelectAll - Select or deselect
    '             oMSFlexGrid - Grid to update
    '             picChecked - Checked picture
    '             picUnchecked - Unchecked picture
    ' RETURNS: None
    Public Sub SelectOrDeselectAll(ByVal fSelectAll As Boolean, ByRef oMSFlexGrid As AxMSFlexGridLib.AxMSFlexGrid, ByRef picChecked As System.Windows.Forms.PictureBox, ByRef picUnchecked As System.Windows.Forms.PictureBox)

        Dim lErrNumber As Integer
        Dim strErrSource As String
        Dim strErrDescription As String
        Dim lRow As Integer

        Const m_SUBROUTINE_NAME As String = "SelectOrDeselectAll"

        On Error GoTo Err_Routine

        With oMSFlexGrid
            .Redraw = False
            ' Header row 0 is left as it is.
            For lRow = 1 To .Rows - 1
                .Row = lRow
                .Col = 0
                ' The picture and the background colour change together, matching TickSelectedItems.
                .CellPicture = IIf(fSelectAll, picChecked.Image, picUnchecked.Image)
                .CellBackColor = IIf(fSelectAll, Color.White, Color.Black)
            Next lRow
            .Redraw = True
        End With

Exit_Routine:

        On Error Resume Next
        If lErrNumber <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNumber, strErrSource, strErrDescription)
        End If
        Exit Sub

Err_Routine:

        lErrNumber = Err.Number
        strErrSource = mMOD_NAME & "." & m_SUBROUTINE_NAME & " <-- " & Err.Source
        strErrDescription = Err.Description
        Resume Exit_Routine

    End Sub

End Module
