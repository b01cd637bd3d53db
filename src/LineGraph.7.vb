' Handles the form that hosts a TeeChart line graph. A toolbar button puts the chart into
' line-drawing annotation mode, and menu items open the TeeChart export dialog and chart editor.
' On every size change the chart is sized and centred below the toolbar and menu, and the two
' scroll bars are shown or hidden. Once PlotTitleReady is set, the title, pin and text annotations
' are moved from their stored data coordinates to pixel positions. NumberOfPins and TeeAnnoCounter
' bound 1-based loops over the parallel annotation and coordinate arrays.
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart
Imports System.Math
Imports Steema.TeeChart.Tools

Partial Public Class LineGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Upper bound of the 1-based loops over PinAnnotation, TeeAntValX and TeeAntValY, so those
    ''' arrays need at least this many slots above index 0.
    ''' </summary>
    Private NumberOfPins As Integer
    Private DrawToAnnotate As Boolean
    ''' <summary>
    ''' Pixel position of the title anchor, written by ConvXtoPix2 and ConvYtoPix2 during resize
    ''' layout.
    ''' </summary>
    Private LXax As Single
    Private LYax As Single
    ''' <summary>
    ''' Upper bound of the 1-based loops over TextAnnotation, txAtext and txAtextY.
    ''' </summary>
    Private TeeAnnoCounter As Integer
    Private txAtext() As Single
    Private txAtextY() As Single
    ''' <summary>
    ''' Until this is set, resizing only lays out the chart and scroll bars and leaves every
    ''' annotation untouched.
    ''' </summary>
    Private PlotTitleReady As Boolean
    Private TeeAntValX() As Single
    Private TeeAntValY() As Single
    ''' <summary>
    ''' Chooses the chart size on resize: True stretches it to the client area, False restores
    ''' ChartHeight and ChartWidth.
    ''' </summary>
    Private WindowResizeB As Boolean
    ''' <summary>
    ''' Only index 1 of TitleAnnotation is read here, while pins and text annotations are indexed
    ''' from 1 up to their counters.
    ''' </summary>
    Private PinAnnotation() As Steema.TeeChart.Tools.RectangleTool
    Private TextAnnotation() As Steema.TeeChart.Tools.RectangleTool
    Private TitleAnnotation() As Steema.TeeChart.Tools.RectangleTool

    Friend WithEvents LegendScrollBar1 As Steema.TeeChart.Tools.LegendScrollBar
    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar

    ''' <summary>
    ''' Enters draw mode by showing the arrow cursor and letting DrawLine1 select lines, after
    ''' UnDoStatus has run.
    ''' </summary>
    Private Sub LineGraph_EnterDrawBox(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        Call UnDoStatus()

        TChart1.Cursor = Cursors.Arrow
        DrawLine1.EnableSelect = True
        DrawToAnnotate = True

    End Sub

    Private Sub SaveDiagramAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveDiagramAsToolStripMenuItem.Click

        ' Declared As Object, so the Text and ShowDialog calls below are resolved late-bound at
        ' run time.
        Dim ExportDialog1 As Object = New Steema.TeeChart.Editors.Export.ExportEditor(TChart1.Chart)
        ' The legend scroll bar is turned back on when the export dialog closes.
        LegendScrollBar1.Active = False
        With ExportDialog1
            ExportDialog1.Text = "Export Diagram"
            ExportDialog1.ShowDialog()
        End With
        LegendScrollBar1.Active = True

        On Error GoTo EndHere
EndHere:
    End Sub



    Private Sub LineGraph_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeBegin

    End Sub

    Private Sub LineGraph_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd

    End Sub


    ''' <summary>
    ''' Lays out the scroll bars first, then sizes and places the chart, then moves the annotations,
    ''' then redraws the title.
    ''' </summary>
    Private Sub LineGraph_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged

        ' Any error jumps to ErrHandle, which restores the default cursor and skips the rest of
        ' the layout.
        On Error GoTo ErrHandle
        Dim AnnoXPos As Integer = 0
        Dim AnnoYPos As Integer = 0

        ' Compares the chart width with the whole form width, while the next test compares the
        ' chart height with the client height left under the toolbar and menu.
        Dim ShowVScroll As Boolean = CBool(TChart1.Width > Me.Width)

        Dim ShowHScroll As Boolean = TChart1.Height > (Me.ClientSize.Height - ToolStrip1.Height - Me.MenuStrip1.Height)

        ' Either overflow shows both bars. For example, with a client height of 500, a toolbar of
        ' 25 and a menu of 24, there are 451 pixels left, so a chart 480 high brings both bars up.
        If ShowVScroll Or ShowHScroll Then
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = Me.ClientSize.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = Me.ClientSize.Height - 20
            HScrollBar1.Enabled = True
            HScrollBar1.Visible = True

            ' The vertical bar runs from just below the menu and toolbar down to just above the
            ' horizontal bar, with a 1-pixel gap.
            VScrollBar1.Height = Me.ClientSize.Height - ToolStrip1.Height - Me.MenuStrip1.Height - HScrollBar1.Height - 1
            VScrollBar1.Left = Me.ClientSize.Width - 20
            VScrollBar1.Top = 1 + +ToolStrip1.Height + Me.MenuStrip1.Height
            VScrollBar1.Enabled = True
            VScrollBar1.Visible = True
        Else
            ' The bars are still sized here, but hidden and disabled.
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = Me.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = Me.ClientSize.Height - 20 - ToolStrip1.Height - Me.MenuStrip1.Height
            HScrollBar1.Enabled = False
            HScrollBar1.Visible = False

            VScrollBar1.Height = Me.ClientSize.Height - ToolStrip1.Height - 20 - Me.MenuStrip1.Height
            VScrollBar1.Left = Me.Width - 20
            VScrollBar1.Top = 0 + ToolStrip1.Height + Me.MenuStrip1.Height
            VScrollBar1.Enabled = False
            VScrollBar1.Visible = False
        End If

        ' The Normal and Maximized branches do the same layout, and a minimized window skips both
        ' of them.
        If Me.WindowState = FormWindowState.Normal Then
            'Reset Size and Position of Tchart ----------------------------------------------

            TChart1.Dock = DockStyle.None
            If WindowResizeB Then
                TChart1.Height = Me.ClientSize.Height - ToolStrip1.Height - Me.MenuStrip1.Height
                TChart1.Width = Me.Width
            Else
                TChart1.Height = ChartHeight
                TChart1.Width = ChartWidth
            End If

            Dim point As New Point

            ' Centres the chart horizontally. For example, a form 1000 wide and a chart 800 wide
            ' give X = 100, and a chart wider than the form gives a negative X.
            point.X = Me.Width / 2 - TChart1.Width / 2
            point.Y = ToolStrip1.Height + Me.MenuStrip1.Height

            TChart1.Location = point
            'End Reset Size and Position of Tchart ------------------------------------------

            If PlotTitleReady Then
                TitleAnnotation(1).PositionUnits = PositionUnits.Pixels
                Dim valXax, valYax As Single
                ' The title is anchored at the middle of the bottom axis and the top of the left
                ' axis. For example, an axis from 0 to 10 gives x = 5, and the title's bottom edge
                ' is centred on that pixel.
                valXax = (Line1.Chart.Axes.Bottom.Maximum - Line1.Chart.Axes.Bottom.Minimum) / 2 + (Line1.Chart.Axes.Bottom.Minimum)
                valYax = Line1.Chart.Axes.Left.Maximum
                Call ConvXtoPix2(valXax, valYax, LXax)
                Call ConvYtoPix2(valXax, valYax, LYax)
                TitleAnnotation(1).Left = LXax - (TitleAnnotation(1).Bounds.Width / 2)
                TitleAnnotation(1).Top = LYax - TitleAnnotation(1).Bounds.Height

                ' The chart is redrawn before each conversion so that the axis scaling matches the
                ' new size. Each pin's left edge goes to its x value, and the pin is centred
                ' vertically on its y value.
                For ij = 1 To NumberOfPins
                    TChart1.Draw()
                    PinAnnotation(ij).EndEdit()
                    PinAnnotation(ij).PositionUnits = PositionUnits.Pixels
                    valYax = TeeAntValY(ij)
                    valXax = TeeAntValX(ij)

                    Call ConvXtoPix2(valXax, valYax, AnnoXPos)
                    PinAnnotation(ij).Left = AnnoXPos
                    Call ConvYtoPix2(valXax, valYax, AnnoYPos)
                    PinAnnotation(ij).Top = AnnoYPos - (PinAnnotation(ij).Height) / 2

                Next

                ' The top-left corner of each text annotation is placed at its stored coordinate.
                For ij = 1 To TeeAnnoCounter
                    TextAnnotation(ij).PositionUnits = PositionUnits.Pixels
                    TChart1.Draw()
                    TextAnnotation(ij).PositionUnits = PositionUnits.Pixels
                    valXax = txAtext(ij)
                    Call ConvXtoPix2(valXax, valYax, AnnoXPos)
                    TextAnnotation(ij).Left = AnnoXPos
                    valYax = txAtextY(ij)
                    Call ConvYtoPix2(valXax, valYax, AnnoYPos)
                    TextAnnotation(ij).Top = AnnoYPos

                Next

            End If


        End If

        ' Repeats the Normal-state layout for a maximized window.
        If WindowState = FormWindowState.Maximized Then
            TChart1.Dock = DockStyle.None
            If WindowResizeB Then
                TChart1.Height = Me.ClientSize.Height - ToolStrip1.Height - Me.MenuStrip1.Height
                TChart1.Width = Me.Width
            Else
                TChart1.Height = ChartHeight
                TChart1.Width = ChartWidth
            End If

            Dim point1 As New Point

            point1.X = Me.Width / 2 - TChart1.Width / 2
            point1.Y = ToolStrip1.Height + Me.MenuStrip1.Height

            TChart1.Location = point1

            If PlotTitleReady Then
                TitleAnnotation(1).PositionUnits = PositionUnits.Pixels
                Dim valXax, valYax As Single
                valXax = (Line1.Chart.Axes.Bottom.Maximum - Line1.Chart.Axes.Bottom.Minimum) / 2 + (Line1.Chart.Axes.Bottom.Minimum)
                valYax = Line1.Chart.Axes.Left.Maximum
                Call ConvXtoPix2(valXax, valYax, LXax)
                Call ConvYtoPix2(valXax, valYax, LYax)
                TitleAnnotation(1).Left = LXax - (TitleAnnotation(1).Bounds.Width / 2)
                TitleAnnotation(1).Top = LYax - TitleAnnotation(1).Bounds.Height

                For ij = 1 To NumberOfPins
                    TChart1.Draw()
                    PinAnnotation(ij).PositionUnits = PositionUnits.Pixels
                    PinAnnotation(ij).EndEdit()
                    valYax = TeeAntValY(ij)
                    valXax = TeeAntValX(ij)
                    Call ConvXtoPix2(valXax, valYax, AnnoXPos)


                    PinAnnotation(ij).Left = AnnoXPos
                    Call ConvYtoPix2(valXax, valYax, AnnoYPos)

                    PinAnnotation(ij).Top = AnnoYPos - (PinAnnotation(ij).Bounds.Height) / 2


                Next

                For ij = 1 To TeeAnnoCounter
                    TextAnnotation(ij).PositionUnits = PositionUnits.Pixels
                    TChart1.Draw()
                    TextAnnotation(ij).PositionUnits = PositionUnits.Pixels
                    valXax = txAtext(ij)
                    Call ConvXtoPix2(valXax, valYax, AnnoXPos)
                    TextAnnotation(ij).Left = AnnoXPos
                    valYax = txAtextY(ij)
                    Call ConvYtoPix2(valXax, valYax, AnnoYPos)
                    TextAnnotation(ij).Top = AnnoYPos

                Next

            End If
        End If


        ' Runs after the layout in every window state, as long as a title exists.
        If PlotTitleReady Then
            PlotTitle()
        End If
        Exit Sub
ErrHandle:
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub

    ''' <summary>
    ''' Opens the interactive TeeChart editor for TChart1 from the Chart Editor menu item.
    ''' </summary>
    Private Sub ToolStripButton15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChartEditorToolStripMenuItem.Click
        TChart1.ShowEditor()

    End Sub


End Class
