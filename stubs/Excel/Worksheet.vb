' Stands in for Microsoft.Office.Interop.Excel.Worksheet, PageSetup, VPageBreaks and VPageBreak:
' a sheet of cells that hold values or R1C1 formulas, with the row moves and the SUM arithmetic
' of Excel.

''' <summary>A sheet of a workbook.</summary>
Public Class Worksheet
    Friend Const MAX_ROWS As Integer = 65536
    Friend Const MAX_COLS As Integer = 256

    Friend ReadOnly Parent As Workbook
    ''' <summary>Cell contents by Key(row, column): Double, String, Boolean or Date values, or formula text beginning with "=".</summary>
    Friend ReadOnly Contents As New Dictionary(Of Long, Object)
    Friend Selection As Range

    Private ReadOnly m_oPageSetup As New PageSetup
    Private ReadOnly m_oVPageBreaks As New VPageBreaks

    Friend Sub New(ByVal oBook As Workbook, ByVal strName As String)
        Parent = oBook
        Name = strName
        Selection = New Range(Me, 1, 1, 1, 1)
    End Sub

    Public Property Name As String

    ''' <summary>Makes this the active sheet of the application.</summary>
    Public Sub Activate()
        Parent.ActiveSheet = Me
        Parent.Application.ActiveWorkbook = Parent
    End Sub

    Public ReadOnly Property Cells As Range
        Get
            Return New Range(Me, 1, 1, MAX_ROWS, MAX_COLS)
        End Get
    End Property

    ''' <summary>A range by A1 address ("A4", "8:8", "A1:C3") or by two corner ranges.</summary>
    Public ReadOnly Property Range(ByVal Cell1 As Object, Optional ByVal Cell2 As Object = Nothing) As Range
        Get
            Dim o1 As Range = If(TypeOf Cell1 Is Range, CType(Cell1, Range), ParseA1(CStr(Cell1)))
            If Cell2 Is Nothing Then Return o1
            Dim o2 As Range = If(TypeOf Cell2 Is Range, CType(Cell2, Range), ParseA1(CStr(Cell2)))
            Return New Range(Me, Math.Min(o1.Row1, o2.Row1), Math.Min(o1.Col1, o2.Col1), Math.Max(o1.Row2, o2.Row2), Math.Max(o1.Col2, o2.Col2))
        End Get
    End Property

    ''' <summary>Whole rows: all of them, or the row Index.</summary>
    Public ReadOnly Property Rows(Optional ByVal Index As Object = Nothing) As Range
        Get
            If Index Is Nothing Then Return Cells
            Return New Range(Me, CInt(Index), 1, CInt(Index), MAX_COLS)
        End Get
    End Property

    ''' <summary>Whole columns: all of them, or the column Index.</summary>
    Public ReadOnly Property Columns(Optional ByVal Index As Object = Nothing) As Range
        Get
            If Index Is Nothing Then Return Cells
            Return New Range(Me, 1, CInt(Index), MAX_ROWS, CInt(Index))
        End Get
    End Property

    Public ReadOnly Property PageSetup As PageSetup
        Get
            Return m_oPageSetup
        End Get
    End Property

    Public ReadOnly Property VPageBreaks As VPageBreaks
        Get
            Return m_oVPageBreaks
        End Get
    End Property

    Friend Shared Function Key(ByVal lRow As Integer, ByVal lCol As Integer) As Long
        Return CLng(lRow) * 1024 + lCol
    End Function

    Friend Function GetContent(ByVal lRow As Integer, ByVal lCol As Integer) As Object
        Dim o As Object = Nothing
        Contents.TryGetValue(Key(lRow, lCol), o)
        Return o
    End Function

    ''' <summary>Stores a value as Excel does: empty text clears the cell, text that reads as a number or amount ("$12.50") becomes a number.</summary>
    Friend Sub SetContent(ByVal lRow As Integer, ByVal lCol As Integer, ByVal oValue As Object)
        Dim oContent As Object = oValue
        If oValue Is Nothing OrElse TypeOf oValue Is DBNull Then
            oContent = Nothing
        ElseIf TypeOf oValue Is String Then
            Dim d As Double
            If CStr(oValue) = "" Then
                oContent = Nothing
            ElseIf TryReadNumber(CStr(oValue), d) Then
                oContent = d
            End If
        ElseIf IsNumeric(oValue) AndAlso Not TypeOf oValue Is Boolean Then
            oContent = CDbl(oValue)
        End If
        If oContent Is Nothing Then
            Contents.Remove(Key(lRow, lCol))
        Else
            Contents(Key(lRow, lCol)) = oContent
        End If
    End Sub

    Private Shared ReadOnly s_oNumber As New Text.RegularExpressions.Regex("^(-?)\$?(-?)(\d{1,3}(,\d{3})+|\d+)?(\.\d+)?$")

    Private Shared Function TryReadNumber(ByVal strText As String, ByRef dValue As Double) As Boolean
        Dim m As Text.RegularExpressions.Match = s_oNumber.Match(strText.Trim())
        If Not m.Success OrElse (m.Groups(3).Length = 0 AndAlso m.Groups(5).Length = 0) Then Return False
        If m.Groups(1).Length > 0 AndAlso m.Groups(2).Length > 0 Then Return False
        dValue = Double.Parse((m.Groups(3).Value & m.Groups(5).Value).Replace(",", ""), CultureInfo.InvariantCulture)
        If m.Groups(1).Length + m.Groups(2).Length > 0 Then dValue = -dValue
        Return True
    End Function

    ''' <summary>Moves every cell at or below lFromRow in columns lCol1 to lCol2 down by lDelta rows (up when negative).</summary>
    Friend Sub ShiftRows(ByVal lFromRow As Integer, ByVal lDelta As Integer, ByVal lCol1 As Integer, ByVal lCol2 As Integer)
        Dim aMoved As New List(Of KeyValuePair(Of Long, Object))
        For Each kv As KeyValuePair(Of Long, Object) In Contents.ToList()
            Dim lRow As Integer = CInt(kv.Key \ 1024)
            Dim lCol As Integer = CInt(kv.Key Mod 1024)
            If lRow >= lFromRow AndAlso lCol >= lCol1 AndAlso lCol <= lCol2 Then
                Contents.Remove(kv.Key)
                If lRow + lDelta >= 1 AndAlso lRow + lDelta <= MAX_ROWS Then aMoved.Add(New KeyValuePair(Of Long, Object)(Key(lRow + lDelta, lCol), kv.Value))
            End If
        Next
        For Each kv As KeyValuePair(Of Long, Object) In aMoved
            Contents(kv.Key) = kv.Value
        Next
    End Sub

    ''' <summary>Takes the cells of rows lRow1 to lRow2, columns lCol1 to lCol2, out of the sheet, keyed by (row - lRow1, column).</summary>
    Friend Function TakeBlock(ByVal lRow1 As Integer, ByVal lRow2 As Integer, ByVal lCol1 As Integer, ByVal lCol2 As Integer) As Dictionary(Of Long, Object)
        Dim oBlock As New Dictionary(Of Long, Object)
        For Each kv As KeyValuePair(Of Long, Object) In Contents.ToList()
            Dim lRow As Integer = CInt(kv.Key \ 1024)
            Dim lCol As Integer = CInt(kv.Key Mod 1024)
            If lRow >= lRow1 AndAlso lRow <= lRow2 AndAlso lCol >= lCol1 AndAlso lCol <= lCol2 Then
                Contents.Remove(kv.Key)
                oBlock(Key(lRow - lRow1, lCol)) = kv.Value
            End If
        Next
        Return oBlock
    End Function

    ''' <summary>The value of a cell, with a formula worked out.</summary>
    Friend Function CellValue(ByVal lRow As Integer, ByVal lCol As Integer, Optional ByVal iDepth As Integer = 0) As Object
        Dim o As Object = GetContent(lRow, lCol)
        If TypeOf o Is String AndAlso CStr(o).StartsWith("=") Then
            If iDepth > 64 Then Return Double.NaN
            Return New FormulaReader(Me, lRow, lCol, CStr(o), iDepth + 1).Evaluate()
        End If
        Return o
    End Function

    ''' <summary>The sum of the numbers in a block of cells.</summary>
    Friend Function SumBlock(ByVal lRow1 As Integer, ByVal lCol1 As Integer, ByVal lRow2 As Integer, ByVal lCol2 As Integer, ByVal iDepth As Integer) As Double
        Dim dSum As Double = 0
        For Each lKey As Long In Contents.Keys.ToList()
            Dim lRow As Integer = CInt(lKey \ 1024)
            Dim lCol As Integer = CInt(lKey Mod 1024)
            If lRow >= lRow1 AndAlso lRow <= lRow2 AndAlso lCol >= lCol1 AndAlso lCol <= lCol2 Then
                Dim o As Object = CellValue(lRow, lCol, iDepth)
                If TypeOf o Is Double Then dSum += CDbl(o)
            End If
        Next
        Return dSum
    End Function

    ''' <summary>Reads an A1 address: a cell "B7", a block "A1:C3", whole rows "8:9" or whole columns "A:C".</summary>
    Private Function ParseA1(ByVal strAddress As String) As Range
        Dim aParts() As String = strAddress.Replace("$", "").ToUpperInvariant().Split(":"c)
        Dim oFirst As Range = ParseA1Cell(aParts(0))
        Dim oLast As Range = ParseA1Cell(aParts(aParts.Length - 1))
        Return New Range(Me, oFirst.Row1, oFirst.Col1, oLast.Row2, oLast.Col2)
    End Function

    Private Function ParseA1Cell(ByVal strCell As String) As Range
        Dim i As Integer = 0
        Dim lCol As Integer = 0
        While i < strCell.Length AndAlso Char.IsLetter(strCell(i))
            lCol = lCol * 26 + (AscW(strCell(i)) - AscW("A"c) + 1)
            i += 1
        End While
        Dim lRow As Integer = If(i < strCell.Length, Integer.Parse(strCell.Substring(i), CultureInfo.InvariantCulture), 0)
        If lCol = 0 AndAlso lRow = 0 Then Err.Raise(1004, "Microsoft Excel", "Method 'Range' failed")
        Return New Range(Me, If(lRow = 0, 1, lRow), If(lCol = 0, 1, lCol), If(lRow = 0, MAX_ROWS, lRow), If(lCol = 0, MAX_COLS, lCol))
    End Function
End Class

''' <summary>Print settings of a sheet; kept only.</summary>
Public Class PageSetup
    Public Property Orientation As XlPageOrientation = XlPageOrientation.xlPortrait
    Public Property CenterVertically As Boolean
    Public Property Zoom As Object = 100
End Class

''' <summary>The manual vertical page breaks of a sheet; none are kept, as nothing is printed.</summary>
Public Class VPageBreaks
    Private ReadOnly m_oItems As New List(Of VPageBreak)

    Public ReadOnly Property Count As Integer
        Get
            Return m_oItems.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal Index As Integer) As VPageBreak
        Get
            Return m_oItems(Index - 1)
        End Get
    End Property
End Class

''' <summary>A vertical page break.</summary>
Public Class VPageBreak
    ''' <summary>Drags the break off the print area, removing it.</summary>
    Public Sub DragOff(ByVal Direction As XlDirection, ByVal RegionIndex As Integer)
    End Sub
End Class
