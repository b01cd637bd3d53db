' Displays a fixed-scale scatter diagram on a TeeChart chart, where each point gets its own symbol
' shape, mark text and legend text. InitXY sets up the panel, axes, 3D mode and grid from shared
' settings, then calls PlotTicks and PlotTitle. A point can be selected by clicking it, by typing
' its number in ToolStripTextBox2, or by moving to its row in Grid1. The selected point is drawn
' red, its index is kept in ItemSelQAPFGraph1, and it gets its colour back from mDrawColor when
' the selection moves. The single callout annot1 shows the details of the clicked or typed point,
' so InitAnnotCallout must create it first. Drawn lines and text tools can be redone after an undo
' and deleted with the Delete key.
Option Strict Off
Imports System.Math
Partial Public Class QAPFGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Zero-based index of the point currently drawn red. The grid and text box handlers restore
    ''' this point's colour from mDrawColor before they move the selection.
    ''' </summary>
    Dim ItemSelQAPFGraph1 As Integer
    ''' <summary>
    ''' Symbol code for each point, read by Points1_GetPointerStyle. Valid codes are 33 to 44, and
    ''' any other code is overwritten with 33.
    ''' </summary>
    Dim mColors() As Single
    ''' <summary>
    ''' Colour that each point gets back when it stops being the selected point.
    ''' </summary>
    Dim mDrawColor() As Color
    ''' <summary>
    ''' Upper bound used by the index checks. The text box accepts indices up to mMaxItemsQAPFGraph1
    ''' - 1, while the style and mark handlers accept indices up to mMaxItemsQAPFGraph1.
    ''' </summary>
    Dim mMaxItemsQAPFGraph1 As Long
    Dim mLabels() As String
    ''' <summary>
    ''' Index into DrawText that Redo1 advances before it reactivates that text tool.
    ''' </summary>
    Dim NTextUndone As Integer
    ''' <summary>
    ''' Line count that Redo1 advances. After a redo, line item IndexQAPFGraph1 - 1 is the one made
    ''' visible again.
    ''' </summary>
    Dim IndexQAPFGraph1 As Integer
    Dim AnnotSelect() As Boolean
    Dim SomeQAPFGraph1ObjectSelected1 As Boolean
    ''' <summary>
    ''' AnnotSel and AnnotSelIndex name the DrawText tool that the Delete key removes. AnnotSelect
    ''' holds one flag per tool, and the flag for that tool is cleared on deletion.
    ''' </summary>
    Dim AnnotSel As Boolean
    Dim AnnotSelIndex As Integer
    Dim TitleFontColorQAPFGraph1 As System.Drawing.Color
    Dim TickColorQAPFGraph11 As System.Drawing.Color
    Dim ShowGridQAPFGraph11 As Boolean
    Dim PointSizeQAPFGraph1 As Single
    ''' <summary>
    ''' Diagram bounds fixed by InitXY: x from 0 to 100 and y from -100 to 100.
    ''' </summary>
    Dim GridX1QAPFGraph1 As Single
    Dim GridX2QAPFGraph1 As Single
    Dim GridY1QAPFGraph1 As Single
    Dim GridY2QAPFGraph1 As Single
    Dim mShowPointsQAPFGraph1 As Boolean
    ''' <summary>
    ''' Redo history indexed by cUndo. Redo1 grows it by one entry per redo, storing "UndoLine" or
    ''' "UndoText".
    ''' </summary>
    Dim mRedoActionQAPFGraph11() As String
    Dim cUndo As Integer
    ''' <summary>
    ''' Kind of the last undone action. Redo1 acts only when this is "UndoLine" or "UndoText"; for
    ''' any other value it just disables the redo menu item.
    ''' </summary>
    Dim mUndoActionQAPFGraph11 As String
    ''' <summary>
    ''' Set by TChart1_ClickSeries so that TChart1_Click keeps the callout showing; TChart1_Click
    ''' clears it again.
    ''' </summary>
    Dim annotrightclick As Boolean
    ''' <summary>
    ''' Rectangle tools indexed from 1. InitXY switches off DrawRect(1) to DrawRect(30).
    ''' </summary>
    Dim DrawText() As Steema.TeeChart.Tools.RectangleTool
    Dim DrawRect() As Steema.TeeChart.Tools.RectangleTool
    ''' <summary>
    ''' The one callout reused for every point. It is created by InitAnnotCallout and must exist
    ''' before PointSel1, TChart1_Click or the 3D menu handler runs.
    ''' </summary>
    Dim annot1 As Steema.TeeChart.Tools.Annotation

    ''' <summary>
    ''' Picks the marker shape for each point from its code in mColors. For example, code 34 draws a
    ''' circle, and code 50 is first reset to 33 and then drawn as a rectangle.
    ''' </summary>
    Public Sub Points1_GetPointerStyle(ByVal series As Object, ByVal e As Steema.TeeChart.Styles.GetPointerStyleEventArgs)
        On Error GoTo OuterError1


        ' The range check lets ValueIndex equal mMaxItemsQAPFGraph1. Any error, such as an index
        ' beyond the end of mColors, jumps to the handler and leaves the default style in place.
        If e.ValueIndex < 0 Or e.ValueIndex > mMaxItemsQAPFGraph1 Then
        Else
            ' The reset is written back into mColors, so the point keeps code 33 on every later
            ' draw.
            If mColors(e.ValueIndex) < 33 Or mColors(e.ValueIndex) > 44 Then
                mColors(e.ValueIndex) = 33
            End If
            If mColors(e.ValueIndex) = 33 Then
                e.Style = Steema.TeeChart.Styles.PointerStyles.Rectangle
            End If
            If mColors(e.ValueIndex) = 34 Then
                e.Style = Steema.TeeChart.Styles.PointerStyles.Circle
            End If
            If mColors(e.ValueIndex) = 35 Then
                e.Style = Steema.TeeChart.Styles.PointerStyles.Triangle
            End If
            If mColors(e.ValueIndex) = 36 Then
                e.Style = Steema.TeeChart.Styles.PointerStyles.DownTriangle
            End If
            If mColors(e.ValueIndex) = 37 Then
                e.Style = Steema.TeeChart.Styles.PointerStyles.Cross
            End If
            If mColors(e.ValueIndex) = 38 Then
                e.Style = Steema.TeeChart.Styles.PointerStyles.DiagCross
            End If
            If mColors(e.ValueIndex) = 39 Then
                e.Style = Steema.TeeChart.Styles.PointerStyles.Star
            End If
            If mColors(e.ValueIndex) = 40 Then
                e.Style = Steema.TeeChart.Styles.PointerStyles.Diamond
            End If

            If mColors(e.ValueIndex) = 41 Then
                e.Style = Steema.TeeChart.Styles.PointerStyles.LeftTriangle
            End If
            If mColors(e.ValueIndex) = 42 Then
                e.Style = Steema.TeeChart.Styles.PointerStyles.RightTriangle
            End If
            If mColors(e.ValueIndex) = 43 Then
                e.Style = Steema.TeeChart.Styles.PointerStyles.Hexagon
            End If
            If mColors(e.ValueIndex) = 44 Then
                ' Code 44 draws no marker, so the point has no visible symbol.
                e.Style = Steema.TeeChart.Styles.PointerStyles.Nothing
            End If
        Exit Sub
        End If


OuterError1:
        Exit Sub

 
    End Sub

    ''' <summary>
    ''' Puts the chart back into its diagram layout, using the shared settings and the state of the
    ''' 3D menu item. If any step fails, the remaining settings are skipped, PlotTicks and PlotTitle
    ''' are not called, and only the cursor is reset.
    ''' </summary>
    Public Sub InitXY()

        Dim QAPFGraph1ChecksumValue As Boolean
        Dim i As Integer
        Dim Size1 As Short
        On Error GoTo OuterError1
        ' The window's settings (Diagram Color, symbol options, Show Grid, title colour) under the
        ' names InitXY, PlotQAPF, the field routines, InitClassLabel and PlotTemplate read.
        TickColorQAPFGraph11 = ColorTranslator.FromOle(DefaultColor) : scolor = TickColorQAPFGraph11
        ftheme = TickColorQAPFGraph11 : lcolor = TickColorQAPFGraph11 : TitleFontColorQAPFGraph1 = GraphTitleColor
        ChartLabelColor1 = TickColorQAPFGraph11
        PointSizeQAPFGraph1 = SymbolSize : mShowPointsQAPFGraph1 = SymbolSolid11 : ShowGridQAPFGraph11 = ShowGrid

        ' Mouse drawing with DrawLine1 is turned off, and DrawLine2 and DrawLine5 lose all their
        ' lines.
        DrawLine1.EnableDraw = False
        ' Rectangle tools 1 to 30 (the class labels) are switched off.
        For i = 1 To 30
            CType(DrawRect(i), Steema.TeeChart.Tools.Tool).Active = False
        Next i

        DrawLine2.Lines.Clear()
        DrawLine5.Lines.Clear()


        Points1.Chart.Panel.Color = System.Drawing.Color.White

        Points1.Chart.Panel.Brush.Color = System.Drawing.Color.White

        ' The symbol size is quartered and stored as a Short, which rounds half to even. For
        ' example, 20 gives 5, 30 gives 8 (from 7.5), and 26 gives 6 (from 6.5).
        Size1 = PointSizeQAPFGraph1 / 4

        Points1.Pointer.HorizSize = Size1
        Points1.Pointer.VertSize = Size1

        If (Module1.PointerVis = True) Then
            Points1.Pointer.Visible = True
        Else
            Points1.Pointer.Visible = False
        End If

        ' When solid symbols are off, the fill is made fully transparent but the outline pen stays
        ' visible, so each point is drawn hollow.
        If (mShowPointsQAPFGraph1 = True) Then
            Points1.Pointer.Brush.Transparency = 0 'Points brush 0=opaque 100=transparent
            Points1.Pointer.Pen.Visible = True
            Points1.Pointer.Pen.Transparency = 0
        Else
            Points1.Pointer.Brush.Transparency = 100 'no points
            Points1.Pointer.Brush.ForegroundColor = System.Drawing.Color.Black
            Points1.Pointer.Pen.Visible = True
            Points1.Pointer.Pen.Transparency = 0
        End If
        ' Point values are formatted as whole numbers, so 12.6 is shown as "13".
        Points1.ValueFormat = "##0"

        Points1.Chart.Axes.Bottom.AxisPen.Color = TickColorQAPFGraph11
        Points1.Chart.Axes.Left.AxisPen.Color = TickColorQAPFGraph11
        Points1.Chart.Axes.Right.AxisPen.Color = TickColorQAPFGraph11
        Points1.Chart.Axes.Top.AxisPen.Color = TickColorQAPFGraph11

        Points1.Chart.Axes.Bottom.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        Points1.Chart.Axes.Left.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        Points1.Chart.Axes.Right.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        Points1.Chart.Axes.Top.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        Points1.Chart.Axes.Left.Ticks.Length = 7
        Points1.Chart.Axes.Right.Ticks.Length = 7
        Points1.Chart.Axes.Bottom.Ticks.Length = 7
        Points1.Chart.Axes.Top.Ticks.Length = 7

        Points1.Chart.Axes.Left.Ticks.Width = 1
        Points1.Chart.Axes.Right.Ticks.Width = 1
        Points1.Chart.Axes.Bottom.Ticks.Width = 1
        Points1.Chart.Axes.Top.Ticks.Width = 1

        Points1.Chart.Axes.Bottom.Ticks.Color = TickColorQAPFGraph11
        Points1.Chart.Axes.Left.Ticks.Color = TickColorQAPFGraph11
        Points1.Chart.Axes.Right.Ticks.Color = TickColorQAPFGraph11
        Points1.Chart.Axes.Top.Ticks.Color = TickColorQAPFGraph11

        Points1.Chart.Axes.Bottom.MinorTicks.Color = TickColorQAPFGraph11
        Points1.Chart.Axes.Left.MinorTicks.Color = TickColorQAPFGraph11
        Points1.Chart.Axes.Right.MinorTicks.Color = TickColorQAPFGraph11
        Points1.Chart.Axes.Top.MinorTicks.Color = TickColorQAPFGraph11

        ' Axis labels and ticks are hidden here, and the axes themselves are hidden further down.
        Points1.Chart.Axes.Right.Labels.Visible = False
        Points1.Chart.Axes.Bottom.Labels.Visible = False
        Points1.Chart.Axes.Left.Labels.Visible = False
        Points1.Chart.Axes.Top.Labels.Visible = False


        Points1.Chart.Axes.Left.Ticks.Visible = False
        Points1.Chart.Axes.Right.Ticks.Visible = False
        Points1.Chart.Axes.Bottom.Ticks.Visible = False
        Points1.Chart.Axes.Top.Ticks.Visible = False


        ' Reads the menu item's Checked state, which DChartToolStripMenuItem_Click toggles before
        ' calling InitXY. In 3D the chart uses perspective at 100 percent with Rotate1 active; in
        ' 2D the tool at index 3 is switched off.
        If (CType(DChartToolStripMenuItem, System.Windows.Forms.ToolStripMenuItem).Checked = True) Then
            Points1.Chart.Aspect.View3D = True
            Points1.Chart.Walls.Visible = True
            Points1.Chart.Aspect.Orthogonal = False
            Points1.Chart.Aspect.Chart3DPercent = 100 'perspective max=200
            CType(Rotate1, Steema.TeeChart.Tools.Tool).Active = True
            CType(DChartToolStripMenuItem, System.Windows.Forms.ToolStripMenuItem).Checked = True
        Else
            Points1.Chart.Aspect.View3D = False
            Points1.Chart.Walls.Visible = False
            Points1.Chart.Tools.Item(3).Active = False
            CType(DChartToolStripMenuItem, System.Windows.Forms.ToolStripMenuItem).Checked = False
        End If

        Points1.Chart.Axes.Bottom.AxisPen.Width = BordSize1
        Points1.Chart.Axes.Right.AxisPen.Width = BordSize1
        Points1.Chart.Axes.Left.AxisPen.Width = BordSize1
        Points1.Chart.Axes.Top.AxisPen.Width = BordSize1


        ' When the grid flag is True, ShowGrid1 handles the grid; when it is False, the grid lines
        ' on all four axes are hidden.
        QAPFGraph1ChecksumValue = ShowGridQAPFGraph11

        Select Case QAPFGraph1ChecksumValue
            Case False
                Points1.Chart.Axes.Bottom.Grid.Visible = False
                Points1.Chart.Axes.Left.Grid.Visible = False
                Points1.Chart.Axes.Right.Grid.Visible = False
                Points1.Chart.Axes.Top.Grid.Visible = False
            Case True
                ShowGrid1()
        End Select

        Points1.Visible = True

        Me.TChart1.Chart.Header.Visible = True

        CType(Me.TChart1.Chart.Header, Steema.TeeChart.Drawing.TextShape).Font.Name = "Arial"
        CType(Me.TChart1.Chart.Header, Steema.TeeChart.Drawing.TextShape).Font.Size = 8
        CType(Me.TChart1.Chart.Header, Steema.TeeChart.Drawing.TextShape).Font.Bold = TitleFontBold1
        CType(Me.TChart1.Chart.Header, Steema.TeeChart.Drawing.TextShape).Font.Italic = TitleFontItalic1
        CType(Me.TChart1.Chart.Header, Steema.TeeChart.Drawing.TextShape).Font.Underline = TitleFontUnderline1
        CType(Me.TChart1.Chart.Header, Steema.TeeChart.Drawing.TextShape).Font.Color = TitleFontColorQAPFGraph1
        ' The header font is set up, but its text is left empty.
        CType(Me.TChart1.Chart.Header, Steema.TeeChart.Drawing.TextShape).Text = ""

        Points1.Chart.Axes.Right.Visible = False
        Points1.Chart.Axes.Bottom.Visible = False
        Points1.Chart.Axes.Left.Visible = False
        Points1.Chart.Axes.Top.Visible = False


        Points1.Chart.Axes.Right.AutomaticMaximum = False
        Points1.Chart.Axes.Bottom.AutomaticMaximum = False
        Points1.Chart.Axes.Left.AutomaticMaximum = False
        Points1.Chart.Axes.Right.AutomaticMinimum = False
        Points1.Chart.Axes.Bottom.AutomaticMinimum = False
        Points1.Chart.Axes.Left.AutomaticMinimum = False

        GridX1QAPFGraph1 = 0
        GridX2QAPFGraph1 = 100
        GridY1QAPFGraph1 = -100
        GridY2QAPFGraph1 = 100

        Points1.Chart.Axes.Right.AutomaticMaximum = False
        Points1.Chart.Axes.Bottom.AutomaticMaximum = False
        Points1.Chart.Axes.Left.AutomaticMaximum = False
        Points1.Chart.Axes.Right.AutomaticMinimum = False
        Points1.Chart.Axes.Bottom.AutomaticMinimum = False
        Points1.Chart.Axes.Left.AutomaticMinimum = False

        ' The vertical axes run from -110 to 110, which is 10 units beyond the grid bounds of -100
        ' to 100. A point at y = 100 therefore sits inside the frame rather than on its edge.
        Points1.Chart.Axes.Bottom.Maximum = 100
        Points1.Chart.Axes.Bottom.Minimum = 0
        Points1.Chart.Axes.Bottom.MaximumOffset = 0
        Points1.Chart.Axes.Bottom.MinimumOffset = 0

        Points1.Chart.Axes.Left.Maximum = 110
        Points1.Chart.Axes.Left.Minimum = -110
        Points1.Chart.Axes.Right.Maximum = 110
        Points1.Chart.Axes.Right.Minimum = -110
        Points1.Chart.Axes.Left.MaximumOffset = 0
        Points1.Chart.Axes.Left.MinimumOffset = 0
        Points1.Chart.Axes.Right.MaximumOffset = 0
        Points1.Chart.Axes.Right.MinimumOffset = 0

        ' The horizontal axis covers only the middle half of the chart, from 25 to 75 percent. So
        ' x = 0 falls at 25 percent, x = 50 at 50 percent and x = 100 at 75 percent.
        Points1.Chart.Axes.Bottom.StartEndPositionUnits = Steema.TeeChart.PositionUnits.Percent
        Points1.Chart.Axes.Bottom.StartPosition = 25
        Points1.Chart.Axes.Bottom.EndPosition = 75

        ' Ticks and title are drawn last, after the axis ranges are fixed.
        PlotTicks()
        PlotTitle()
        Exit Sub
OuterError1:

        Cursor.Current = Cursors.Default
    End Sub



    ''' <summary>
    ''' Redraws the chart first so the axis scaling matches the current size and range, then
    ''' converts user X to a pixel column. Abs makes the result non-negative.
    ''' </summary>
    Public Sub ConvXtoPix2(ByVal XUser1 As Single, ByVal YUser1 As Single, ByRef XPix1 As Integer)
        TChart1.Draw()
        XPix1 = Points1.CalcXPosValue(XUser1)
        XPix1 = Abs(XPix1)
    End Sub
    ''' <summary>
    ''' Works like ConvXtoPix2, but for the vertical axis, using YUser1.
    ''' </summary>
    Public Sub ConvYtoPix2(ByVal XUser1 As Single, ByVal YUser1 As Single, ByRef YPix1 As Integer)
        TChart1.Draw()
        YPix1 = Points1.CalcYPosValue(YUser1)
        YPix1 = Abs(YPix1)
    End Sub

    Private Sub ToolStripMenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem11.Click
        Redo1()
    End Sub
    ''' <summary>
    ''' Reverses one undo of the kind stored in mUndoActionQAPFGraph11 and records it in
    ''' mRedoActionQAPFGraph11.
    ''' </summary>
    Public Sub Redo1()

        If (mUndoActionQAPFGraph11 = "UndoLine") Then
            ' For example, if IndexQAPFGraph1 is 2, it becomes 3 and line item 2 is made visible
            ' again.
            cUndo = cUndo + 1
            IndexQAPFGraph1 = IndexQAPFGraph1 + 1
            DrawLine1.Lines.Item(IndexQAPFGraph1 - 1).Pen.Visible = True
            ReDim Preserve mRedoActionQAPFGraph11(cUndo)
            mRedoActionQAPFGraph11(cUndo) = "UndoLine"
        End If

        If (mUndoActionQAPFGraph11 = "UndoText") Then
            NTextUndone = NTextUndone + 1
            cUndo = cUndo + 1
            ' The next DrawText tool after NTextUndone is reactivated, so text is redone in
            ' increasing index order.
            DrawText(NTextUndone).Active = True
            ReDim Preserve mRedoActionQAPFGraph11(cUndo)
            mRedoActionQAPFGraph11(cUndo) = "UndoText"
        End If
        ' The redo menu item is disabled after a single step.
        Me.ToolStripMenuItem11.Enabled = False

    End Sub

    Public Sub ConvClassLabel(ByVal LabelXCoord As Single, ByVal LabelYCoord As Single, ByVal NumberLabel As Integer)

    End Sub


    ''' <summary>
    ''' Builds the callout annotation: pixel positioning, not editable, auto-sized, black text on a
    ''' white box with a black frame. The tool and its arrow start hidden, and PointSel1 shows them.
    ''' </summary>
    Public Sub InitAnnotCallout()
        annot1 = New Steema.TeeChart.Tools.Annotation(Me.TChart1.Chart)

        annot1.PositionUnits = Steema.TeeChart.PositionUnits.Pixels
        annot1.AllowEdit = False
        annot1.AutoSize = True

        annot1.Shape.Color = System.Drawing.Color.White
        annot1.Shape.Pen.Color = System.Drawing.Color.Black
        annot1.Shape.Transparent = False

        annot1.Shape.Font.Color = System.Drawing.Color.Black
        annot1.Shape.Font.Name = "MS SansSerif"
        annot1.Shape.Font.Size = 8
        annot1.Shape.Font.Bold = False
        annot1.Shape.Font.Italic = False
        annot1.Shape.Font.Underline = False
        annot1.Shape.CustomPosition = True
        annot1.Callout.Visible = True
        annot1.Callout.Arrow.Visible = True
        annot1.Callout.Arrow.Color = System.Drawing.Color.Black
        ' The arrow is set up while the callout is visible, then the callout is hidden until a
        ' point is selected.
        annot1.Callout.Visible = False
        annot1.Active = False
        ' Because PositionUnits is Pixels, the box starts at the chart control's Left and Top
        ' offsets.
        annot1.Left = TChart1.Left
        annot1.Top = TChart1.Top

    End Sub

    ''' <summary>
    ''' Shows the callout annot1 pointing at point ValueIndex (pixel position X, Y) with the point
    ''' number, its diagram values and its sample label. Any error leaves the callout as it was.
    ''' It shows nothing while Options > Data Information Display is off.
    ''' </summary>
    Public Sub PointSel1(ByVal ValueIndex As Integer, ByVal X As Integer, ByVal Y As Integer)
        On Error GoTo PointSelError
        If DisplayA1 = False Then Exit Sub
        Dim PointX, PointY As String
        ' Both values are shown with three decimals. For example, 12.5 becomes "12.500" and 0.25
        ' becomes "0.250".
        PointX = Format(Points1.XValues(ValueIndex), "##0.000")
        PointY = Format(Points1.YValues(ValueIndex), "##0.000")
        ' ValueIndex is zero based, so the first point is shown as "Point: 1".
        annot1.Text = String.Format("Point: {0} {4}Value: {1} {2} {4}Sample #: {3}", ValueIndex + 1, PointX, PointY, SampleLabel(ValueIndex), vbNewLine)
        annot1.Shape.AutoSize = True
        annot1.TextAlign = StringAlignment.Near
        annot1.Active = True
        ' The arrow points at pixel X, Y on the flat drawing plane (Z is 0).
        With annot1.Callout
            .Visible = True
            .XPosition = X
            .YPosition = Y
            .ZPosition = 0
        End With
        Exit Sub
PointSelError:
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Replaces each point's mark with its label from mLabels, but only when NoLabels is 0 and the
    ''' index passes the range check. Any error leaves the default mark.
    ''' </summary>
    Public Sub Points1__GetSeriesMark(ByVal series As Steema.TeeChart.Styles.Series, ByVal e As Steema.TeeChart.Styles.GetSeriesMarkEventArgs)

        On Error GoTo OuterError1

  
        If (NoLabels = 0 AndAlso e.ValueIndex <= mMaxItemsQAPFGraph1) Then
            e.MarkText = (mLabels(e.ValueIndex))
        End If

        Exit Sub
OuterError1:
 
    End Sub

    Private Sub ToolStripTextBox2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripTextBox2.Click

    End Sub

    ''' <summary>
    ''' On Enter, reads a one-based point number and selects that point. Non-numeric text makes CInt
    ''' fail, which jumps to the handler and leaves the selection unchanged.
    ''' </summary>
    Private Sub ToolStripTextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ToolStripTextBox2.KeyPress
        Dim Xpix As Integer
        Dim YPix As Integer
        Dim ie As Integer
        On Error GoTo OuterError1


        Select Case e.KeyChar
            Case ChrW(Keys.Return)
                ' The previous point gets its colour back before the new number is checked. If the
                ' number is out of range, no point stays red.
                CType(Me.Points1.Item(ItemSelQAPFGraph1), Steema.TeeChart.Styles.SeriesPoint).Color = mDrawColor(ItemSelQAPFGraph1)
                ' For example, typing "5" gives index 4, which is accepted when
                ' mMaxItemsQAPFGraph1 is at least 5.
                ie = CInt(ToolStripTextBox2.Text) - 1
                If (ie >= 0 And ie <= mMaxItemsQAPFGraph1 - 1) Then
                    CType(Me.Points1.Item(ie), Steema.TeeChart.Styles.SeriesPoint).Color = System.Drawing.Color.Red

                    ItemSelQAPFGraph1 = ie
                    ' Pixel positions of the chosen point, so the callout arrow points at it.
                    Xpix = Points1.CalcXPos(ie)
                    YPix = Points1.CalcYPos(ie)
                    Call PointSel1(ie, Xpix, YPix)
                End If
        End Select

        Exit Sub
OuterError1:
        Cursor.Current = Cursors.Default

 
    End Sub

    Private Sub Grid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.Click

    End Sub

    Private Sub Grid1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.Enter

    End Sub

    Private Sub Grid1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grid1.KeyDown

    End Sub

    Private Sub Grid_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid1.MouseClick

    End Sub

    ''' <summary>
    ''' Moves the red highlight to the point that matches the new grid row.
    ''' </summary>
    Private Sub Grid_RowColChange(ByVal sender As Object, ByVal e As FlexCell.Grid.RowColChangeEventArgs) Handles Grid1.RowColChange
        On Error GoTo OuterError1

        Dim j As Long
        CType(Me.Points1.Item(ItemSelQAPFGraph1), Steema.TeeChart.Styles.SeriesPoint).Color = mDrawColor(ItemSelQAPFGraph1)
        ' Rows map to points by subtracting 1, so row 3 selects point index 2.
        j = e.Row - 1

        CType(Me.Points1.Item(j), Steema.TeeChart.Styles.SeriesPoint).Color = System.Drawing.Color.Red

        ItemSelQAPFGraph1 = j

' There is no Exit Sub before this label, so the cursor is reset on every call. An error skips the
' recolouring steps that remain.
OuterError1:
        Cursor.Current = Cursors.Default
 
    End Sub

    ''' <summary>
    ''' Hides the callout and toggles the 3D menu item, then rebuilds the chart through InitXY and
    ''' GetGraphType. Switching 3D off also turns off 3D drawing of the point symbols.
    ''' </summary>
    Private Sub DChartToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DChartToolStripMenuItem.Click
        CType(annot1, Steema.TeeChart.Tools.Tool).Active = False

        If CType(DChartToolStripMenuItem, System.Windows.Forms.ToolStripMenuItem).Checked = True Then

            Points1.Pointer.Draw3D = False
            CType(DChartToolStripMenuItem, System.Windows.Forms.ToolStripMenuItem).Checked = False
        Else
            CType(DChartToolStripMenuItem, System.Windows.Forms.ToolStripMenuItem).Checked = True
        End If

        ' InitXY reads the Checked state that was just set, so the toggle must happen before this
        ' call.
        InitXY()
        GetGraphType()
    End Sub

    Private Sub TChart1_AfterDraw(ByVal sender As Object, ByVal e As Steema.TeeChart.Drawing.Graphics3D) Handles TChart1.AfterDraw
    End Sub

    ''' <summary>
    ''' A click on the chart hides the callout unless TChart1_ClickSeries has just set the flag.
    ''' Clearing the flag means a later click on empty space hides it.
    ''' </summary>
    Private Sub TChart1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TChart1.Click
        If annotrightclick = False Then
            CType(Me.annot1, Steema.TeeChart.Tools.Tool).Active = False
        End If
        annotrightclick = False
    End Sub


    ''' <summary>
    ''' Shows the callout for the clicked point at the mouse position and marks the click so that
    ''' TChart1_Click keeps it showing.
    ''' </summary>
    Private Sub TChart1_ClickSeries(ByVal sender As Object, ByVal series As Steema.TeeChart.Styles.Series, ByVal ValueIndex As Integer, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TChart1.ClickSeries

        annotrightclick = True
        PointSel1(ValueIndex, e.X, e.Y)


    End Sub


    ''' <summary>
    ''' Legend entries use mLabels by legend index. Any error, such as an index outside mLabels,
    ''' leaves the default text.
    ''' </summary>
    Private Sub TChart1_GetLegendText(ByVal sender As Object, ByVal e As Steema.TeeChart.GetLegendTextEventArgs) Handles TChart1.GetLegendText
        On Error GoTo OuterError1


        e.Text = (mLabels(e.Index))


        Exit Sub
OuterError1:
  
    End Sub

    Private Sub TChart1_HandleDestroyed(ByVal sender As Object, ByVal e As System.EventArgs) Handles TChart1.HandleDestroyed

    End Sub

    ''' <summary>
    ''' The Delete key removes the selected drawn line and the selected text tool, if any, and
    ''' disables Undo Draw after each removal.
    ''' </summary>
    Private Sub TChart1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TChart1.KeyDown
        On Error GoTo OuterError1
        Select Case e.KeyCode
            Case Keys.Delete
                If (SomeQAPFGraph1ObjectSelected1 = True) Then
                    ' DrawLine1 removes its own selected line, then CompactObjects runs and the
                    ' selection flag is cleared.
                    DrawLine1.DeleteSelected()
                    UndoDrawToolStripMenuItem.Enabled = False
                    CompactObjects()
                    SomeQAPFGraph1ObjectSelected1 = False
                End If

                If (AnnotSel = True) Then
                    UndoDrawToolStripMenuItem.Enabled = False
                    ' The text tool is switched off, and its frame and fill are turned off too.
                    DrawText(AnnotSelIndex).Active = False
                    CType(DrawText(AnnotSelIndex).Shape, Steema.TeeChart.Drawing.Shape).Pen.Visible = True
                    CType(DrawText(AnnotSelIndex).Shape, Steema.TeeChart.Drawing.Shape).Pen.Color = System.Drawing.Color.Black
                    CType(DrawText(AnnotSelIndex).Shape, Steema.TeeChart.Drawing.Shape).Pen.Visible = False
                    CType(DrawText(AnnotSelIndex).Shape, Steema.TeeChart.Drawing.Shape).Transparent = True

                    ' The per-tool flag and AnnotSel are cleared before CompactObjects runs, so no
                    ' text tool stays marked as selected.
                    AnnotSel = False
                    AnnotSelect(AnnotSelIndex) = False
                    CompactObjects()
                    AnnotSel = False
                End If

        End Select

        Exit Sub
OuterError1:

 
    End Sub

    Private Sub TChart1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TChart1.Leave

    End Sub
End Class
