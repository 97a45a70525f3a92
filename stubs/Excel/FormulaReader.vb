' Part of the Microsoft.Office.Interop.Excel stand-in: works out R1C1 formulas made of numbers,
' cell references and SUM over cells or blocks, joined by + and -, such as
' "=SUM(R8C:R[-1]C)+SUM('Sheet 1'!R8C6:'Sheet 1'!R60009C6)".

''' <summary>Reads and works out one formula of a cell.</summary>
Friend Class FormulaReader
    Private ReadOnly m_oSheet As Worksheet
    Private ReadOnly m_lRow, m_lCol, m_iDepth As Integer
    Private ReadOnly m_strText As String
    Private m_iPos As Integer

    Friend Sub New(ByVal oSheet As Worksheet, ByVal lRow As Integer, ByVal lCol As Integer, ByVal strFormula As String, ByVal iDepth As Integer)
        m_oSheet = oSheet : m_lRow = lRow : m_lCol = lCol : m_iDepth = iDepth
        m_strText = strFormula.Substring(1)
    End Sub

    ''' <summary>The result as a Double, or NaN when the formula cannot be read.</summary>
    Friend Function Evaluate() As Double
        Try
            Dim d As Double = ReadSum()
            Return If(m_iPos = m_strText.Length, d, Double.NaN)
        Catch ex As FormatException
            Return Double.NaN
        End Try
    End Function

    Private Function Peek() As Char
        Return If(m_iPos < m_strText.Length, m_strText(m_iPos), ControlChars.NullChar)
    End Function

    Private Sub Expect(ByVal ch As Char)
        If Peek() <> ch Then Throw New FormatException()
        m_iPos += 1
    End Sub

    ' sum := term { (+|-) term }
    Private Function ReadSum() As Double
        Dim d As Double = ReadTerm()
        While Peek() = "+"c OrElse Peek() = "-"c
            Dim ch As Char = Peek()
            m_iPos += 1
            d = If(ch = "+"c, d + ReadTerm(), d - ReadTerm())
        End While
        Return d
    End Function

    ' term := number | SUM(arg {, arg}) | (sum) | -term | reference
    Private Function ReadTerm() As Double
        If Peek() = "-"c Then m_iPos += 1 : Return -ReadTerm()
        If Peek() = "("c Then
            m_iPos += 1
            Dim d As Double = ReadSum()
            Expect(")"c)
            Return d
        End If
        If Char.IsDigit(Peek()) OrElse Peek() = "."c Then
            Dim iStart As Integer = m_iPos
            While Char.IsDigit(Peek()) OrElse Peek() = "."c
                m_iPos += 1
            End While
            Return Double.Parse(m_strText.Substring(iStart, m_iPos - iStart), CultureInfo.InvariantCulture)
        End If
        If m_strText.Substring(m_iPos).StartsWith("SUM(", StringComparison.OrdinalIgnoreCase) Then
            m_iPos += 4
            Dim dSum As Double = ReadArgument()
            While Peek() = ","c
                m_iPos += 1
                dSum += ReadArgument()
            End While
            Expect(")"c)
            Return dSum
        End If
        Dim o As Object = ReadBlock()
        Return If(TypeOf o Is Double, CDbl(o), 0)
    End Function

    ' A SUM argument: a block of cells or a sum.
    Private Function ReadArgument() As Double
        If Peek() = "'"c OrElse Char.ToUpperInvariant(Peek()) = "R"c OrElse Char.ToUpperInvariant(Peek()) = "C"c Then
            Dim o As Object = ReadBlock()
            Return If(TypeOf o Is Double, CDbl(o), 0)
        End If
        Return ReadSum()
    End Function

    ' A reference or block "[sheet!]RxCy[:[sheet!]RxCy]": the sum of its numbers, or the value of a single cell.
    Private Function ReadBlock() As Object
        Dim oSheet As Worksheet = ReadSheet()
        Dim lRow1, lCol1 As Integer
        ReadCell(lRow1, lCol1)
        If Peek() <> ":"c Then Return oSheet.CellValue(lRow1, lCol1, m_iDepth)
        m_iPos += 1
        Dim oSheet2 As Worksheet = ReadSheet(oSheet)
        Dim lRow2, lCol2 As Integer
        ReadCell(lRow2, lCol2)
        If oSheet2 IsNot oSheet Then Throw New FormatException()
        Return oSheet.SumBlock(Math.Min(lRow1, lRow2), Math.Min(lCol1, lCol2), Math.Max(lRow1, lRow2), Math.Max(lCol1, lCol2), m_iDepth)
    End Function

    ' An optional "'name'!" or "name!" before a reference; the formula's own sheet (or oDefault) when none.
    Private Function ReadSheet(Optional ByVal oDefault As Worksheet = Nothing) As Worksheet
        Dim strName As String = Nothing
        If Peek() = "'"c Then
            Dim iEnd As Integer = m_strText.IndexOf("'!", m_iPos + 1, StringComparison.Ordinal)
            If iEnd < 0 Then Throw New FormatException()
            strName = m_strText.Substring(m_iPos + 1, iEnd - m_iPos - 1)
            m_iPos = iEnd + 2
        Else
            Dim iBang As Integer = m_strText.IndexOf("!"c, m_iPos)
            Dim iStop As Integer = m_strText.IndexOfAny({":"c, ","c, ")"c, "+"c, "-"c}, m_iPos)
            If iBang >= 0 AndAlso (iStop < 0 OrElse iBang < iStop) Then
                strName = m_strText.Substring(m_iPos, iBang - m_iPos)
                m_iPos = iBang + 1
            End If
        End If
        If strName Is Nothing Then Return If(oDefault, m_oSheet)
        Dim oSheet As Worksheet = m_oSheet.Parent.Sheets.Items.Find(Function(s) String.Equals(s.Name, strName, StringComparison.OrdinalIgnoreCase))
        If oSheet Is Nothing Then Throw New FormatException()
        Return oSheet
    End Function

    ' "R" [n | [n]] "C" [n | [n]]: absolute, relative or (no number) the formula cell's own row/column.
    Private Sub ReadCell(ByRef lRow As Integer, ByRef lCol As Integer)
        If Char.ToUpperInvariant(Peek()) <> "R"c Then Throw New FormatException()
        m_iPos += 1
        lRow = ReadIndex(m_lRow)
        If Char.ToUpperInvariant(Peek()) <> "C"c Then Throw New FormatException()
        m_iPos += 1
        lCol = ReadIndex(m_lCol)
    End Sub

    Private Function ReadIndex(ByVal lOwn As Integer) As Integer
        Dim bRelative As Boolean = Peek() = "["c
        If bRelative Then m_iPos += 1
        Dim iStart As Integer = m_iPos
        If Peek() = "-"c Then m_iPos += 1
        While Char.IsDigit(Peek())
            m_iPos += 1
        End While
        If m_iPos = iStart Then Return lOwn
        Dim n As Integer = Integer.Parse(m_strText.Substring(iStart, m_iPos - iStart), CultureInfo.InvariantCulture)
        If bRelative Then Expect("]"c) : Return lOwn + n
        Return n
    End Function
End Class
