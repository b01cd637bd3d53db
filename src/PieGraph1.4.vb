' Drives a TeeChart pie (Pie1 on TChart1) whose slices take colors from PointColors and marks and
' legend text from PointLabels. Moving through grid rows highlights the matching slice in red, and
' the previous slice gets its stored color back. Lines and rectangle text tools drawn on the chart
' feed a string stack (UndoList/NumUndo) that Redo1 pushes back onto. TextTools, TextActive, TextX
' and TextY all run from 1 to NumTexts. Click hides the callout unless ClickSeries has set
' SeriesClicked, and it then clears that flag.
Imports System.Math
Imports Microsoft.VisualBasic.FileIO
Imports System.Drawing.Text
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports Steema.TeeChart
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools
Partial Public Class PieGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index of the slice now painted red, so the next row change can give it its own color back.
    ''' </summary>
    Private LastPoint As Integer
    ''' <summary>
    ''' Original slice colors, read back whenever a red highlight is removed.
    ''' </summary>
    Private PointColors() As Color
    Private NumPoints As Long
    Private PointLabels() As String
    Private NumTexts As Integer
    Private NumLines As Integer
    Private TextActive() As Boolean
    Private LineSelected As Boolean
    Private TextSelected As Boolean
    Private SelectedText As Integer
    ''' <summary>
    ''' Stack of "UndoLine"/"UndoText" entries whose top is at index NumUndo.
    ''' </summary>
    Private UndoList() As String
    Private NumUndo As Integer
    ''' <summary>
    ''' Kind of the most recently undone action, checked by Redo1 to decide what to restore.
    ''' </summary>
    Private LastUndo As String
    Private TextX() As Single
    Private TextY() As Single
    ''' <summary>
    ''' Set by a slice click so the following chart Click keeps the callout showing.
    ''' </summary>
    Private SeriesClicked As Boolean
    Private TextTools() As RectangleTool
    Private AnnotCallout As Annotation
    Private AnnotInfo As Annotation
    ''' <summary>
    ''' Linear map over a fixed X range of -10 to 110 across the chart width; e.g. XUser1 50 on a
    ''' 600-pixel chart gives (50+10)*(600/120)=300.
    ''' </summary>
    Sub ConvXtoPix(ByRef XUser1 As Single, ByRef XPix1 As Single)
        Dim TWidth1 As Integer
        TWidth1 = TChart1.Width
        XPix1 = ((XUser1 - -10) * (TWidth1 / (110 - -10)))
    End Sub
    ''' <summary>
    ''' Draw runs first so the axis has current positions before CalcXPosValue, and Abs keeps the
    ''' pixel non-negative.
    ''' </summary>
    Sub ConvXtoPix2(ByRef XUser1 As Single, ByRef YUser1 As Single, ByRef XPix1 As Integer)
        TChart1.Draw()
        XPix1 = Pie1.Chart.Axes.Bottom.CalcXPosValue(XUser1)
        XPix1 = Abs(XPix1)
    End Sub
    ''' <summary>
    ''' Maps through the left axis range with no inversion, so the axis minimum lands at pixel 0;
    ''' e.g. range 0..100, height 400, YUser1 25 gives 100.
    ''' </summary>
    Sub ConvYtoPix(ByRef YUser1 As Single, ByRef YPix1 As Single)
        Dim THeight1 As Integer
        THeight1 = TChart1.Height
        YPix1 = ((YUser1 - Pie1.Chart.Axes.Left.Minimum) * (THeight1 / (Pie1.Chart.Axes.Left.Maximum - Pie1.Chart.Axes.Left.Minimum)))
    End Sub
    Sub ConvYtoPix2(ByRef XUser1 As Single, ByRef YUser1 As Single, ByRef YPix1 As Integer)
        TChart1.Draw()
        YPix1 = Pie1.Chart.Axes.Left.CalcYPosValue(YUser1)
        YPix1 = Abs(YPix1)
    End Sub
    ''' <summary>
    ''' Rescales from a 535-unit reference width to the current chart width and rounds; e.g. 267.5
    ''' on a 1070-pixel chart gives 535.
    ''' </summary>
    Sub ConvertX(ByRef XCoord1 As Single)
        Dim XPix1, YPix1, TransX1 As Single
        XPix1 = TChart1.Width
        YPix1 = TChart1.Height
        TransX1 = XCoord1 / 535 * XPix1
        XCoord1 = CInt(TransX1)
    End Sub
    Sub ConvertY(ByRef YCoord1 As Single, ByVal THeight1 As Single)
        Dim XPix1, YPix1, TransY1 As Single
        XPix1 = TChart1.Width
        YPix1 = TChart1.Bounds.Height

        XPix1 = YCoord1 / 96
        TransY1 = YPix1 / 96

        ' Only this step sets the result: YCoord1 times the bounds height over 535, rounded; e.g.
        ' 107 on a 500-pixel-high chart gives 100.
        TransY1 = YCoord1 * (YPix1 / 535)
        YCoord1 = CInt(TransY1)
    End Sub
    Private Sub ToolStripMenuItem11_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem11.Click
        Redo1()
    End Sub

    ''' <summary>
    ''' Restores the last undone line or text and pushes its entry back on the undo stack, then
    ''' disables the redo item so only one redo follows each undo.
    ''' </summary>
    Public Sub Redo1()
        If LastUndo = "UndoLine" Then
            NumUndo = NumUndo + 1
            NumLines = NumLines + 1
            ' DrawLine1.Lines is zero-based, so after the increment NumLines-1 is the line being
            ' shown again.
            DrawLine1.Lines(NumLines - 1).Pen.Visible = True
            ReDim Preserve UndoList(NumUndo)
            UndoList(NumUndo) = "UndoLine"
        End If
        If LastUndo = "UndoText" Then
            NumTexts = NumTexts + 1
            NumUndo = NumUndo + 1
            ' TextTools is one-based, so the incremented NumTexts is the slot that becomes active.
            TextTools(NumTexts).Active = True
            ReDim Preserve UndoList(NumUndo)
            UndoList(NumUndo) = "UndoText"
        End If
        ToolStripMenuItem11.Enabled = False
    End Sub

    Public Sub ConvClassLabel(ByVal LabelXCoord As Single, ByVal LabelYCoord As Single, ByVal NumberLabel As Integer)

    End Sub

    ''' <summary>
    ''' Must run before any handler reads AnnotCallout; the annotation uses pixel positions and ends
    ''' inactive with its callout hidden, placed at the chart's top-left.
    ''' </summary>
    Sub InitAnnotCallout()
        AnnotCallout = New Annotation(TChart1.Chart)
        AnnotCallout.PositionUnits = PositionUnits.Pixels
        AnnotCallout.AllowEdit = False
        AnnotCallout.AutoSize = True
        AnnotCallout.Shape.Color = System.Drawing.Color.White
        AnnotCallout.Shape.Pen.Color = System.Drawing.Color.Black
        AnnotCallout.Shape.Transparent = False
        AnnotCallout.Shape.Font.Color = System.Drawing.Color.Black
        AnnotCallout.Shape.Font.Name = "MS SansSerif"
        AnnotCallout.Shape.Font.Size = 8
        AnnotCallout.Shape.Font.Bold = False
        AnnotCallout.Shape.Font.Italic = False
        AnnotCallout.Shape.Font.Underline = False
        AnnotCallout.Shape.CustomPosition = True
        AnnotCallout.Callout.Visible = True
        AnnotCallout.Callout.Arrow.Visible = True
        AnnotCallout.Callout.Arrow.Color = System.Drawing.Color.Black
        AnnotCallout.Callout.Visible = False
        AnnotCallout.Active = False
        AnnotCallout.Left = TChart1.Left  'PositionUnits.Pixels
        AnnotCallout.Top = TChart1.Top  'PositionUnits.Pixels
    End Sub
    Sub Pie1__GetSeriesMark(ByVal series As Styles.Series, ByVal e As Styles.GetSeriesMarkEventArgs)
        If NoLabels = 0 Then
            ' PointLabels needs entries up to PointCount for this bound to stay in range.
            If e.ValueIndex <= PointCount Then
                e.MarkText = PointLabels(e.ValueIndex)
            End If
        End If
    End Sub
    Private Sub DataGrid1_CurrentCellChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub DataGrid1_Navigate(sender As Object, e As EventArgs)


    End Sub
    Private Sub DataGrid1_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub DataGrid1_KeyUp(sender As Object, e As KeyEventArgs)
        Dim KeyCode1 As Integer
        KeyCode1 = e.KeyValue

    End Sub
    Private Sub DataGrid1_MouseClick(sender As Object, e As MouseEventArgs)

    End Sub

    ''' <summary>
    ''' Grid row 1 maps to point 0. The error label also runs on success, so the cursor is reset
    ''' either way.
    ''' </summary>
    Private Sub MySpreadSheet_RowColChange(ByVal sender As Object, ByVal e As FlexCell.Grid.RowColChangeEventArgs)
        Dim Row1 As Long
        On Error GoTo Err_RowColChange

        Pie1(LastPoint).Color = PointColors(LastPoint)

        Row1 = e.Row - 1
        Pie1.Item(Row1).Color = System.Drawing.Color.Red
        LastPoint = Row1

Err_RowColChange:
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Hides the callout before the layout changes, then recomputes coordinates and resizes the
    ''' plots for the new check state.
    ''' </summary>
    Private Sub DChartToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DChartToolStripMenuItem.Click
        AnnotCallout.Active = False
        If DChartToolStripMenuItem.Checked = True Then
            DChartToolStripMenuItem.Checked = False
        Else
            DChartToolStripMenuItem.Checked = True
        End If
        InitXY()
        ResizePlots1()
    End Sub
    Private Sub DrawLine2_Select(sender As DrawLine) Handles DrawLine2.Select
    End Sub
    Private Sub TChart1_AfterDraw(sender As Object, c3d As Graphics3D) Handles TChart1.AfterDraw

    End Sub

    ''' <summary>
    ''' The info annotation is hidden on every click; failures, such as an annotation not yet
    ''' created, are skipped by the error label.
    ''' </summary>
    Private Sub TChart1_Click(sender As Object, e As EventArgs) Handles TChart1.Click
        On Error GoTo Err_Click

        If SeriesClicked = False Then
            AnnotCallout.Active = False
        End If
        SeriesClicked = False
        AnnotInfo.Active = False
Err_Click:
    End Sub
    ''' <summary>
    ''' e is the clicked point index, which is passed with the mouse position to place the
    ''' annotation.
    ''' </summary>
    Private Sub TChart1_ClickSeries(sender As Object, series As Series, e As Integer, mouse As MouseEventArgs) Handles TChart1.ClickSeries
        On Error GoTo Err_ClickSeries
        SeriesClicked = True
        AnnotateXY(e, mouse.X, mouse.Y)
Err_ClickSeries:
    End Sub

    Private Sub TChart1_DoubleClick(sender As Object, e As EventArgs) Handles TChart1.DoubleClick
    End Sub

    ''' <summary>
    ''' An index beyond PointLabels raises an error that jumps past the assignment, leaving the
    ''' default legend text.
    ''' </summary>
    Private Sub TChart1_GetLegendText(sender As Object, e As GetLegendTextEventArgs) Handles TChart1.GetLegendText
        On Error GoTo Err_GetLegend
        e.Text = PointLabels(e.Index)
Err_GetLegend:
    End Sub
    Private Sub TChart1_KeyDown(sender As Object, e As KeyEventArgs) Handles TChart1.KeyDown
        On Error GoTo Err_KeyDown
        Select Case e.KeyCode
            Case Keys.Delete
                ' The undo item is disabled because a deletion cannot be undone; CompactObjects
                ' then tidies the remaining objects.
                If LineSelected = True Then
                    DrawLine1.DeleteSelected()
                    UndoDrawToolStripMenuItem.Enabled = False
                    CompactObjects()
                    LineSelected = False
                End If
                If TextSelected = True Then
                    UndoDrawToolStripMenuItem.Enabled = False
                    ' Puts the border and background back to the deselected look used in
                    ' CheckObject1 and marks the slot inactive so CompactObjects can drop it.
                    TextTools(SelectedText).Shape.Pen.Visible = True
                    TextTools(SelectedText).Shape.Pen.Color = System.Drawing.Color.Black
                    TextTools(SelectedText).Shape.Pen.Visible = False
                    TextTools(SelectedText).Shape.Transparent = True
                    TextSelected = False
                    TextActive(SelectedText) = False
                    CompactObjects()
                    TextSelected = False
                End If
        End Select
Err_KeyDown:
    End Sub

    ''' <summary>
    ''' Clears the selection look on every text, then tests the pixel point against each active text
    ''' box whose top-left is TextX/TextY in pixels. The first hit is selected; e.g. a box at
    ''' (100,50) sized 80x20 contains a click at (150,60).
    ''' </summary>
    Sub CheckObject1(ByVal XPix, ByVal YPix)
        On Error GoTo Err_CheckObject
        Dim W1, H1 As Single
        Dim i As Integer
        For i = 1 To NumTexts
            TextTools(i).Shape.Pen.Visible = True
            TextTools(i).Shape.Pen.Color = System.Drawing.Color.Black
            TextTools(i).Shape.Pen.Visible = False
            TextTools(i).Shape.Transparent = True
            TextSelected = False
        Next
        For i = 1 To NumTexts
            W1 = TextTools(i).Width
            H1 = TextTools(i).Height
            If TextActive(i) = True AndAlso (XPix >= Pie1.CalcXPosValue(TextX(i)) And XPix <= Pie1.CalcXPosValue(TextX(i)) + W1 And YPix >= Pie1.CalcYPosValue(TextY(i)) And YPix <= Pie1.CalcYPosValue(TextY(i)) + H1) Then
                SelectedText = i
                TextSelected = True
                SelectedText = i
                ' The selected text gets a visible black border and an opaque background so it
                ' stands out until the next check.
                TextTools(i).Shape.Pen.Visible = True
                TextTools(i).Shape.Pen.Color = System.Drawing.Color.Black
                TextTools(i).Shape.Pen.Visible = True
                TextTools(i).Shape.Transparent = False
                Exit For
            End If
        Next i
Err_CheckObject:
    End Sub
End Class
