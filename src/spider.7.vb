' Builds a spider plot on the Points1 series of a TeeChart form. LogPlot first sets the four axes
' to linear or base-10 logarithmic according to SpiderType, then either lets them scale from the
' data or fixes them from minY, maxY and a bottom range of 0 to 10. It then adds one point per
' symbol j for each record k, with y taken from arSpider(j, k), and adds DrawLine3 segments that
' join each record's non-zero values, bridging over runs of zeros. The xp and yp fields carry the
' current record's positions between these steps and are overwritten for every record.
Imports System.Math
Imports LogicNP.CryptoLicensing
Imports Steema.TeeChart
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools
Imports Steema.TeeChart.Drawing

Partial Public Class Spider
    Inherits Form

    ''' <summary>
    ''' X positions of the current record's points, indexed 1 to NumSymbols; index 0 is not written
    ''' by LogPlot.
    ''' </summary>
    Private xp() As Single
    ''' <summary>
    ''' Y values of the current record, read from arSpider; a 0 here means the point is hidden and
    ''' skipped by the connecting lines.
    ''' </summary>
    Private yp() As Single
    Private cp() As Color
    ''' <summary>
    ''' "Spider Plot-Linear" gives linear vertical axes, and any other value gives logarithmic ones;
    ''' "LogLog" also selects its own branch for fixed ranges.
    ''' </summary>
    Private SpiderType As String
    Private Axisnumber As Long
    ''' <summary>
    ''' Only the starting pen colour of DrawLine3; each record's segments set the pen to that
    ''' record's colour.
    ''' </summary>
    Private LineColor As Color
    Private LogAxis As Boolean
    Private xIncrement As Single
    Private DataTable(,) As Object

    ''' <summary>
    ''' Rebuilds the whole plot from scratch. Axes and series are reset before any point is added,
    ''' so calling it again replaces the previous plot.
    ''' </summary>
    Public Sub LogPlot()
        Dim Line() As DrawLineItem
        Dim LogLogMin As Boolean
        LogLogMin = True
        ' Any run-time error jumps to err, which restores the cursor and leaves without a message,
        ' so the chart may be left partly configured.
        On Error GoTo err

        Dim Spidermin As Single = minY
        Dim Spidermax As Single = maxY
        Dim SpiderminX As Single = 0
        Dim SpidermaxX As Single = 10

        Select Case SpiderType
            Case "Spider Plot-Linear"
                Points1.Chart.Axes.Bottom.Logarithmic = False
                Points1.Chart.Axes.Right.Logarithmic = False
                Points1.Chart.Axes.Left.Logarithmic = False
                Points1.Chart.Axes.Top.Logarithmic = False
                Points1.Chart.Axes.Left.LogarithmicBase = 10
                Points1.Chart.Axes.Right.LogarithmicBase = 10
            Case Else
                Points1.Chart.Axes.Bottom.Logarithmic = False
                ' Only the vertical axes become logarithmic; the bottom axis stays linear, because
                ' it holds the evenly spaced symbol positions.
                Points1.Chart.Axes.Right.Logarithmic = True
                Points1.Chart.Axes.Left.Logarithmic = True
                Points1.Chart.Axes.Top.Logarithmic = False
                Points1.Chart.Axes.Left.LogarithmicBase = 10
                Points1.Chart.Axes.Right.LogarithmicBase = 10
                ' Hidden and disabled for logarithmic plots; the linear case does not switch it
                ' back on.
                ToolStripMenuItem20.Enabled = False
                ToolStripMenuItem20.Visible = False
        End Select

        Points1.Chart.Axes.Bottom.Labels.OnAxis = True
        Points1.Chart.Axes.Left.Labels.OnAxis = True
        Points1.Chart.Axes.Right.Labels.OnAxis = True
        Points1.Chart.Axes.Top.Labels.OnAxis = True
        ' An increment of 0 lets the chart choose the label spacing itself.
        Points1.Chart.Axes.Bottom.Increment = 0.0#
        Points1.Chart.Axes.Left.Increment = 0.0#
        Points1.Chart.Axes.Right.Increment = 0.0#
        Points1.Chart.Axes.Top.Increment = 0.0#

        Points1.Chart.Axes.Bottom.MinorTicks.Visible = False
        Points1.Chart.Axes.Left.MinorTicks.Visible = True
        Points1.Chart.Axes.Right.MinorTicks.Visible = True
        Points1.Chart.Axes.Top.MinorTicks.Visible = False

        Points1.Chart.Axes.Bottom.MinorTickCount = 8
        Points1.Chart.Axes.Left.MinorTickCount = 8
        Points1.Chart.Axes.Right.MinorTickCount = 8
        Points1.Chart.Axes.Top.MinorTickCount = 8

        ' Text style makes the bottom axis show point labels, not numeric values.
        Points1.Chart.Axes.Bottom.Labels.Style = AxisLabelStyle.Text
        Points1.Chart.Axes.Left.Labels.Style = AxisLabelStyle.Auto
        Points1.Chart.Axes.Right.Labels.Style = AxisLabelStyle.Auto
        Points1.Chart.Axes.Top.Labels.Style = AxisLabelStyle.Auto

        ' When AutoPlot is set, all four axes take their range from the data. Otherwise minY and
        ' maxY fix the vertical range, and the bottom axis is fixed at 0 to 10 to match maxX.
        If AutoPlot = True Then
            ' LogLogMin is always True here, so this test passes whenever AutoPlot is True.
            If AutoPlot = LogLogMin Then
                Points1.Chart.Axes.Right.AutomaticMaximum = True
                Points1.Chart.Axes.Bottom.AutomaticMaximum = True
                Points1.Chart.Axes.Left.AutomaticMaximum = True
                Points1.Chart.Axes.Top.AutomaticMaximum = True
                Points1.Chart.Axes.Right.AutomaticMinimum = True
                Points1.Chart.Axes.Bottom.AutomaticMinimum = True
                Points1.Chart.Axes.Left.AutomaticMinimum = True
                Points1.Chart.Axes.Top.AutomaticMinimum = True
            End If
        Else
            Points1.Chart.Axes.Right.AutomaticMaximum = False
            Points1.Chart.Axes.Bottom.AutomaticMaximum = False
            Points1.Chart.Axes.Left.AutomaticMaximum = False
            Points1.Chart.Axes.Top.AutomaticMaximum = False
            Points1.Chart.Axes.Right.AutomaticMinimum = False
            Points1.Chart.Axes.Bottom.AutomaticMinimum = False
            Points1.Chart.Axes.Left.AutomaticMinimum = False
            Points1.Chart.Axes.Top.AutomaticMinimum = False

            Select Case SpiderType
                Case "LogLog"
                    ' Every listed case sets the same decade as Spidermin, but as an exact Double
                    ' literal. Case Else would widen the Single instead, so 0.1F would become
                    ' about 0.100000001490116.
                    Select Case Spidermin
                        Case 0.00001F
                            Points1.Chart.Axes.Left.Minimum = 0.00001
                            Points1.Chart.Axes.Right.Minimum = 0.00001
                        Case 0.0001F
                            Points1.Chart.Axes.Left.Minimum = 0.0001
                            Points1.Chart.Axes.Right.Minimum = 0.0001
                        Case 0.001F
                            Points1.Chart.Axes.Left.Minimum = 0.001
                            Points1.Chart.Axes.Right.Minimum = 0.001
                        Case 0.01F
                            Points1.Chart.Axes.Left.Minimum = 0.01
                            Points1.Chart.Axes.Right.Minimum = 0.01
                        Case 0.1F
                            Points1.Chart.Axes.Left.Minimum = 0.1
                            Points1.Chart.Axes.Right.Minimum = 0.1
                        Case 1
                            Points1.Chart.Axes.Left.Minimum = 1
                            Points1.Chart.Axes.Right.Minimum = 1
                        Case 10
                            Points1.Chart.Axes.Left.Minimum = 10
                            Points1.Chart.Axes.Right.Minimum = 10
                        Case 100
                            Points1.Chart.Axes.Left.Minimum = 100
                            Points1.Chart.Axes.Right.Minimum = 100
                        Case 1000
                            Points1.Chart.Axes.Left.Minimum = 1000
                            Points1.Chart.Axes.Right.Minimum = 1000
                        Case Else
                            Points1.Chart.Axes.Left.Minimum = Spidermin
                            Points1.Chart.Axes.Right.Minimum = Spidermin
                    End Select

                    ' SpiderminX is 0, so this always reaches Case Else and sets the bottom
                    ' minimum to 0.
                    Select Case SpiderminX
                        Case 0.00001F
                            Points1.Chart.Axes.Bottom.Minimum = 0.00001
                        Case 0.0001F
                            Points1.Chart.Axes.Bottom.Minimum = 0.0001
                        Case 0.001F
                            Points1.Chart.Axes.Bottom.Minimum = 0.001
                        Case 0.01F
                            Points1.Chart.Axes.Bottom.Minimum = 0.01
                        Case 0.1F
                            Points1.Chart.Axes.Bottom.Minimum = 0.1
                        Case 1
                            Points1.Chart.Axes.Bottom.Minimum = 1
                        Case 10
                            Points1.Chart.Axes.Bottom.Minimum = 10
                        Case 100
                            Points1.Chart.Axes.Bottom.Minimum = 100
                        Case 1000
                            Points1.Chart.Axes.Bottom.Minimum = 1000
                        Case Else
                            Points1.Chart.Axes.Bottom.Minimum = SpiderminX
                    End Select

                    Points1.Chart.Axes.Bottom.Maximum = SpidermaxX
                    Points1.Chart.Axes.Top.Maximum = SpidermaxX
                    Points1.Chart.Axes.Left.Maximum = Spidermax
                    Points1.Chart.Axes.Right.Maximum = Spidermax

                Case Else
                    Select Case Spidermin
                        Case 0.00001F
                            Points1.Chart.Axes.Left.Minimum = 0.00001
                            Points1.Chart.Axes.Right.Minimum = 0.00001
                        Case 0.0001F
                            Points1.Chart.Axes.Left.Minimum = 0.0001
                            Points1.Chart.Axes.Right.Minimum = 0.0001
                        Case 0.001F
                            Points1.Chart.Axes.Left.Minimum = 0.001
                            Points1.Chart.Axes.Right.Minimum = 0.001
                        Case 0.01F
                            Points1.Chart.Axes.Left.Minimum = 0.01
                            Points1.Chart.Axes.Right.Minimum = 0.01
                        Case 0.1F
                            Points1.Chart.Axes.Left.Minimum = 0.1
                            Points1.Chart.Axes.Right.Minimum = 0.1
                        Case 1
                            Points1.Chart.Axes.Left.Minimum = 1
                            Points1.Chart.Axes.Right.Minimum = 1
                        Case 10
                            Points1.Chart.Axes.Left.Minimum = 10
                            Points1.Chart.Axes.Right.Minimum = 10
                        Case 100
                            Points1.Chart.Axes.Left.Minimum = 100
                            Points1.Chart.Axes.Right.Minimum = 100
                        Case 1000
                            Points1.Chart.Axes.Left.Minimum = 1000
                            Points1.Chart.Axes.Right.Minimum = 1000
                        Case Else
                            Points1.Chart.Axes.Left.Minimum = Spidermin
                            Points1.Chart.Axes.Right.Minimum = Spidermin
                    End Select

                    Points1.Chart.Axes.Bottom.Maximum = SpidermaxX
                    Points1.Chart.Axes.Bottom.Minimum = SpiderminX
                    Points1.Chart.Axes.Left.Maximum = Spidermax
                    Points1.Chart.Axes.Right.Maximum = Spidermax

            End Select
        End If

        ' Zero offsets make each axis end exactly at its minimum and maximum, with no padding.
        Points1.Chart.Axes.Bottom.MaximumOffset = 0
        Points1.Chart.Axes.Bottom.MinimumOffset = 0
        Points1.Chart.Axes.Top.MaximumOffset = 0
        Points1.Chart.Axes.Top.MinimumOffset = 0
        Points1.Chart.Axes.Left.MaximumOffset = 0
        Points1.Chart.Axes.Left.MinimumOffset = 0
        Points1.Chart.Axes.Right.MaximumOffset = 0
        Points1.Chart.Axes.Right.MinimumOffset = 0
        Points1.Clear()
        ' Order None keeps points in the order they were added. Every record reuses the same x
        ' positions, so sorting by x would interleave the records.
        Points1.XValues.Order = ValueListOrder.None
        Points1.YValues.Order = ValueListOrder.None
        Points1.LinePen.Visible = True

        Dim j As Integer
        j = 0

        DrawLine3.Pen.Color = LineColor
        DrawLine3.Pen.Width = 1
        DrawLine3.Active = True
        DrawLine3.EnableSelect = False
        ' Emptied so that only segments built in this call remain on the tool.
        DrawLine3.Lines.Clear()
        Points1.TreatNulls = True
        Points1.TreatNaNAsNull = True

        Dim delta, beta
        ' Sets the shared maxX to 10, matching the bottom range used when AutoPlot is off.
        maxX = 10
        beta = 1
        delta = 1
        Dim slope2D As Single
        slope2D = 0
        Dim tmcount1 As Integer
        tmcount1 = 0
        For k As Integer = 1 To NumRecords
            ' Called once per record, before that record's values are read.
            ConvertSymbol(k)
            For j = 1 To NumSymbols
                ' Preserve keeps earlier entries, so the values left by the previous record stay
                ' in place until this record overwrites them.
                ReDim Preserve xp(NumSymbols)
                ReDim Preserve yp(NumSymbols)
                ' Points are spread evenly inside 0 to maxX and never touch either end. With maxX
                ' = 10 and NumSymbols = 9, the step is 1 and the points sit at x = 1 to 9.
                xp(j) = maxX / (NumSymbols + 1) * j
                yp(j) = arSpider(j, k)
                Dim mycol As Color
                mycol = SymbolColor1(k)
                ' Zero values are still added, so every record has NumSymbols points, but they are
                ' drawn transparent.
                If yp(j) = 0 Then mycol = System.Drawing.Color.Transparent
                Points1.Add(xp(j), yp(j), "", mycol)
                If yp(j) <> 0 Then
                    ' delta always ends as the index of the latest non-zero value in this record.
                    delta = j
                End If

                ' beta marks where a segment starts. On the first zero of a run it becomes the
                ' index before that run and is then held. A non-zero value closes the run, so the
                ' segment spans the gap. For y = 5, 0, 0, 7 at j = 1 to 4, beta holds 1 through j
                ' = 2 and 3, delta becomes 4, and one line joins x(1) to x(4).
                If yp(j) = 0 Then
                    If slope2D = 0 Then
                        slope2D = 1
                        beta = j - 1
                    End If
                Else
                    If slope2D = 0 Then
                        ' With no open gap this is simply the previous index, so neighbouring
                        ' non-zero points are joined. At j = 1 it is 0, and yp(0) is 0, so no
                        ' segment is made.
                        beta = j - 1
                    End If
                    slope2D = 0
                End If

                ' The bounds are strict, so a value exactly equal to minY or maxY gets no
                ' connecting segment, although its point is still plotted.
                If yp(beta) > minY And yp(beta) < maxY And yp(delta) > minY And yp(delta) < maxY Then
                    If yp(beta) <> 0 And yp(delta) <> 0 Then

                        tmcount1 = tmcount1 + 1
                        ' Line is indexed from 1 and grows by one for each segment; index 0 is
                        ' never filled.
                        ReDim Preserve Line(tmcount1)
                        Dim x1, x2, y1, y2 As Single
                        x1 = xp(beta)
                        y1 = yp(beta)
                        x2 = xp(delta)
                        y2 = yp(delta)

                        DrawLine3.Pen.Color = SymbolColor1(k)

                        Line(tmcount1) = New DrawLineItem(DrawLine3)
                        Line(tmcount1).StartPos = New PointDouble(x1, y1)
                        Line(tmcount1).EndPos = New PointDouble(x2, y2)
                        ' Turned off so the user cannot add lines with the mouse; only segments
                        ' built here appear.
                        DrawLine3.EnableDraw = False
                    End If
                End If
            Next j
            ' Reset for each record, so segments never join the last symbol of one record to the
            ' next record.
            beta = 1
            delta = 1
        Next k

        Dim nao As Integer = Points1.Count
        ' NumRecords is compared with False, which holds when it is 0. With no samples, one
        ' transparent point is added so the series is not empty while nothing shows.
        If NumRecords = False Then
            Points1.Add(33, 33, "", System.Drawing.Color.Transparent)
        End If
        Exit Sub

err:
        ' Restores the normal cursor on error. The normal exit path does not change the cursor.
        Cursor.Current = Cursors.Default
    End Sub

End Class
