' Draws and relabels a TeeChart scatter chart and manages the shapes a user draws on it. ShowGrid1
' chooses between a dashed grid made of DrawLine4 lines in data units and the ordinary axis grids.
' The Conv routines map user values or a fixed 535-unit layout onto the chart's current size. The
' remaining handlers share form-level state: aia marks the point shown in red, aka passes a series
' hit from ClickSeries to Click, and counters plus flags drive Redo1 and deletion by the Delete
' key.
Option Strict Off
Option Explicit On
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Math
Imports Steema.TeeChart
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Tools
Partial Public Class Spider
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index of the point currently coloured red. It is restored from ᡠ before another point is
    ''' picked.
    ''' </summary>
    Dim aia As Integer

    Dim ᡠ() As System.Drawing.Color
    Dim ᡤ As String
    Dim ᡥ As Long
    Dim ᡮ() As String
    Dim ᢃ As Integer
    Dim ᢄ As Integer
    Dim ᢚ() As Boolean
    Dim ᢠ As Boolean
    Dim ᢡ As Boolean
    Dim ᢢ As Integer, ᥖ As Single, ᥗ As Single, ajw As Single, ᥳ As Single, ᙞᙂ() As String, ᙟᙂ As Integer, ᙠᙂ As String, ᙤᙂ() As String, ᙦᙂ As Single
    ''' <summary>
    ''' Set by TChart1_ClickSeries and read, then cleared, by TChart1_Click. The annotation stays
    ''' active only when a series hit was recorded for the same click.
    ''' </summary>
    Dim aka As Boolean
    ''' <summary>
    ''' Indexed by ᢃ in Redo1 and by ᢢ in the Delete-key handler. Entries are reactivated or hidden,
    ''' never removed from the array.
    ''' </summary>
    Dim akc() As RectangleTool
    Dim ᝏᙂ As Annotation

    ''' <summary>
    ''' For the three named cases, builds a dashed grey grid as DrawLine4 lines in axis units, so
    ''' the grid follows zoom and scroll. Any other value of ᡤ shows the built-in axis grids
    ''' instead.
    ''' </summary>
    Public Sub ShowGrid1()
        On Error GoTo ShowGridError
        Select Case ᡤ
            Case "TAS-Le Bas, 1986"

                DrawLine4.Pen.Color = System.Drawing.Color.Gray
                DrawLine4.Pen.Width = 1
                DrawLine4.Active = True
                DrawLine4.EnableSelect = False
                ' Clearing first stops repeated calls from stacking duplicate grid lines on
                ' DrawLine4.
                DrawLine4.Lines.Clear()
                DrawLine4.Pen.Style = Drawing2D.DashStyle.Dash

                Dim l As Single
                Dim x1 As Single
                Dim y1 As Single
                Dim x2 As Single
                ' Horizontal lines at y = 0, 2, …, 20 run from x = 33 to x = 90, which makes 11
                ' lines. The next loop adds 12 vertical lines at x = 35, 40, …, 90, each spanning
                ' y = 0 to 20.
                For l = 0 To 20 Step 2
                    x1 = 33
                    y1 = l
                    x2 = 90
                    Dim y2 As Single = l
                    Dim i = New DrawLineItem(DrawLine4)
                    i.StartPos = New PointDouble(x1, y1)
                    i.EndPos = New PointDouble(x2, y2)
                    ' Turns off interactive drawing on the tool after each added line, so users
                    ' cannot add to the grid.
                    DrawLine4.EnableDraw = False
                Next l
                For l = 35 To 90 Step 5
                    x1 = l
                    y1 = 0
                    x2 = l
                    Dim y2 As Single = 20
                    Dim i = New DrawLineItem(DrawLine4)
                    i.StartPos = New PointDouble(x1, y1)
                    i.EndPos = New PointDouble(x2, y2)
                    DrawLine4.EnableDraw = False
                Next l

            Case "TAS-Middlemost, 1994"

                DrawLine4.Pen.Color = System.Drawing.Color.Gray
                DrawLine4.Pen.Width = 1
                DrawLine4.Active = True
                DrawLine4.EnableSelect = False
                DrawLine4.Lines.Clear()
                DrawLine4.Pen.Style = Drawing2D.DashStyle.Dash

                Dim l As Single
                Dim x1 As Single, y1 As Single, x2 As Single
                For l = 0 To 20 Step 2
                    x1 = 33
                    y1 = l
                    x2 = 90
                    Dim y2 As Single = l
                    Dim i = New DrawLineItem(DrawLine4)
                    i.StartPos = New PointDouble(x1, y1)
                    i.EndPos = New PointDouble(x2, y2)
                    DrawLine4.EnableDraw = False
                Next l
                For l = 35 To 90 Step 5
                    x1 = l
                    y1 = 0
                    x2 = l
                    Dim y2 As Single = 20
                    Dim i = New DrawLineItem(DrawLine4)
                    i.StartPos = New PointDouble(x1, y1)
                    i.EndPos = New PointDouble(x2, y2)
                    DrawLine4.EnableDraw = False
                Next l

            Case "TAS-Plutonic"

                DrawLine4.Pen.Color = System.Drawing.Color.Gray
                DrawLine4.Pen.Width = 1
                DrawLine4.Active = True
                DrawLine4.EnableSelect = False
                DrawLine4.Lines.Clear()
                DrawLine4.Pen.Style = Drawing2D.DashStyle.Dash

                Dim l As Single
                Dim x1 As Single, y1 As Single, x2 As Single
                ' Gives a smaller grid: 8 horizontal lines at y = 2 to 16 spanning x = 40 to 80.
                ' The next loop adds 7 vertical lines at x = 45 to 75.
                For l = 2 To 16 Step 2
                    x1 = 40
                    y1 = l
                    x2 = 80
                    Dim y2 As Single = l
                    Dim i = New DrawLineItem(DrawLine4)
                    i.StartPos = New PointDouble(x1, y1)
                    i.EndPos = New PointDouble(x2, y2)
                    DrawLine4.EnableDraw = False
                Next l
                For l = 45 To 75 Step 5
                    x1 = l
                    y1 = 0
                    x2 = l
                    Dim y2 As Single = 16
                    Dim i = New DrawLineItem(DrawLine4)
                    i.StartPos = New PointDouble(x1, y1)
                    i.EndPos = New PointDouble(x2, y2)
                    DrawLine4.EnableDraw = False
                Next l

            Case Else
                ' DrawEvery = 1 places a grid line at every axis label. Centered = False puts the
                ' lines on the labels rather than between them.
                TChart1.Chart.Axes.Bottom.Grid.DrawEvery = 1
                TChart1.Chart.Axes.Right.Grid.Centered = False
                TChart1.Chart.Axes.Left.Grid.DrawEvery = 1
                TChart1.Chart.Axes.Top.Grid.Centered = False

                Points1.Chart.Axes.Bottom.Grid.DrawingPen.Width = 1
                Points1.Chart.Axes.Left.Grid.DrawingPen.Width = 1
                Points1.Chart.Axes.Right.Grid.DrawingPen.Width = 1
                Points1.Chart.Axes.Top.Grid.DrawingPen.Width = 1

                Points1.Chart.Axes.Bottom.Grid.Visible = True
                Points1.Chart.Axes.Left.Grid.Visible = True
                Points1.Chart.Axes.Top.Grid.Visible = True
                Points1.Chart.Axes.Right.Grid.Visible = True
        End Select
        Exit Sub

' Any failure while building the grid lands here, leaving only the lines added so far and
' restoring the default cursor.
ShowGridError:
        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Linear mapping, pixel = (value − ᥖ) × height ÷ ᥗ. For example, ᥖ = 30, ᥗ = 60, a height of
    ''' 600 and XUser1 = 45 give 15 × 10 = 150. If ᥗ is zero, Single division gives infinity or NaN
    ''' instead of raising an error.
    ''' </summary>
    Sub ConvXtoPix(ByRef XUser1 As Single, ByRef XPix1 As Single)
        Dim GridHeight As Single

        GridHeight = TChart1.Height

        XPix1 = (XUser1 - ᥖ) * (GridHeight / ᥗ)

    End Sub
    Sub ConvXtoPix2(ByRef XUser1 As Single, ByRef YUser1 As Single, ByRef XPix1 As Single)

        ' Forcing a draw first means the axes hold their current scales before CalcXPosValue is
        ' read. ConvYtoPix2 does not redraw, so it depends on such a prior draw.
        TChart1.Draw()
        XPix1 = Points1.CalcXPosValue(XUser1)
        XPix1 = Abs(XPix1)

    End Sub
    Sub ConvYtoPix(ByRef YUser1 As Single, ByRef YPix1 As Single)

        Dim GridHeight As Single

        GridHeight = TChart1.Height

        ' Same scheme as ConvXtoPix with offset ajw and span ᥳ. For example, ajw = 0, ᥳ = 20, a
        ' height of 400 and YUser1 = 5 give 100.
        YPix1 = (YUser1 - ajw) * (GridHeight / ᥳ)

    End Sub
    Sub ConvYtoPix2(ByRef XUser1 As Single, ByRef YUser1 As Single, ByRef YPix1 As Single)

        YPix1 = Points1.CalcYPosValue(YUser1)
        YPix1 = Abs(YPix1)

    End Sub
    Sub ConvertX(ByRef XCoord1 As Single)

        Dim GridWidth1 As Single, GridHeight1 As Single, NewXCoord1 As Single

        GridWidth1 = TChart1.Width
        GridHeight1 = TChart1.Height

        ' Scales a coordinate laid out for a width of 535 to the chart's present width. With a
        ' width of 1070, 100 becomes 200; CInt rounds halves to even.
        NewXCoord1 = (XCoord1 / 535) * GridWidth1
        XCoord1 = CInt(NewXCoord1)

    End Sub
    Sub ConvertY(ByRef YCoord1 As Single)

        Dim help1 As Single, GridHeight1 As Single, NewYCoord1 As Single
        Dim YInches As Single, HeightInches As Single

        help1 = TChart1.Width
        GridHeight1 = TChart1.Bounds.Height
        YInches = YCoord1 / 96
        HeightInches = GridHeight1 / 96

        ' Uses the bounds height against the same 535 reference. A height of 428 turns 100 into
        ' 80.
        NewYCoord1 = YCoord1 * (GridHeight1 / 535)
        YCoord1 = CInt(NewYCoord1)

    End Sub
    ''' <summary>
    ''' Routes clicks on ToolStripMenuItem11 to Redo1.
    ''' </summary>
    Private Sub UndoDrawToolStripMenuItem_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem11.Click
        Redo1()
    End Sub
    ''' <summary>
    ''' Brings back the last undone item according to ᙠᙂ. A line is re-shown by index ᢄ − 1; a text
    ''' box is reactivated through akc(ᢃ). Either way the redo is appended to the ᙞᙂ history, and
    ''' the menu item is disabled so only one redo is allowed per undo.
    ''' </summary>
    Sub Redo1()
        If ᙠᙂ = "UndoLine" Then
            ᙟᙂ = ᙟᙂ + 1
            ᢄ = ᢄ + 1
            DrawLine1.Lines(ᢄ - 1).Pen.Visible = True
            ' ReDim Preserve grows the history by one slot, keeping earlier entries, so index ᙟᙂ
            ' is valid for the assignment.
            ReDim Preserve ᙞᙂ(ᙟᙂ)
            ᙞᙂ(ᙟᙂ) = "UndoLine"
        End If
        If ᙠᙂ = "UndoText" Then
            ᢃ = ᢃ + 1
            ᙟᙂ = ᙟᙂ + 1
            akc(ᢃ).Active = True
            ReDim Preserve ᙞᙂ(ᙟᙂ)
            ᙞᙂ(ᙟᙂ) = "UndoText"
        End If

        ToolStripMenuItem11.Enabled = False

    End Sub
    Sub ConvClassLabel(ByVal LabelXCoord As Single, ByVal LabelYCoord As Single, ByVal NumberLabel As Integer)

    End Sub
    ''' <summary>
    ''' Creates an annotation measured in pixels, autosized, with black text in a white box with a
    ''' black border. It starts inactive with its callout hidden, anchored at the chart's left and
    ''' top.
    ''' </summary>
    Sub InitAnnotCallout()
        ᝏᙂ = New Annotation(TChart1.Chart)
        ᝏᙂ.PositionUnits = PositionUnits.Pixels
        ᝏᙂ.AllowEdit = False
        ᝏᙂ.AutoSize = True
        ᝏᙂ.Shape.Color = System.Drawing.Color.White
        ᝏᙂ.Shape.Pen.Color = System.Drawing.Color.Black
        ᝏᙂ.Shape.Transparent = False
        ᝏᙂ.Shape.Font.Color = System.Drawing.Color.Black
        ᝏᙂ.Shape.Font.Name = "MS SansSerif"
        ᝏᙂ.Shape.Font.Size = 8
        ᝏᙂ.Shape.Font.Bold = False
        ᝏᙂ.Shape.Font.Italic = False
        ᝏᙂ.Shape.Font.Underline = False
        ᝏᙂ.Shape.CustomPosition = True
        ᝏᙂ.Callout.Visible = True
        ᝏᙂ.Callout.Arrow.Visible = True
        ᝏᙂ.Callout.Arrow.Color = System.Drawing.Color.Black
        ᝏᙂ.Callout.Visible = False
        ᝏᙂ.Active = False
        ᝏᙂ.Left = TChart1.Left
        ᝏᙂ.Top = TChart1.Top
    End Sub

    Public Sub Points1_GetSeriesMark(ByVal series As Series, ByVal e As Steema.TeeChart.Styles.GetSeriesMarkEventArgs)
        If NoLabels = 0 Then
            ' Replaces mark text only for indexes 0 to ᡥ, so ᡮ must hold at least ᡥ + 1 entries.
            ' Higher indexes keep the default mark.
            If e.ValueIndex <= ᡥ Then
                e.MarkText = ᡮ(e.ValueIndex)
            End If
        End If
    End Sub
    Private Sub ToolStripTextBox2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripTextBox2.Click

    End Sub



    Private Sub ToolStripTextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ToolStripTextBox2.KeyPress

        On Error GoTo ToolStripTextBox2Error
        Dim keyc As Char
        keyc = e.KeyChar
        Dim NewPoint As Integer
        ' Acts only on Enter. The box holds a 1-based point number, so "5" highlights point index
        ' 4.
        If keyc = ChrW(13) Then
            ' The old point is restored before the text is parsed. If parsing or indexing fails,
            ' execution jumps to the label and no point is left red.
            Points1.Item(aia).Color = ᡠ(aia)
            NewPoint = CInt(ToolStripTextBox2.Text) - 1
            Points1.Item(NewPoint).Color = System.Drawing.Color.Red
            aia = NewPoint

        End If

ToolStripTextBox2Error:
    End Sub

    Private Sub ToolStripTextBox2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ToolStripTextBox2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub ToolStripTextBox2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        Dim KeyAsc As Integer
        KeyAsc = e.KeyValue

    End Sub

    Private Sub ToolStripTextBox2_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub
    ''' <summary>
    ''' Same highlight logic driven by a grid row. Row 1 selects point 0; a bad row leaves the
    ''' previous point restored and resets the cursor.
    ''' </summary>
    Private Sub UpDownList1_Click(ByVal sender As Object, ByVal e As FlexCell.Grid.RowColChangeEventArgs)
        On Error GoTo UpDownList1Error
        Points1.Item(aia).Color = ᡠ(aia)
        Dim NewPoint As Long
        NewPoint = e.Row - 1
        Points1.Item(NewPoint).Color = System.Drawing.Color.Red
        aia = NewPoint

UpDownList1Error:
        Cursor.Current = Cursors.Default
    End Sub


    Private Sub Spider_StyleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.StyleChanged
    End Sub

    Private Sub TChart1_AfterDraw(ByVal sender As System.Object, ByVal g As Steema.TeeChart.Drawing.Graphics3D) Handles TChart1.AfterDraw

    End Sub

    Private Sub TChart1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TChart1.Click
        ' A plain chart click hides the annotation. A click that hit a series keeps it, and the
        ' flag is then cleared for the next click.
        If Not aka Then
            ᝏᙂ.Active = False
        End If
        aka = False

    End Sub

    Private Sub TChart1_ClickSeries(ByVal sender As Object, ByVal series As Steema.TeeChart.Styles.Series, ByVal valueIndex As Integer, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TChart1.ClickSeries
        aka = True
        ' Passes the hit point and mouse pixel position so PlotAnnotatePoint can place the
        ' annotation.
        PlotAnnotatePoint(valueIndex, e.X, e.Y)


    End Sub

    Private Sub TChart1_GetAxisLabel(ByVal sender As Object, ByVal e As Steema.TeeChart.GetAxisLabelEventArgs) Handles TChart1.GetAxisLabel
        If CType(sender, Steema.TeeChart.Axis) Is TChart1.Axes.Bottom Then

            ' Bottom-axis label k comes from GraphX(k + 1), so GraphX is used from index 1. Indexes at or
            ' beyond NumSymbols keep their default text.
            For k As Integer = 0 To NumSymbols - 1
                If e.ValueIndex = k Then
                    e.LabelText = GraphX(k + 1)
                End If
            Next k

        End If
    End Sub

    Private Sub TChart1_GetLegendText(ByVal sender As Object, ByVal e As Steema.TeeChart.GetLegendTextEventArgs) Handles TChart1.GetLegendText

        ' The Single quotient is rounded to the nearest integer index, with halves going to even.
        ' For example, NumSymbols = 10 and Index 7 give 1.7, which reads GraphSample(2).
        e.Text = GraphSample(e.Index / NumSymbols + 1)
    End Sub

    Private Sub TChart1_GetNextAxisLabel(ByVal sender As Object, ByVal e As Steema.TeeChart.GetNextAxisLabelEventArgs) Handles TChart1.GetNextAxisLabel

    End Sub

    Private Sub TChart1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TChart1.KeyDown
        On Error GoTo TChart1_KeyDownError
        Dim KeyAscii As Integer = CInt(e.KeyCode)
        Select Case KeyAscii
            ' Key code 46 is Keys.Delete. Both flags are checked, so a selected line and a
            ' selected text box are both removed by one press.
            Case 46 'Delete key


                If ᢠ = True Then

                    ' Removes the selected DrawLine1 line and disables undo, since the deletion
                    ' cannot be undone. CompactObjects runs afterwards.
                    DrawLine1.DeleteSelected()
                    UndoDrawToolStripMenuItem.Enabled = False
                    CompactObjects()
                    ᢠ = False
                End If
                If ᢡ = True Then

                    UndoDrawToolStripMenuItem.Enabled = False

                    ' The text box is hidden rather than freed, by making its border invisible and
                    ' its shape transparent. ᢚ(ᢢ) is set to False before compaction.
                    akc(ᢢ).Shape.Pen.Visible = True
                    akc(ᢢ).Shape.Pen.Color = System.Drawing.Color.Black
                    akc(ᢢ).Shape.Pen.Visible = False
                    akc(ᢢ).Shape.Transparent = True
                    ᢡ = False
                    ᢚ(ᢢ) = False
                    CompactObjects()
                    ᢡ = False
                End If
        End Select
' Errors in the handler, such as a bad ᢢ index, end it here silently.
TChart1_KeyDownError:


    End Sub

End Class
