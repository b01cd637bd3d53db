' Hosts a chart window that plots sample points and floats text labels over them. The window sizes
' and centres the chart, shows scroll bars when the chart outgrows the window, and shows or hides
' data tables. When class labels are in use, the size-change handler redraws the chart and moves
' each label to the pixel spot matching its stored plot coordinates; in the maximized state it
' also moves the title. A mouse-driven point callout and the fixed per-point labels read the same
' 1-based position arrays that the resize logic reads, so those arrays and their counts must be
' filled before the window is resized.
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Drawing.Printing
Imports Steema.TeeChart
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Styles
Imports FlexCell

Partial Public Class XYGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Plot type name; DisplayTablesToolStripMenuItem_Click compares it with fixed names to decide
    ''' whether DataGridView2 stays hidden.
    ''' </summary>
    Dim plotname As String
    ''' <summary>
    ''' Zero hides Grid1 when tables are shown in the normal window state; any other value shows it.
    ''' </summary>
    Dim PlotID1 As Long
    Dim SampleArray() As String
    ''' <summary>
    ''' Upper bound of the 1-based loops over ClassLabels2, classLabelX1 and classLabelY1.
    ''' </summary>
    Dim numpoints As Integer
    ''' <summary>
    ''' Set by the undo button; nothing in this part of the class reads it.
    ''' </summary>
    Dim copypressed As Boolean
    ''' <summary>
    ''' Pixel position of the title tool, filled by the coordinate conversions in the maximized
    ''' resize path.
    ''' </summary>
    Dim PlotToolX, PlotToolY As Single
    ''' <summary>
    ''' Font colour that InitClassLabel gives each per-point label.
    ''' </summary>
    Dim LabelColor As System.Drawing.Color
    ''' <summary>
    ''' Upper bound of the 1-based loops over ClassLabels1, ClassLabelSizeX and ClassLabelSizeY.
    ''' </summary>
    Dim numlabels As Integer
    ''' <summary>
    ''' Plot coordinates of the per-point labels in ClassLabels2, read from index 1 up to numpoints.
    ''' </summary>
    Dim classLabelX1(), classLabelY1() As Single
    ''' <summary>
    ''' Gates all class-label and title repositioning in Graphics_SizeChanged, and the PlotTitle
    ''' call at its end.
    ''' </summary>
    Dim UseClassLabels As Boolean
    ''' <summary>
    ''' Plot X coordinates of the labels in ClassLabels1, read from index 1 up to numlabels.
    ''' </summary>
    Dim ClassLabelSizeX() As Single
    Dim ClassLabelSizeY() As Single
    ''' <summary>
    ''' When True, DisplayPoint shows the callout for a clicked point; when False, it hides and
    ''' resets the callout.
    ''' </summary>
    Dim AddClassLabels As Boolean

    'Separate the resize events from the size changed events
    Dim prevdockedbutsized As Single
    ''' <summary>
    ''' Together with prevdockedbutsized, this holds the chart size restored on resize when
    ''' samedocked is False.
    ''' </summary>
    Dim prevdockedbutsizew As Single
    ''' <summary>
    ''' True makes the chart fill the client height and the form width on resize, instead of keeping
    ''' its saved size.
    ''' </summary>
    Dim samedocked As Boolean

    ''' <summary>
    ''' Element 1 is the title tool that the maximized resize path centres over the plot.
    ''' </summary>
    Private ActivePoint As Steema.TeeChart.Tools.RectangleTool()
    Private ClassLabels1 As Steema.TeeChart.Tools.RectangleTool()
    Private ClassLabels2 As Steema.TeeChart.Tools.RectangleTool()

    ''' <summary>
    ''' Callout that DisplayPoint fills and points at the clicked pixel position.
    ''' </summary>
    Private PointLabel As Steema.TeeChart.Tools.Annotation

    Private Sub PrintDiagramToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PrintDiagramToolStripMenuItem.Click
        On Error GoTo PrintErr
        ' The legend scroll bar is kept off while the preview is open. If Preview raises an error,
        ' control jumps to PrintErr, which turns it back on and reports the error.
        LegendScrollBar1.Active = False
        TChart1.Printer.Preview()
        LegendScrollBar1.Active = True
        Exit Sub
PrintErr:
        LegendScrollBar1.Active = True
        MsgBox(Err.Description, MsgBoxStyle.Exclamation)
    End Sub

    Private Sub PrintDocument1_BeginPrint(sender As System.Object, e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
    End Sub

    Private Sub PrintDocument1_PrintPage(sender As System.Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
    End Sub
    Private Sub PrintDocument2_PrintPage(sender As System.Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage
    End Sub

    ''' <summary>
    ''' index picks the point in Points1 and in SampleNo; x1 and y1 are the pixel spot the callout
    ''' arrow points to.
    ''' </summary>
    Private Sub DisplayPoint(ByVal index As Integer, ByVal x1 As Integer, ByVal y1 As Integer)
        On Error GoTo DisplayPointErr

        If AddClassLabels = True Then  'Area was entered by point for point
            Dim newx As String
            Dim newy As String
            Dim newname As String
            ' The values are stored as strings and then passed through Val, so any non-numeric
            ' text becomes 0 before formatting.
            newx = Points1.XValues(index)  'only one series and one point on a mouse click
            newy = Points1.YValues(index)  'only one series and one point on a mouse click
            ' "##0.000" keeps three decimals, so 12.34567 shows as 12.346.
            newx = Format((Val(newx)), "##0.000")
            newy = Format((Val(newy)), "##0.000")
            newname = SampleNo(index)

            ' index.ToString + 1 adds numerically because VB turns the string into a number, so
            ' index 4 shows as Point 5; {4} puts each part on its own line.
            PointLabel.Text = String.Format("Point: {0} {4}Value: {1} {2} {4}Sample #: {3}", index.ToString + 1, newx, newy, newname, vbCrLf)
            PointLabel.Shape.AutoSize = True
            PointLabel.TextAlign = StringAlignment.Near
            PointLabel.Shape.Color = System.Drawing.Color.White
            PointLabel.Shape.Transparency = 0
            PointLabel.Callout.ArrowHead = ArrowHeadStyles.Line
            PointLabel.Active = True
            With PointLabel.Callout
                .Visible = True
                .XPosition = x1
                .YPosition = y1
                .ZPosition = 0
            End With
        Else
            'Turn off because you are no longer reading classlabel positions
            PointLabel.Active = False
            With PointLabel.Callout
                .Visible = False
                .XPosition = 0
                .YPosition = 0
                .ZPosition = 0
            End With
        End If
' The normal path also falls through this label, so any error in building the callout simply ends
' the method with the callout unchanged.
DisplayPointErr:
        Exit Sub
    End Sub
    ''' <summary>
    ''' The ClassLabels2 array must already hold a tool at LabelIndex. LabelX and LabelY are pixel
    ''' positions because PositionUnits is set to Pixels first.
    ''' </summary>
    Public Sub InitClassLabel(LabelIndex As Integer, LabelX As Integer, LabelY As Integer, LabelT As String)

        ClassLabels2(LabelIndex).PositionUnits = PositionUnits.Pixels
        ClassLabels2(LabelIndex).Shape.AutoSize = True
        ClassLabels2(LabelIndex).AllowResize = False
        ClassLabels2(LabelIndex).AllowEdit = False
        ClassLabels2(LabelIndex).AllowDrag = False
        ClassLabels2(LabelIndex).AutoSize = True
        ClassLabels2(LabelIndex).Shape.Transparent = True
        ClassLabels2(LabelIndex).Shape.Font.Color = LabelColor
        ClassLabels2(LabelIndex).Shape.Font.Name = "MS Sans Serif"
        ClassLabels2(LabelIndex).Shape.Font.Size = 6
        ClassLabels2(LabelIndex).Shape.Font.Bold = False
        ClassLabels2(LabelIndex).Shape.Font.Italic = False
        ClassLabels2(LabelIndex).Shape.Font.Underline = False
        ClassLabels2(LabelIndex).Shape.CustomPosition = True
        ClassLabels2(LabelIndex).Text = LabelT
        ClassLabels2(LabelIndex).Active = True
        ' Bounds is read after the text and AutoSize are set, so the label shifts left by a
        ' quarter of its fitted width: LabelX 200 with width 40 gives Left 190.
        ClassLabels2(LabelIndex).Left = (LabelX) - (ClassLabels2(LabelIndex).Bounds.Width) / 4
        ClassLabels2(LabelIndex).Top = LabelY
        ClassLabels2(LabelIndex).Shape.Visible = True


    End Sub
    ''' <summary>
    ''' Both values are ByRef, and only Yval1 is overwritten: TopY 100 and Yval1 30 leave Yval1 as
    ''' 70.
    ''' </summary>
    Public Sub ConvY2(ByRef Yval1 As Single, ByRef TopY As Single)
        'Special Y conversion for scaled text, uses inverted axis numbers (top is bottom)
        'So subtract all Y values from the top number
        Yval1 = TopY - Yval1
    End Sub

    ''' <summary>
    ''' Besides calling UnDoStatus, it makes the drawn line selectable again and raises copypressed.
    ''' </summary>
    Private Sub UndoButton_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton9.Click
        UnDoStatus()
        DrawLine1.EnableSelect = True
        copypressed = True
    End Sub

    Private Sub SaveDiagramAsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SaveDiagramAsToolStripMenuItem.Click

        ' The export editor works directly on TChart1.Chart, so the chosen format and file come
        ' from the editor dialog.
        Dim dlg As Editors.Export.ExportEditor = New Editors.Export.ExportEditor(TChart1.Chart)
        ' The legend scroll bar is turned off here and turned back on when the dialog closes.
        LegendScrollBar1.Active = False

        dlg.Text = "Export Diagram"
        dlg.ShowDialog()
        LegendScrollBar1.Active = True
        ' The error handler is set only after the dialog has closed.
        On Error GoTo TryAgainSaveAs
1:
        Exit Sub
TryAgainSaveAs:
        GoTo 1
    End Sub

    Private Sub DisplayTablesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DisplayTablesToolStripMenuItem.Click
        ' In the normal state the menu item toggles: unchecked shows the tables and lets the chart
        ' fill, checked hides them and shows a square chart.
        If WindowState = FormWindowState.Normal Then
            DisplayTablesToolStripMenuItem.Enabled = True
            If DisplayTablesToolStripMenuItem.Checked = False Then

                If PlotID1 = 0 Then
                    Grid1.Visible = False
                Else
                    Grid1.Visible = True
                End If
                DataGridView2.Visible = True

                Grid1.Enabled = True
                DataGridView2.Enabled = True
                TChart1.Dock = DockStyle.Fill
                DisplayTablesToolStripMenuItem.Checked = True
            Else
                Grid1.Visible = False
                DataGridView2.Visible = False
                TChart1.Dock = DockStyle.None
                ' The square chart is as tall as the client area below the tool and menu strips;
                ' it is centred on the form width, so a form 800 wide with a chart 500 tall puts X
                ' at 150.
                TChart1.Height = ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width = TChart1.Height
                Dim ChartPoint As Point
                ChartPoint.X = (Me.Width / 2.0) - (TChart1.Width / 2.0)
                ChartPoint.Y = ToolStrip1.Height + MenuStrip1.Height
                TChart1.Location = ChartPoint
                DisplayTablesToolStripMenuItem.Checked = False
            End If

        End If

        ' Maximized disables the item, and because Checked is set to False just before the test,
        ' the first branch runs every time and the tables are shown.
        If WindowState = FormWindowState.Maximized Then
            DisplayTablesToolStripMenuItem.Enabled = False
            DisplayTablesToolStripMenuItem.Checked = False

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
                TChart1.Height = ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width = TChart1.Height
                Dim ChartPoint As Point
                ChartPoint.X = (Me.Width / 2.0) - (TChart1.Width / 2.0)
                ChartPoint.Y = ToolStrip1.Height + MenuStrip1.Height
                TChart1.Location = ChartPoint
                DisplayTablesToolStripMenuItem.Checked = False
            End If
        End If
        ' These plot types never show DataGridView2, whatever branch ran above.
        If plotname = "Ternary" Or plotname = "XY Plot" Or plotname = "Diamond" Then
            DataGridView2.Visible = False
        End If
        If plotname = "LogLog" Or plotname = "LogLinear" Or plotname = "Log Linear" Then
            DataGridView2.Visible = False

        End If


    End Sub

    Private Sub Graphics_Resize(sender As System.Object, e As System.EventArgs) Handles Me.Resize
    End Sub

    Private Sub Graphics_ResizeBegin(sender As System.Object, e As System.EventArgs) Handles Me.ResizeBegin
    End Sub
    Private Sub Graphics_ResizeEnd(sender As System.Object, e As System.EventArgs) Handles Me.ResizeEnd
    End Sub


    ''' <summary>
    ''' ValueFormat1 must match one of these five strings exactly; any other value leaves the left,
    ''' right and bottom axis formats as they were, and the top axis is never touched.
    ''' </summary>
    Public Sub GetValueFormat()
        Dim formatstr As String
        formatstr = ValueFormat1
        'Axis value format
        Select Case formatstr
            Case "0"
                Points1.Chart.Axes.Left.Labels.ValueFormat = "0"
                Points1.Chart.Axes.Right.Labels.ValueFormat = "0"
                Points1.Chart.Axes.Bottom.Labels.ValueFormat = "0"

            Case "0.0"
                Points1.Chart.Axes.Left.Labels.ValueFormat = "0.0"
                Points1.Chart.Axes.Right.Labels.ValueFormat = "0.0"
                Points1.Chart.Axes.Bottom.Labels.ValueFormat = "0.0"

            Case "#,##0.00"
                Points1.Chart.Axes.Left.Labels.ValueFormat = "#,##0.00"
                Points1.Chart.Axes.Right.Labels.ValueFormat = "#,##0.00"
                Points1.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.00"
            Case "#,##0.000"
                Points1.Chart.Axes.Left.Labels.ValueFormat = "#,##0.000"
                Points1.Chart.Axes.Right.Labels.ValueFormat = "#,##0.000"
                Points1.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.000"
            Case "#.0E+0"
                Points1.Chart.Axes.Left.Labels.ValueFormat = "#.0E+0"
                Points1.Chart.Axes.Right.Labels.ValueFormat = "#.0E+0"
                Points1.Chart.Axes.Bottom.Labels.ValueFormat = "#.0E+0"

        End Select
    End Sub

    Private Sub Graphics_SizeChanged(sender As System.Object, e As System.EventArgs) Handles Me.SizeChanged
        'This event handler takes care of docking and undocking charts
        'when changing size. ("Maximized" or "Normal", etc)
        ' and draws in class label annotation tools
        Dim Xstart As Integer
        Dim Ystart As Integer
        Dim i As Integer
        Dim LocX, LocY As Single
        ' Any error skips to ResizeErr and leaves the rest of the layout as it was.
        On Error GoTo ResizeErr
        ' The chart keeps the size Load or Options > Chart Size... gave it (Pwid, Phgt).
        prevdockedbutsized = Phgt : prevdockedbutsizew = Pwid
        'Redraw horizontal and vertical scroll bars if needed

        Dim test1, test2 As Boolean
        ' Scroll bars appear when the chart is wider than the form or taller than the space below
        ' the strips: a client height of 600 with strips of 25 and 24 leaves 551, so a 600-pixel
        ' chart needs them.
        test1 = Me.TChart1.Width > Me.Width
        test2 = Me.TChart1.Height > Me.ClientSize.Height - Me.ToolStrip1.Height - MenuStrip1.Height
        If test1 Or test2 = True Then
            Me.HScrollBar1.Height = 20
            Me.VScrollBar1.Width = 20
            Me.HScrollBar1.Width = Me.ClientSize.Width

            Me.HScrollBar1.Left = 0
            ' The horizontal bar sits in the bottom 20 pixels; the vertical bar starts just below
            ' the strips and stops one pixel above the horizontal bar.
            Me.HScrollBar1.Top = Me.ClientSize.Height - 20
            Me.HScrollBar1.Enabled = True
            Me.HScrollBar1.Visible = True

            Me.VScrollBar1.Height = Me.ClientSize.Height - Me.ToolStrip1.Height - Me.MenuStrip1.Height - HScrollBar1.Height - 1
            Me.VScrollBar1.Left = Me.ClientSize.Width - 20
            Me.VScrollBar1.Top = 0 + 1 + Me.ToolStrip1.Height + Me.MenuStrip1.Height
            Me.VScrollBar1.Enabled = True
            Me.VScrollBar1.Visible = True
        Else
            Me.HScrollBar1.Height = 20
            Me.VScrollBar1.Width = 20
            Me.HScrollBar1.Width = Me.Width
            Me.HScrollBar1.Left = 0
            Me.HScrollBar1.Top = Me.ClientSize.Height - 20 - Me.ToolStrip1.Height - MenuStrip1.Height
            Me.HScrollBar1.Enabled = False
            Me.HScrollBar1.Visible = False
            Me.VScrollBar1.Height = Me.ClientSize.Height - Me.ToolStrip1.Height - 20 - Me.MenuStrip1.Height
            Me.VScrollBar1.Left = Me.Width - 20
            Me.VScrollBar1.Top = 0 + Me.ToolStrip1.Height + Me.MenuStrip1.Height
            Me.VScrollBar1.Enabled = False
            Me.VScrollBar1.Visible = False
        End If

        'Set Ten Screen Scroll bars
        test1 = Me.TChart1.Width > Me.Width
        test2 = Me.TChart1.Height > Me.ClientSize.Height - Me.ToolStrip1.Height - MenuStrip1.Height
        If test1 Or test2 = True Then
            Me.HScrollBar1.Height = 20
            Me.VScrollBar1.Width = 20
            Me.HScrollBar1.Width = Me.ClientSize.Width

            Me.HScrollBar1.Left = 0
            Me.HScrollBar1.Top = Me.ClientSize.Height - 20
            Me.HScrollBar1.Enabled = True
            Me.HScrollBar1.Visible = True

            Me.VScrollBar1.Height = Me.ClientSize.Height - Me.ToolStrip1.Height - Me.MenuStrip1.Height - HScrollBar1.Height - 1
            Me.VScrollBar1.Left = Me.ClientSize.Width - 20
            Me.VScrollBar1.Top = 0 + 1 + Me.ToolStrip1.Height + Me.MenuStrip1.Height
            Me.VScrollBar1.Enabled = True
            Me.VScrollBar1.Visible = True
        Else
            Me.HScrollBar1.Height = 20
            Me.VScrollBar1.Width = 20
            Me.HScrollBar1.Width = Me.Width
            Me.HScrollBar1.Left = 0
            Me.HScrollBar1.Top = Me.ClientSize.Height - 20 - Me.ToolStrip1.Height - MenuStrip1.Height
            Me.HScrollBar1.Enabled = False
            Me.HScrollBar1.Visible = False
            Me.VScrollBar1.Height = Me.ClientSize.Height - Me.ToolStrip1.Height - 20 - Me.MenuStrip1.Height
            Me.VScrollBar1.Left = Me.Width - 20
            Me.VScrollBar1.Top = 0 + Me.ToolStrip1.Height + Me.MenuStrip1.Height
            Me.VScrollBar1.Enabled = False
            Me.VScrollBar1.Visible = False
        End If

        ' In the normal state the chart is undocked so its size and centred position can be set by
        ' hand.
        If WindowState = FormWindowState.Normal Then
            TChart1.Dock = DockStyle.None
            If samedocked = True Then
                TChart1.Height = ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width = Width
            Else
                TChart1.Height = prevdockedbutsized
                TChart1.Width = prevdockedbutsizew
            End If


            Dim ChartPoint As Point
            ChartPoint.X = (Me.Width / 2.0) - (TChart1.Width / 2.0)
            ChartPoint.Y = ToolStrip1.Height + MenuStrip1.Height
            TChart1.Location = ChartPoint
            ' The labels are placed after the chart has its new size, because their pixel spots
            ' come from the chart's current axes.
            If UseClassLabels = True Then
                For i = 1 To Me.numlabels
                    ' Redrawing before each label lets the coordinate conversions and Bounds
                    ' reflect the latest layout.
                    TChart1.Draw()

                    ClassLabels1(i).PositionUnits = PositionUnits.Pixels
                    ClassLabels1(i).EndEdit()

                    'plot label initial placement
                    LocY = ClassLabelSizeY(i)
                    LocX = ClassLabelSizeX(i)
                    ' Xstart and Ystart receive the pixel results of the two conversions for this
                    ' label's stored plot coordinates.
                    ConvXtoPix2(LocX, LocY, Xstart)


                    ClassLabels1(i).Left = Xstart


                    'You can also keep adjusting based on label size, 
                    'but I removed it to reduce cluttering
                    ConvYtoPix2(LocX, LocY, Ystart)
                    ' Subtracting half the height centres the label vertically on its plot
                    ' position.
                    ClassLabels1(i).Top = CInt(Ystart - (ClassLabels1(i).Height) / 2)
                Next i
                For i = 1 To Me.numpoints
                    ClassLabels2(i).PositionUnits = PositionUnits.Pixels
                    TChart1.Draw()
                    ClassLabels2(i).PositionUnits = PositionUnits.Pixels
                    'plot label initial placement
                    LocX = classLabelX1(i)
                    LocY = classLabelY1(i)
                    ConvXtoPix2(LocX, LocY, Xstart)

                    ' The same quarter-width left shift as InitClassLabel, so resized labels line
                    ' up with first placement.
                    ClassLabels2(i).Left = CInt(Xstart - (ClassLabels2(i).Bounds.Width) / 4)

                    'You can also keep adjusting based on label size, 
                    'but I removed it to reduce cluttering
                    ConvYtoPix2(LocX, LocY, Ystart)
                    ClassLabels2(i).Top = Ystart
                Next i
            End If
        End If

        ' The maximized path sizes the chart the same way, and it also moves the title tool.
        If WindowState = FormWindowState.Maximized Then
            TChart1.Dock = DockStyle.None
            If samedocked = True Then
                TChart1.Height = ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width = Width
            Else
                TChart1.Height = prevdockedbutsized
                TChart1.Width = prevdockedbutsizew
            End If

            Dim ChartPoint As Point
            ChartPoint.X = (Me.Width / 2.0) - (TChart1.Width / 2.0)
            ChartPoint.Y = ToolStrip1.Height + MenuStrip1.Height
            TChart1.Location = ChartPoint

            If UseClassLabels = True Then
                Dim yChartY As Single
                Dim yChartX As Single
                'plot title placement
                ActivePoint(1).PositionUnits = PositionUnits.Pixels

                'Reposition Ternary title
                yChartX = ((Points1.Chart.Axes.Top.MaxXValue - Points1.Chart.Axes.Top.MinXValue) / 2) + Points1.Chart.Axes.Top.MinXValue
                yChartY = CSng(Points1.Chart.Axes.Left.Maximum)
                ConvXtoPix2(yChartX, yChartY, PlotToolX)
                ConvYtoPix2(yChartX, yChartY, PlotToolY)

                ' Half the width to the left centres the title on that X; one full height up puts
                ' its bottom edge at the left axis maximum.
                ActivePoint(1).Left = CInt(PlotToolX - ActivePoint(1).Bounds.Width / 2)
                ActivePoint(1).Top = CInt(PlotToolY - ActivePoint(1).Bounds.Height)

                For i = 1 To Me.numlabels
                    TChart1.Draw()
                    ClassLabels1(i).PositionUnits = PositionUnits.Pixels
                    ClassLabels1(i).EndEdit()

                    'plot label initial placement
                    yChartY = ClassLabelSizeY(i)
                    yChartX = ClassLabelSizeX(i)
                    ConvXtoPix2(yChartX, yChartY, Xstart)
                    ClassLabels1(i).Left = Xstart
                    ConvYtoPix2(yChartX, yChartY, Ystart)
                    'You can also keep adjusting based on label size, 
                    'but I removed it to reduce cluttering
                    ClassLabels1(i).Top = CInt(Ystart - ClassLabels1(i).Bounds.Height / 2)
                Next i
                For i = 1 To Me.numpoints
                    TChart1.Draw()
                    ClassLabels2(i).PositionUnits = PositionUnits.Pixels

                    'plot label initial placement
                    yChartX = classLabelX1(i)
                    yChartY = classLabelY1(i)
                    ConvXtoPix2(yChartX, yChartY, Xstart)
                    ClassLabels2(i).Left = CInt(Xstart - ClassLabels2(i).Bounds.Width / 4)

                    ConvYtoPix2(yChartX, yChartY, Ystart)

                    'You can also keep adjusting based on label size, 
                    'but I removed it to reduce cluttering
                    ClassLabels2(i).Top = Ystart
                Next i
            End If
        End If
        'Redraw plot with new Xmin, Xmax, etc.
        If Me.UseClassLabels = True Then
            ' PlotTitle is called only when class labels are in use, after every label has been
            ' moved.
            PlotTitle()
        End If
ResizeErr:
        Exit Sub
    End Sub

    Private Sub ChartEditorToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ChartEditorToolStripMenuItem.Click
        ' Opens the TeeChart editor on TChart1, so changes made there apply directly to the live
        ' chart.
        TChart1.ShowEditor()

    End Sub

End Class
