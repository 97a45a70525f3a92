' Stands in for AxMSFlexGridLib.AxMSFlexGrid, the Windows Forms wrapper of the MSFlexGrid ActiveX grid,
' as a plain control over a DataGridView. Every grid row, the fixed header row included, is a DataGridView row.
Namespace Global.AxMSFlexGridLib

    Public Class AxMSFlexGrid
        Inherits UserControl
        Implements System.ComponentModel.ISupportInitialize

        Private ReadOnly m_oGrid As New DataGridView
        Private m_lRow As Integer
        Private m_lCol As Integer
        Private m_lFixedRows As Integer = 1
        Private m_lFixedCols As Integer = 1
        Private m_bRedraw As Boolean = True

        ''' <summary>Raised when a cell is clicked, after Row and Col have moved to it.</summary>
        Public Event ClickEvent(ByVal sender As Object, ByVal e As EventArgs)

        Public Sub New()
            With m_oGrid
                .Dock = DockStyle.Fill
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToResizeRows = False
                .ColumnHeadersVisible = False
                .RowHeadersVisible = False
                .ReadOnly = True
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.CellSelect
                .ColumnCount = 2
                .RowCount = 2
            End With
            AddHandler m_oGrid.CellClick, AddressOf Grid_CellClick
            AddHandler m_oGrid.CellPainting, AddressOf Grid_CellPainting
            AddHandler m_oGrid.CellFormatting, AddressOf Grid_CellFormatting
            Controls.Add(m_oGrid)
        End Sub

        ''' <summary>The ActiveX property blob of the designer; nothing in it is used.</summary>
        Public Property OcxState As AxHost.State

        Public Property Rows As Integer
            Get
                Return m_oGrid.RowCount
            End Get
            Set(ByVal Value As Integer)
                m_oGrid.RowCount = Value
            End Set
        End Property

        Public Property Cols As Integer
            Get
                Return m_oGrid.ColumnCount
            End Get
            Set(ByVal Value As Integer)
                m_oGrid.ColumnCount = Value
                For Each oColumn As DataGridViewColumn In m_oGrid.Columns
                    oColumn.SortMode = DataGridViewColumnSortMode.NotSortable
                Next
            End Set
        End Property

        ''' <summary>Row of the current cell, the one CellPicture and CellBackColor act on.</summary>
        Public Property Row As Integer
            Get
                Return m_lRow
            End Get
            Set(ByVal Value As Integer)
                If Value < 0 Or Value >= Rows Then Throw New ArgumentOutOfRangeException("Row")
                m_lRow = Value
            End Set
        End Property

        ''' <summary>Column of the current cell.</summary>
        Public Property Col As Integer
            Get
                Return m_lCol
            End Get
            Set(ByVal Value As Integer)
                If Value < 0 Or Value >= Cols Then Throw New ArgumentOutOfRangeException("Col")
                m_lCol = Value
            End Set
        End Property

        ''' <summary>Number of header rows at the top, drawn grey and kept in view.</summary>
        Public Property FixedRows As Integer
            Get
                Return m_lFixedRows
            End Get
            Set(ByVal Value As Integer)
                m_lFixedRows = Value
                m_oGrid.Invalidate()
            End Set
        End Property

        ''' <summary>Number of header columns at the left, drawn grey.</summary>
        Public Property FixedCols As Integer
            Get
                Return m_lFixedCols
            End Get
            Set(ByVal Value As Integer)
                m_lFixedCols = Value
                m_oGrid.Invalidate()
            End Set
        End Property

        ''' <summary>False holds back painting while the grid is filled; True paints it again.</summary>
        Public Property Redraw As Boolean
            Get
                Return m_bRedraw
            End Get
            Set(ByVal Value As Boolean)
                m_bRedraw = Value
                If Value Then m_oGrid.Invalidate()
            End Set
        End Property

        ''' <summary>Picture of the current cell: the same Image instance that was stored, or Nothing.</summary>
        Public Property CellPicture As System.Drawing.Image
            Get
                Return TryCast(CurrentCell.Tag, System.Drawing.Image)
            End Get
            Set(ByVal Value As System.Drawing.Image)
                CurrentCell.Tag = Value
                m_oGrid.InvalidateCell(CurrentCell)
            End Set
        End Property

        ''' <summary>Background colour of the current cell; Color.Empty when none was set.</summary>
        Public Property CellBackColor As System.Drawing.Color
            Get
                Return CurrentCell.Style.BackColor
            End Get
            Set(ByVal Value As System.Drawing.Color)
                CurrentCell.Style.BackColor = Value
            End Set
        End Property

        ''' <summary>Text of cell (lRow, lCol).</summary>
        Public Function TextMatrix(ByVal lRow As Integer, ByVal lCol As Integer) As String
            Return CStr(If(m_oGrid.Rows(lRow).Cells(lCol).Value, ""))
        End Function

        ''' <summary>Text of cell (lRow, lCol), under the name the ActiveX wrapper gives its getter.</summary>
        Public Function get_TextMatrix(ByVal lRow As Integer, ByVal lCol As Integer) As String
            Return TextMatrix(lRow, lCol)
        End Function

        Public Sub set_TextMatrix(ByVal lRow As Integer, ByVal lCol As Integer, ByVal strText As String)
            m_oGrid.Rows(lRow).Cells(lCol).Value = strText
        End Sub

        ''' <summary>Sets the text of the cell at lIndex = row * Cols + col.</summary>
        Public Sub set_TextArray(ByVal lIndex As Integer, ByVal strText As String)
            set_TextMatrix(lIndex \ Cols, lIndex Mod Cols, strText)
        End Sub

        ''' <summary>Aligns a column's text: 0 to 8 are left/centre/right, each top/middle/bottom; 9 is general (left).</summary>
        Public Sub set_ColAlignment(ByVal lCol As Integer, ByVal iAlignment As Short)
            Dim aAlign() As DataGridViewContentAlignment = {DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, DataGridViewContentAlignment.BottomLeft, DataGridViewContentAlignment.TopCenter, DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.BottomCenter, DataGridViewContentAlignment.TopRight, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.BottomRight, DataGridViewContentAlignment.MiddleLeft}
            m_oGrid.Columns(lCol).DefaultCellStyle.Alignment = aAlign(iAlignment)
        End Sub

        ''' <summary>Sets a column's width in twips (15 to a pixel); a width of 0 hides the column.</summary>
        Public Sub set_ColWidth(ByVal lCol As Integer, ByVal lTwips As Integer)
            With m_oGrid.Columns(lCol)
                .Visible = lTwips > 0
                If lTwips > 0 Then .Width = Math.Max(lTwips \ 15, .MinimumWidth)
            End With
        End Sub

        ''' <summary>Adds a row at the end; the tab-separated text fills its cells from column 0.</summary>
        Public Sub AddItem(ByVal strItem As String)
            Dim aText() As String = strItem.Split(ControlChars.Tab)
            Dim lRow As Integer = m_oGrid.Rows.Add()
            For lCol As Integer = 0 To Math.Min(aText.Length, Cols) - 1
                m_oGrid.Rows(lRow).Cells(lCol).Value = aText(lCol)
            Next
        End Sub

        Public Sub RemoveItem(ByVal lRow As Integer)
            m_oGrid.Rows.RemoveAt(lRow)
            If m_lRow >= Rows Then m_lRow = Rows - 1
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Private ReadOnly Property CurrentCell As DataGridViewCell
            Get
                Return m_oGrid.Rows(m_lRow).Cells(m_lCol)
            End Get
        End Property

        Private Sub Grid_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
            If e.RowIndex < 0 Or e.ColumnIndex < 0 Then Exit Sub
            m_lRow = e.RowIndex
            m_lCol = e.ColumnIndex
            RaiseEvent ClickEvent(Me, EventArgs.Empty)
        End Sub

        ' Fixed rows and columns are grey unless a colour was set on the cell.
        Private Sub Grid_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs)
            If e.RowIndex < 0 Or e.ColumnIndex < 0 Then Exit Sub
            If (e.RowIndex < m_lFixedRows Or e.ColumnIndex < m_lFixedCols) And m_oGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor.IsEmpty Then
                e.CellStyle.BackColor = SystemColors.Control
            End If
        End Sub

        ' A cell's picture is drawn at its left, over its background and text.
        Private Sub Grid_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs)
            If Not m_bRedraw Then e.Handled = True : Exit Sub
            If e.RowIndex < 0 Or e.ColumnIndex < 0 Then Exit Sub
            Dim oImage As System.Drawing.Image = TryCast(m_oGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag, System.Drawing.Image)
            If oImage Is Nothing Then Exit Sub
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All)
            e.Graphics.DrawImage(oImage, e.CellBounds.Left + 2, e.CellBounds.Top + (e.CellBounds.Height - oImage.Height) \ 2, oImage.Width, oImage.Height)
            e.Handled = True
        End Sub

    End Class

End Namespace
