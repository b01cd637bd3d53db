' Sizes and places a TeeChart chart on the Spider form and keeps its overlay tools in step with
' it, along with menu handlers for label formats, tick spacing, zoom, minor ticks and 3D depth.
' GetPapsize5 turns a paper size in centimetres (Xplotsize, Yplotsize) into pixels using the
' screen DPI. ResizePlots1 uses those pixels unless CustomPaper makes the chart fill the form, so
' GetPapsize5 has to run first for the size to be current. ResizePlots1 then centres the chart
' and, when CalibArea is set, turns the stored data positions of the title and rectangle tools
' back into pixels. Each change in chart size decides whether the two scroll bars show, and the
' bars slide the chart by a percentage of its own size. CheckObject1 reads the same RectX and
' RectY data positions to find which rectangle a click falls in.
Imports Steema.TeeChart

Partial Public Class Spider
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Count of rectangle tools in play; every loop here runs from 1 to NumRects, so the arrays it
    ''' governs are used from index 1 and element 0 is never touched here.
    ''' </summary>
    Private NumRects As Integer
    ''' <summary>
    ''' Per-box flag; CheckObject1 ignores a box until its flag is True.
    ''' </summary>
    Private RectDrawn() As Boolean
    Private FlipLine1 As Boolean
    ''' <summary>
    ''' True only after CheckObject1 has found a box under the click, with CurrList holding that
    ''' box's index; a click that misses every box leaves it False.
    ''' </summary>
    Private EditingList As Boolean
    Private CurrList As Integer
    ''' <summary>
    ''' Pixel position of the title anchor, as computed in ResizePlots1: the horizontal middle of
    ''' the bottom axis and the top of the left axis.
    ''' </summary>
    Private CenterXCorrTitlePix As Single, CenterYCorrTitlePix As Single
    ''' <summary>
    ''' Used as they stand for fixed-tool placement when the form is in the normal window state; the
    ''' maximized branch reads FixedXValue and FixedYValue instead and converts them.
    ''' </summary>
    Private FixedX() As Single, FixedY() As Single
    Private NumFixeds As Integer
    Private FixedXValue() As Single, FixedYValue() As Single
    ''' <summary>
    ''' Gates all repositioning of the title, rectangle and fixed tools in ResizePlots1; when False
    ''' only the chart itself is sized and moved.
    ''' </summary>
    Private CalibArea As Boolean
    ''' <summary>
    ''' Data-space position of each rectangle: X is its left edge and Y its vertical centre, which
    ''' is why ResizePlots1 subtracts half the height when setting Top.
    ''' </summary>
    Private RectX() As Single, RectY() As Single
    ''' <summary>
    ''' Paper size in screen pixels, filled by GetPapsize5 and used as the chart size when
    ''' CustomPaper is False.
    ''' </summary>
    Private gintPSXpix As Single, gintPSYpix As Single
    ''' <summary>
    ''' When True the chart fills the form below the menu and toolbar instead of taking the paper
    ''' size.
    ''' </summary>
    Private CustomPaper As Boolean
    Private NumTicks As Integer
    Private DrawAxieMins As Boolean
    ''' <summary>
    ''' DPI read from the form's Graphics by GetPapsize5; ToolStripMenuItem19_Click also divides by
    ''' these values, so they must be set before that division.
    ''' </summary>
    Private ScreenXDPI As Single, ScreenYDPI As Single
    Private TempBox() As Steema.TeeChart.Tools.RectangleTool
    Private Shape2FixList() As Steema.TeeChart.Tools.RectangleTool
    Private TTitle() As Steema.TeeChart.Tools.RectangleTool


    ''' <summary>
    ''' Hit-tests the rectangle tools: it clears every box's highlight, then selects and highlights
    ''' the first drawn box whose area contains the point. Any error, such as an index beyond the
    ''' arrays, jumps to the end and leaves whatever state had been set so far.
    ''' </summary>
    Public Sub CheckObject1(ByVal XPix As Object, ByVal YPix As Object)

        On Error GoTo EndCheckList

        Dim i As Integer
        Dim ThisHeight As Single, ThisWidth As Single

        ' The pen is made visible and black but then hidden again, so each box ends with no border
        ' and a transparent fill before the search starts.
        For i = 1 To NumRects
            TempBox(i).Shape.Pen.Visible = True
            TempBox(i).Shape.Pen.Color = System.Drawing.Color.Black
            TempBox(i).Shape.Pen.Visible = False
            TempBox(i).Shape.Transparent = True
            EditingList = False
        Next i

        'Find the list box clicked in
        For i = 1 To NumRects

            ThisWidth = TempBox(i).Width
            ThisHeight = TempBox(i).Height

            ' A box's left edge and vertical centre are stored as data values (RectX, RectY) and
            ' converted to pixels here, while its width and height are already in pixels. Boxes not yet drawn
            ' are skipped.
            If RectDrawn(i) AndAlso (XPix >= Points1.CalcXPosValue(RectX(i)) And XPix <= Points1.CalcXPosValue(RectX(i)) + ThisWidth And YPix >= Points1.CalcYPosValue(RectY(i)) - ThisHeight / 2 And YPix <= Points1.CalcYPosValue(RectY(i)) + ThisHeight / 2) Then

                ' Example: a box whose left edge maps to pixel 100 and centre to pixel 200, with
                ' width 50 and height 20, catches points with X from 100 to 150 and Y from 190 to
                ' 210.
                CurrList = i
                EditingList = True


                CurrList = i
                ' The hit box gets a visible black border and an opaque fill; Exit For stops at
                ' the first match, so where boxes overlap the lowest index wins.
                TempBox(i).Shape.Pen.Visible = True
                TempBox(i).Shape.Pen.Color = System.Drawing.Color.Black
                TempBox(i).Shape.Pen.Visible = True
                TempBox(i).Shape.Transparent = False

                Exit For

            Else

                ' Set on each miss, but a later hit overwrites it and leaves the loop, so it ends
                ' False only when no box matched.
                EditingList = False

            End If

        Next i

EndCheckList:

    End Sub


    ''' <summary>
    ''' Only raises FlipLine1 when the chart's line tool is selected.
    ''' </summary>
    Private Sub DrawLine1_Select(ByVal CurrentTool As Steema.TeeChart.Tools.DrawLine) Handles DrawLine1.[Select]

        FlipLine1 = True

    End Sub

    ''' <summary>
    ''' Turns on mouse zooming along both axes with FullRepaint off; HideTrues_Click below switches
    ''' zooming off again.
    ''' </summary>
    Private Sub ShowTrues_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrueToolStripMenuItem.Click

        TChart1.Zoom.Direction = ZoomDirections.Both
        TChart1.Zoom.FullRepaint = False

    End Sub

    Private Sub HideTrues_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FalseToolStripMenuItem.Click

        TChart1.Zoom.Direction = ZoomDirections.None

    End Sub

    ''' <summary>
    ''' Only records the choice in PointerVis; the chart is not redrawn here.
    ''' </summary>
    Private Sub ShowUnits_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrueToolStripMenuItem1.Click

        PointerVis = True

    End Sub

    Private Sub HideUnits_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FalseToolStripMenuItem1.Click

        PointerVis = False

    End Sub

    Private Sub ToolStripMenuItem16_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem16.Click

        ' Each format item stores its pattern in ValueFormat1 so GetValueFormat can reapply it,
        ' then sets it on all four axes; "0" shows whole numbers, so 12.7 is labelled 13.
        ValueFormat1 = "0"

        Points1.Chart.Axes.Left.Labels.ValueFormat = "0"
        Points1.Chart.Axes.Right.Labels.ValueFormat = "0"
        Points1.Chart.Axes.Bottom.Labels.ValueFormat = "0"
        Points1.Chart.Axes.Top.Labels.ValueFormat = "0"

    End Sub

    Private Sub ToolStripMenuItem17_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem17.Click

        ValueFormat1 = "0.0"

        Points1.Chart.Axes.Left.Labels.ValueFormat = "0.0"
        Points1.Chart.Axes.Right.Labels.ValueFormat = "0.0"
        Points1.Chart.Axes.Bottom.Labels.ValueFormat = "0.0"
        Points1.Chart.Axes.Top.Labels.ValueFormat = "0.0"

    End Sub

    Private Sub ToolStripMenuItem18_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem18.Click

        ' "#,##0.00" groups thousands and keeps two decimals, so 1234.5 shows as 1,234.50.
        ValueFormat1 = "#,##0.00"

        Points1.Chart.Axes.Left.Labels.ValueFormat = "#,##0.00"
        Points1.Chart.Axes.Right.Labels.ValueFormat = "#,##0.00"
        Points1.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.00"
        Points1.Chart.Axes.Top.Labels.ValueFormat = "#,##0.00"

    End Sub

    Private Sub E0ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles E0ToolStripMenuItem.Click

        ' Scientific pattern: 1234 is shown as 1.2E+3.
        ValueFormat1 = "#.0E+0"

        Points1.Chart.Axes.Left.Labels.ValueFormat = "#.0E+0"
        Points1.Chart.Axes.Right.Labels.ValueFormat = "#.0E+0"
        Points1.Chart.Axes.Bottom.Labels.ValueFormat = "#.0E+0"
        Points1.Chart.Axes.Top.Labels.ValueFormat = "#.0E+0"

    End Sub

    ''' <summary>
    ''' Reapplies the stored ValueFormat1 to the left, right and bottom axes; the top axis keeps its
    ''' own format, and a value matching none of the five cases changes nothing.
    ''' </summary>
    Public Sub GetValueFormat()

        Select Case ValueFormat1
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

    ''' <summary>
    ''' Resizes the chart, then lays out the scroll bars directly, since SizeChanged fires only when
    ''' the size really changes and would otherwise leave the bars as they were.
    ''' </summary>
    Private Sub ToolStripMenuItem15_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem15.Click

        ResizePlots1()


        'reshape the plot form for scroll bars if necessary
        If TChart1.Width > Me.Width Or TChart1.Height > Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height Then

            ' Bars appear when the chart is wider than the form or taller than the space below the
            ' menu and toolbar. Example: client height 600, toolbar 25 and menu 24 leave 551
            ' pixels, so a 700-pixel chart shows the bars; the vertical bar then starts at 50 and
            ' is 600-25-24-20-1 = 530 pixels tall, above the horizontal bar at 580.
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = Me.ClientSize.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = Me.ClientSize.Height - 20
            HScrollBar1.Enabled = True
            HScrollBar1.Visible = True

            VScrollBar1.Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height - HScrollBar1.Height - 1
            VScrollBar1.Left = Me.ClientSize.Width - 20
            VScrollBar1.Top = 1 + ToolStrip1.Height + MenuStrip1.Height
            VScrollBar1.Enabled = True
            VScrollBar1.Visible = True

        Else

            ' In this branch the bars are still sized and placed, but hidden and disabled.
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

    End Sub

    Private Sub ToolStripMenuItem19_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem19.Click

        GetPapsize5()

        ' Turns the chart's pixel size into centimetres so the dialog opens with the size now in
        ' use. GetPapsize5 runs first so the DPI values are fresh.
        Xplotsize = TChart1.Width / ScreenXDPI * 2.54
        Yplotsize = TChart1.Height / ScreenYDPI * 2.54

        ResizePlot1.ShowDialog()
        ' Cancel1 is set outside this file; it is cleared here so the next opening of the dialog
        ' starts uncancelled, and nothing is resized.
        If Cancel1 = True Then
            Cancel1 = False
            Exit Sub
        Else 'Not cancelled
            ' Autosizemap1 decides whether the chart fills the form (True) or takes the paper size
            ' from Xplotsize and Yplotsize.
            CustomPaper = Autosizemap1
        End If
        ' This second call converts the centimetre sizes as they stand after the dialog into
        ' gintPSXpix and gintPSYpix, which ResizePlots1 uses straight after.
        GetPapsize5()
        ResizePlots1()



        'reshape the plot form for scroll bars if necessary
        If TChart1.Width > Me.Width Or TChart1.Height > Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height Then

            ' Same scroll-bar layout as in ToolStripMenuItem15_Click and TChart1_SizeChanged; a
            ' change to the rule belongs in all three.
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = Me.ClientSize.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = Me.ClientSize.Height - 20
            HScrollBar1.Enabled = True
            HScrollBar1.Visible = True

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


    End Sub

    ''' <summary>
    ''' Reads the form's DPI and converts the centimetre paper size to pixels. Example: 25.4 cm wide
    ''' at 96 DPI gives 25.4 / 2.54 * 96 = 960 pixels. The Graphics object is only needed for the
    ''' DPI, so it is disposed as soon as that is read.
    ''' </summary>
    Public Sub GetPapsize5()
        Dim g As Graphics

        g = Me.CreateGraphics

        ScreenYDPI = g.DpiY
        ScreenXDPI = g.DpiX
        g.Dispose()


        gintPSXpix = CSng(Xplotsize / 2.54 * ScreenXDPI)

        gintPSYpix = CSng(Yplotsize / 2.54 * ScreenYDPI)

    End Sub

    ''' <summary>
    ''' Treats the bar value as a percentage of the chart height. Example: a form height of 700 with
    ''' strips totalling 49 puts the top at 350 + 50 = 400 for value 0, and for a 1000-pixel chart
    ''' value 50 moves it to 400 - 500 = -100.
    ''' </summary>
    Private Sub VScrollBar1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar1.Scroll

        TChart1.Top = Me.Height / 2 + (1 + ToolStrip1.Height + MenuStrip1.Height) - TChart1.Height * (VScrollBar1.Value / 100)

        ' The chart can move up over the menu and toolbar, so they are raised back above it.
        MenuStrip1.BringToFront()
        ToolStrip1.BringToFront()

    End Sub

    Private Sub HScrollBar1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar1.Scroll

        ' Same percentage rule horizontally: with form width 800 and chart width 1200, value 0
        ' puts the left edge at 400 and value 50 puts it at 400 - 600 = -200.
        TChart1.Left = Me.Width / 2 - TChart1.Width * (HScrollBar1.Value / 100)

    End Sub

    ''' <summary>
    ''' Sizes and centres the chart for the normal and maximized window states. When CalibArea is
    ''' set, it also moves the title, rectangle and fixed tools to the pixel positions of their
    ''' stored data values. A minimized form is left as it is, and any error ends the method with
    ''' the cursor set to the default.
    ''' </summary>
    Public Sub ResizePlots1()

        On Error GoTo endresize
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim CenterXPix As Single, CenterYPix As Single
        Dim pt1 As Point, pt2 As Point

        If Me.WindowState = FormWindowState.Normal Then

            ' Undocking lets the explicit Height, Width and Location below take effect.
            TChart1.Dock = DockStyle.None

            If CustomPaper = True Then
                TChart1.Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width = Me.Width
            Else
                TChart1.Height = gintPSYpix
                TChart1.Width = gintPSXpix
            End If

            ' Centres the chart horizontally and puts its top just below the toolbar and menu; a
            ' chart wider than the form gets a negative Left, e.g. form 800 and chart 1000 give
            ' 400 - 500 = -100.
            pt1.X = Me.Width / 2 - TChart1.Width / 2
            pt1.Y = ToolStrip1.Height + MenuStrip1.Height

            TChart1.Location = pt1

            If CalibArea = True Then
                TTitle(1).PositionUnits = PositionUnits.Percent

                'Get positions in pixels as center of title text
                CenterXPix = (TChart1.Chart.Axes.Bottom.Maximum - TChart1.Chart.Axes.Bottom.Minimum) / 2 + TChart1.Chart.Axes.Bottom.Minimum 'X value of center of title axis
                CenterYPix = TChart1.Chart.Axes.Left.Maximum 'Y value of top of left axis
                ' Example: a bottom axis from 0 to 10 gives a centre value of 5, so the anchor is
                ' the pixel at X value 5 and the left axis maximum; the third argument carries the
                ' pixel result used below.
                Call ConvXtoPix2(CenterXPix, CenterYPix, CenterXCorrTitlePix)
                Call ConvYtoPix2(CenterXPix, CenterYPix, CenterYCorrTitlePix)

                'Correct the title pixel positions for the center of the title
                TTitle(1).Left = CenterXCorrTitlePix - TTitle(1).Bounds.Width / 2
                ' Subtracting the full height puts the title's bottom edge on the anchor, so the
                ' title sits just above the top of the left axis.
                TTitle(1).Top = CenterYCorrTitlePix - TTitle(1).Bounds.Height

                For j = 1 To NumRects

                    ' Redrawing before each conversion makes the conversions use the layout of the
                    ' chart as just resized.
                    TChart1.Draw()
                    TempBox(j).PositionUnits = PositionUnits.Percent
                    CenterYPix = RectY(j)
                    CenterXPix = RectX(j)
                    ' i and k are Integer, so the converted pixels become whole numbers; Left
                    ' takes the left edge, and Top is offset by half the height because RectY
                    ' holds the vertical centre, the same layout CheckObject1 tests against.
                    Call ConvXtoPix2(CenterXPix, CenterYPix, i)
                    TempBox(j).Left = i
                    Call ConvYtoPix2(CenterXPix, CenterYPix, k)
                    TempBox(j).Top = k - TempBox(j).Height / 2

                Next j

                For j = 1 To NumFixeds

                    Shape2FixList(j).PositionUnits = PositionUnits.Percent
                    ' In the normal state the fixed tools take FixedX and FixedY unconverted,
                    ' shifted left by a quarter of their width.
                    Shape2FixList(j).Left = FixedX(j) - Shape2FixList(j).Bounds.Width / 4
                    Shape2FixList(j).Top = FixedY(j)

                Next

            End If

        End If

        ' The maximized path repeats the normal one, except that the fixed tools are converted
        ' from FixedXValue and FixedYValue.
        If Me.WindowState = FormWindowState.Maximized Then

            TChart1.Dock = DockStyle.None

            If CustomPaper = True Then
                TChart1.Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width = Me.Width
            Else
                TChart1.Height = gintPSYpix
                TChart1.Width = gintPSXpix
            End If

            pt2.X = Me.Width / 2 - TChart1.Width / 2
            pt2.Y = ToolStrip1.Height + MenuStrip1.Height

            TChart1.Location = pt2


            If CalibArea = True Then

                TTitle(1).PositionUnits = PositionUnits.Percent

                'Get positions in pixels as center of title text
                CenterXPix = (TChart1.Chart.Axes.Bottom.Maximum - TChart1.Chart.Axes.Bottom.Minimum) / 2 + TChart1.Chart.Axes.Bottom.Minimum  'X value of center of title axis
                CenterYPix = TChart1.Chart.Axes.Left.Maximum 'Y value of top of left axis
                Call ConvXtoPix2(CenterXPix, CenterYPix, CenterXCorrTitlePix)
                Call ConvYtoPix2(CenterXPix, CenterYPix, CenterYCorrTitlePix)

                'Correct the title pixel positions for the center of the title
                TTitle(1).Left = CenterXCorrTitlePix - TTitle(1).Bounds.Width / 2
                TTitle(1).Top = CenterYCorrTitlePix - TTitle(1).Bounds.Height

                For j = 1 To NumRects

                    TChart1.Draw()
                    TempBox(j).PositionUnits = PositionUnits.Percent
                    CenterYPix = RectY(j)
                    CenterXPix = RectX(j)
                    Call ConvXtoPix2(CenterXPix, CenterYPix, i)
                    TempBox(j).Left = i
                    Call ConvYtoPix2(CenterXPix, CenterYPix, k)
                    TempBox(j).Top = k - TempBox(j).Height / 2

                Next j

                For j = 1 To NumFixeds

                    TChart1.Draw()
                    Shape2FixList(j).PositionUnits = PositionUnits.Percent
                    CenterXPix = FixedXValue(j)
                    Call ConvXtoPix2(CenterXPix, CenterYPix, i)
                    Shape2FixList(j).Left = i - Shape2FixList(j).Bounds.Width / 4
                    CenterYPix = FixedYValue(j)
                    Call ConvYtoPix2(CenterXPix, CenterYPix, k)
                    ' The fixed tool is shifted left by a quarter of its width and down by a
                    ' quarter of its height from the converted point.
                    Shape2FixList(j).Top = k + Shape2FixList(j).Height / 4

                Next j
            End If

        End If

        ' Keeps the normal path from falling into the error handler.
        Exit Sub

endresize:

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Runs whenever the chart's size changes, including from ResizePlots1, and shows the scroll
    ''' bars only when the chart overflows the area below the menu and toolbar.
    ''' </summary>
    Private Sub TChart1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TChart1.SizeChanged

        If TChart1.Width > Me.Width Or TChart1.Height > Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height Then

            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = Me.ClientSize.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = Me.ClientSize.Height - 20
            HScrollBar1.Enabled = True
            HScrollBar1.Visible = True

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

    End Sub


    Private Sub ToolStripMenuItem20_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem20.Click

        ' Seeds the dialog with the current count; CancelSelect, set outside this file, abandons
        ' the change and is cleared for next time.
        NumTicks1 = NumTicks

        SetTicks1.ShowDialog()
        If CancelSelect = True Then CancelSelect = False : Exit Sub
        NumTicks = NumTicks1

        Dim YMax As Single = (Points1.Chart.Axes.Left.Maximum - Points1.Chart.Axes.Left.Minimum)
        Dim XMax As Single = (Points1.Chart.Axes.Bottom.Maximum - Points1.Chart.Axes.Bottom.Minimum)

        ' Example: a left axis from 0 to 100 with 5 ticks gives an increment of 20. The right axis
        ' takes the same step from the left axis range, so both sides tick at the same values.
        Points1.Chart.Axes.Left.Increment = (Points1.Chart.Axes.Left.Maximum - Points1.Chart.Axes.Left.Minimum) / NumTicks
        Points1.Chart.Axes.Right.Increment = (Points1.Chart.Axes.Left.Maximum - Points1.Chart.Axes.Left.Minimum) / NumTicks

        TChart1.Refresh()

    End Sub

    Private Sub TrueToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrueToolStripMenuItem2.Click

        ' Switches the chart's axis-scroll tool on; FalseToolStripMenuItem2_Click turns it off.
        AxisScroll1.Active = True

    End Sub

    Private Sub FalseToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FalseToolStripMenuItem2.Click

        AxisScroll1.Active = False

    End Sub

    Private Sub TrueToolStripMenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrueToolStripMenuItem3.Click

        ' DrawAxieMins records the choice; turning minor ticks on affects only the left and right
        ' axes, while the False handler below hides them on all four.
        DrawAxieMins = True

        Points1.Chart.Axes.Left.MinorTicks.Visible = True
        Points1.Chart.Axes.Right.MinorTicks.Visible = True

        TChart1.Refresh()

    End Sub

    Private Sub FalseToolStripMenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FalseToolStripMenuItem3.Click

        DrawAxieMins = False

        Points1.Chart.Axes.Left.MinorTicks.Visible = False
        Points1.Chart.Axes.Bottom.MinorTicks.Visible = False
        Points1.Chart.Axes.Right.MinorTicks.Visible = False
        Points1.Chart.Axes.Top.MinorTicks.Visible = False

        TChart1.Refresh()

    End Sub


    Private Sub ToolStripMenuItem23_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem23.Click

        ValueFormat1 = "#,##0.000"

        Points1.Chart.Axes.Left.Labels.ValueFormat = "#,##0.000"
        Points1.Chart.Axes.Right.Labels.ValueFormat = "#,##0.000"
        Points1.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.000"
        Points1.Chart.Axes.Top.Labels.ValueFormat = "#,##0.000"


    End Sub

    Private Sub ToolStripMenuItem26_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem26.Click

        ' Each depth item sets the 3D depth as a percentage and draws pointers in 3D;
        ' ToolStripMenuItem25 keeps a depth of 50 but draws the pointers flat.
        Points1.Chart.Aspect.Chart3DPercent = 10
        Points1.Pointer.Draw3D = True

    End Sub

    Private Sub ToolStripMenuItem27_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem27.Click

        Points1.Chart.Aspect.Chart3DPercent = 25
        Points1.Pointer.Draw3D = True

    End Sub

    Private Sub ToolStripMenuItem28_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem28.Click

        Points1.Chart.Aspect.Chart3DPercent = 50
        Points1.Pointer.Draw3D = True

    End Sub

    Private Sub ToolStripMenuItem29_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem29.Click

        Points1.Chart.Aspect.Chart3DPercent = 75
        Points1.Pointer.Draw3D = True

    End Sub

    Private Sub ToolStripMenuItem25_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem25.Click

        Points1.Chart.Aspect.Chart3DPercent = 50
        Points1.Pointer.Draw3D = False

    End Sub


End Class
