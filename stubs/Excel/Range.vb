' Stands in for Microsoft.Office.Interop.Excel.Range, Characters and Font: a block of cells of a
' sheet, with the value, formula, selection, cut and insert, and row-delete members.

''' <summary>A block of cells from (Row1, Col1) to (Row2, Col2) of a sheet.</summary>
Public Class Range
    Friend ReadOnly Sheet As Worksheet
    Friend ReadOnly Row1, Col1, Row2, Col2 As Integer

    Friend Sub New(ByVal oSheet As Worksheet, ByVal lRow1 As Integer, ByVal lCol1 As Integer, ByVal lRow2 As Integer, ByVal lCol2 As Integer)
        Sheet = oSheet
        Row1 = lRow1 : Col1 = lCol1 : Row2 = lRow2 : Col2 = lCol2
    End Sub

    ''' <summary>The cell at a row and column counted from this range's top-left cell.</summary>
    Default Public ReadOnly Property Item(ByVal RowIndex As Object, ByVal ColumnIndex As Object) As Range
        Get
            Dim lRow As Integer = Row1 + CInt(RowIndex) - 1
            Dim lCol As Integer = Col1 + CInt(ColumnIndex) - 1
            Return New Range(Sheet, lRow, lCol, lRow, lCol)
        End Get
    End Property

    Public ReadOnly Property Cells As Range
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property EntireRow As Range
        Get
            Return New Range(Sheet, Row1, 1, Row2, Worksheet.MAX_COLS)
        End Get
    End Property

    Public ReadOnly Property EntireColumn As Range
        Get
            Return New Range(Sheet, 1, Col1, Worksheet.MAX_ROWS, Col2)
        End Get
    End Property

    ''' <summary>The block of RowSize rows and ColumnSize columns starting at this range's top-left cell.</summary>
    Public ReadOnly Property Resize(ByVal RowSize As Object, ByVal ColumnSize As Object) As Range
        Get
            Return New Range(Sheet, Row1, Col1, Row1 + CInt(RowSize) - 1, Col1 + CInt(ColumnSize) - 1)
        End Get
    End Property

    ''' <summary>
    ''' The value of the top-left cell. Setting a 2-D array fills the range from the array's
    ''' top-left element; setting one value fills every cell.
    ''' </summary>
    Public Property Value As Object
        Get
            Return Sheet.CellValue(Row1, Col1)
        End Get
        Set(ByVal oValue As Object)
            If TypeOf oValue Is Array AndAlso CType(oValue, Array).Rank = 2 Then
                Dim a As Array = CType(oValue, Array)
                Dim lRows As Integer = Math.Min(Row2 - Row1 + 1, a.GetLength(0))
                Dim lCols As Integer = Math.Min(Col2 - Col1 + 1, a.GetLength(1))
                For r As Integer = 0 To lRows - 1
                    For c As Integer = 0 To lCols - 1
                        Sheet.SetContent(Row1 + r, Col1 + c, a.GetValue(a.GetLowerBound(0) + r, a.GetLowerBound(1) + c))
                    Next
                Next
            Else
                For r As Integer = Row1 To Row2
                    For c As Integer = Col1 To Col2
                        Sheet.SetContent(r, c, oValue)
                    Next
                Next
            End If
        End Set
    End Property

    ''' <summary>The formula of the top-left cell in R1C1 notation, or its value as text; text beginning with "=" is set as a formula.</summary>
    Public Property FormulaR1C1 As Object
        Get
            Dim o As Object = Sheet.GetContent(Row1, Col1)
            If o Is Nothing Then Return ""
            If TypeOf o Is Double Then Return CDbl(o).ToString("R", CultureInfo.InvariantCulture)
            Return CStr(o)
        End Get
        Set(ByVal oValue As Object)
            Value = oValue
        End Set
    End Property

    ''' <summary>Part of the text of the cell; its font is not kept.</summary>
    Public ReadOnly Property Characters(Optional ByVal Start As Object = Nothing, Optional ByVal Length As Object = Nothing) As Characters
        Get
            Return New Characters
        End Get
    End Property

    ''' <summary>Column widths are not kept; this is the standard width.</summary>
    Public Property ColumnWidth As Object = 8.43

    ''' <summary>Sizes the columns to their contents; widths are not kept.</summary>
    Public Sub AutoFit()
    End Sub

    Public Sub [Select]()
        Sheet.Selection = Me
    End Sub

    ''' <summary>Copies the range for PasteSpecial.</summary>
    Public Sub Copy()
        Sheet.Parent.Application.CutRange = Nothing
    End Sub

    ''' <summary>Pastes the formats of the copied range; formats are not kept, so the cells stay as they are.</summary>
    Public Sub PasteSpecial(Optional ByVal Paste As XlPasteType = XlPasteType.xlPasteFormats, Optional ByVal Operation As Object = Nothing, Optional ByVal SkipBlanks As Object = Nothing, Optional ByVal Transpose As Object = Nothing)
    End Sub

    ''' <summary>Marks the range to be moved by the next Insert.</summary>
    Public Sub Cut()
        Sheet.Parent.Application.CutRange = Me
    End Sub

    ''' <summary>
    ''' After a Cut, moves the cut cells to this range's top row: the cells below the cut close up and
    ''' the cells from the destination down move down to make room, in the cut's columns. Without a
    ''' Cut, inserts empty cells there and moves the cells below down.
    ''' </summary>
    Public Sub Insert(Optional ByVal Shift As Object = Nothing, Optional ByVal CopyOrigin As Object = Nothing)
        Dim oCut As Range = Sheet.Parent.Application.CutRange
        If oCut Is Nothing OrElse oCut.Sheet IsNot Sheet Then
            Sheet.ShiftRows(Row1, Row2 - Row1 + 1, Col1, Col2)
            Exit Sub
        End If
        Sheet.Parent.Application.CutRange = Nothing
        Dim lHeight As Integer = oCut.Row2 - oCut.Row1 + 1
        Dim oBlock As Dictionary(Of Long, Object) = Sheet.TakeBlock(oCut.Row1, oCut.Row2, oCut.Col1, oCut.Col2)
        Sheet.ShiftRows(oCut.Row2 + 1, -lHeight, oCut.Col1, oCut.Col2)
        Dim lDest As Integer = If(Row1 > oCut.Row2, Row1 - lHeight, Math.Min(Row1, oCut.Row1))
        Sheet.ShiftRows(lDest, lHeight, oCut.Col1, oCut.Col2)
        For Each kv As KeyValuePair(Of Long, Object) In oBlock
            Sheet.Contents(Worksheet.Key(lDest + CInt(kv.Key \ 1024), CInt(kv.Key Mod 1024))) = kv.Value
        Next
    End Sub

    ''' <summary>Removes the cells of the range and moves the cells below up.</summary>
    Public Sub Delete(Optional ByVal Shift As Object = Nothing)
        Sheet.TakeBlock(Row1, Row2, Col1, Col2)
        Sheet.ShiftRows(Row2 + 1, -(Row2 - Row1 + 1), Col1, Col2)
    End Sub
End Class

''' <summary>A run of characters in a cell.</summary>
Public Class Characters
    Public ReadOnly Property Font As New Font
End Class

''' <summary>A font; not kept.</summary>
Public Class Font
    Public Property FontStyle As Object = "Regular"
End Class
