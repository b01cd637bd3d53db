' STAND-IN for the outside spreadsheet grid control "FlexCell.Grid", which no package registry
' serves. It is a small grid drawn on a UserControl, written from the program's call sites only,
' and it has just the members the program calls. Row 0 and column 0 are the fixed header cells.
' Files: SaveFile/OpenFile use a plain tab-separated format of this stand-in (text, bold, sizes);
' ExportToXML/LoadFromXML use a small XML of its own; .xls goes through NPOI, .pdf through PDFsharp.
Imports System.Drawing.Printing
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Xml

Namespace FlexCell

    Public Enum MoveToEnum
        ColumnRight = 0
        RowDown = 1
    End Enum

    Public Enum FixedRowColStyleEnum
        Custom = 0
    End Enum

    ''' <summary>A handle on one cell of a grid.</summary>
    Public Class Cell
        Private ReadOnly _grid As Grid
        Private ReadOnly _row As Integer
        Private ReadOnly _col As Integer

        Friend Sub New(grid As Grid, row As Integer, col As Integer)
            _grid = grid : _row = row : _col = col
        End Sub

        Public ReadOnly Property Row As Integer
            Get
                Return _row
            End Get
        End Property

        Public ReadOnly Property Col As Integer
            Get
                Return _col
            End Get
        End Property

        Public Property Text As String
            Get
                Return _grid.GetText(_row, _col)
            End Get
            Set(value As String)
                _grid.SetText(_row, _col, value)
                _grid.Repaint()
            End Set
        End Property

        Public Property FontBold As Boolean
            Get
                Return _grid.GetBold(_row, _col)
            End Get
            Set(value As Boolean)
                _grid.SetBold(_row, _col, value)
                _grid.Repaint()
            End Set
        End Property

        ''' <summary>Makes the cell the active one, scrolls to it and focuses the grid.</summary>
        Public Sub SetFocus()
            _grid.FocusCell(_row, _col)
        End Sub
    End Class

    ''' <summary>A handle on one column of a grid.</summary>
    Public Class Column
        Private ReadOnly _grid As Grid
        Private ReadOnly _col As Integer

        Friend Sub New(grid As Grid, col As Integer)
            _grid = grid : _col = col
        End Sub

        Public Property Width As Integer
            Get
                Return _grid.GetColWidth(_col)
            End Get
            Set(value As Integer)
                _grid.SetColWidth(_col, value)
            End Set
        End Property

        Public Sub AutoFit()
            _grid.AutoFitCol(_col)
        End Sub
    End Class

    ''' <summary>Print and PDF page settings; margins in inches.</summary>
    Public Class PageSetup
        Public Property TopMargin As Single = 0.5F
        Public Property BottomMargin As Single = 0.5F
        Public Property LeftMargin As Single = 0.5F
        Public Property RightMargin As Single = 0.5F
        Public Property PrintGridLines As Boolean = True
        Public Property CenterHorizontally As Boolean
        Public Property CenterVertically As Boolean
        Public Property Landscape As Boolean
        Public Property Zoom As Integer = 100
    End Class

    ''' <summary>The selected range of a grid (from the anchor cell to the active cell).</summary>
    Public Class Selection
        Private ReadOnly _grid As Grid

        Friend Sub New(grid As Grid)
            _grid = grid
        End Sub

        Public Sub CopyData()
            _grid.SelCopy()
        End Sub

        Public Sub CutData()
            _grid.SelCut()
        End Sub

        Public Sub PasteData()
            _grid.SelPaste()
        End Sub

        Public Sub InsertRows()
            _grid.SelInsertRows()
        End Sub

        Public Sub DeleteByRow()
            _grid.SelDeleteRows()
        End Sub
    End Class

    Public Class Grid
        Inherits UserControl

#Region "Event args"
        Public Class CellChangeEventArgs
            Inherits EventArgs
        End Class

        Public Class CellChangingEventArgs
            Inherits EventArgs
            Private ReadOnly _row As Integer, _col As Integer
            Friend Sub New(row As Integer, col As Integer)
                _row = row : _col = col
            End Sub
            Public ReadOnly Property Row As Integer
                Get
                    Return _row
                End Get
            End Property
            Public ReadOnly Property Col As Integer
                Get
                    Return _col
                End Get
            End Property
        End Class

        Public Class EditRowEventArgs
            Inherits EventArgs
        End Class

        Public Class EnterRowEventArgs
            Inherits EventArgs
        End Class

        Public Class GetCellTextEventArgs
            Inherits EventArgs
        End Class

        Public Class LeaveCellEventArgs
            Inherits EventArgs
        End Class

        Public Class LeaveRowEventArgs
            Inherits EventArgs
        End Class

        Public Class RowColChangeEventArgs
            Inherits EventArgs
            Private ReadOnly _row As Integer
            Friend Sub New(row As Integer)
                _row = row
            End Sub
            Public ReadOnly Property Row As Integer
                Get
                    Return _row
                End Get
            End Property
        End Class
#End Region

        ''' <summary>After the user changed a cell's text.</summary>
        Public Event CellChange As EventHandler(Of CellChangeEventArgs)
        ''' <summary>Before the user changes a cell (edit starts, delete, cut, paste).</summary>
        Public Event CellChanging As EventHandler(Of CellChangingEventArgs)
        ''' <summary>When an edit starts in the active row.</summary>
        Public Event EditRow As EventHandler(Of EditRowEventArgs)
        ''' <summary>After the active cell moved to another row.</summary>
        Public Event EnterRow As EventHandler(Of EnterRowEventArgs)
        ''' <summary>While the grid fetches a cell's text to draw it.</summary>
        Public Event GetCellText As EventHandler(Of GetCellTextEventArgs)
        ''' <summary>Before the active cell moves.</summary>
        Public Event LeaveCell As EventHandler(Of LeaveCellEventArgs)
        ''' <summary>Before the active cell moves to another row.</summary>
        Public Event LeaveRow As EventHandler(Of LeaveRowEventArgs)
        ''' <summary>After the active cell moved.</summary>
        Public Event RowColChange As EventHandler(Of RowColChangeEventArgs)

#Region "Storage"
        Private Class RowData
            Public Texts As String()
            Public Bold As Boolean()
        End Class

        Private ReadOnly _data As New List(Of RowData)   ' Nothing = empty row
        Private ReadOnly _widths As New List(Of Integer)
        Private _rows As Integer
        Private _cols As Integer
        Private Const DefaultColWidth As Integer = 80
        Private Const DefaultHeaderWidth As Integer = 50

        Friend Function GetText(r As Integer, c As Integer) As String
            If r < 0 OrElse r >= _rows OrElse c < 0 OrElse c >= _cols Then Return ""
            Dim d = _data(r)
            If d Is Nothing OrElse c >= d.Texts.Length OrElse d.Texts(c) Is Nothing Then Return ""
            Return d.Texts(c)
        End Function

        Private Function RowFor(r As Integer, c As Integer) As RowData
            Dim d = _data(r)
            If d Is Nothing Then
                d = New RowData With {.Texts = New String(_cols - 1) {}, .Bold = New Boolean(_cols - 1) {}}
                _data(r) = d
            ElseIf c >= d.Texts.Length Then
                ReDim Preserve d.Texts(_cols - 1)
                ReDim Preserve d.Bold(_cols - 1)
            End If
            Return d
        End Function

        ' Writes outside the sheet are ignored, reads outside it give "".
        Friend Sub SetText(r As Integer, c As Integer, value As String)
            If r < 0 OrElse r >= _rows OrElse c < 0 OrElse c >= _cols Then Return
            If String.IsNullOrEmpty(value) AndAlso _data(r) Is Nothing Then Return
            RowFor(r, c).Texts(c) = value
        End Sub

        Friend Function GetBold(r As Integer, c As Integer) As Boolean
            If r < 0 OrElse r >= _rows OrElse c < 0 OrElse c >= _cols Then Return False
            Dim d = _data(r)
            Return d IsNot Nothing AndAlso c < d.Bold.Length AndAlso d.Bold(c)
        End Function

        Friend Sub SetBold(r As Integer, c As Integer, value As Boolean)
            If r < 0 OrElse r >= _rows OrElse c < 0 OrElse c >= _cols Then Return
            If Not value AndAlso _data(r) Is Nothing Then Return
            RowFor(r, c).Bold(c) = value
        End Sub

        Private Sub ClearAll()
            For i = 0 To _data.Count - 1 : _data(i) = Nothing : Next
        End Sub

        ' Last row and column (>= 1) holding text; 0 when the sheet is empty.
        Private Sub UsedRange(ByRef lastRow As Integer, ByRef lastCol As Integer)
            lastRow = 0 : lastCol = 0
            For r = 1 To _rows - 1
                Dim d = _data(r)
                If d Is Nothing Then Continue For
                For c = Math.Min(d.Texts.Length, _cols) - 1 To 1 Step -1
                    If Not String.IsNullOrEmpty(d.Texts(c)) Then
                        lastRow = r
                        If c > lastCol Then lastCol = c
                        Exit For
                    End If
                Next
            Next
        End Sub
#End Region

#Region "View state"
        Private _topRow As Integer = 1, _leftCol As Integer = 1
        Private _curRow As Integer = 1, _curCol As Integer = 1
        Private _ancRow As Integer = 1, _ancCol As Integer = 1
        Private _autoRedraw As Boolean = True
        Private _defaultFont As Font
        Private _boldFont As Font
        Private _frozenRows As Integer, _frozenCols As Integer
        Private _backColorFixed As Color = SystemColors.Control
        Private _gridColor As Color = Color.Silver
        Private _displayRowNumber As Boolean
        Private ReadOnly _pageSetup As New PageSetup
        Private WithEvents _vs As New VScrollBar
        Private WithEvents _hs As New HScrollBar
        Private WithEvents _edit As New EditBox
        Private WithEvents _sink As New FocusSink
        Private _editing As Boolean, _editTyped As Boolean
        Private _dragging As Boolean, _resizeCol As Integer = -1, _resizeX As Integer
        Private _lastDown As Point
        Private _inScrollUpdate As Boolean

        Private Class EditBox
            Inherits TextBox
            Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
                Select Case keyData And Keys.KeyCode
                    Case Keys.Enter, Keys.Tab, Keys.Escape, Keys.Up, Keys.Down
                        Return True
                End Select
                Return MyBase.IsInputKey(keyData)
            End Function
        End Class

        ' Holds the keyboard focus while no cell is edited (a 1-pixel child in the corner), so
        ' that the grid stays its form's ActiveControl and focus moves only between its children.
        Private Class FocusSink
            Inherits Control
            Public Sub New()
                SetStyle(ControlStyles.Selectable, True)
                TabStop = True
            End Sub
            Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
                Select Case keyData And Keys.KeyCode
                    Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.Enter, Keys.Tab, Keys.Escape,
                         Keys.PageUp, Keys.PageDown, Keys.Home, Keys.End
                        Return True
                End Select
                Return MyBase.IsInputKey(keyData)
            End Function
            ' Typed characters start a cell edit; they are not menu mnemonics.
            Protected Overrides Function IsInputChar(charCode As Char) As Boolean
                Return True
            End Function
        End Class

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            BackColor = Color.White
            _edit.BorderStyle = BorderStyle.None
            _edit.Visible = False
            _vs.TabStop = False
            _hs.TabStop = False
            Cols = 5
            Rows = 10
            _sink.SetBounds(0, 0, 1, 1)
            Controls.Add(_sink)
            Controls.Add(_edit)
            Controls.Add(_vs)
            Controls.Add(_hs)
        End Sub
#End Region

#Region "Public properties"
        Public Property Rows As Integer
            Get
                Return _rows
            End Get
            Set(value As Integer)
                If value < 1 Then value = 1
                If value = _rows Then Return
                CommitEdit()
                If value > _data.Count Then
                    _data.Capacity = Math.Max(_data.Capacity, value)
                    _data.AddRange(Enumerable.Repeat(Of RowData)(Nothing, value - _data.Count))
                ElseIf value < _data.Count Then
                    _data.RemoveRange(value, _data.Count - value)
                End If
                _rows = value
                ClampPositions()
                CellsChanged()
            End Set
        End Property

        Public Property Cols As Integer
            Get
                Return _cols
            End Get
            Set(value As Integer)
                If value < 1 Then value = 1
                If value = _cols Then Return
                CommitEdit()
                While _widths.Count < value
                    _widths.Add(If(_widths.Count = 0, DefaultHeaderWidth, DefaultColWidth))
                End While
                If _widths.Count > value Then _widths.RemoveRange(value, _widths.Count - value)
                If value < _cols Then
                    For Each d In _data
                        If d IsNot Nothing AndAlso d.Texts.Length > value Then
                            ReDim Preserve d.Texts(value - 1)
                            ReDim Preserve d.Bold(value - 1)
                        End If
                    Next
                End If
                _cols = value
                ClampPositions()
                CellsChanged()
            End Set
        End Property

        Public ReadOnly Property Cell(row As Integer, col As Integer) As Cell
            Get
                Return New Cell(Me, row, col)
            End Get
        End Property

        Public ReadOnly Property Column(col As Integer) As Column
            Get
                Return New Column(Me, col)
            End Get
        End Property

        Public ReadOnly Property ActiveCell As Cell
            Get
                Return New Cell(Me, _curRow, _curCol)
            End Get
        End Property

        Public ReadOnly Property Selection As Selection
            Get
                Return New Selection(Me)
            End Get
        End Property

        Public ReadOnly Property PageSetup As PageSetup
            Get
                Return _pageSetup
            End Get
        End Property

        ''' <summary>False stops repainting (for bulk changes); True repaints.</summary>
        Public Property AutoRedraw As Boolean
            Get
                Return _autoRedraw
            End Get
            Set(value As Boolean)
                _autoRedraw = value
                If value Then CellsChanged()
            End Set
        End Property

        Public Property BackColorFixed As Color
            Get
                Return _backColorFixed
            End Get
            Set(value As Color)
                _backColorFixed = value : CellsChanged()
            End Set
        End Property

        Public Property GridColor As Color
            Get
                Return _gridColor
            End Get
            Set(value As Color)
                _gridColor = value : CellsChanged()
            End Set
        End Property

        ''' <summary>Font of the cells (the control's Font until set).</summary>
        Public Shadows Property DefaultFont As Font
            Get
                Return If(_defaultFont, Font)
            End Get
            Set(value As Font)
                _defaultFont = value
                _boldFont = Nothing
                CellsChanged()
            End Set
        End Property

        Public Property DisplayRowNumber As Boolean
            Get
                Return _displayRowNumber
            End Get
            Set(value As Boolean)
                _displayRowNumber = value : CellsChanged()
            End Set
        End Property

        Public Property EnterKeyMoveTo As MoveToEnum = MoveToEnum.RowDown

        Public Property FrozenRows As Integer
            Get
                Return _frozenRows
            End Get
            Set(value As Integer)
                _frozenRows = Math.Max(0, value) : ClampPositions() : CellsChanged()
            End Set
        End Property

        Public Property FrozenCols As Integer
            Get
                Return _frozenCols
            End Get
            Set(value As Integer)
                _frozenCols = Math.Max(0, value) : ClampPositions() : CellsChanged()
            End Set
        End Property

        ''' <summary>First scrolling row shown.</summary>
        Public Property TopRow As Integer
            Get
                Return _topRow
            End Get
            Set(value As Integer)
                _topRow = value : ClampPositions() : CellsChanged()
            End Set
        End Property

        ''' <summary>First scrolling column shown.</summary>
        Public Property LeftCol As Integer
            Get
                Return _leftCol
            End Get
            Set(value As Integer)
                _leftCol = value : ClampPositions() : CellsChanged()
            End Set
        End Property

        ' Kept only; the stand-in does not use them.
        Public Property FixedRowColStyle As FixedRowColStyleEnum
        Public Property CheckedImage As Bitmap
        Public Property UncheckedImage As Bitmap
        Public Property ShowResizeTip As Boolean
#End Region

#Region "Columns"
        Friend Function GetColWidth(c As Integer) As Integer
            If c < 0 OrElse c >= _cols Then Return 0
            Return _widths(c)
        End Function

        Friend Sub SetColWidth(c As Integer, w As Integer)
            If c < 0 OrElse c >= _cols Then Return
            _widths(c) = Math.Max(0, w)
            CellsChanged()
        End Sub

        Friend Sub AutoFitCol(c As Integer)
            If c < 0 OrElse c >= _cols Then Return
            Dim w = 20
            For r = 0 To Math.Min(_rows - 1, 20000)
                Dim t = DisplayText(r, c)
                If t.Length > 0 Then
                    w = Math.Max(w, TextRenderer.MeasureText(t, If(GetBold(r, c), BoldFont, DefaultFont)).Width + 8)
                End If
            Next
            SetColWidth(c, w)
        End Sub
#End Region

#Region "Geometry"
        Private ReadOnly Property BoldFont As Font
            Get
                If _boldFont Is Nothing Then _boldFont = New Font(DefaultFont, FontStyle.Bold)
                Return _boldFont
            End Get
        End Property

        Private ReadOnly Property RowHeight As Integer
            Get
                Return DefaultFont.Height + 6
            End Get
        End Property

        Private ReadOnly Property DataWidth As Integer
            Get
                Return Math.Max(0, ClientSize.Width - _vs.Width)
            End Get
        End Property

        Private ReadOnly Property DataHeight As Integer
            Get
                Return Math.Max(0, ClientSize.Height - _hs.Height)
            End Get
        End Property

        Private ReadOnly Property FirstScrollRow As Integer
            Get
                Return Math.Min(_frozenRows + 1, Math.Max(1, _rows - 1))
            End Get
        End Property

        Private ReadOnly Property FirstScrollCol As Integer
            Get
                Return Math.Min(_frozenCols + 1, Math.Max(1, _cols - 1))
            End Get
        End Property

        ' Row indexes on screen with their top edges (fixed row, frozen rows, then scrolled ones).
        Private Function VisibleRows(ByRef tops As List(Of Integer)) As List(Of Integer)
            Dim list As New List(Of Integer)
            tops = New List(Of Integer)
            Dim h = RowHeight, y = 0, limit = DataHeight
            list.Add(0) : tops.Add(0) : y = h
            For r = 1 To Math.Min(_frozenRows, _rows - 1)
                list.Add(r) : tops.Add(y) : y += h
            Next
            Dim rr = Math.Max(_topRow, _frozenRows + 1)
            While rr < _rows AndAlso y < limit
                list.Add(rr) : tops.Add(y) : y += h : rr += 1
            End While
            Return list
        End Function

        Private Function VisibleCols(ByRef lefts As List(Of Integer)) As List(Of Integer)
            Dim list As New List(Of Integer)
            lefts = New List(Of Integer)
            Dim x = 0, limit = DataWidth
            list.Add(0) : lefts.Add(0) : x = _widths(0)
            For c = 1 To Math.Min(_frozenCols, _cols - 1)
                list.Add(c) : lefts.Add(x) : x += _widths(c)
            Next
            Dim cc = Math.Max(_leftCol, _frozenCols + 1)
            While cc < _cols AndAlso x < limit
                list.Add(cc) : lefts.Add(x) : x += _widths(cc) : cc += 1
            End While
            Return list
        End Function

        Private Function CellRect(r As Integer, c As Integer) As Rectangle
            Dim tops As List(Of Integer) = Nothing, lefts As List(Of Integer) = Nothing
            Dim rl = VisibleRows(tops), cl = VisibleCols(lefts)
            Dim i = rl.IndexOf(r), j = cl.IndexOf(c)
            If i < 0 OrElse j < 0 Then Return Rectangle.Empty
            Return New Rectangle(lefts(j), tops(i), _widths(c), RowHeight)
        End Function

        ' Cell under a point; -1 where there is none.
        Private Sub HitTest(p As Point, ByRef row As Integer, ByRef col As Integer)
            Dim tops As List(Of Integer) = Nothing, lefts As List(Of Integer) = Nothing
            Dim rl = VisibleRows(tops), cl = VisibleCols(lefts)
            row = -1 : col = -1
            For i = 0 To rl.Count - 1
                If p.Y >= tops(i) AndAlso p.Y < tops(i) + RowHeight Then row = rl(i)
            Next
            For j = 0 To cl.Count - 1
                If p.X >= lefts(j) AndAlso p.X < lefts(j) + _widths(cl(j)) Then col = cl(j)
            Next
        End Sub

        ' Column whose right border is under the point in the header row, or -1.
        Private Function ResizeColAt(p As Point) As Integer
            If p.Y >= RowHeight Then Return -1
            Dim lefts As List(Of Integer) = Nothing
            Dim cl = VisibleCols(lefts)
            For j = 0 To cl.Count - 1
                If Math.Abs(p.X - (lefts(j) + _widths(cl(j)))) <= 3 Then Return cl(j)
            Next
            Return -1
        End Function

        Private Sub ClampPositions()
            _curRow = Math.Max(1, Math.Min(_curRow, _rows - 1))
            _curCol = Math.Max(1, Math.Min(_curCol, _cols - 1))
            _ancRow = Math.Max(1, Math.Min(_ancRow, _rows - 1))
            _ancCol = Math.Max(1, Math.Min(_ancCol, _cols - 1))
            _topRow = Math.Max(FirstScrollRow, Math.Min(_topRow, Math.Max(FirstScrollRow, _rows - 1)))
            _leftCol = Math.Max(FirstScrollCol, Math.Min(_leftCol, Math.Max(FirstScrollCol, _cols - 1)))
        End Sub

        Private Function RowsThatFit() As Integer
            Dim fixedH = RowHeight * (1 + Math.Min(_frozenRows, _rows - 1))
            Return Math.Max(1, (DataHeight - fixedH) \ RowHeight)
        End Function

        ' Smallest left column that still shows the last column.
        Private Function MaxLeftCol() As Integer
            Dim avail = DataWidth - _widths(0)
            For c = 1 To Math.Min(_frozenCols, _cols - 1) : avail -= _widths(c) : Next
            Dim lc = _cols - 1, used = 0
            While lc >= FirstScrollCol
                used += _widths(lc)
                If used > avail Then Exit While
                lc -= 1
            End While
            Return Math.Max(FirstScrollCol, lc + 1)
        End Function

        Private Sub UpdateScrollBars()
            _inScrollUpdate = True
            Try
                Dim fr = FirstScrollRow, lastTop = Math.Max(fr, _rows - RowsThatFit())
                _vs.Enabled = lastTop > fr
                _vs.Minimum = fr
                _vs.LargeChange = RowsThatFit()
                _vs.Maximum = Math.Max(fr, lastTop + _vs.LargeChange - 1)
                _vs.Value = Math.Max(fr, Math.Min(_topRow, lastTop))
                Dim fc = FirstScrollCol, lastLeft = MaxLeftCol()
                _hs.Enabled = lastLeft > fc
                _hs.Minimum = fc
                _hs.LargeChange = Math.Max(1, _cols - lastLeft)
                _hs.Maximum = Math.Max(fc, lastLeft + _hs.LargeChange - 1)
                _hs.Value = Math.Max(fc, Math.Min(_leftCol, lastLeft))
            Finally
                _inScrollUpdate = False
            End Try
        End Sub

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim sw = SystemInformation.VerticalScrollBarWidth, sh = SystemInformation.HorizontalScrollBarHeight
            _vs.SetBounds(ClientSize.Width - sw, 0, sw, Math.Max(0, ClientSize.Height - sh))
            _hs.SetBounds(0, ClientSize.Height - sh, Math.Max(0, ClientSize.Width - sw), sh)
            UpdateScrollBars()
            PlaceEditor()
        End Sub

        ''' <summary>Called after any change of content or look.</summary>
        Friend Sub CellsChanged()
            If Not _autoRedraw Then Return
            UpdateScrollBars()
            Invalidate()
        End Sub

        Friend Sub Repaint()
            If _autoRedraw Then Invalidate()
        End Sub

        Public Overrides Sub Refresh()
            UpdateScrollBars()
            MyBase.Refresh()
        End Sub

        Private Sub ScrollTo(top As Integer, left As Integer)
            Dim oldTop = _topRow, oldLeft = _leftCol
            _topRow = Math.Max(FirstScrollRow, Math.Min(top, Math.Max(FirstScrollRow, _rows - RowsThatFit())))
            _leftCol = Math.Max(FirstScrollCol, Math.Min(left, MaxLeftCol()))
            If oldTop = _topRow AndAlso oldLeft = _leftCol Then Return
            UpdateScrollBars()
            PlaceEditor()
            Invalidate()
            If oldTop <> _topRow Then OnScroll(New ScrollEventArgs(ScrollEventType.ThumbPosition, oldTop, _topRow, ScrollOrientation.VerticalScroll))
            If oldLeft <> _leftCol Then OnScroll(New ScrollEventArgs(ScrollEventType.ThumbPosition, oldLeft, _leftCol, ScrollOrientation.HorizontalScroll))
        End Sub

        Private Sub EnsureVisible(r As Integer, c As Integer)
            Dim top = _topRow, left = _leftCol
            If r > _frozenRows Then
                If r < top Then top = r
                If r >= top + RowsThatFit() Then top = r - RowsThatFit() + 1
            End If
            If c > _frozenCols Then
                If c < left Then left = c
                Dim avail = DataWidth - _widths(0)
                For k = 1 To Math.Min(_frozenCols, _cols - 1) : avail -= _widths(k) : Next
                Dim used = 0
                For k = left To c : used += _widths(k) : Next
                While used > avail AndAlso left < c
                    used -= _widths(left) : left += 1
                End While
            End If
            ScrollTo(top, left)
        End Sub

        Private Sub _vs_Scroll(sender As Object, e As EventArgs) Handles _vs.ValueChanged
            If Not _inScrollUpdate Then ScrollTo(_vs.Value, _leftCol)
        End Sub

        Private Sub _hs_Scroll(sender As Object, e As EventArgs) Handles _hs.ValueChanged
            If Not _inScrollUpdate Then ScrollTo(_topRow, _hs.Value)
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            ScrollTo(_topRow - Math.Sign(e.Delta) * 3, _leftCol)
        End Sub
#End Region

#Region "Drawing"
        Private Function DisplayText(r As Integer, c As Integer) As String
            Dim t = GetText(r, c)
            If t.Length = 0 AndAlso c = 0 AndAlso r > 0 AndAlso _displayRowNumber Then t = r.ToString()
            Return t
        End Function

        Private Function InSelection(r As Integer, c As Integer) As Boolean
            Return r >= Math.Min(_ancRow, _curRow) AndAlso r <= Math.Max(_ancRow, _curRow) AndAlso
                   c >= Math.Min(_ancCol, _curCol) AndAlso c <= Math.Max(_ancCol, _curCol)
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g = e.Graphics
            g.Clear(BackColor)
            Dim tops As List(Of Integer) = Nothing, lefts As List(Of Integer) = Nothing
            Dim rl = VisibleRows(tops), cl = VisibleCols(lefts)
            Dim h = RowHeight
            Using gridPen As New Pen(_gridColor), fixedPen As New Pen(SystemColors.ControlDark),
                  fixedBrush As New SolidBrush(_backColorFixed), selBrush As New SolidBrush(Color.FromArgb(204, 224, 255)),
                  textBrush As New SolidBrush(ForeColor),
                  sfLeft As New StringFormat(StringFormatFlags.NoWrap), sfCenter As New StringFormat(StringFormatFlags.NoWrap)
                sfLeft.LineAlignment = StringAlignment.Center
                sfCenter.LineAlignment = StringAlignment.Center : sfCenter.Alignment = StringAlignment.Center
                For i = 0 To rl.Count - 1
                    Dim r = rl(i)
                    For j = 0 To cl.Count - 1
                        Dim c = cl(j)
                        Dim rc As New Rectangle(lefts(j), tops(i), _widths(c), h)
                        If rc.Width <= 0 Then Continue For
                        Dim isFixed = (r = 0 OrElse c = 0)
                        If isFixed Then
                            g.FillRectangle(fixedBrush, rc)
                        ElseIf InSelection(r, c) AndAlso Not (r = _curRow AndAlso c = _curCol) Then
                            g.FillRectangle(selBrush, rc)
                        End If
                        If Not isFixed Then RaiseEvent GetCellText(Me, New GetCellTextEventArgs())
                        Dim t = DisplayText(r, c)
                        If t.Length > 0 Then
                            Dim tr As New RectangleF(rc.X + 3, rc.Y, rc.Width - 5, rc.Height)
                            g.DrawString(t, If(GetBold(r, c), BoldFont, DefaultFont), textBrush, tr, If(isFixed, sfCenter, sfLeft))
                        End If
                        g.DrawRectangle(If(isFixed, fixedPen, gridPen), rc.X, rc.Y, rc.Width - 1, rc.Height - 1)
                    Next
                Next
                ' Active cell frame.
                Dim ai = rl.IndexOf(_curRow), aj = cl.IndexOf(_curCol)
                If ai >= 0 AndAlso aj >= 0 AndAlso _rows > 1 AndAlso _cols > 1 Then
                    Using p As New Pen(Color.Black, 2)
                        g.DrawRectangle(p, lefts(aj) + 1, tops(ai) + 1, _widths(_curCol) - 2, h - 2)
                    End Using
                End If
            End Using
            MyBase.OnPaint(e)
        End Sub
#End Region

#Region "Active cell, selection and editing"
        Private Sub MoveTo(r As Integer, c As Integer, extend As Boolean)
            If _rows < 2 OrElse _cols < 2 Then Return
            r = Math.Max(1, Math.Min(r, _rows - 1))
            c = Math.Max(1, Math.Min(c, _cols - 1))
            CommitEdit()
            If r <> _curRow OrElse c <> _curCol Then
                Dim rowChanges = (r <> _curRow)
                RaiseEvent LeaveCell(Me, New LeaveCellEventArgs())
                If rowChanges Then RaiseEvent LeaveRow(Me, New LeaveRowEventArgs())
                _curRow = r : _curCol = c
                If Not extend Then _ancRow = r : _ancCol = c
                If rowChanges Then RaiseEvent EnterRow(Me, New EnterRowEventArgs())
                RaiseEvent RowColChange(Me, New RowColChangeEventArgs(r))
            ElseIf Not extend Then
                _ancRow = r : _ancCol = c
            End If
            EnsureVisible(r, c)
            Invalidate()
        End Sub

        Friend Sub FocusCell(r As Integer, c As Integer)
            MoveTo(r, c, False)
            FocusGrid()
        End Sub

        Private Sub FocusGrid()
            If _sink.CanFocus AndAlso Not _sink.Focused Then _sink.Focus()
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            If Not _editing Then FocusGrid()
        End Sub

        Private Sub SelectRange(r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            MoveTo(r2, c2, False)
            _ancRow = Math.Max(1, Math.Min(r1, _rows - 1))
            _ancCol = Math.Max(1, Math.Min(c1, _cols - 1))
            Invalidate()
        End Sub

        Private Sub PlaceEditor()
            If Not _editing Then Return
            Dim rc = CellRect(_curRow, _curCol)
            If rc.IsEmpty Then
                _edit.SetBounds(-1000, -1000, 10, 10)
            Else
                Dim ty = rc.Y + Math.Max(1, (rc.Height - _edit.PreferredHeight) \ 2)
                _edit.SetBounds(rc.X + 3, ty, Math.Max(4, rc.Width - 5), Math.Min(_edit.PreferredHeight, rc.Height - 2))
            End If
        End Sub

        Private Sub BeginEdit(startText As String, typed As Boolean)
            If _editing OrElse _rows < 2 OrElse _cols < 2 Then Return
            EnsureVisible(_curRow, _curCol)
            RaiseEvent CellChanging(Me, New CellChangingEventArgs(_curRow, _curCol))
            RaiseEvent EditRow(Me, New EditRowEventArgs())
            _editing = True : _editTyped = typed
            _edit.Font = If(GetBold(_curRow, _curCol), BoldFont, DefaultFont)
            _edit.Text = startText
            PlaceEditor()
            _edit.Visible = True
            _edit.Focus()
            _edit.SelectionStart = _edit.TextLength
            _edit.SelectionLength = 0
        End Sub

        Private Sub EndEdit(keep As Boolean)
            If Not _editing Then Return
            _editing = False
            Dim newText = _edit.Text
            If _edit.Focused OrElse ActiveControl Is _edit Then FocusGrid()
            _edit.Visible = False
            If keep AndAlso newText <> GetText(_curRow, _curCol) Then
                SetText(_curRow, _curCol, newText)
                RaiseEvent CellChange(Me, New CellChangeEventArgs())
            End If
            Invalidate()
        End Sub

        Private Sub CommitEdit()
            EndEdit(True)
        End Sub

        Private Sub _edit_LostFocus(sender As Object, e As EventArgs) Handles _edit.LostFocus
            CommitEdit()
        End Sub

        ' Keys that move the active cell; True when handled.
        Private Function NavigateKey(e As KeyEventArgs) As Boolean
            Dim shift = e.Shift
            Select Case e.KeyCode
                Case Keys.Up : MoveTo(_curRow - 1, _curCol, shift)
                Case Keys.Down : MoveTo(_curRow + 1, _curCol, shift)
                Case Keys.Left : MoveTo(_curRow, _curCol - 1, shift)
                Case Keys.Right : MoveTo(_curRow, _curCol + 1, shift)
                Case Keys.PageUp : MoveTo(_curRow - RowsThatFit(), _curCol, shift)
                Case Keys.PageDown : MoveTo(_curRow + RowsThatFit(), _curCol, shift)
                Case Keys.Home : MoveTo(If(e.Control, 1, _curRow), 1, shift)
                Case Keys.End : MoveTo(If(e.Control, _rows - 1, _curRow), _cols - 1, shift)
                Case Keys.Tab : MoveTo(_curRow, _curCol + If(shift, -1, 1), False)
                Case Keys.Enter
                    If EnterKeyMoveTo = MoveToEnum.ColumnRight Then
                        MoveTo(_curRow, _curCol + 1, False)
                    Else
                        MoveTo(_curRow + 1, _curCol, False)
                    End If
                Case Else : Return False
            End Select
            Return True
        End Function

        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.Enter, Keys.Tab, Keys.Escape,
                     Keys.PageUp, Keys.PageDown, Keys.Home, Keys.End
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled Then Return
            If e.Control AndAlso e.KeyCode = Keys.C Then
                SelCopy()
            ElseIf e.Control AndAlso e.KeyCode = Keys.X Then
                SelCut()
            ElseIf e.Control AndAlso e.KeyCode = Keys.V Then
                SelPaste()
            ElseIf e.KeyCode = Keys.Delete Then
                ClearSelection()
            ElseIf e.KeyCode = Keys.F2 Then
                BeginEdit(GetText(_curRow, _curCol), False)
            ElseIf Not NavigateKey(e) Then
                Return
            End If
            e.Handled = True
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse Char.IsControl(e.KeyChar) Then Return
            BeginEdit(e.KeyChar.ToString(), True)
            e.Handled = True
        End Sub

        ' Keys at the focus holder are the grid's own.
        Private Sub _sink_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles _sink.PreviewKeyDown
            OnPreviewKeyDown(e)
        End Sub

        Private Sub _sink_KeyDown(sender As Object, e As KeyEventArgs) Handles _sink.KeyDown
            OnKeyDown(e)
        End Sub

        Private Sub _sink_KeyPress(sender As Object, e As KeyPressEventArgs) Handles _sink.KeyPress
            OnKeyPress(e)
        End Sub

        ' The editor's keyboard and mouse events reach the grid's handlers.
        Private Sub _edit_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles _edit.PreviewKeyDown
            OnPreviewKeyDown(e)
        End Sub

        Private Sub _edit_KeyDown(sender As Object, e As KeyEventArgs) Handles _edit.KeyDown
            MyBase.OnKeyDown(e)
            If e.Handled Then Return
            Select Case e.KeyCode
                Case Keys.Escape
                    EndEdit(False)
                Case Keys.Enter, Keys.Tab, Keys.Up, Keys.Down
                    CommitEdit() : NavigateKey(e)
                Case Keys.Left, Keys.Right
                    If Not _editTyped Then Return
                    CommitEdit() : NavigateKey(e)
                Case Else
                    Return
            End Select
            e.Handled = True : e.SuppressKeyPress = True
        End Sub

        Private Sub _edit_KeyPress(sender As Object, e As KeyPressEventArgs) Handles _edit.KeyPress
            MyBase.OnKeyPress(e)
            If e.KeyChar = ChrW(13) OrElse e.KeyChar = ChrW(9) OrElse e.KeyChar = ChrW(27) Then e.Handled = True
        End Sub

        Private Function EditorToGrid(e As MouseEventArgs) As MouseEventArgs
            Return New MouseEventArgs(e.Button, e.Clicks, e.X + _edit.Left, e.Y + _edit.Top, e.Delta)
        End Function

        Private Sub _edit_MouseDown(sender As Object, e As MouseEventArgs) Handles _edit.MouseDown
            MyBase.OnMouseDown(EditorToGrid(e))
        End Sub

        Private Sub _edit_MouseClick(sender As Object, e As MouseEventArgs) Handles _edit.MouseClick
            MyBase.OnMouseClick(EditorToGrid(e))
        End Sub

        Private Sub _edit_Click(sender As Object, e As EventArgs) Handles _edit.Click
            MyBase.OnClick(e)
        End Sub

        Private Sub _edit_DoubleClick(sender As Object, e As EventArgs) Handles _edit.DoubleClick
            MyBase.OnDoubleClick(e)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            _lastDown = e.Location
            CommitEdit()
            FocusGrid()
            If e.Button = MouseButtons.Left Then
                Dim rc = ResizeColAt(e.Location)
                If rc >= 0 Then
                    _resizeCol = rc : _resizeX = e.X - _widths(rc)
                Else
                    Dim r As Integer, c As Integer
                    HitTest(e.Location, r, c)
                    Dim shift = (ModifierKeys And Keys.Shift) = Keys.Shift
                    If r = 0 AndAlso c = 0 Then
                        SelectRange(_rows - 1, _cols - 1, 1, 1)
                    ElseIf r = 0 AndAlso c > 0 Then
                        If shift Then SelectRange(_rows - 1, _ancCol, 1, c) Else SelectRange(_rows - 1, c, 1, c)
                    ElseIf c = 0 AndAlso r > 0 Then
                        If shift Then SelectRange(_ancRow, _cols - 1, r, 1) Else SelectRange(r, _cols - 1, r, 1)
                    ElseIf r > 0 AndAlso c > 0 Then
                        MoveTo(r, c, shift)
                        _dragging = True
                    End If
                End If
            ElseIf e.Button = MouseButtons.Right Then
                Dim r As Integer, c As Integer
                HitTest(e.Location, r, c)
                If r > 0 AndAlso c > 0 AndAlso Not InSelection(r, c) Then MoveTo(r, c, False)
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            If _resizeCol >= 0 Then
                SetColWidth(_resizeCol, Math.Max(4, e.X - _resizeX))
            ElseIf _dragging Then
                If e.Y > DataHeight Then ScrollTo(_topRow + 1, _leftCol)
                If e.X > DataWidth Then ScrollTo(_topRow, _leftCol + 1)
                Dim r As Integer, c As Integer
                HitTest(New Point(Math.Min(e.X, DataWidth - 1), Math.Min(e.Y, DataHeight - 1)), r, c)
                If r > 0 AndAlso c > 0 Then MoveTo(r, c, True)
            Else
                Cursor = If(ResizeColAt(e.Location) >= 0, Cursors.VSplit, Cursors.Default)
            End If
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            _dragging = False : _resizeCol = -1
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnDoubleClick(e As EventArgs)
            MyBase.OnDoubleClick(e)
            Dim r As Integer, c As Integer
            HitTest(_lastDown, r, c)
            If r = _curRow AndAlso c = _curCol AndAlso r > 0 AndAlso c > 0 Then BeginEdit(GetText(r, c), False)
        End Sub

        Private Sub SelBounds(ByRef r1 As Integer, ByRef c1 As Integer, ByRef r2 As Integer, ByRef c2 As Integer)
            r1 = Math.Min(_ancRow, _curRow) : r2 = Math.Max(_ancRow, _curRow)
            c1 = Math.Min(_ancCol, _curCol) : c2 = Math.Max(_ancCol, _curCol)
        End Sub

        Private Sub ClearSelection()
            Dim r1, c1, r2, c2 As Integer
            SelBounds(r1, c1, r2, c2)
            RaiseEvent CellChanging(Me, New CellChangingEventArgs(_curRow, _curCol))
            Dim changed = False
            For r = r1 To r2
                For c = c1 To c2
                    changed = changed OrElse GetText(r, c).Length > 0
                    SetText(r, c, "")
                Next
            Next
            If changed Then RaiseEvent CellChange(Me, New CellChangeEventArgs())
            Repaint()
        End Sub
#End Region

#Region "Selection commands"
        Friend Sub SelCopy()
            CommitEdit()
            Dim r1, c1, r2, c2 As Integer
            SelBounds(r1, c1, r2, c2)
            Dim sb As New StringBuilder
            For r = r1 To r2
                For c = c1 To c2
                    If c > c1 Then sb.Append(vbTab)
                    sb.Append(GetText(r, c))
                Next
                sb.Append(vbCrLf)
            Next
            Clipboard.SetText(If(sb.Length = 0, " ", sb.ToString()))
        End Sub

        Friend Sub SelCut()
            SelCopy()
            ClearSelection()
        End Sub

        Friend Sub SelPaste()
            CommitEdit()
            If Not Clipboard.ContainsText() Then Return
            Dim text = Clipboard.GetText().Replace(vbCrLf, vbLf).Replace(vbCr, vbLf)
            If text.EndsWith(vbLf) Then text = text.Substring(0, text.Length - 1)
            Dim lines = text.Split(ChrW(10))
            Dim r1, c1, r2, c2 As Integer
            SelBounds(r1, c1, r2, c2)
            RaiseEvent CellChanging(Me, New CellChangingEventArgs(r1, c1))
            If r1 + lines.Length > _rows Then Rows = r1 + lines.Length
            Dim maxC = c1
            For i = 0 To lines.Length - 1
                Dim parts = lines(i).Split(ChrW(9))
                For j = 0 To parts.Length - 1
                    SetText(r1 + i, c1 + j, parts(j))
                    maxC = Math.Max(maxC, Math.Min(c1 + j, _cols - 1))
                Next
            Next
            _curRow = r1 : _curCol = c1
            _ancRow = r1 + lines.Length - 1 : _ancCol = maxC
            RaiseEvent CellChange(Me, New CellChangeEventArgs())
            CellsChanged()
        End Sub

        ' Inserts as many empty rows as are selected, above the selection.
        Friend Sub SelInsertRows()
            CommitEdit()
            Dim r1, c1, r2, c2 As Integer
            SelBounds(r1, c1, r2, c2)
            Dim n = r2 - r1 + 1
            _data.InsertRange(r1, Enumerable.Repeat(Of RowData)(Nothing, n))
            _rows += n
            CellsChanged()
        End Sub

        ' Deletes the selected rows (at least one data row stays).
        Friend Sub SelDeleteRows()
            CommitEdit()
            Dim r1, c1, r2, c2 As Integer
            SelBounds(r1, c1, r2, c2)
            Dim n = Math.Min(r2 - r1 + 1, _rows - 2)
            If n <= 0 Then
                For c = 0 To _cols - 1 : SetText(r1, c, "") : SetBold(r1, c, False) : Next
            Else
                _data.RemoveRange(r1, n)
                _rows -= n
            End If
            _ancRow = _curRow
            ClampPositions()
            CellsChanged()
        End Sub
#End Region

#Region "Own file format and XML"
        Private Shared Function Esc(s As String) As String
            Return s.Replace("\", "\\").Replace(vbTab, "\t").Replace(vbCr, "\r").Replace(vbLf, "\n")
        End Function

        Private Shared Function Unesc(s As String) As String
            Dim sb As New StringBuilder
            Dim i = 0
            While i < s.Length
                If s(i) = "\"c AndAlso i + 1 < s.Length Then
                    i += 1
                    Select Case s(i)
                        Case "t"c : sb.Append(vbTab)
                        Case "r"c : sb.Append(vbCr)
                        Case "n"c : sb.Append(vbLf)
                        Case Else : sb.Append(s(i))
                    End Select
                Else
                    sb.Append(s(i))
                End If
                i += 1
            End While
            Return sb.ToString()
        End Function

        Private Iterator Function StoredCells() As IEnumerable(Of Point)   ' X = col, Y = row
            For r = 0 To _rows - 1
                Dim d = _data(r)
                If d Is Nothing Then Continue For
                For c = 0 To Math.Min(d.Texts.Length, _cols) - 1
                    If Not String.IsNullOrEmpty(d.Texts(c)) OrElse d.Bold(c) Then Yield New Point(c, r)
                Next
            Next
        End Function

        ''' <summary>Writes the stand-in's own text format: sizes, column widths, then one line per cell.</summary>
        Public Function SaveFile(fileName As String) As Boolean
            CommitEdit()
            Using w As New StreamWriter(fileName, False, New UTF8Encoding(False))
                w.WriteLine("FlexCellStandIn" & vbTab & "1")
                w.WriteLine("Size" & vbTab & _rows & vbTab & _cols)
                w.WriteLine("Widths" & vbTab & String.Join(vbTab, _widths))
                For Each p In StoredCells()
                    w.WriteLine("Cell" & vbTab & p.Y & vbTab & p.X & vbTab & If(GetBold(p.Y, p.X), "1", "0") & vbTab & Esc(GetText(p.Y, p.X)))
                Next
            End Using
            Return True
        End Function

        Public Function OpenFile(fileName As String) As Boolean
            CommitEdit()
            Dim lines = File.ReadAllLines(fileName, Encoding.UTF8)
            If lines.Length = 0 OrElse Not lines(0).StartsWith("FlexCellStandIn" & vbTab) Then Return False
            Dim redraw = _autoRedraw
            _autoRedraw = False
            ClearAll()
            For Each line In lines.Skip(1)
                Dim f = line.Split(ChrW(9))
                Select Case f(0)
                    Case "Size"
                        Cols = CInt(f(2)) : Rows = CInt(f(1))
                    Case "Widths"
                        For c = 1 To Math.Min(f.Length - 1, _cols) : _widths(c - 1) = CInt(f(c)) : Next
                    Case "Cell"
                        Dim r = CInt(f(1)), c = CInt(f(2))
                        SetText(r, c, Unesc(If(f.Length > 4, f(4), "")))
                        SetBold(r, c, f(3) = "1")
                End Select
            Next
            _autoRedraw = redraw
            ClampPositions()
            CellsChanged()
            Return True
        End Function

        Public Function ExportToXML(fileName As String) As Boolean
            CommitEdit()
            Dim settings As New XmlWriterSettings With {.Indent = True, .NewLineHandling = NewLineHandling.Entitize}
            Using w = XmlWriter.Create(fileName, settings)
                w.WriteStartElement("Grid")
                w.WriteAttributeString("Rows", _rows.ToString(CultureInfo.InvariantCulture))
                w.WriteAttributeString("Cols", _cols.ToString(CultureInfo.InvariantCulture))
                For c = 0 To _cols - 1
                    w.WriteStartElement("Column")
                    w.WriteAttributeString("Index", c.ToString(CultureInfo.InvariantCulture))
                    w.WriteAttributeString("Width", _widths(c).ToString(CultureInfo.InvariantCulture))
                    w.WriteEndElement()
                Next
                For Each p In StoredCells()
                    w.WriteStartElement("Cell")
                    w.WriteAttributeString("Row", p.Y.ToString(CultureInfo.InvariantCulture))
                    w.WriteAttributeString("Col", p.X.ToString(CultureInfo.InvariantCulture))
                    If GetBold(p.Y, p.X) Then w.WriteAttributeString("Bold", "true")
                    w.WriteString(GetText(p.Y, p.X))
                    w.WriteEndElement()
                Next
                w.WriteEndElement()
            End Using
            Return True
        End Function

        Public Function LoadFromXML(fileName As String) As Boolean
            CommitEdit()
            Dim doc As New XmlDocument With {.PreserveWhitespace = True}
            doc.Load(fileName)
            Dim root = doc.DocumentElement
            If root Is Nothing OrElse root.Name <> "Grid" Then Return False
            Dim redraw = _autoRedraw
            _autoRedraw = False
            ClearAll()
            Cols = CInt(root.GetAttribute("Cols")) : Rows = CInt(root.GetAttribute("Rows"))
            For Each n As XmlElement In root.GetElementsByTagName("Column")
                Dim c = CInt(n.GetAttribute("Index"))
                If c >= 0 AndAlso c < _cols Then _widths(c) = CInt(n.GetAttribute("Width"))
            Next
            For Each n As XmlElement In root.GetElementsByTagName("Cell")
                Dim r = CInt(n.GetAttribute("Row")), c = CInt(n.GetAttribute("Col"))
                SetText(r, c, n.InnerText)
                SetBold(r, c, n.GetAttribute("Bold") = "true")
            Next
            _autoRedraw = redraw
            ClampPositions()
            CellsChanged()
            Return True
        End Function
#End Region

#Region "Exports"
        ' Exports cover the used range; the two flags add the fixed row 0 / column 0.
        Private Sub ExportRange(withFixedRow As Boolean, withFixedCol As Boolean, ByRef r1 As Integer, ByRef c1 As Integer, ByRef r2 As Integer, ByRef c2 As Integer)
            UsedRange(r2, c2)
            r1 = If(withFixedRow, 0, 1) : c1 = If(withFixedCol, 0, 1)
        End Sub

        Public Function ExportToCSV(fileName As String, withFixedRow As Boolean, withFixedCol As Boolean) As Boolean
            CommitEdit()
            Dim r1, c1, r2, c2 As Integer
            ExportRange(withFixedRow, withFixedCol, r1, c1, r2, c2)
            Using w As New StreamWriter(fileName, False, New UTF8Encoding(False))
                For r = r1 To r2
                    Dim fields As New List(Of String)
                    For c = c1 To c2
                        Dim t = GetText(r, c)
                        If t.IndexOfAny({","c, """"c, ChrW(13), ChrW(10)}) >= 0 Then t = """" & t.Replace("""", """""") & """"
                        fields.Add(t)
                    Next
                    w.WriteLine(String.Join(",", fields))
                Next
            End Using
            Return True
        End Function

        Public Function ExportToExcel(fileName As String, withFixedRow As Boolean, withFixedCol As Boolean) As Boolean
            CommitEdit()
            Dim r1, c1, r2, c2 As Integer
            ExportRange(withFixedRow, withFixedCol, r1, c1, r2, c2)
            Dim wb As New NPOI.HSSF.UserModel.HSSFWorkbook()
            Dim sheet = wb.CreateSheet("Sheet1")
            Dim boldStyle = wb.CreateCellStyle()
            Dim bf = wb.CreateFont()
            bf.IsBold = True
            boldStyle.SetFont(bf)
            For c = c1 To c2
                sheet.SetColumnWidth(c - c1, Math.Min(255 * 256, _widths(c) * 256 \ 7))
            Next
            For r = r1 To r2
                Dim xr = sheet.CreateRow(r - r1)
                For c = c1 To c2
                    Dim t = GetText(r, c)
                    If t.Length = 0 AndAlso Not GetBold(r, c) Then Continue For
                    Dim xc = xr.CreateCell(c - c1)
                    Dim v As Double
                    Dim leadingZero = t.Length > 1 AndAlso t(0) = "0"c AndAlso Char.IsDigit(t(1))
                    If Not leadingZero AndAlso Double.TryParse(t, NumberStyles.Float, CultureInfo.InvariantCulture, v) Then
                        xc.SetCellValue(v)
                    Else
                        xc.SetCellValue(t)
                    End If
                    If GetBold(r, c) Then xc.CellStyle = boldStyle
                Next
            Next
            Using fs As New FileStream(fileName, FileMode.Create)
                wb.Write(fs)
            End Using
            Return True
        End Function

        Public Function ExportToHTML(fileName As String) As Boolean
            CommitEdit()
            Dim r1, c1, r2, c2 As Integer
            ExportRange(False, False, r1, c1, r2, c2)
            Dim sb As New StringBuilder
            sb.AppendLine("<!DOCTYPE html>")
            sb.AppendLine("<html><head><meta charset=""utf-8""><title>" & Net.WebUtility.HtmlEncode(Path.GetFileNameWithoutExtension(fileName)) & "</title></head><body>")
            sb.AppendLine("<table border=""1"" cellspacing=""0"" cellpadding=""3"" style=""border-collapse:collapse;font-family:" & Net.WebUtility.HtmlEncode(DefaultFont.Name) & """>")
            For r = r1 To r2
                sb.Append("<tr>")
                For c = c1 To c2
                    Dim t = Net.WebUtility.HtmlEncode(GetText(r, c))
                    If GetBold(r, c) Then t = "<b>" & t & "</b>"
                    sb.Append("<td>").Append(If(t.Length = 0, "&nbsp;", t)).Append("</td>")
                Next
                sb.AppendLine("</tr>")
            Next
            sb.AppendLine("</table></body></html>")
            File.WriteAllText(fileName, sb.ToString(), New UTF8Encoding(False))
            Return True
        End Function
#End Region

#Region "Pages (print and PDF)"
        ' One page: a band of rows and a band of columns of the used range.
        Private Structure PageBand
            Public R1, R2, C1, C2 As Integer
        End Structure

        ' Sizes in points (1/72 inch).
        Private Function ZoomFactor() As Single
            Return Math.Max(10, If(_pageSetup.Zoom <= 0, 100, _pageSetup.Zoom)) / 100.0F
        End Function

        Private Function PtColWidth(c As Integer) As Single
            Return _widths(c) * 0.75F * ZoomFactor()
        End Function

        Private Function PtRowHeight() As Single
            Return DefaultFont.SizeInPoints * 1.6F * ZoomFactor()
        End Function

        Private Function PageBands(areaW As Single, areaH As Single) As List(Of PageBand)
            Dim pages As New List(Of PageBand)
            Dim lastR, lastC As Integer
            UsedRange(lastR, lastC)
            If lastR = 0 Then lastR = 1 : lastC = 1
            Dim perPage = Math.Max(1, CInt(Math.Floor(areaH / PtRowHeight())))
            Dim colBands As New List(Of Integer())
            Dim cs = 1
            While cs <= lastC
                Dim ce = cs, w = PtColWidth(cs)
                While ce + 1 <= lastC AndAlso w + PtColWidth(ce + 1) <= areaW
                    ce += 1 : w += PtColWidth(ce)
                End While
                colBands.Add({cs, ce})
                cs = ce + 1
            End While
            For rs = 1 To lastR Step perPage
                For Each cb In colBands
                    pages.Add(New PageBand With {.R1 = rs, .R2 = Math.Min(lastR, rs + perPage - 1), .C1 = cb(0), .C2 = cb(1)})
                Next
            Next
            Return pages
        End Function

        ' Lays one page out; drawCell gets (text, bold, cell rectangle) in points.
        Private Sub RenderPage(band As PageBand, areaX As Single, areaY As Single, areaW As Single, areaH As Single,
                               drawCell As Action(Of String, Boolean, RectangleF))
            Dim h = PtRowHeight()
            Dim totalW = 0.0F
            For c = band.C1 To band.C2 : totalW += PtColWidth(c) : Next
            Dim totalH = h * (band.R2 - band.R1 + 1)
            Dim x0 = areaX + If(_pageSetup.CenterHorizontally, Math.Max(0, (areaW - totalW) / 2), 0)
            Dim y = areaY + If(_pageSetup.CenterVertically, Math.Max(0, (areaH - totalH) / 2), 0)
            For r = band.R1 To band.R2
                Dim x = x0
                For c = band.C1 To band.C2
                    drawCell(GetText(r, c), GetBold(r, c), New RectangleF(x, y, PtColWidth(c), h))
                    x += PtColWidth(c)
                Next
                y += h
            Next
        End Sub

        Public Function ExportToPDF(fileName As String) As Boolean
            CommitEdit()
            PdfFonts.Install()
            Dim doc As New PdfSharp.Pdf.PdfDocument()
            ' Under Mono PDFsharp's compressed streams carry a wrong zlib checksum; write them plain.
            doc.Options.NoCompression = True
            doc.Options.CompressContentStreams = False
            Dim ps = _pageSetup
            Dim fontPt = DefaultFont.SizeInPoints * ZoomFactor()
            Dim font As New PdfSharp.Drawing.XFont(PdfFonts.Family, fontPt, PdfSharp.Drawing.XFontStyleEx.Regular)
            Dim bold As New PdfSharp.Drawing.XFont(PdfFonts.Family, fontPt, PdfSharp.Drawing.XFontStyleEx.Bold)
            Dim pen As New PdfSharp.Drawing.XPen(PdfSharp.Drawing.XColors.Gray, 0.5)
            Dim fmt As New PdfSharp.Drawing.XStringFormat With {.Alignment = PdfSharp.Drawing.XStringAlignment.Near, .LineAlignment = PdfSharp.Drawing.XLineAlignment.Center}
            ' Letter size in points.
            Dim pw = If(ps.Landscape, 792.0F, 612.0F), ph = If(ps.Landscape, 612.0F, 792.0F)
            Dim ax = ps.LeftMargin * 72, ay = ps.TopMargin * 72
            Dim aw = Math.Max(72, pw - (ps.LeftMargin + ps.RightMargin) * 72), ah = Math.Max(72, ph - (ps.TopMargin + ps.BottomMargin) * 72)
            For Each band In PageBands(aw, ah)
                Dim page = doc.AddPage()
                page.Width = PdfSharp.Drawing.XUnit.FromPoint(pw)
                page.Height = PdfSharp.Drawing.XUnit.FromPoint(ph)
                Using g = PdfSharp.Drawing.XGraphics.FromPdfPage(page)
                    RenderPage(band, ax, ay, aw, ah,
                        Sub(text, isBold, rc)
                            Dim xr As New PdfSharp.Drawing.XRect(rc.X, rc.Y, rc.Width, rc.Height)
                            If ps.PrintGridLines Then g.DrawRectangle(pen, xr)
                            If text.Length = 0 Then Return
                            Dim st = g.Save()
                            g.IntersectClip(xr)
                            g.DrawString(text, If(isBold, bold, font), PdfSharp.Drawing.XBrushes.Black,
                                         New PdfSharp.Drawing.XRect(rc.X + 2, rc.Y, rc.Width - 3, rc.Height), fmt)
                            g.Restore(st)
                        End Sub)
                End Using
            Next
            doc.Save(fileName)
            Return True
        End Function

        ' PDFsharp finds no system fonts off Windows: a fallback resolver reads TrueType files
        ' from the usual font folders, else PDFsharp's own bundled font.
        Private Class PdfFonts
            Implements PdfSharp.Fonts.IFontResolver
            Public Const Family As String = "Arial"
            Private Shared _done As Boolean

            Public Shared Sub Install()
                If _done Then Return
                _done = True
                If PdfSharp.Fonts.GlobalFontSettings.FallbackFontResolver Is Nothing Then
                    PdfSharp.Fonts.GlobalFontSettings.FallbackFontResolver = New PdfFonts()
                End If
            End Sub

            Private Shared Function FindFile(bold As Boolean) As String
                Dim names = If(bold, {"arialbd.ttf", "LiberationSans-Bold.ttf", "DejaVuSans-Bold.ttf"},
                                     {"arial.ttf", "LiberationSans-Regular.ttf", "DejaVuSans.ttf"})
                Dim dirs = {Environment.GetFolderPath(Environment.SpecialFolder.Fonts), "/usr/share/fonts", "/usr/local/share/fonts",
                            "/Library/Fonts", "/System/Library/Fonts"}
                For Each n In names
                    For Each d In dirs
                        If String.IsNullOrEmpty(d) OrElse Not Directory.Exists(d) Then Continue For
                        Try
                            Dim hit = Directory.GetFiles(d, n, SearchOption.AllDirectories).FirstOrDefault()
                            If hit IsNot Nothing Then Return hit
                        Catch ex As Exception
                        End Try
                    Next
                Next
                Return Nothing
            End Function

            Public Function ResolveTypeface(familyName As String, isBold As Boolean, isItalic As Boolean) As PdfSharp.Fonts.FontResolverInfo Implements PdfSharp.Fonts.IFontResolver.ResolveTypeface
                Return New PdfSharp.Fonts.FontResolverInfo(If(isBold, "StandIn-Bold", "StandIn-Regular"))
            End Function

            Public Function GetFont(faceName As String) As Byte() Implements PdfSharp.Fonts.IFontResolver.GetFont
                Dim bold = faceName.EndsWith("Bold")
                Dim f = FindFile(bold)
                If f IsNot Nothing Then Return File.ReadAllBytes(f)
                Return If(bold, PdfSharp.WPFonts.FontDataHelper.SegoeWPBold, PdfSharp.WPFonts.FontDataHelper.SegoeWP)
            End Function
        End Class

        ' Draws page "index" (margin bounds in 1/100 inch) and returns the number of pages.
        Private Function DrawPrintPage(g As Graphics, mb As Rectangle, index As Integer) As Integer
            Dim ax = mb.X * 0.72F, ay = mb.Y * 0.72F, aw = mb.Width * 0.72F, ah = mb.Height * 0.72F
            Dim bands = PageBands(aw, ah)
            ' Page units are 1/100 inch (a printer's default; pixels on the 100 dpi preview bitmaps).
            g.PageUnit = GraphicsUnit.Display
            Dim k = 100.0F / 72.0F
            Using f As New Font(DefaultFont.FontFamily, DefaultFont.SizeInPoints * ZoomFactor(), FontStyle.Regular, GraphicsUnit.Point),
                  fb As New Font(f, FontStyle.Bold), pen As New Pen(Color.Gray, 1), sf As New StringFormat(StringFormatFlags.NoWrap)
                sf.LineAlignment = StringAlignment.Center
                If index < bands.Count Then
                    RenderPage(bands(index), ax, ay, aw, ah,
                        Sub(text, isBold, pt)
                            Dim rc As New RectangleF(pt.X * k, pt.Y * k, pt.Width * k, pt.Height * k)
                            If _pageSetup.PrintGridLines Then g.DrawRectangle(pen, rc.X, rc.Y, rc.Width, rc.Height)
                            If text.Length > 0 Then g.DrawString(text, If(isBold, fb, f), Brushes.Black, New RectangleF(rc.X + 2, rc.Y, rc.Width - 3, rc.Height), sf)
                        End Sub)
                End If
            End Using
            Return bands.Count
        End Function

        Private Function MakeDocument() As PrintDocument
            Dim doc As New PrintDocument()
            doc.DocumentName = If(FindForm()?.Text, "Grid")
            Dim ps = _pageSetup
            doc.DefaultPageSettings.Landscape = ps.Landscape
            doc.DefaultPageSettings.Margins = New Margins(CInt(ps.LeftMargin * 100), CInt(ps.RightMargin * 100), CInt(ps.TopMargin * 100), CInt(ps.BottomMargin * 100))
            Dim index = 0
            AddHandler doc.BeginPrint, Sub() index = 0
            AddHandler doc.PrintPage,
                Sub(sender As Object, e As PrintPageEventArgs)
                    Dim count = DrawPrintPage(e.Graphics, e.MarginBounds, index)
                    index += 1
                    e.HasMorePages = index < count
                End Sub
            Return doc
        End Function

        Private Shared Function HasPrinters() As Boolean
            Try
                Return PrinterSettings.InstalledPrinters.Count > 0
            Catch ex As Exception
                Return False
            End Try
        End Function

        ' Without any printer PrintDocument cannot preview, so the pages are drawn on Letter-size
        ' bitmaps (100 dpi) by the same page code and shown in a plain window.
        Private Sub OwnPreview()
            Dim ps = _pageSetup
            Dim pw = If(ps.Landscape, 1100, 850), ph = If(ps.Landscape, 850, 1100)
            Dim mb = Rectangle.FromLTRB(CInt(ps.LeftMargin * 100), CInt(ps.TopMargin * 100), pw - CInt(ps.RightMargin * 100), ph - CInt(ps.BottomMargin * 100))
            Dim pages As New List(Of Bitmap)
            Dim count = 1
            While pages.Count < count
                Dim bmp As New Bitmap(pw, ph)
                bmp.SetResolution(100, 100)
                Using g = Graphics.FromImage(bmp)
                    g.Clear(Color.White)
                    count = DrawPrintPage(g, mb, pages.Count)
                End Using
                pages.Add(bmp)
            End While
            Dim area = Screen.FromControl(Me).WorkingArea
            Using frm As New Form With {.Text = "Print Preview", .Width = Math.Min(900, area.Width), .Height = Math.Min(700, area.Height),
                                        .StartPosition = FormStartPosition.CenterScreen, .ShowInTaskbar = False}
                Dim pic As New PictureBox With {.SizeMode = PictureBoxSizeMode.AutoSize, .Image = pages(0), .Location = New Point(10, 10)}
                Dim pnl As New Panel With {.Dock = DockStyle.Fill, .AutoScroll = True, .BackColor = Color.Gray}
                pnl.Controls.Add(pic)
                Dim bar As New ToolStrip
                Dim lbl As New ToolStripLabel()
                Dim cur = 0
                Dim show = Sub(i As Integer)
                               cur = Math.Max(0, Math.Min(i, pages.Count - 1))
                               pic.Image = pages(cur)
                               lbl.Text = "Page " & (cur + 1) & " of " & pages.Count
                           End Sub
                bar.Items.Add(New ToolStripButton("< Previous", Nothing, Sub() show(cur - 1)))
                bar.Items.Add(New ToolStripButton("Next >", Nothing, Sub() show(cur + 1)))
                bar.Items.Add(lbl)
                bar.Items.Add(New ToolStripButton("Close", Nothing, Sub() frm.Close()))
                frm.Controls.Add(pnl)
                frm.Controls.Add(bar)
                show(0)
                frm.ShowDialog(FindForm())
            End Using
            For Each b In pages : b.Dispose() : Next
        End Sub

        ''' <summary>Edits PageSetup (margins, orientation) in the page setup dialog.</summary>
        Public Function ShowPageSetupDialog() As DialogResult
            Dim ps = _pageSetup
            Using doc = MakeDocument(), dlg As New PageSetupDialog()
                dlg.Document = doc
                dlg.PageSettings = doc.DefaultPageSettings
                dlg.EnableMetric = False
                Dim res = dlg.ShowDialog(FindForm())
                If res = DialogResult.OK Then
                    Dim p = dlg.PageSettings
                    ps.Landscape = p.Landscape
                    ps.LeftMargin = p.Margins.Left / 100.0F : ps.RightMargin = p.Margins.Right / 100.0F
                    ps.TopMargin = p.Margins.Top / 100.0F : ps.BottomMargin = p.Margins.Bottom / 100.0F
                End If
                Return res
            End Using
        End Function

        Public Sub PrintPreview()
            CommitEdit()
            If Not HasPrinters() Then
                OwnPreview()
                Return
            End If
            Using doc = MakeDocument(), dlg As New PrintPreviewDialog()
                dlg.Document = doc
                dlg.Width = 800 : dlg.Height = 600
                dlg.ShowDialog(FindForm())
            End Using
        End Sub

        Public Sub Print()
            CommitEdit()
            Using doc = MakeDocument()
                doc.Print()
            End Using
        End Sub
#End Region

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso _boldFont IsNot Nothing Then _boldFont.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
