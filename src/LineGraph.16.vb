' Handles the menu and scroll events of a form that draws three line series (Line1, Line2, Line3)
' on a chart, TChart1. The handlers set the axis label number format, tick spacing, minor ticks,
' the axis scroll tool and the 3D depth, and they resize the plot from a size dialog. Sizes are
' kept in centimetres in Xplotsize and Yplotsize and in pixels in rx and Rrx, and GetPapsize5
' converts between the two using the screen DPI. Dialogs report a cancel by setting Cancel1 or
' CancelSelect to -1. Three handlers carry identical scrollbar layout code, so a change to one
' must be copied to the others.
Imports System.Windows.Forms.Control.ControlCollection

Partial Public Class LineGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set from Autosizemap1 after the size dialog is accepted; nothing in this file reads it.
    ''' </summary>
    Private AutosizeGraph As Boolean
    ''' <summary>
    ''' The last accepted tick count. It is passed to NumTicks1 so the dialog opens showing the
    ''' previous choice, and it stays 0 until a count is first accepted.
    ''' </summary>
    Private NumberOfTicks As Integer
    ''' <summary>
    ''' Records whether the minor-tick menu was last turned on or off; nothing in this file reads
    ''' it.
    ''' </summary>
    Private MinorTickMarks1 As Boolean

    ''' <summary>
    ''' Applies ValueFormat1 to the left, right and bottom axis labels of all three series' charts.
    ''' Each Case assigns its own literal, so only these five strings have an effect; any other
    ''' value leaves the formats as they were. The top axis is not touched here, unlike in
    ''' ToolStripMenuItem24_Click.
    ''' </summary>
    Public Sub GetValueFormat()
        Select Case ValueFormat1

            Case "0"
                Line1.Chart.Axes.Left.Labels.ValueFormat = "0"
                Line1.Chart.Axes.Right.Labels.ValueFormat = "0"
                Line1.Chart.Axes.Bottom.Labels.ValueFormat = "0"
                Line2.Chart.Axes.Left.Labels.ValueFormat = "0"
                Line2.Chart.Axes.Right.Labels.ValueFormat = "0"
                Line2.Chart.Axes.Bottom.Labels.ValueFormat = "0"
                Line3.Chart.Axes.Left.Labels.ValueFormat = "0"
                Line3.Chart.Axes.Right.Labels.ValueFormat = "0"
                Line3.Chart.Axes.Bottom.Labels.ValueFormat = "0"

            Case "0.0"
                Line1.Chart.Axes.Left.Labels.ValueFormat = "0.0"
                Line1.Chart.Axes.Right.Labels.ValueFormat = "0.0"
                Line1.Chart.Axes.Bottom.Labels.ValueFormat = "0.0"
                Line2.Chart.Axes.Left.Labels.ValueFormat = "0.0"
                Line2.Chart.Axes.Right.Labels.ValueFormat = "0.0"
                Line2.Chart.Axes.Bottom.Labels.ValueFormat = "0.0"
                Line3.Chart.Axes.Left.Labels.ValueFormat = "0.0"
                Line3.Chart.Axes.Right.Labels.ValueFormat = "0.0"
                Line3.Chart.Axes.Bottom.Labels.ValueFormat = "0.0"

            Case "#,##0.00"
                Line1.Chart.Axes.Left.Labels.ValueFormat = "#,##0.00"
                Line1.Chart.Axes.Right.Labels.ValueFormat = "#,##0.00"
                Line1.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.00"
                Line2.Chart.Axes.Left.Labels.ValueFormat = "#,##0.00"
                Line2.Chart.Axes.Right.Labels.ValueFormat = "#,##0.00"
                Line2.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.00"
                Line3.Chart.Axes.Left.Labels.ValueFormat = "#,##0.00"
                Line3.Chart.Axes.Right.Labels.ValueFormat = "#,##0.00"
                Line3.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.00"

            Case "#,##0.000"
                Line1.Chart.Axes.Left.Labels.ValueFormat = "#,##0.000"
                Line1.Chart.Axes.Right.Labels.ValueFormat = "#,##0.000"
                Line1.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.000"
                Line2.Chart.Axes.Left.Labels.ValueFormat = "#,##0.000"
                Line2.Chart.Axes.Right.Labels.ValueFormat = "#,##0.000"
                Line2.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.000"
                Line3.Chart.Axes.Left.Labels.ValueFormat = "#,##0.000"
                Line3.Chart.Axes.Right.Labels.ValueFormat = "#,##0.000"
                Line3.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.000"
            Case "#.0E+0"
                Line1.Chart.Axes.Left.Labels.ValueFormat = "#.0E+0"
                Line1.Chart.Axes.Right.Labels.ValueFormat = "#.0E+0"
                Line1.Chart.Axes.Bottom.Labels.ValueFormat = "#.0E+0"
                Line2.Chart.Axes.Left.Labels.ValueFormat = "#.0E+0"
                Line2.Chart.Axes.Right.Labels.ValueFormat = "#.0E+0"
                Line2.Chart.Axes.Bottom.Labels.ValueFormat = "#.0E+0"
                Line3.Chart.Axes.Left.Labels.ValueFormat = "#.0E+0"
                Line3.Chart.Axes.Right.Labels.ValueFormat = "#.0E+0"
                Line3.Chart.Axes.Bottom.Labels.ValueFormat = "#.0E+0"

        End Select
    End Sub

    Private Sub CurrentBestFitToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click

    End Sub

    Private Sub Line3_GetPointerStyle(ByVal sender As Steema.TeeChart.Styles.CustomPoint, ByVal e As Steema.TeeChart.Styles.GetPointerStyleEventArgs) Handles Line3.GetPointerStyle
    End Sub

    Private Sub SetPageSizeToolStripMenuItem21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem16.Click
        ' ResizePlots1 runs first, so the size test below sees the chart's updated dimensions.
        ResizePlots1()
        'resize page scrollbars
        If TChart1.Width > Width Or TChart1.Height > ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height Then
            ' Scrollbars are shown when the chart is wider than the form's outer Width or taller
            ' than the client height left below the two strips. For example, with
            ' ClientSize.Height 600, ToolStrip 25 and MenuStrip 24 there are 551 px available, so
            ' a chart 560 px tall shows the bars.
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = ClientSize.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = ClientSize.Height - 20
            HScrollBar1.Enabled = True
            HScrollBar1.Visible = True
            ' Leaves room for both strips, the 20 px horizontal bar and 1 px, so the bars do not
            ' overlap. With the example above this is 600-25-24-20-1 = 530.
            VScrollBar1.Height = ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height - HScrollBar1.Height - 1
            VScrollBar1.Left = ClientSize.Width - 20
            VScrollBar1.Top = 1 + ToolStrip1.Height + MenuStrip1.Height
            VScrollBar1.Enabled = True
            VScrollBar1.Visible = True
        Else
            ' In this branch both bars are hidden and disabled but still sized and placed,
            ' measured from the outer Width rather than ClientSize.
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = ClientSize.Height - 20 - ToolStrip1.Height - MenuStrip1.Height
            HScrollBar1.Enabled = False
            HScrollBar1.Visible = False
            VScrollBar1.Height = ClientSize.Height - ToolStrip1.Height - 20 - MenuStrip1.Height
            VScrollBar1.Left = Width - 20
            VScrollBar1.Top = 0 + ToolStrip1.Height + MenuStrip1.Height
            VScrollBar1.Enabled = False
            VScrollBar1.Visible = False
        End If

    End Sub

    Private Sub ChangePlotSizeToolStripMenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem20.Click

        GetPapsize5()

        ' This is the inverse of GetPapsize5: the pixel size is divided by DPI to get inches, then
        ' multiplied by 2.54 to get centimetres. For example, rx 384 at 96 DPI gives 384/96*2.54 =
        ' 10.16 cm, so the dialog opens showing the current size.
        Xplotsize = rx / pix2cmx * 2.54
        Yplotsize = Rrx / pix2cmy * 2.54

        ResizePlot1.ShowDialog()

        ' -1 means the dialog was cancelled. The flag is reset to 0 so the next dialog does not
        ' start in a cancelled state, and no size changes are applied.
        If Cancel1 = -1 Then
            Cancel1 = 0
            Exit Sub
        End If

        AutosizeGraph = Autosizemap1
        ' Recomputes rx and Rrx from the centimetre sizes the dialog returned, before ResizePlots1
        ' runs.
        GetPapsize5()

        ResizePlots1()

        'resize page scrollbars
        If TChart1.Width > Width Or TChart1.Height > ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height Then
            ' Same layout as the page-size handler and TChart1_SizeChanged; keep all three copies
            ' in step.
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = ClientSize.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = ClientSize.Height - 20
            HScrollBar1.Enabled = True
            HScrollBar1.Visible = True
            VScrollBar1.Height = ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height - HScrollBar1.Height - 1
            VScrollBar1.Left = ClientSize.Width - 20
            VScrollBar1.Top = 1 + ToolStrip1.Height + MenuStrip1.Height
            VScrollBar1.Enabled = True
            VScrollBar1.Visible = True
        Else
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = ClientSize.Height - 20 - ToolStrip1.Height - MenuStrip1.Height
            HScrollBar1.Enabled = False
            HScrollBar1.Visible = False
            VScrollBar1.Height = ClientSize.Height - ToolStrip1.Height - 20 - MenuStrip1.Height
            VScrollBar1.Left = Width - 20
            VScrollBar1.Top = 0 + ToolStrip1.Height + MenuStrip1.Height
            VScrollBar1.Enabled = False
            VScrollBar1.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' The vertical plot size in pixels, the counterpart of rx, written by GetPapsize5.
    ''' </summary>
    Private Rrx As Single
    ''' <summary>
    ''' Hold dots per inch despite their names. They are 0 until GetPapsize5 first runs.
    ''' </summary>
    Private pix2cmy As Single, pix2cmx As Single
    ''' <summary>
    ''' Reads the screen DPI from a Graphics object made for the form, then converts the centimetre
    ''' plot sizes to pixels (cm / 2.54 * DPI). For example, 10 cm at 96 DPI gives about 377.95 px.
    ''' </summary>
    Public Sub GetPapsize5()
        Dim papergraphics As Graphics

        papergraphics = CreateGraphics()
        pix2cmy = papergraphics.DpiY  '96 pixels per inch
        pix2cmx = papergraphics.DpiX  '96 pixels per inch

        ' A Graphics from CreateGraphics holds a GDI handle, so it is disposed as soon as the DPI
        ' has been read.
        papergraphics.Dispose()

        rx = Xplotsize / 2.54 * pix2cmx
        Rrx = Yplotsize / 2.54 * pix2cmy

    End Sub

    Private Sub VScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar1.Scroll
        ' Treats Value as a percentage of the chart height. For example, with Height 700 and
        ' strips of 25 and 24, Value 0 puts the top at 350 + 50 = 400; with a chart 1000 px tall,
        ' Value 50 moves it to 400 - 500 = -100.
        TChart1.Top = Height / 2 + (1 + ToolStrip1.Height + MenuStrip1.Height) - TChart1.Height * (VScrollBar1.Value / 100)

        ' A chart scrolled upward would otherwise cover the menu and tool strips, so they are
        ' brought back to the front.
        MenuStrip1.BringToFront()
        ToolStrip1.BringToFront()
    End Sub

    Private Sub HScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar1.Scroll
        ' The horizontal counterpart of the vertical scroll, with no strip offset. For example,
        ' with Width 800, a chart 1200 px wide and Value 25, Left becomes 400 - 300 = 100.
        TChart1.Left = Width / 2 - TChart1.Width * (HScrollBar1.Value / 100)
    End Sub

    ''' <summary>
    ''' Re-runs the scrollbar layout whenever the chart's size changes by any means, not only
    ''' through the menus.
    ''' </summary>
    Private Sub TChart1_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TChart1.SizeChanged
        'resize page scrollbars
        If TChart1.Width > Width Or TChart1.Height > ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height Then
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = ClientSize.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = ClientSize.Height - 20
            HScrollBar1.Enabled = True
            HScrollBar1.Visible = True
            VScrollBar1.Height = ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height - HScrollBar1.Height - 1
            VScrollBar1.Left = ClientSize.Width - 20
            VScrollBar1.Top = 1 + ToolStrip1.Height + MenuStrip1.Height
            VScrollBar1.Enabled = True
            VScrollBar1.Visible = True
        Else
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = ClientSize.Height - 20 - ToolStrip1.Height - MenuStrip1.Height
            HScrollBar1.Enabled = False
            HScrollBar1.Visible = False
            VScrollBar1.Height = ClientSize.Height - ToolStrip1.Height - 20 - MenuStrip1.Height
            VScrollBar1.Left = Width - 20
            VScrollBar1.Top = 0 + ToolStrip1.Height + MenuStrip1.Height
            VScrollBar1.Enabled = False
            VScrollBar1.Visible = False
        End If
    End Sub

    Private Sub NumberOfTicksToolStripMenuItem21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem21.Click
        Dim incr As Single
        ' The previous count is passed in so the dialog shows it.
        NumTicks1 = NumberOfTicks
        SetTicks1.ShowDialog()

        ' -1 means the dialog was cancelled; the flag is cleared and the tick settings are left
        ' unchanged.
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If

        NumberOfTicks = NumTicks1
        incr = (Line1.Chart.Axes.Left.Maximum - Line1.Chart.Axes.Left.Minimum)
        ' The spacing is the left axis range divided by the count; for example, 0 to 100 with 4
        ' ticks gives 25. A count of 0 makes this floating-point division give Infinity instead of
        ' throwing. The right axis reuses the left axis range.
        Line1.Chart.Axes.Left.Increment = (Line1.Chart.Axes.Left.Maximum - Line1.Chart.Axes.Left.Minimum) / NumberOfTicks
        Line1.Chart.Axes.Right.Increment = (Line1.Chart.Axes.Left.Maximum - Line1.Chart.Axes.Left.Minimum) / NumberOfTicks

        TChart1.Refresh()
    End Sub

    Private Sub TurnOnToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrueToolStripMenuItem3.Click
        AxisScroll1.Active = True
    End Sub

    Private Sub TurnOnToolStripMenuItem3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FalseToolStripMenuItem3.Click
        AxisScroll1.Active = False
    End Sub

    Private Sub TurnOnToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrueToolStripMenuItem4.Click
        ' Turning on sets only the left and right minor ticks, while turning off clears all four
        ' axes.
        MinorTickMarks1 = True
        Line1.Chart.Axes.Left.MinorTicks.Visible = True
        Line1.Chart.Axes.Right.MinorTicks.Visible = True

        TChart1.Refresh()
    End Sub

    Private Sub TurnOnToolStripMenuItem4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FalseToolStripMenuItem4.Click
        MinorTickMarks1 = False
        Line1.Chart.Axes.Left.MinorTicks.Visible = False
        Line1.Chart.Axes.Bottom.MinorTicks.Visible = False
        Line1.Chart.Axes.Right.MinorTicks.Visible = False
        Line1.Chart.Axes.Top.MinorTicks.Visible = False

        TChart1.Refresh()
    End Sub

    Private Sub ToolStripMenuItem24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem24.Click
        'fix conflicts between graph ValueFormate and others for text
        ValueFormat1 = "#,##0.000"
        ' Setting ValueFormat1 as well means later calls to GetValueFormat keep this format.
        ' Unlike GetValueFormat, this also formats the top axis.
        Line1.Chart.Axes.Left.Labels.ValueFormat = "#,##0.000"
        Line1.Chart.Axes.Right.Labels.ValueFormat = "#,##0.000"
        Line1.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.000"
        Line1.Chart.Axes.Top.Labels.ValueFormat = "#,##0.000"
        Line2.Chart.Axes.Left.Labels.ValueFormat = "#,##0.000"
        Line2.Chart.Axes.Right.Labels.ValueFormat = "#,##0.000"
        Line2.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.000"
        Line2.Chart.Axes.Top.Labels.ValueFormat = "#,##0.000"
        Line3.Chart.Axes.Left.Labels.ValueFormat = "#,##0.000"
        Line3.Chart.Axes.Right.Labels.ValueFormat = "#,##0.000"
        Line3.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.000"
        Line3.Chart.Axes.Top.Labels.ValueFormat = "#,##0.000"
    End Sub

    Private Sub ToolStripMenuItem26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem26.Click
        ' Sets the same 3D depth percent through all three series.
        Line1.Chart.Aspect.Chart3DPercent = 10
        Line2.Chart.Aspect.Chart3DPercent = 10
        Line3.Chart.Aspect.Chart3DPercent = 10

    End Sub

    Private Sub ToolStripMenuItem27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem27.Click
        ' The same pattern as the 10% handler with 25%. The other handlers use 50, 75 and 0, where
        ' 0 removes the depth.
        Line1.Chart.Aspect.Chart3DPercent = 25
        Line2.Chart.Aspect.Chart3DPercent = 25
        Line3.Chart.Aspect.Chart3DPercent = 25
    End Sub

    Private Sub ToolStripMenuItem28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem28.Click
        Line1.Chart.Aspect.Chart3DPercent = 50
        Line2.Chart.Aspect.Chart3DPercent = 50
        Line3.Chart.Aspect.Chart3DPercent = 50
    End Sub

    Private Sub ToolStripMenuItem29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem29.Click
        Line1.Chart.Aspect.Chart3DPercent = 75
        Line2.Chart.Aspect.Chart3DPercent = 75
        Line3.Chart.Aspect.Chart3DPercent = 75
    End Sub

    Private Sub ToolStripMenuItem25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem25.Click
        Line1.Chart.Aspect.Chart3DPercent = 0
        Line2.Chart.Aspect.Chart3DPercent = 0
        Line3.Chart.Aspect.Chart3DPercent = 0
    End Sub

End Class
