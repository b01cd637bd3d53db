' Sizes and places a TeeChart chart on the form, toggles the form's two scroll bars, and moves the
' RectangleTool labels so they sit on data coordinates after the chart changes size. The
' SizeChanged handler and ResizePlots1 do the same layout: size the chart, centre it below the
' tool strip and menu strip, then, when FillPoints is set, convert each label's stored data point
' to pixels with ConvXtoPix2 and ConvYtoPix2 and move the label there. Only the SizeChanged
' handler shows or hides the scroll bars. Both methods share the label arrays and their coordinate
' arrays with the rest of the class. Both finish by calling PlotAxesTitles and PlotTitle.
Imports Steema.TeeChart.Tools
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart
Imports Steema.TeeChart.Axis
Imports TC = Steema.TeeChart
Imports TCD = Steema.TeeChart.Drawing
Imports TCS = Steema.TeeChart.Styles

Partial Public Class QAPFGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Upper bound of the LabPoints loops; entries 1 to Ikm of LabPoints, PXArray and PYArray are
    ''' read, and index 0 is never touched here.
    ''' </summary>
    Dim Ikm As Integer
    ''' <summary>
    ''' Pixel anchor for Lallrec(1), filled by the coordinate conversions in the maximized branch of
    ''' either method.
    ''' </summary>
    Dim Smallx As Integer
    Dim Smally As Integer
    ''' <summary>
    ''' Upper bound of the LAxisTitle loops; entries 1 to IKMPl of LAxisTitle, PXQAPF and PYQAPF are
    ''' read.
    ''' </summary>
    Dim IKMPl As Integer
    Dim PXQAPF() As Single
    Dim PYQAPF() As Single
    ''' <summary>
    ''' When False, no label is moved. In the resize handler the title calls are skipped as well.
    ''' </summary>
    Dim FillPoints As Boolean
    Dim PXArray() As Single
    Dim PYArray() As Single
    ''' <summary>
    ''' Fixed chart width in pixels, used with PointSize as the chart's size whenever PlotIt is
    ''' False.
    ''' </summary>
    Dim PointWidth As Single
    Dim PointSize As Single
    ''' <summary>
    ''' True makes the chart fill the area below the strips and never shows the scroll bars; False
    ''' keeps the fixed PointWidth by PointSize chart.
    ''' </summary>
    Dim PlotIt As Boolean
    Dim LabPoints() As RectangleTool
    Dim LAxisTitle() As RectangleTool
    ''' <summary>
    ''' Only element 1 is used here, and it is positioned only when the form is maximized.
    ''' </summary>
    Dim Lallrec() As RectangleTool

    Private Sub QAPFGraph1_SizeChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim k As Integer = 0
        Dim pt1 As Point
        Dim pt2 As Point

        ' Any runtime error in the layout jumps to label 1, which skips all remaining steps,
        ' including the title calls.
        On Error GoTo 1

        ' Scroll bars appear only for a fixed-size chart that overflows the form. Example:
        ' PointSize 900, client height 700, strips 25 and 24 high, leaves 651 pixels, so both bars
        ' are shown.
        If PlotIt = False And (CInt(PointWidth) > Me.Width Or CInt(PointSize) > Me.ClientSize.Height - Me.ToolStrip1.Height - Me.MenuStrip1.Height) Then
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20

            HScrollBar1.Width = Me.ClientSize.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = Me.ClientSize.Height - 20

            HScrollBar1.Enabled = True
            HScrollBar1.Visible = True

            VScrollBar1.Height = Me.ClientSize.Height - Me.ToolStrip1.Height - Me.MenuStrip1.Height - HScrollBar1.Height - 1
            VScrollBar1.Left = Me.ClientSize.Width - 20
            VScrollBar1.Top = 1 + Me.ToolStrip1.Height + Me.MenuStrip1.Height

            VScrollBar1.Enabled = True
            VScrollBar1.Visible = True
        Else
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20

            HScrollBar1.Width = Me.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = Me.ClientSize.Height - 20 - Me.ToolStrip1.Height - Me.MenuStrip1.Height

            HScrollBar1.Enabled = False
            HScrollBar1.Visible = False


            VScrollBar1.Height = Me.ClientSize.Height - Me.ToolStrip1.Height - 20 - Me.MenuStrip1.Height
            VScrollBar1.Left = Me.Width - 20
            VScrollBar1.Top = 0 + Me.ToolStrip1.Height + Me.MenuStrip1.Height


            VScrollBar1.Enabled = False
            VScrollBar1.Visible = False
        End If

        ' Neither this branch nor the maximized one runs when the form is minimized, so only the
        ' scroll bars and titles are handled then.
        If Me.WindowState = FormWindowState.Normal Then
            TChart1.Dock = DockStyle.None
            If PlotIt = True Then
                TChart1.Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width = Me.Width
            Else
                TChart1.Height = CInt(PointSize)
                TChart1.Width = CInt(PointWidth)
            End If

            ' Centres the chart horizontally. Example: form width 1000 and chart width 800 give X
            ' = 100. A chart wider than the form gets a negative X.
            pt2.X = CInt(Me.Width / 2 - TChart1.Width / 2)
            pt2.Y = Me.ToolStrip1.Height + Me.MenuStrip1.Height
            TChart1.Location = pt2

            Dim Xpos As Single
            Dim Ypos As Single


            ' Moves each point label so its left edge sits on its data X and its vertical centre
            ' sits on its data Y.
            If FillPoints = True Then
                Me.Lallrec(1).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                For j = 1 To Ikm

                    ' The chart is redrawn before each conversion, so axis scaling reflects the
                    ' new chart size when data values are turned into pixels.
                    TChart1.Draw()

                    LabPoints(j).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    LabPoints(j).EndEdit()
                    Ypos = PYArray(j)
                    Xpos = PXArray(j)

                    ' i is handed to the conversion along with the point, and its value then
                    ' becomes the label's pixel Left.
                    ConvXtoPix2(Xpos, Ypos, i)
                    LabPoints(j).Left = i
                    ConvYtoPix2(Xpos, Ypos, k)
                    ' Centres the label vertically on the point. Example: k = 300 and a height of
                    ' 20 give Top = 290.
                    LabPoints(j).Top = CInt(k - LabPoints(j).Height / 2)

                Next j

                For j = 1 To IKMPl
                    Me.LAxisTitle(j).PositionUnits = Steema.TeeChart.PositionUnits.Pixels

                    TChart1.Draw()

                    LAxisTitle(j).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    Xpos = PXQAPF(j)
                    Ypos = PYQAPF(j)

                    ConvXtoPix2(Xpos, Ypos, i)
                    ' Moves the title a quarter of its width left of the converted X. Example: i =
                    ' 200 and a width of 80 give Left = 180.
                    LAxisTitle(j).Left = CInt(i - LAxisTitle(j).Bounds.Width / 4)
                    ConvYtoPix2(Xpos, Ypos, k)
                    LAxisTitle(j).Top = k
                Next j

            End If

        End If

        If Me.WindowState = FormWindowState.Maximized Then
            TChart1.Dock = DockStyle.None
            If PlotIt = True Then
                TChart1.Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width = Me.Width
            Else
                TChart1.Height = CInt(PointSize)
                TChart1.Width = CInt(PointWidth)
            End If
            pt1.X = CInt(Me.Width / 2 - TChart1.Width / 2)
            pt1.Y = Me.ToolStrip1.Height + Me.MenuStrip1.Height
            TChart1.Location = pt1
            Dim Xpos As Single
            Dim Ypos As Single

            If FillPoints = True Then
                ' In the maximized layout Lallrec(1) is also anchored at the middle of the bottom
                ' axis and the top of the left axis.
                Me.Lallrec(1).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                ' Midpoint of the bottom axis range. Example: minimum 0 and maximum 10 give Xpos =
                ' 5.
                Xpos = CSng(((Points1.Chart.Axes.Bottom.Maximum - Points1.Chart.Axes.Bottom.Minimum) / 2) + Points1.Chart.Axes.Bottom.Minimum)
                Ypos = CSng(Points1.Chart.Axes.Left.Maximum)

                ConvXtoPix2(Xpos, Ypos, Smallx)
                ConvYtoPix2(Xpos, Ypos, Smally)
                ' Centres Lallrec(1) on the anchor and puts its bottom edge on it. Example: Smallx
                ' 400 with width 120 gives Left 340; Smally 50 with height 30 gives Top 20.
                Me.Lallrec(1).Left = CInt(Smallx - Me.Lallrec(1).Bounds.Width / 2)
                Me.Lallrec(1).Top = Smally - Me.Lallrec(1).Bounds.Height
                For j = 1 To Ikm

                    TChart1.Draw()

                    LabPoints(j).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    LabPoints(j).EndEdit()
                    Ypos = PYArray(j)
                    Xpos = PXArray(j)

                    ConvXtoPix2(Xpos, Ypos, i)
                    LabPoints(j).Left = i
                    ConvYtoPix2(Xpos, Ypos, k)
                    LabPoints(j).Top = CInt(k - LabPoints(j).Bounds.Height / 2)
                Next j


                For j = 1 To IKMPl
                    Me.LAxisTitle(j).PositionUnits = Steema.TeeChart.PositionUnits.Pixels

                    TChart1.Draw()

                    LAxisTitle(j).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    Xpos = PXQAPF(j)
                    Ypos = PYQAPF(j)

                    ConvXtoPix2(Xpos, Ypos, i)
                    LAxisTitle(j).Left = CInt(i - LAxisTitle(j).Bounds.Width / 4)
                    ConvYtoPix2(Xpos, Ypos, k)
                    LAxisTitle(j).Top = k

                Next j

            End If

        End If
        ' Titles are redrawn here only when FillPoints is set, unlike ResizePlots1, which always
        ' redraws them.
        If FillPoints = True Then
            Me.PlotAxesTitles()
        End If

        If FillPoints = True Then
            Me.PlotTitle()
        End If
        Exit Sub
1:
        ' Error exit: resets the cursor and leaves the layout as far as it got.
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Repeats the resize handler's chart sizing and label placement for Normal and Maximized
    ''' states on demand, without touching the scroll bars.
    ''' </summary>
    Public Sub ResizePlots1()
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim k As Integer = 0
        Dim pt1 As Point
        Dim pt2 As Point

        On Error GoTo 1

        ' Same Normal-state sizing, centring and label placement as the resize handler, so a
        ' change to one branch needs the same change in the other.
        If Me.WindowState = FormWindowState.Normal Then
            TChart1.Dock = DockStyle.None
            If PlotIt = True Then
                TChart1.Height = CInt(Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height)
                TChart1.Width = Me.Width
            Else
                TChart1.Height = CInt(PointSize)
                TChart1.Width = CInt(PointWidth)
            End If

            pt2.X = CInt(Me.Width / 2 - TChart1.Width / 2)
            pt2.Y = Me.ToolStrip1.Height + Me.MenuStrip1.Height
            TChart1.Location = pt2

            Dim Xpos As Single
            Dim Ypos As Single
            If FillPoints = True Then
                Me.Lallrec(1).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                For j = 1 To Ikm

                    TChart1.Draw()

                    LabPoints(j).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    LabPoints(j).EndEdit()
                    Ypos = PYArray(j)
                    Xpos = PXArray(j)

                    ConvXtoPix2(Xpos, Ypos, i)
                    LabPoints(j).Left = i
                    ConvYtoPix2(Xpos, Ypos, k)
                    LabPoints(j).Top = CInt(k - LabPoints(j).Height / 2)

                Next j

                For j = 1 To Me.IKMPl
                    LAxisTitle(j).PositionUnits = Steema.TeeChart.PositionUnits.Pixels

                    TChart1.Draw()

                    LAxisTitle(j).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    Xpos = PXQAPF(j)
                    Ypos = PYQAPF(j)

                    ConvXtoPix2(Xpos, Ypos, i)
                    LAxisTitle(j).Left = CInt(i - LAxisTitle(j).Bounds.Width / 4)
                    ConvYtoPix2(Xpos, Ypos, k)
                    LAxisTitle(j).Top = k

                Next j

            End If


        End If


        ' Maximized layout, which also anchors Lallrec(1) before moving the point and axis-title
        ' labels.
        If Me.WindowState = FormWindowState.Maximized Then
            TChart1.Dock = DockStyle.None
            If PlotIt = True Then
                TChart1.Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width = Me.Width
            Else
                TChart1.Height = CInt(PointSize)
                TChart1.Width = CInt(PointWidth)
            End If
            pt1.X = CInt(Me.Width / 2 - TChart1.Width / 2)
            pt1.Y = Me.ToolStrip1.Height + Me.MenuStrip1.Height
            TChart1.Location = pt1

            Dim Xpos As Single
            Dim Ypos As Single
            If FillPoints = True Then
                Me.Lallrec(1).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                Xpos = CSng(((Points1.Chart.Axes.Bottom.Maximum - Points1.Chart.Axes.Bottom.Minimum) / 2) + Points1.Chart.Axes.Bottom.Minimum)
                Ypos = CSng(Points1.Chart.Axes.Left.Maximum)

                ConvXtoPix2(Xpos, Ypos, Smallx)
                ConvYtoPix2(Xpos, Ypos, Smally)
                Me.Lallrec(1).Left = CInt(Smallx - Me.Lallrec(1).Bounds.Width / 2)
                Me.Lallrec(1).Top = Smally - Me.Lallrec(1).Bounds.Height
                For j = 1 To Ikm

                    TChart1.Draw()

                    LabPoints(j).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    LabPoints(j).EndEdit()
                    Ypos = PYArray(j)
                    Xpos = PXArray(j)

                    ConvXtoPix2(Xpos, Ypos, i)
                    LabPoints(j).Left = i
                    ConvYtoPix2(Xpos, Ypos, k)
                    LabPoints(j).Top = CInt(k - LabPoints(j).Bounds.Height / 2)


                Next j

                For j = 1 To IKMPl

                    LAxisTitle(j).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    TChart1.Draw()

                    LAxisTitle(j).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    Xpos = PXQAPF(j)
                    Ypos = PYQAPF(j)

                    ConvXtoPix2(Xpos, Ypos, i)
                    LAxisTitle(j).Left = CInt(i - LAxisTitle(j).Bounds.Width / 4)
                    ConvYtoPix2(Xpos, Ypos, k)
                    LAxisTitle(j).Top = k


                Next j


            End If


        End If

        ' Called whether or not FillPoints is set. A minimized form skips both layout branches but
        ' still reaches these calls.
        Me.PlotAxesTitles()
        Me.PlotTitle()

        Exit Sub
1:
        ' Error exit, matching the resize handler: any failure above ends the method after
        ' restoring the default cursor.
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub


End Class
