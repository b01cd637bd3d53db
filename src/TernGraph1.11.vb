' Plots a triangular (ternary) diagram on a TeeChart chart in a 0–100 coordinate space, where the
' apex sits at x 50, y 100. ShowGrid1 fills the DrawLine5 tool with dashed guide lines, and
' ShowSampleLabel turns a hovered point back into three components that sum to 100 for its
' callout. Labels keep their anchors in chart units (RectLabelX/Y, SampleLabelX/Y), so
' Form_SizeChanged can redraw the chart and convert those anchors back to pixels after each
' resize. The maximized branch reuses the apex pixel position stored in CurrentLeft/CurrentTop,
' which only a normal-state resize sets.
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports FlexCell
Imports Steema.TeeChart
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools
Imports System.Drawing.Drawing2D
Imports Steema.TeeChart.Editors

Partial Public Class TernGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Compared against plot names such as "Ternary" and "Log Linear" to decide whether
    ''' DataGridView2 stays hidden.
    ''' </summary>
    Dim CurrentTable As String
    ''' <summary>
    ''' Zero keeps Grid1 hidden when the tables are switched on.
    ''' </summary>
    Dim CurrentID As Long
    ''' <summary>
    ''' Sample identifier for each point, indexed by the same point index that ShowSampleLabel
    ''' receives.
    ''' </summary>
    Dim CurrentSampleArray() As String
    ''' <summary>
    ''' Count of entries used from RectLabels, RectLabelX and RectLabelY, read from index 1 upward.
    ''' </summary>
    Dim nRectLabels As Integer
    ''' <summary>
    ''' Set by the text button handler.
    ''' </summary>
    Dim ManuplateGraph As Boolean
    ''' <summary>
    ''' Pixel position of the diagram apex, stored during a normal-state resize and read again when
    ''' the form is maximized.
    ''' </summary>
    Dim CurrentLeft As Integer
    Dim CurrentTop As Integer
    Dim LabelColor As System.Drawing.Color

    ''' <summary>
    ''' Count of sample labels used from SPLabels, SampleLabelX and SampleLabelY, read from index 1
    ''' upward.
    ''' </summary>
    Dim nSampleLabels As Integer
    ''' <summary>
    ''' Chart-unit anchors for each sample label, converted to pixels again after every resize.
    ''' </summary>
    Dim SampleLabelX() As Single
    Dim SampleLabelY() As Single
    ''' <summary>
    ''' When True, a resize ends by redrawing the axis titles and the chart title.
    ''' </summary>
    Dim AxesTitles As Boolean

    ''' <summary>
    ''' Chart-unit anchors for each rectangle label.
    ''' </summary>
    Dim RectLabelX() As Single
    Dim RectLabelY() As Single
    ''' <summary>
    ''' Gates ShowSampleLabel: True shows the callout, False hides it.
    ''' </summary>
    Dim MoveSampleLabel As Boolean

    Dim NormalWidth As Single
    Dim NormalHeight As Single
    Dim KeepMaxSize As Boolean

    ''' <summary>
    ''' Rectangle tools positioned in pixels, so they must be moved again each time the chart
    ''' changes size.
    ''' </summary>
    Dim RectLabels() As RectangleTool
    Dim SPLabels() As RectangleTool
    Dim ClassLabels() As RectangleTool
    ''' <summary>
    ''' Callout annotation that ShowSampleLabel fills and points at the hovered point.
    ''' </summary>
    Dim Alabel As Annotation

    ''' <summary>
    ''' Draws three families of dashed gray lines, 10 units apart, inside the triangle with corners
    ''' (0,0), (100,0) and (50,100).
    ''' </summary>
    Public Sub ShowGrid1()

        On Error GoTo Error_Handler

        DrawLine5.Pen.Color = System.Drawing.Color.Gray
        Me.DrawLine5.Pen.Width = 1
        Me.DrawLine5.Active = True
        Me.DrawLine5.EnableSelect = False
        ' Clearing first stops repeated calls from stacking duplicate lines.
        Me.DrawLine5.Lines.Clear()
        Me.DrawLine5.Pen.Style = DashStyle.Dash

        Dim sl As Single
        Dim rl As Single
        Dim iTop As Single
        Dim iright As Single

        Dim cval As Integer
        Dim cvalInv As Integer
        Dim TernLScale As Single

        ' Lines from the base to the right edge. For cval 30, cvalInv is 70 and TernLScale works
        ' out to 30, so the line runs from (30,0) to (65,70), and 65 = 100 - 70/2 lies on the
        ' right edge.
        cval = 10
        Do While cval <= 100 - 10
            cvalInv = 100 - cval
            TernLScale = 100 - cvalInv * 0.5 - cvalInv * 0.5

            sl = cval
            rl = 0
            iTop = TernLScale * 1.0 + cvalInv * 0.5
            iright = cvalInv

            ' The item is never assigned to a variable, so it reaches the chart only through the
            ' DrawLine5 argument passed to its constructor.
            With CObj(New Steema.TeeChart.Tools.DrawLineItem(Me.DrawLine5))
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(sl, rl)
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(iTop, iright)
                ' Turns off interactive drawing, so users cannot add lines to this grid tool.
                Me.DrawLine5.EnableDraw = False
            End With

            cval = cval + 10
        Loop

        ' Lines from the base to the left edge, where x is y/2. For cval 40, the line runs from
        ' (40,0) to (20,40).
        cval = 90
        Do While cval >= 20 - 10
            sl = cval
            rl = 0
            iTop = 0 + cval * 0.5
            iright = cval

            With CObj(New Steema.TeeChart.Tools.DrawLineItem(Me.DrawLine5))
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(sl, rl)
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(iTop, iright)
                Me.DrawLine5.EnableDraw = False
            End With

            cval = cval + -10
        Loop

        ' Horizontal lines that join the left edge to the right edge at height cval. For 20, that
        ' is (10,20) to (90,20). TernLScale is multiplied by zero here, so its value left over
        ' from the first loop has no effect.
        cval = 10
        Do While cval <= 100 - 10
            sl = TernLScale * 0 + cval * 0.5
            rl = cval
            iTop = 100 - cval * 0.5
            iright = cval

            With CObj(New Steema.TeeChart.Tools.DrawLineItem(Me.DrawLine5))
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(sl, rl)
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(iTop, iright)
                Me.DrawLine5.EnableDraw = False
            End With

            cval = cval + 10
        Loop

        Exit Sub
' Any failure leaves the grid partly drawn and only resets the cursor.
Error_Handler:
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Shows or hides the callout for point iSeries at pixel position (cx, cy), with the point's
    ''' ternary components as text.
    ''' </summary>
    Private Sub ShowSampleLabel(ByVal iSeries As Integer, ByVal cx As Integer, ByVal cy As Integer)
        On Error GoTo Error_Handler

        'This procedure will display and move the sample label.

        Dim XT As String
        Dim YT As String
        Dim ZT As String
        Dim STR As String

        If MoveSampleLabel Then
            XT = ((Points1.XValues(iSeries)))
            YT = ((Points1.YValues(iSeries)))

            Dim ySingle As Single
            Dim xInteger As Single
            Dim xsingle As Single

            ySingle = CSng(YT)

            xsingle = CSng(XT)


            ' The vertical value is used as the top component, so a negative value counts as
            ' positive.
            ySingle = Math.Abs(ySingle)

            Dim LScale As Single
            LScale = 100 - ySingle * 0.5 - ySingle * 0.5

            ' Both branches reduce to x - y/2. For x 50 and y 40, LScale is 60, (50-20)/60*100
            ' gives 50, and 50/100*60 gives 30. The else branch covers y 100, where LScale is 0
            ' and the division would fail.
            If LScale <> 0 Then
                xInteger = (xsingle - ySingle * 0.5) / LScale * 100
                xInteger = (xInteger / 100) * (100 - ySingle)
            Else
                xInteger = xsingle - ySingle * 0.5
            End If

            Dim ksingle As Single
            ' The third component is whatever remains of 100. In the example above it is 100 - 40
            ' - 30 = 30.
            ksingle = 100 - ySingle - xInteger

            ' The labels are reassigned, so the text shows top, remainder and base-derived values
            ' in that order, for example "40.0 30.0 30.0".
            XT = Format(CSng(ySingle), "##0.0")
            YT = Format(CSng(ksingle), "##0.0")
            ZT = Format(CSng(xInteger), "##0.0")
            STR = CurrentSampleArray(iSeries)
            ' iSeries.ToString + 1 is evaluated as a number, so the point is shown one-based.
            Alabel.Text = String.Format("Point: {0} {5}Sample #: {4} {5}Value: {1} {2} {3}", iSeries.ToString + 1, XT, YT, ZT, STR, vbNewLine)

            Alabel.Shape.AutoSize = True

            Alabel.TextAlign = StringAlignment.Near
            Alabel.Shape.Color = System.Drawing.Color.White
            Alabel.Shape.Transparency = 0
            Alabel.Callout.ArrowHead = Styles.ArrowHeadStyles.Line
            Alabel.Active = True


            ' The callout arrow ends at the pixel position passed in by the caller.
            With Alabel.Callout
                .Visible = True
                .XPosition = cx
                .YPosition = cy
                .ZPosition = 0
            End With

        Else
            ' Hiding also zeroes the callout position, so a later show always sets it again from
            ' cx and cy.
            Alabel.Active = False
            With Alabel.Callout
                .Visible = False
                .XPosition = 0
                .YPosition = 0
                .ZPosition = 0

            End With
        End If
Error_Handler:
    End Sub

    ''' <summary>
    ''' Sets up SPLabels(LabelIndex) as a fixed, transparent, pixel-positioned text label at
    ''' (LabelX, LabelY). The element must already exist.
    ''' </summary>
    Public Sub InitClassLabel(ByVal LabelIndex As Integer, ByVal LabelX As Integer, ByVal LabelY As Integer, ByVal LabelT As String)

        SPLabels(LabelIndex).PositionUnits = PositionUnits.Pixels
        SPLabels(LabelIndex).Shape.AutoSize = True
        SPLabels(LabelIndex).AllowResize = False
        SPLabels(LabelIndex).AllowEdit = False
        SPLabels(LabelIndex).AllowDrag = False
        SPLabels(LabelIndex).AutoSize = True
        SPLabels(LabelIndex).Shape.Transparent = True
        ' The label text uses the ternary colour, not the LabelColor field.
        SPLabels(LabelIndex).Shape.Font.Color = TernColour1
        SPLabels(LabelIndex).Shape.Font.Name = ("MS Sans Serif")
        SPLabels(LabelIndex).Shape.Font.Size = (6)
        SPLabels(LabelIndex).Shape.Font.Bold = False
        SPLabels(LabelIndex).Shape.Font.Italic = False
        SPLabels(LabelIndex).Shape.Font.Underline = False

        SPLabels(LabelIndex).Shape.CustomPosition = True
        SPLabels(LabelIndex).Text = LabelT
        SPLabels(LabelIndex).Active = True
        ' Text and AutoSize are set first, so Bounds.Width reflects the text. The quarter-width
        ' shift matches the offset that Form_SizeChanged applies to SPLabels.
        Me.SPLabels(LabelIndex).Left = LabelX - Me.SPLabels(LabelIndex).Bounds.Width / 4
        Me.SPLabels(LabelIndex).Top = LabelY
        SPLabels(LabelIndex).Shape.Visible = True

    End Sub

    ''' <summary>
    ''' Flips a y value in place against TopY. With TopY 400, Yval1 150 becomes 250. TopY is not
    ''' changed.
    ''' </summary>
    Public Sub ConvY2(ByRef Yval1 As Single, ByRef TopY As Single)
        Yval1 = (TopY - Yval1)
    End Sub

    ''' <summary>
    ''' Puts the chart into line-selection mode after UnDoStatus, with an arrow cursor, so existing
    ''' DrawLine1 lines can be picked.
    ''' </summary>
    Private Sub mnuSACreateText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolStripButton9.Click

        UnDoStatus()
        TChart1.Cursor = Cursors.Arrow
        DrawLine1.EnableSelect = True
        ManuplateGraph = True
        Exit Sub


    End Sub

    Private Sub SaveDiagramAsToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SaveDiagramAsToolStripMenuItem.Click
        ' Declared as Object, so Text and ShowDialog are late-bound calls on the TeeChart export
        ' editor.
        Dim ExportDialog1 As Object
        ExportDialog1 = New Editors.Export.ExportEditor(TChart1.Chart)
        ' The legend scroll bar is switched off during export and turned back on when the dialog
        ' closes.
        LegendScrollBar1.Active = False

        ExportDialog1.Text = "Export Diagram"
        ExportDialog1.ShowDialog()
        LegendScrollBar1.Active = True
        On Error GoTo Error_Handler
Error_Handler:
    End Sub

    ''' <summary>
    ''' Toggles the data tables next to the chart in normal state. When maximized, it shows the
    ''' tables and locks the menu item.
    ''' </summary>
    Private Sub DisplayTablesToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DisplayTablesToolStripMenuItem.Click

        If Me.WindowState = FormWindowState.Normal Then

            DisplayTablesToolStripMenuItem.Enabled = True
            If DisplayTablesToolStripMenuItem.Checked = False Then

                ' Grid1 is shown only once CurrentID is nonzero.
                If CurrentID = 0 Then Grid1.Visible = False Else Grid1.Visible = True
                DataGridView2.Visible = True
                Grid1.Enabled = True
                DataGridView2.Enabled = True
                TChart1.Dock = DockStyle.Fill
                DisplayTablesToolStripMenuItem.Checked = True

            Else

                Grid1.Visible = False
                DataGridView2.Visible = False

                TChart1.Dock = DockStyle.None
                ' Without the tables, the chart becomes a square as tall as the area under the
                ' strips. With a client height of 700 and two strips of 25, it is 650 by 650.
                TChart1.Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width = TChart1.Height

                Dim NewLoc As Point

                ' Centres the chart horizontally. With a form width of 1000, X is 500 - 325 = 175,
                ' and Y sits just below the strips at 50.
                NewLoc.X = (Me.Width / 2) - (TChart1.Width / 2)
                NewLoc.Y = ToolStrip1.Height + MenuStrip1.Height
                TChart1.Location = NewLoc
                DisplayTablesToolStripMenuItem.Checked = False

            End If

        End If

        If Me.WindowState = FormWindowState.Maximized Then

            ' The item is disabled while maximized so the tables cannot be hidden.
            DisplayTablesToolStripMenuItem.Enabled = False
            DisplayTablesToolStripMenuItem.Checked = False

            ' Checked was cleared just above, so when maximized the tables are shown and the item
            ' ends checked but disabled. The chart's docking is left unchanged.
            If DisplayTablesToolStripMenuItem.Checked = False Then

                Grid1.Visible = True
                DataGridView2.Visible = True
                Grid1.Enabled = True
                DataGridView2.Enabled = True
                DisplayTablesToolStripMenuItem.Checked = True

            Else

                Grid1.Visible = False
                DataGridView2.Visible = False

                TChart1.Dock = DockStyle.None
                TChart1.Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width = TChart1.Height

                Dim NewLoc As Point

                NewLoc.X = (Me.Width / 2) - (TChart1.Width / 2)
                NewLoc.Y = ToolStrip1.Height + MenuStrip1.Height
                TChart1.Location = NewLoc
                DisplayTablesToolStripMenuItem.Checked = False

            End If

        End If

        ' These plot types never show DataGridView2, whatever the toggle state.
        If CurrentTable = "Ternary" Or CurrentTable = "XY Plot" Or CurrentTable = "Diamond" Then

            DataGridView2.Visible = False
        End If

        If CurrentTable = "LogLog" Or CurrentTable = "LogLinear" Or CurrentTable = "Log Linear" Then

            DataGridView2.Visible = False
        End If

    End Sub

    Private Sub TernGraph1_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeBegin
    End Sub

    Private Sub Form_ResizeEnd(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ResizeEnd
    End Sub

    ''' <summary>
    ''' After any size change, this sets the scroll bars, resizes and centres the chart, and moves
    ''' every label back onto its chart-unit anchor.
    ''' </summary>
    Private Sub Form_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

        Dim PixelLeft As Integer
        Dim PixelTop As Integer
        Dim j As Integer
        Dim k As Integer
        Dim NewLoc As Point
        Dim NewLoc2 As Point


        On Error GoTo ResizeError

        ' Scroll bars appear only when the chart's new size (PictureWidth by PictureHeight, unless
        ' AutoScale makes it fill the area) is wider than the form or taller than the area below
        ' the tool and menu strips.
        If AutoScale = False And (CInt(PictureWidth) > Me.Width Or CInt(PictureHeight) > Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height) Then

            HScrollBar1.Height = 20
            VScrollBar1.Width = 20

            ' The horizontal bar runs along the bottom of the client area, and the vertical bar
            ' along its right edge.
            HScrollBar1.Width = Me.ClientSize.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = Me.ClientSize.Height - 20
            HScrollBar1.Enabled = True
            HScrollBar1.Visible = True

            ' The vertical bar spans from below the strips to just above the horizontal bar, with
            ' a 1-pixel gap.
            VScrollBar1.Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height - HScrollBar1.Height - 1
            VScrollBar1.Left = Me.ClientSize.Width - 20
            VScrollBar1.Top = 1 + ToolStrip1.Height + MenuStrip1.Height
            VScrollBar1.Enabled = True
            VScrollBar1.Visible = True

        Else

            HScrollBar1.Height = 20
            VScrollBar1.Width = 20

            HScrollBar1.Width = Me.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = Me.ClientSize.Height - 20 - ToolStrip1.Height - MenuStrip1.Height
            HScrollBar1.Enabled = False
            HScrollBar1.Visible = False

            VScrollBar1.Height = Me.ClientSize.Height - ToolStrip1.Height - 20 - MenuStrip1.Height
            VScrollBar1.Left = Me.Width - 20
            VScrollBar1.Top = 0 + ToolStrip1.Height + MenuStrip1.Height
            VScrollBar1.Enabled = False
            VScrollBar1.Visible = False

        End If

        If Me.WindowState = FormWindowState.Normal Then

            TChart1.Dock = DockStyle.None

            ' AutoScale makes the chart fill that area; otherwise it returns to PictureWidth by
            ' PictureHeight.
            If AutoScale = True Then

                ' With AutoScale, the chart fills the width of the form and the height below the
                ' strips.
                TChart1.Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width = Me.Width

            Else

                TChart1.Height = PictureHeight
                TChart1.Width = PictureWidth

            End If

            NewLoc.X = (Me.Width / 2) - (TChart1.Width / 2)
            NewLoc.Y = ToolStrip1.Height + MenuStrip1.Height
            TChart1.Location = NewLoc

            Dim tnl_snglabel As Single
            Dim tnl_sngYValue As Single

            ' The class label is centred over the apex: the middle of the bottom axis range at the
            ' left axis maximum. For axes from 0 to 100, that is (50,100).
            ClassLabels(1).PositionUnits = PositionUnits.Pixels
            tnl_snglabel = CSng(((Points1.Chart.Axes.Bottom.Maximum - Points1.Chart.Axes.Bottom.Minimum) / 2) + Points1.Chart.Axes.Bottom.Minimum)
            tnl_sngYValue = CSng(Points1.Chart.Axes.Left.Maximum)
            ConvXtoPix2(tnl_snglabel, tnl_sngYValue, CurrentLeft)
            ConvYtoPix2(tnl_snglabel, tnl_sngYValue, CurrentTop)

            ' Centres the label on the apex horizontally.
            ClassLabels(1).Left = CurrentLeft - (ClassLabels(1).Bounds.Width / 2)

            ' Raises the label by its own height so that it sits above the apex.
            ClassLabels(1).Top = CurrentTop - ClassLabels(1).Bounds.Height

            For k = 1 To nRectLabels

                ' The chart is redrawn before each conversion so the axis scaling matches the new
                ' size.
                TChart1.Draw()
                RectLabels(k).PositionUnits = PositionUnits.Pixels
                RectLabels(k).EndEdit()

                tnl_sngYValue = RectLabelY(k)

                tnl_snglabel = RectLabelX(k)
                ConvXtoPix2(tnl_snglabel, tnl_sngYValue, PixelLeft)
                RectLabels(k).Left = PixelLeft
                ConvYtoPix2(tnl_snglabel, tnl_sngYValue, PixelTop)
                ' Centres each rectangle label vertically on its anchor. The left edge stays on
                ' the anchor.
                RectLabels(k).Top = PixelTop - (RectLabels(k).Bounds.Height / 2)

            Next


            For j = 1 To nSampleLabels

                SPLabels(j).PositionUnits = PositionUnits.Pixels

                TChart1.Draw()

                SPLabels(j).PositionUnits = PositionUnits.Pixels

                ConvXtoPix2(SampleLabelX(j), SampleLabelY(j), PixelLeft)

                ' Uses the same quarter-width shift as InitClassLabel, so sample labels keep their
                ' offset after resizing.
                SPLabels(j).Left = PixelLeft - SPLabels(j).Bounds.Width / 4

                ConvYtoPix2(SampleLabelX(j), SampleLabelY(j), PixelTop)

                SPLabels(j).Top = PixelTop

            Next

        End If

        ' The maximized layout does the same work, except that the class label is centred on the
        ' chart width.
        If Me.WindowState = FormWindowState.Maximized Then

            TChart1.Dock = DockStyle.None

            If AutoScale = True Then

                TChart1.Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width = Me.Width

            Else

                TChart1.Height = PictureHeight
                TChart1.Width = PictureWidth

            End If

            NewLoc2.X = (Me.Width / 2) - (TChart1.Width / 2)
            NewLoc2.Y = ToolStrip1.Height + MenuStrip1.Height
            TChart1.Location = NewLoc2


            Dim pnl_sngLeft As Single
            Dim pnl_sngTop As Single

            ClassLabels(1).PositionUnits = PositionUnits.Pixels

            pnl_sngLeft = CurrentLeft

            ClassLabels(1).Left = TChart1.Size.Width / 2 - ClassLabels(1).Bounds.Width / 2
            ' CurrentTop holds the apex pixel from the last normal-state resize. If the form opens
            ' maximized, it may still be zero.
            pnl_sngTop = CurrentTop
            ConvertY(pnl_sngTop, ClassLabels(1).Bounds.Height)

            ClassLabels(1).Top = CInt(pnl_sngTop)

            ' Rectangle labels and sample labels are placed the same way as in the normal-state
            ' branch above.
            For j = 1 To nRectLabels

                TChart1.Draw()
                RectLabels(j).PositionUnits = PositionUnits.Pixels
                RectLabels(j).EndEdit()

                pnl_sngTop = RectLabelY(j)
                pnl_sngLeft = RectLabelX(j)
                ConvXtoPix2(pnl_sngLeft, pnl_sngTop, PixelLeft)
                RectLabels(j).Left = PixelLeft
                ConvYtoPix2(pnl_sngLeft, pnl_sngTop, PixelTop)
                RectLabels(j).Top = PixelTop - RectLabels(j).Bounds.Height / 2

            Next

            For j = 1 To nSampleLabels

                SPLabels(j).PositionUnits = PositionUnits.Pixels

                TChart1.Draw()

                SPLabels(j).PositionUnits = PositionUnits.Pixels

                ConvXtoPix2(SampleLabelX(j), SampleLabelY(j), PixelLeft)
                SPLabels(j).Left = PixelLeft - SPLabels(j).Bounds.Width / 4

                ConvYtoPix2(SampleLabelX(j), SampleLabelY(j), PixelTop)
                SPLabels(j).Top = PixelTop
            Next

        End If

        ' The titles are drawn again after the labels, so they are laid out for the final chart
        ' size.
        If AxesTitles = True Then PlotAxesTitles()
        If AxesTitles = True Then PlotTitle()

        Exit Sub

' An error skips any steps that remain, so labels may keep their old positions until the next
' resize.
ResizeError:

        Cursor.Current = Cursors.Default

    End Sub


End Class
