' Menu, toolbar and scrollbar handlers for a form that shows an XY point series (Points1) in a
' TeeChart control, TChart1. Most clicks set one chart option: zoom, pointer visibility, axis
' label format, tick spacing, minor ticks, axis scrolling or 3D depth. The plot size is kept in
' centimetres (Xplotsize/Yplotsize) and converted to pixels (Pwid/Phgt) by GetPapsize5 using the
' screen DPI, and then ResizePlots1 is called. After a resize, the scrollbars are laid out and
' shown only when the chart is larger than the area below the menu and tool strips. Cancel1,
' CancelSelect, NumTicks1, Autosizemap1 and ValueFormat1 carry values to and from the dialogs.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Steema.TeeChart.Styles

Partial Public Class XYGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Chart width in pixels, from Xplotsize / 2.54 * DpiX in GetPapsize5; for example, 10 cm at 96
    ''' DPI gives about 377.95.
    ''' </summary>
    Private Pwid As Single
    Private Phgt As Single
    ''' <summary>
    ''' Copied from Autosizemap1 after the resize dialog is accepted; nothing in this file reads it.
    ''' </summary>
    Private Autosizemap As Boolean
    ''' <summary>
    ''' Number of major intervals per axis; it is handed to the tick dialog as NumTicks1 and read
    ''' back when the dialog is not cancelled.
    ''' </summary>
    Private NumTicks As Integer
    ''' <summary>
    ''' Records whether minor ticks are on; it is set by the two minor-tick handlers.
    ''' </summary>
    Private AllTicks As Boolean
    ''' <summary>
    ''' Screen DPI, refreshed on each GetPapsize5 call; it is used for both pixel-to-centimetre and
    ''' centimetre-to-pixel conversions.
    ''' </summary>
    Private DpiX As Single
    Private DpiY As Single

    ''' <summary>
    ''' FullRepaint = False lets TeeChart draw the zoom rectangle without repainting the whole chart
    ''' while dragging.
    ''' </summary>
    Private Sub TrueToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrueToolStripMenuItem.Click
        TChart1.Zoom.Direction = Steema.TeeChart.ZoomDirections.Both
        TChart1.Zoom.FullRepaint = False
    End Sub


    Private Sub ToolStripMenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FalseToolStripMenuItem.Click
        TChart1.Zoom.Direction = Steema.TeeChart.ZoomDirections.None
    End Sub


    ''' <summary>
    ''' Draw is called so the hidden pointers disappear at once; the True handler below sets the
    ''' flag only, so that change shows at the next repaint.
    ''' </summary>
    Private Sub ToolStripMenuItem26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FalseToolStripMenuItem1.Click
        PointerVis = False
        TChart1.Draw()
    End Sub

    Private Sub TrueToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrueToolStripMenuItem1.Click
        PointerVis = True
    End Sub


    Private Sub ToolStripMenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem18.Click
        ' ValueFormat1 keeps the chosen format string, and each of the four axes gets the same
        ' one; "0" rounds to whole numbers, so 12.6 shows as 13.
        ValueFormat1 = "0"
        Points1.Chart.Axes.Left.Labels.ValueFormat = "0"
        Points1.Chart.Axes.Right.Labels.ValueFormat = "0"
        Points1.Chart.Axes.Bottom.Labels.ValueFormat = "0"
        Points1.Chart.Axes.Top.Labels.ValueFormat = "0"
    End Sub

    Private Sub ToolStripMenuItem19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem19.Click
        ValueFormat1 = "0.0"
        Points1.Chart.Axes.Left.Labels.ValueFormat = "0.0"
        Points1.Chart.Axes.Right.Labels.ValueFormat = "0.0"
        Points1.Chart.Axes.Bottom.Labels.ValueFormat = "0.0"
        Points1.Chart.Axes.Top.Labels.ValueFormat = "0.0"
    End Sub

    Private Sub ToolStripMenuItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem20.Click
        ' Grouped thousands with two decimals; 1234.5 shows as 1,234.50.
        ValueFormat1 = "#,##0.00"
        Points1.Chart.Axes.Left.Labels.ValueFormat = "#,##0.00"
        Points1.Chart.Axes.Right.Labels.ValueFormat = "#,##0.00"
        Points1.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.00"
        Points1.Chart.Axes.Top.Labels.ValueFormat = "#,##0.00"
    End Sub


    Private Sub E0ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles E0ToolStripMenuItem.Click
        ValueFormat1 = "#.0E+0"
        Points1.Chart.Axes.Left.Labels.ValueFormat = "#.0E+0"
        Points1.Chart.Axes.Right.Labels.ValueFormat = "#.0E+0"
        Points1.Chart.Axes.Bottom.Labels.ValueFormat = "#.0E+0"
        Points1.Chart.Axes.Top.Labels.ValueFormat = "#.0E+0"
    End Sub

    ''' <summary>
    ''' Empty, so series marks keep TeeChart's default text.
    ''' </summary>
    Private Sub Points1_GetSeriesMark(ByVal Series As Steema.TeeChart.Styles.Series, ByVal e As Steema.TeeChart.Styles.GetSeriesMarkEventArgs) Handles Points1.GetSeriesMark
    End Sub

    ''' <summary>
    ''' No Handles clause, so this runs only if it is attached elsewhere.
    ''' </summary>
    Private Sub ToolStripMenuItem29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Annotation1.Active = False
    End Sub


    Private Sub SetAnnotateActive(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub ToolStripMenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem17.Click
        ' ResizePlots1 runs first so the size tests below use the chart's new Width and Height.
        ResizePlots1()
        ' The usable height is the client height minus both strips; for example, 600 - 25 - 24 =
        ' 551, so a chart 700 px high turns the scrollbars on.
        If TChart1.Width > Me.Width Or TChart1.Height > (Me.ClientSize.Height - ToolStrip1.Height - Me.MenuStrip1.Height) Then
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = Me.ClientSize.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = Me.ClientSize.Height - 20
            HScrollBar1.Enabled = True
            HScrollBar1.Visible = True
            ' The vertical bar runs from below the strips down to just above the horizontal bar;
            ' with the numbers above, 600 - 25 - 24 - 20 - 1 = 530.
            VScrollBar1.Height = Me.ClientSize.Height - ToolStrip1.Height - Me.MenuStrip1.Height - HScrollBar1.Height - 1
            VScrollBar1.Left = Me.ClientSize.Width - 20
            VScrollBar1.Top = 1 + ToolStrip1.Height + MenuStrip1.Height
            VScrollBar1.Enabled = True
            VScrollBar1.Visible = True
        Else
            ' Both bars are hidden and disabled here, but their geometry is still set.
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

    Private Sub VScrollBar1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar1.Scroll
        ' The scroll value is treated as a percentage of the chart height, and the chart is moved
        ' up from half the form height plus the strip offset; for example, Height 600, strips 49
        ' and chart 1000 at value 50 gives 300 + 50 - 500 = -150.
        TChart1.Top = (Me.Height / 2) + (1 + ToolStrip1.Height + MenuStrip1.Height) - (TChart1.Height * (VScrollBar1.Value / 100))
        ' The strips are brought back to front so the moved chart does not cover them.
        MenuStrip1.BringToFront()
        ToolStrip1.BringToFront()
    End Sub

    Private Sub HScrollBar1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar1.Scroll
        ' Same scheme across: Width 800, chart 1200 and value 25 give 400 - 300 = 100.
        TChart1.Left = (Me.Width / 2) - (TChart1.Width * (HScrollBar1.Value / 100))
    End Sub


    Private Sub ToolStripMenuItem21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem21.Click
        ' Converts this chart's size (Pwid/Phgt, at the DPI read when the window loaded) to
        ' centimetres for the dialog, then refreshes the DPI; GetPapsize5 gives the same Pwid/Phgt
        ' back from these centimetres.
        Xplotsize = Pwid / DpiX * 2.54
        Yplotsize = Phgt / DpiY * 2.54
        GetPapsize5()
        ResizePlot1.ShowDialog()
        ' A Cancel1 of -1 marks a cancelled dialog; it is reset to 0 for the next use, and the
        ' size is left unchanged.
        If Cancel1 = -1 Then
            Cancel1 = 0
            Exit Sub
        End If
        Autosizemap = Autosizemap1
        ' Recomputes Pwid/Phgt from the centimetre values the dialog left in Xplotsize/Yplotsize.
        GetPapsize5()
        ResizePlots1()
        ' Same scrollbar layout as ToolStripMenuItem17_Click, so a change to one block must also
        ' be made in the other.
        If TChart1.Width > Me.Width Or TChart1.Height > (Me.ClientSize.Height - ToolStrip1.Height - Me.MenuStrip1.Height) Then
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = Me.ClientSize.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = Me.ClientSize.Height - 20
            HScrollBar1.Enabled = True
            HScrollBar1.Visible = True
            VScrollBar1.Height = Me.ClientSize.Height - ToolStrip1.Height - Me.MenuStrip1.Height - HScrollBar1.Height - 1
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
    ''' Reads the DPI from a short-lived Graphics of this form, disposes it, then converts
    ''' centimetres to pixels; 15 cm at 96 DPI gives about 566.9 px.
    ''' </summary>
    Public Sub GetPapsize5()
        Dim grafx As Graphics
        grafx = CreateGraphics()
        DpiY = grafx.DpiY
        DpiX = grafx.DpiX
        grafx.Dispose()
        Pwid = Xplotsize / 2.54 * DpiX
        Phgt = Yplotsize / 2.54 * DpiY
    End Sub

    Private Sub ToolStripMenuItem22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem22.Click
        NumTicks1 = NumTicks
        SetTicks1.ShowDialog()
        ' A CancelSelect of -1 means the tick dialog was cancelled; it is reset to 0 and the axes
        ' are not touched.
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If
        NumTicks = NumTicks1
        Dim yspan As Single
        Dim xspan As Single
        yspan = Points1.Chart.Axes.Left.Maximum - Points1.Chart.Axes.Left.Minimum
        xspan = Points1.Chart.Axes.Bottom.Maximum - Points1.Chart.Axes.Bottom.Minimum
        ' Increment is the axis span split into NumTicks steps; a left axis from 0 to 100 with
        ' NumTicks 4 gives 25. The right axis copies the left spacing and the top axis copies the
        ' bottom spacing.
        Points1.Chart.Axes.Left.Increment = (Points1.Chart.Axes.Left.Maximum - Points1.Chart.Axes.Left.Minimum) / NumTicks
        Points1.Chart.Axes.Bottom.Increment = xspan / NumTicks
        Points1.Chart.Axes.Right.Increment = (Points1.Chart.Axes.Left.Maximum - Points1.Chart.Axes.Left.Minimum) / NumTicks
        Points1.Chart.Axes.Top.Increment = xspan / NumTicks
        ' Refresh repaints at once so the new spacing shows.
        TChart1.Refresh()
    End Sub

    Private Sub TrueToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrueToolStripMenuItem2.Click
        ' Turns the AxisScroll tool on, so the axes can be scrolled with the mouse.
        AxisScroll1.Active = True
    End Sub

    Private Sub FalseToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FalseToolStripMenuItem2.Click
        AxisScroll1.Active = False
    End Sub

    Private Sub TrueToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrueToolStripMenuItem3.Click
        AllTicks = True
        ' All four axes are set together so the opposite axes match; Refresh then repaints.
        Points1.Chart.Axes.Left.MinorTicks.Visible = True
        Points1.Chart.Axes.Bottom.MinorTicks.Visible = True
        Points1.Chart.Axes.Right.MinorTicks.Visible = True
        Points1.Chart.Axes.Top.MinorTicks.Visible = True
        TChart1.Refresh()
    End Sub

    Private Sub FalseToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FalseToolStripMenuItem3.Click
        AllTicks = False
        Points1.Chart.Axes.Left.MinorTicks.Visible = False
        Points1.Chart.Axes.Bottom.MinorTicks.Visible = False
        Points1.Chart.Axes.Right.MinorTicks.Visible = False
        Points1.Chart.Axes.Top.MinorTicks.Visible = False
        TChart1.Refresh()
    End Sub

    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
    End Sub


    Private Sub ToolStripSeparator17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripSeparator17.Click
    End Sub

    Private Sub DataGridView2_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellContentClick

    End Sub

    Private Sub ToolStripMenuItem25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem25.Click
        ValueFormat1 = "#,##0.000"
        Points1.Chart.Axes.Left.Labels.ValueFormat = "#,##0.000"
        Points1.Chart.Axes.Right.Labels.ValueFormat = "#,##0.000"
        Points1.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.000"
        Points1.Chart.Axes.Top.Labels.ValueFormat = "#,##0.000"
    End Sub

    Private Sub ToolStripMenuItem27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem27.Click
        ' Keeps a 50% depth but draws the pointers flat.
        Points1.Chart.Aspect.Chart3DPercent = 50
        Points1.Pointer.Draw3D = False
    End Sub

    Private Sub ToolStripMenuItem28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem28.Click
        ' These handlers pair a 3D depth percentage (10, 25, 50 or 75) with 3D pointers.
        Points1.Chart.Aspect.Chart3DPercent = 10
        Points1.Pointer.Draw3D = True
    End Sub

    Private Sub ToolStripMenuItem29_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem29.Click
        Points1.Chart.Aspect.Chart3DPercent = 25
        Points1.Pointer.Draw3D = True
    End Sub

    Private Sub ToolStripMenuItem30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem30.Click
        Points1.Chart.Aspect.Chart3DPercent = 50
        Points1.Pointer.Draw3D = True
    End Sub

    Private Sub ToolStripMenuItem31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem31.Click
        Points1.Chart.Aspect.Chart3DPercent = 75
        Points1.Pointer.Draw3D = True
    End Sub

    ''' <summary>
    ''' No Handles clause, so this runs only if it is attached elsewhere.
    ''' </summary>
    Private Sub ChartOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

End Class
