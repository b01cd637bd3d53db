' Drives a chart form built on TeeChart. It orders parallel bar data, places and hit-tests
' rectangle boxes over the chart, sizes and centres the chart, and runs the menu commands for zoom
' and axis label formats. Plot size is held in centimetres in Xplotsize and Yplotsize, and
' GetPapsize5 converts it to pixels in Xplotsize1 and Yplotsize1 using the screen DPI, so it must
' run before ResizePlots1 reads a changed size. ResizePlots1 positions the boxes from their data
' values, and CheckObject1 hit-tests the RectTool1 boxes with the same geometry. Whenever the
' chart outgrows the form, the scroll bars appear, and scrolling shifts the chart by a percentage
' of its own size.
Imports Steema.TeeChart

Partial Public Class BarGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sbt, Sbc, SVal, SLab, SGrid, tp3 and tp4 are parallel arrays indexed 0 to EL-1. SortValues
    ''' swaps all of them together, so one index describes the same item in every array, and a new
    ''' parallel array must be added to its swaps.
    ''' </summary>
    Private Sbt() As Single
    Private Sbc() As System.Drawing.Color
    ''' <summary>
    ''' Number of entries SortValues orders; at 0 or 1 its outer loop does not run.
    ''' </summary>
    Private EL As Long
    Private SVal() As Single
    Private SLab() As String
    Private SGrid() As String
    ''' <summary>
    ''' Upper bound of the 1-based loops over RectTool1, DoEdit, ManualPrinc and ManualPrinc2, so
    ''' each of those arrays needs at least PointerCount+1 elements.
    ''' </summary>
    Private PointerCount As Integer
    ''' <summary>
    ''' DoEdit(i) decides whether box i can be selected by a click in CheckObject1; a False box is
    ''' never hit.
    ''' </summary>
    Private DoEdit() As Boolean
    ''' <summary>
    ''' DoingEdit is set when the draw line is selected; DoingEdit2 is left True by CheckObject1
    ''' only when a box was hit.
    ''' </summary>
    Private DoingEdit As Boolean
    Private DoingEdit2 As Boolean
    ''' <summary>
    ''' 1-based index of the box CheckObject1 last selected; a click that hits nothing leaves it
    ''' unchanged.
    ''' </summary>
    Private WhichEdit As Integer
    Private tp3() As Double
    Private tp4() As Double
    ''' <summary>
    ''' Pixel position from ConvXtoPix2 and ConvYtoPix2 of the point at the middle of the bottom
    ''' axis range and the left axis maximum, where RectTool3(1) is anchored.
    ''' </summary>
    Private PointerX As Single
    Private PointerY As Single
    ''' <summary>
    ''' strprnt and strpnt are used directly as pixel left and top of the RectTool2 boxes in a
    ''' normal window, while strprnt2 and strpnt2 are data values converted to pixels in a maximised
    ''' window; all run from 1 to StrainCount.
    ''' </summary>
    Private strprnt() As Single
    Private strpnt() As Single
    Private StrainCount As Integer
    Private strprnt2() As Single
    Private strpnt2() As Single
    ''' <summary>
    ''' Gates all placement of the rectangle boxes in ResizePlots1.
    ''' </summary>
    Private ShowPrincipleStrain As Boolean
    ''' <summary>
    ''' Data-space x and y of each RectTool1 box, read both for placement in ResizePlots1 and for
    ''' hit-testing in CheckObject1.
    ''' </summary>
    Private ManualPrinc() As Single
    Private ManualPrinc2() As Single
    ''' <summary>
    ''' Mirrors the check mark of ToolStripMenuItem10.
    ''' </summary>
    Private ManualStrain As Boolean
    ''' <summary>
    ''' Plot size in pixels, computed by GetPapsize5 from the centimetre sizes and used when
    ''' AutoSizePlot is False.
    ''' </summary>
    Private Xplotsize1 As Single
    Private Yplotsize1 As Single
    Private AutoSizePlot As Boolean
    ''' <summary>
    ''' Screen DPI read by GetPapsize5 for converting between centimetres and pixels.
    ''' </summary>
    Private pDpiVax As Single
    Private pDpiVay As Single
    ''' <summary>
    ''' RectTool1 holds the selectable boxes, RectTool2 the strain boxes and RectTool3(1) the single
    ''' box above the plot centre; all are used from index 1.
    ''' </summary>
    Private RectTool1() As Steema.TeeChart.Tools.RectangleTool
    Private RectTool2() As Steema.TeeChart.Tools.RectangleTool
    Private RectTool3() As Steema.TeeChart.Tools.RectangleTool
    Private Sub SortValues()
        Dim pointsort As Single
        Dim labelsort As String
        Dim gridsort As String
        Dim colorsort As System.Drawing.Color
        Dim switch As Boolean
        Dim counter As Integer
        Dim counter2 As Integer
        Dim rsort As Double
        ' Each outer pass carries the smallest remaining tp4 down to index counter-1. Example with
        ' tp4 {3,1,2} and EL 3: pass 1 swaps indices 0 and 1 to give {1,3,2}, and pass 2 swaps
        ' indices 1 and 2 to give {1,2,3}.
        For counter = 1 To (EL - 1)
            For counter2 = EL - 1 To counter Step -1
                ' The strict comparison keeps equal tp4 keys in their original order, and every
                ' parallel array moves with tp4 so the rows stay aligned.
                If (tp4(counter2 - 1) > tp4(counter2)) Then
                    rsort = tp4(counter2 - 1)
                    tp4(counter2 - 1) = tp4(counter2)
                    tp4(counter2) = rsort
                    pointsort = Sbt(counter2 - 1)
                    Sbt(counter2 - 1) = Sbt(counter2)
                    Sbt(counter2) = pointsort
                    labelsort = SLab(counter2 - 1)
                    SLab(counter2 - 1) = SLab(counter2)
                    SLab(counter2) = labelsort
                    colorsort = Sbc(counter2 - 1)
                    Sbc(counter2 - 1) = Sbc(counter2)
                    Sbc(counter2) = colorsort
                    pointsort = SVal(counter2 - 1)
                    SVal(counter2 - 1) = SVal(counter2)
                    SVal(counter2) = pointsort
                    rsort = tp3(counter2 - 1)
                    tp3(counter2 - 1) = tp3(counter2)
                    tp3(counter2) = rsort
                    gridsort = SGrid(counter2 - 1)
                    SGrid(counter2 - 1) = SGrid(counter2)
                    SGrid(counter2) = gridsort
                    switch = True
                End If
            Next
            ' A pass without a swap means the order is final; setting counter to EL makes Next
            ' step past EL-1 and end the loop. Otherwise switch is cleared so the next pass is
            ' judged on its own swaps.
            If (switch = False) Then
                counter = EL
            Else
                switch = False
            End If
        Next
    End Sub
    Private Sub CloseToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Selecting the draw line flags an edit in progress through DoingEdit.
    ''' </summary>
    Private Sub DrawLine1_Select(sender As Tools.DrawLine) Handles DrawLine1.Select
        DoingEdit = True
    End Sub

    Private Sub Bar1_GetBarStyle(sender As Styles.CustomBar, e As Styles.CustomBar.GetBarStyleEventArgs) Handles Bar1.GetBarStyle

    End Sub

    Private Sub Bar1_GetSeriesMark(sender As Styles.Series, e As Styles.GetSeriesMarkEventArgs) Handles Bar1.GetSeriesMark

    End Sub
    ''' <summary>
    ''' Hit-tests the pixel point (XPix, YPix) against the RectTool1 boxes. First every box is made
    ''' transparent with its border hidden. Then the first editable box in index order that contains
    ''' the point is shown opaque with a black border and recorded in WhichEdit.
    ''' </summary>
    Public Sub CheckObject1(ByVal XPix As Object, ByVal YPix As Object)
        ' Any runtime error jumps to L0 and ends the method silently, possibly with only some
        ' boxes restyled.
        On Error GoTo L0
        Dim objwidth1 As Single
        Dim objheight1 As Single
        Dim counter As Integer
        Dim counter2 As Integer
        counter2 = PointerCount
        ' Reset pass: every box loses its highlight, so at most one box is highlighted after the
        ' method.
        For counter = 1 To counter2
            RectTool1(counter).Shape.Pen.Visible = True
            RectTool1(counter).Shape.Pen.Color = System.Drawing.Color.Black
            RectTool1(counter).Shape.Pen.Visible = False
            RectTool1(counter).Shape.Transparent = True
            DoingEdit2 = False
        Next
        counter2 = PointerCount
        For counter = 1 To counter2
            objwidth1 = RectTool1(counter).Width
            objheight1 = RectTool1(counter).Height
            ' Example: if ManualPrinc maps to x pixel 200 and ManualPrinc2 to y pixel 100, a box
            ' 40 wide and 20 high accepts XPix 200 to 240 and YPix 90 to 110.
            If ((DoEdit(counter)) = True) Then
                ' A box covers its pen width from the pixel position of (ManualPrinc,
                ' ManualPrinc2) as its left edge, and its height centred vertically on that position.
                ' Only boxes with DoEdit set can be hit.
                If (XPix >= Bar1.CalcXPosValue(ManualPrinc(counter)) And XPix <= Bar1.CalcXPosValue(ManualPrinc(counter)) + objwidth1 _
                And YPix >= Bar1.CalcYPosValue(ManualPrinc2(counter)) - objheight1 / 2 And YPix <= Bar1.CalcYPosValue(ManualPrinc2(counter)) + objheight1 / 2) Then
                    WhichEdit = counter
                    DoingEdit2 = True
                    WhichEdit = counter
                    RectTool1(counter).Shape.Pen.Visible = True
                    RectTool1(counter).Shape.Pen.Color = System.Drawing.Color.Black
                    RectTool1(counter).Shape.Pen.Visible = True
                    RectTool1(counter).Shape.Transparent = False
                    ' Exit For skips the reset below, so DoingEdit2 stays True only after a hit;
                    ' each miss clears it again.
                    Exit For
                End If
            End If
            DoingEdit2 = False
        Next
L0:
    End Sub
    ''' <summary>
    ''' Flips the check mark and ManualStrain together so they never disagree.
    ''' </summary>
    Private Sub ToolStripMenuItem10_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolStripMenuItem10.Click
        If (ToolStripMenuItem10.Checked = True) Then
            ToolStripMenuItem10.Checked = False
            ManualStrain = False
        Else
            ToolStripMenuItem10.Checked = True
            ManualStrain = True
        End If
    End Sub
    ''' <summary>
    ''' Turns on mouse zooming in both directions; FalseToolStripMenuItem turns it off with
    ''' ZoomDirections.None.
    ''' </summary>
    Private Sub TrueToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TrueToolStripMenuItem.Click
        TChart1.Zoom.Direction = ZoomDirections.Both
        TChart1.Zoom.FullRepaint = False
    End Sub
    Private Sub FalseToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FalseToolStripMenuItem.Click
        TChart1.Zoom.Direction = ZoomDirections.None
    End Sub
    ''' <summary>
    ''' The format is stored in ValueFormat1 and applied to all four axes of Bar1, Bar2 and Bar3.
    ''' "0" rounds labels to whole numbers, so 1234.567 shows as 1235.
    ''' </summary>
    Private Sub ToolStripMenuItem15_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolStripMenuItem15.Click
        ValueFormat1 = "0"
        Bar1.Chart.Axes.Left.Labels.ValueFormat = "0"
        Bar1.Chart.Axes.Right.Labels.ValueFormat = "0"
        Bar1.Chart.Axes.Bottom.Labels.ValueFormat = "0"
        Bar1.Chart.Axes.Top.Labels.ValueFormat = "0"
        Bar2.Chart.Axes.Left.Labels.ValueFormat = "0"
        Bar2.Chart.Axes.Right.Labels.ValueFormat = "0"
        Bar2.Chart.Axes.Bottom.Labels.ValueFormat = "0"
        Bar2.Chart.Axes.Top.Labels.ValueFormat = "0"
        Bar3.Chart.Axes.Left.Labels.ValueFormat = "0"
        Bar3.Chart.Axes.Right.Labels.ValueFormat = "0"
        Bar3.Chart.Axes.Bottom.Labels.ValueFormat = "0"
        Bar3.Chart.Axes.Top.Labels.ValueFormat = "0"
    End Sub

    ''' <summary>
    ''' One decimal place, so 1234.567 shows as 1234.6, on every axis of the three series.
    ''' </summary>
    Private Sub ToolStripMenuItem16_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolStripMenuItem16.Click
        ValueFormat1 = "0.0"
        Bar1.Chart.Axes.Left.Labels.ValueFormat = "0.0"
        Bar1.Chart.Axes.Right.Labels.ValueFormat = "0.0"
        Bar1.Chart.Axes.Bottom.Labels.ValueFormat = "0.0"
        Bar1.Chart.Axes.Top.Labels.ValueFormat = "0.0"
        Bar2.Chart.Axes.Left.Labels.ValueFormat = "0.0"
        Bar2.Chart.Axes.Right.Labels.ValueFormat = "0.0"
        Bar2.Chart.Axes.Bottom.Labels.ValueFormat = "0.0"
        Bar2.Chart.Axes.Top.Labels.ValueFormat = "0.0"
        Bar3.Chart.Axes.Left.Labels.ValueFormat = "0.0"
        Bar3.Chart.Axes.Right.Labels.ValueFormat = "0.0"
        Bar3.Chart.Axes.Bottom.Labels.ValueFormat = "0.0"
        Bar3.Chart.Axes.Top.Labels.ValueFormat = "0.0"
    End Sub
    ''' <summary>
    ''' Group separators and two decimals, so 1234.567 shows as 1,234.57, with separators taken from
    ''' the current culture.
    ''' </summary>
    Private Sub ToolStripMenuItem17_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolStripMenuItem17.Click
        ValueFormat1 = "#,##0.00"
        Bar1.Chart.Axes.Left.Labels.ValueFormat = "#,##0.00"
        Bar1.Chart.Axes.Right.Labels.ValueFormat = "#,##0.00"
        Bar1.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.00"
        Bar1.Chart.Axes.Top.Labels.ValueFormat = "#,##0.00"
        Bar2.Chart.Axes.Left.Labels.ValueFormat = "#,##0.00"
        Bar2.Chart.Axes.Right.Labels.ValueFormat = "#,##0.00"
        Bar2.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.00"
        Bar2.Chart.Axes.Top.Labels.ValueFormat = "#,##0.00"
        Bar3.Chart.Axes.Left.Labels.ValueFormat = "#,##0.00"
        Bar3.Chart.Axes.Right.Labels.ValueFormat = "#,##0.00"
        Bar3.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.00"
        Bar3.Chart.Axes.Top.Labels.ValueFormat = "#,##0.00"
    End Sub
    ''' <summary>
    ''' Scientific notation with one digit after the decimal point in the mantissa, on every axis of
    ''' the three series.
    ''' </summary>
    Private Sub E0ToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles E0ToolStripMenuItem.Click
        ValueFormat1 = "#.0E+0"
        Bar1.Chart.Axes.Left.Labels.ValueFormat = "#.0E+0"
        Bar1.Chart.Axes.Right.Labels.ValueFormat = "#.0E+0"
        Bar1.Chart.Axes.Bottom.Labels.ValueFormat = "#.0E+0"
        Bar1.Chart.Axes.Top.Labels.ValueFormat = "#.0E+0"
        Bar2.Chart.Axes.Left.Labels.ValueFormat = "#.0E+0"
        Bar2.Chart.Axes.Right.Labels.ValueFormat = "#.0E+0"
        Bar2.Chart.Axes.Bottom.Labels.ValueFormat = "#.0E+0"
        Bar2.Chart.Axes.Top.Labels.ValueFormat = "#.0E+0"
        Bar3.Chart.Axes.Left.Labels.ValueFormat = "#.0E+0"
        Bar3.Chart.Axes.Right.Labels.ValueFormat = "#.0E+0"
        Bar3.Chart.Axes.Bottom.Labels.ValueFormat = "#.0E+0"
        Bar3.Chart.Axes.Top.Labels.ValueFormat = "#.0E+0"
    End Sub
    ''' <summary>
    ''' Re-applies the plot size and then lays out the scroll bars. The layout is repeated here
    ''' because TChart1_SizeChanged runs only when the size actually changes.
    ''' </summary>
    Private Sub ToolStripMenuItem14_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolStripMenuItem14.Click
        ResizePlots1()
        ' The room for the chart is the client height less both strips. Example: client height 600
        ' with strips of 25 and 24 leaves 551, so a chart 700 high shows both bars.
        If (TChart1.Width > Me.Width Or TChart1.Height > (Me.ClientSize.Height - ToolStrip1.Height) - MenuStrip1.Height) Then
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = Me.ClientSize.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = Me.ClientSize.Height - 20
            HScrollBar1.Enabled = True
            HScrollBar1.Visible = True
            ' The vertical bar runs from 1 pixel below the strips down to the top edge of the
            ' horizontal bar: with the numbers above it is 551-20-1 = 530 high at top 50.
            VScrollBar1.Height = ((Me.ClientSize.Height - ToolStrip1.Height) - MenuStrip1.Height) - HScrollBar1.Height - 1
            VScrollBar1.Left = Me.ClientSize.Width - 20
            VScrollBar1.Top = 1 + ToolStrip1.Height + MenuStrip1.Height
            VScrollBar1.Enabled = True
            VScrollBar1.Visible = True
        Else
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20

            HScrollBar1.Width = Me.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = ((Me.ClientSize.Height - 20) - ToolStrip1.Height) - MenuStrip1.Height
            HScrollBar1.Enabled = False
            HScrollBar1.Visible = False

            VScrollBar1.Height = ((Me.ClientSize.Height - ToolStrip1.Height) - 20) - MenuStrip1.Height
            VScrollBar1.Left = Me.Width - 20
            VScrollBar1.Top = (0) + ToolStrip1.Height + MenuStrip1.Height
            VScrollBar1.Enabled = False
            VScrollBar1.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Lets the user change the plot size in a dialog, then re-applies the size and scroll layout.
    ''' </summary>
    Private Sub ToolStripMenuItem18_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolStripMenuItem18.Click
        GetPapsize5()
        ' Converts the pixel size back to centimetres for the dialog; at 96 DPI, 755.9 pixels is
        ' 755.9/96*2.54 = 20 cm.
        Xplotsize = (Xplotsize1) / (pDpiVax) * 2.54
        Yplotsize = (Yplotsize1) / (pDpiVay) * 2.54
        ResizePlot1.ShowDialog()
        ' Cancel1 equal to -1 marks a cancelled dialog; the flag is cleared and the method leaves
        ' with the plot unchanged.
        If Cancel1 = -1 Then
            Cancel1 = 0
            Exit Sub
        End If
        AutoSizePlot = Autosizemap1

        ' Recomputes the pixel size from the possibly new centimetre values before ResizePlots1
        ' reads Xplotsize1 and Yplotsize1.
        GetPapsize5()
        ResizePlots1()
        If (TChart1.Width > Me.Width Or TChart1.Height > (Me.ClientSize.Height - ToolStrip1.Height) - MenuStrip1.Height) Then
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = Me.ClientSize.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = Me.ClientSize.Height - 20
            HScrollBar1.Enabled = True
            HScrollBar1.Visible = True
            VScrollBar1.Height = ((Me.ClientSize.Height - ToolStrip1.Height) - MenuStrip1.Height) - HScrollBar1.Height - 1
            VScrollBar1.Left = Me.ClientSize.Width - 20
            VScrollBar1.Top = 1 + ToolStrip1.Height + MenuStrip1.Height
            VScrollBar1.Enabled = True
            VScrollBar1.Visible = True
        Else
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20

            HScrollBar1.Width = Me.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = ((Me.ClientSize.Height - 20) - ToolStrip1.Height) - MenuStrip1.Height
            HScrollBar1.Enabled = False
            HScrollBar1.Visible = False

            VScrollBar1.Height = ((Me.ClientSize.Height - ToolStrip1.Height) - 20) - MenuStrip1.Height
            VScrollBar1.Left = Me.Width - 20
            VScrollBar1.Top = (0) + ToolStrip1.Height + MenuStrip1.Height
            VScrollBar1.Enabled = False
            VScrollBar1.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Reads the screen DPI from a temporary Graphics of the form, disposed at once, and converts
    ''' centimetres to pixels: 20 cm at 96 DPI gives 20/2.54*96 = 755.9 pixels.
    ''' </summary>
    Public Sub GetPapsize5()
        Dim ApPic As System.Drawing.Graphics
        ApPic = Me.CreateGraphics
        pDpiVay = ApPic.DpiY
        pDpiVax = ApPic.DpiX
        ApPic.Dispose()
        Xplotsize1 = (Xplotsize) / 2.54 * (pDpiVax)
        Yplotsize1 = (Yplotsize) / 2.54 * (pDpiVay)
    End Sub
    Private Sub VScrollBar1_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar1.Scroll
        ' The scroll value is taken as a percentage of the chart height. Example: form height 800,
        ' strips totalling 49, chart 1000 high and value 50 give a top of 400+50-500 = -50.
        TChart1.Top = ((Me.Height / 2) + (1 + ToolStrip1.Height + MenuStrip1.Height)) - (TChart1.Height * (VScrollBar1.Value / 100))
        ' Brought to the front so the chart moved upward does not cover the strips.
        MenuStrip1.BringToFront()
        ToolStrip1.BringToFront()
    End Sub
    Private Sub HScrollBar1_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar1.Scroll
        ' Same percentage rule horizontally: form width 1000, chart 1500 wide and value 50 give a
        ' left of 500-750 = -250.
        TChart1.Left = (Me.Width / 2) - (TChart1.Width * (HScrollBar1.Value / 100))
    End Sub
    ''' <summary>
    ''' Sizes and centres the chart for a normal or maximised window. When ShowPrincipleStrain is
    ''' True, it also places every rectangle box at the pixel position of its data values.
    ''' </summary>
    Public Sub ResizePlots1()
        ' On any error the cursor is reset to default; the Exit Sub before L0 keeps the normal
        ' path away from that reset.
        On Error GoTo L0
        Dim tpoint As System.Drawing.Point
        Dim tpoint2 As System.Drawing.Point
        Dim tp1 As Single
        Dim tp2 As Single
        Dim tx1 As Integer
        Dim ty1 As Integer
        Dim counter3 As Integer
        ' A change of the window's size (BarGraph_SizeChanged) keeps this size too.
        SaveZoom = AutoSizePlot : SaveWidth = Xplotsize1 : SaveHeight = Yplotsize1
        ' Only the Normal and Maximized states are handled; a minimised window changes nothing but
        ' the saved values.
        If (Me.WindowState = System.Windows.Forms.FormWindowState.Normal) Then
            ' Undocking lets the explicit size and location below take effect.
            TChart1.Dock = System.Windows.Forms.DockStyle.None
            ' Auto size fills the form width and the height below the strips; otherwise the fixed
            ' pixel size from GetPapsize5 is used.
            If AutoSizePlot = True Then
                TChart1.Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width = Me.Width
            Else
                TChart1.Height = CSng(Yplotsize1)
                TChart1.Width = CSng(Xplotsize1)
            End If
            ' Centres the chart horizontally: form 1000 wide and chart 800 wide give X 100. A
            ' chart wider than the form gets a negative X, which horizontal scrolling then shifts.
            tpoint.X = (Me.Width / 2) - (TChart1.Width / 2)
            tpoint.Y = ToolStrip1.Height + MenuStrip1.Height
            TChart1.Location = tpoint
            If (ShowPrincipleStrain = True) Then
                RectTool3(1).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                ' Midpoint of the bottom axis range: a range 0 to 10 gives 5.
                tp1 = ((Bar1.Chart.Axes.Bottom.Maximum - Bar1.Chart.Axes.Bottom.Minimum) / 2) + Bar1.Chart.Axes.Bottom.Minimum
                tp2 = Bar1.Chart.Axes.Left.Maximum
                ConvXtoPix2(tp1, tp2, PointerX)
                ConvYtoPix2(tp1, tp2, PointerY)
                ' Centres RectTool3(1) on PointerX with its bottom edge at PointerY.
                RectTool3(1).Left = CInt(PointerX - RectTool3(1).Bounds.Width / 2)
                RectTool3(1).Top = CInt(PointerY - RectTool3(1).Bounds.Height)
                For counter3 = 1 To PointerCount
                    ' The chart is redrawn before each box is placed so the conversions work from
                    ' the axes for the new chart size.
                    Me.TChart1.Draw()
                    RectTool1(counter3).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    RectTool1(counter3).EndEdit()
                    tp2 = ManualPrinc2(counter3)
                    tp1 = ManualPrinc(counter3)
                    ConvXtoPix2(tp1, tp2, tx1)
                    ' Left edge at the x pixel of ManualPrinc and vertically centred on the y
                    ' pixel of ManualPrinc2. This is the box CheckObject1 tests, so the two must
                    ' change together.
                    RectTool1(counter3).Left = tx1
                    ConvYtoPix2(tp1, tp2, ty1)
                    RectTool1(counter3).Top = CInt(ty1 - RectTool1(counter3).Height / 2)
                Next
                For counter3 = 1 To StrainCount
                    Me.RectTool2(counter3).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    ' strprnt and strpnt are already pixels, so they are used without conversion,
                    ' shifted left by a quarter of the width of RectTool2(1).
                    RectTool2(counter3).Left = CInt(strprnt(counter3) - RectTool2(1).Bounds.Width / 4)
                    RectTool2(counter3).Top = CInt(strpnt(counter3))
                Next
            End If
        End If
        ' Same sizing as the normal window; only the strain boxes differ, being converted from
        ' data values.
        If (Me.WindowState = System.Windows.Forms.FormWindowState.Maximized) Then
            TChart1.Dock = System.Windows.Forms.DockStyle.None
            If AutoSizePlot = True Then
                TChart1.Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width = Me.Width
            Else
                TChart1.Height = CSng(Yplotsize1)
                TChart1.Width = CSng(Xplotsize1)
            End If
            tpoint2.X = (Me.Width / 2) - (TChart1.Width / 2)
            tpoint2.Y = ToolStrip1.Height + MenuStrip1.Height
            TChart1.Location = tpoint2
            If (ShowPrincipleStrain = True) Then
                RectTool3(1).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                tp1 = ((Bar1.Chart.Axes.Bottom.Maximum - Bar1.Chart.Axes.Bottom.Minimum) / 2) + Bar1.Chart.Axes.Bottom.Minimum
                tp2 = Bar1.Chart.Axes.Left.Maximum
                ConvXtoPix2(tp1, tp2, PointerX)
                ConvYtoPix2(tp1, tp2, PointerY)
                RectTool3(1).Left = CInt(PointerX - RectTool3(1).Bounds.Width / 2)
                RectTool3(1).Top = CInt(PointerY - RectTool3(1).Bounds.Height)
                For counter3 = 1 To PointerCount
                    Me.TChart1.Draw()
                    RectTool1(counter3).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    RectTool1(counter3).EndEdit()
                    tp2 = ManualPrinc2(counter3)
                    tp1 = ManualPrinc(counter3)
                    ConvXtoPix2(tp1, tp2, tx1)
                    RectTool1(counter3).Left = tx1
                    ConvYtoPix2(tp1, tp2, ty1)
                    RectTool1(counter3).Top = CInt(ty1 - RectTool1(counter3).Bounds.Height / 2)
                Next
                For counter3 = 1 To StrainCount
                    Me.TChart1.Draw()
                    Me.RectTool2(counter3).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    tp1 = strprnt2(counter3)
                    ConvXtoPix2(tp1, tp2, tx1)
                    ' A strain box sits a quarter of its width left of its x pixel and a quarter
                    ' of its height below its y pixel.
                    RectTool2(counter3).Left = CInt(tx1 - RectTool2(counter3).Bounds.Width / 4)
                    tp2 = strpnt2(counter3)
                    ConvYtoPix2(tp1, tp2, ty1)
                    RectTool2(counter3).Top = CInt(ty1 + RectTool2(counter3).Height / 4)
                Next
            End If
        End If
        Exit Sub
L0:
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub TChart1_SizeChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TChart1.SizeChanged
        ' Runs whenever the chart's size changes, including from ResizePlots1, so the scroll bars
        ' follow every resize with the same rule as the menu handlers.
        If (TChart1.Width > Me.Width Or TChart1.Height > (Me.ClientSize.Height - ToolStrip1.Height) - MenuStrip1.Height) Then
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = Me.ClientSize.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = Me.ClientSize.Height - 20
            HScrollBar1.Enabled = True
            HScrollBar1.Visible = True
            VScrollBar1.Height = ((Me.ClientSize.Height - ToolStrip1.Height) - MenuStrip1.Height) - HScrollBar1.Height - 1
            VScrollBar1.Left = Me.ClientSize.Width - 20
            VScrollBar1.Top = 1 + ToolStrip1.Height + MenuStrip1.Height
            VScrollBar1.Enabled = True
            VScrollBar1.Visible = True
        Else
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20

            HScrollBar1.Width = Me.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = ((Me.ClientSize.Height - 20) - ToolStrip1.Height) - MenuStrip1.Height
            HScrollBar1.Enabled = False
            HScrollBar1.Visible = False

            VScrollBar1.Height = ((Me.ClientSize.Height - ToolStrip1.Height) - 20) - MenuStrip1.Height
            VScrollBar1.Left = Me.Width - 20
            VScrollBar1.Top = (0) + ToolStrip1.Height + MenuStrip1.Height
            VScrollBar1.Enabled = False
            VScrollBar1.Visible = False
        End If
    End Sub
    Private Sub ToolStripMenuItem21_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolStripMenuItem21.Click
        ' ZoomPercent above 100 enlarges the chart view and below 100 shrinks it; the handlers
        ' below offer 75, 50 and 25.
        TChart1.Chart.Graphics3D.Chart.Zoom.ZoomPercent(125)
    End Sub
    Private Sub ZoomPercent100_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        TChart1.Chart.Graphics3D.Chart.Zoom.ZoomPercent(100)
    End Sub
    Private Sub ToolStripMenuItem22_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolStripMenuItem22.Click
        TChart1.Chart.Graphics3D.Chart.Zoom.ZoomPercent(75)
    End Sub
    Private Sub ToolStripMenuItem23_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolStripMenuItem23.Click
        TChart1.Chart.Graphics3D.Chart.Zoom.ZoomPercent(50)
    End Sub
    Private Sub ToolStripMenuItem24_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolStripMenuItem24.Click
        TChart1.Chart.Graphics3D.Chart.Zoom.ZoomPercent(25)
    End Sub
End Class
