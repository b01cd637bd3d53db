' Fits a least-squares polynomial to the graph's points and draws it as line segments. It also
' keeps the chart and its rectangle overlays placed when the window is resized, finds which
' overlay lies under a pixel position, and handles menu items for zoom, point markers, smoothing
' and axis label formats. CurveFit1 first calls SortPoints so that ᣄ runs in ascending order, with
' the other per-point arrays reordered alongside, before copying the points into SX1 and SY1 for
' LSQFIT2. ResizePlots1 sizes and centers TChart1, then converts the chart-value anchors in ᙧᙂ and
' ᙨᙂ to pixel positions for the ᝑᙂ boxes. CheckObject1 tests a pixel position against those same
' ᝑᙂ boxes and anchors.
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools
Partial Public Class LineGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ᡚ, ᡦ, ᡱ, ᢂ and ᢄ hold one entry per point, in step with ᣄ and ᣅ, and SortPoints swaps all of
    ''' them together so a given index always refers to the same point.
    ''' </summary>
    Private ᡚ() As Single
    Private ᡦ() As Color
    ''' <summary>
    ''' Number of points used by SortPoints and CurveFit1; the point arrays must have at least this
    ''' many entries, starting at index 0.
    ''' </summary>
    Private ᡫ As Long
    Private ᡱ() As Single
    Private ᢂ() As String
    Private ᢄ() As String
    Private ᢉ As Integer
    Private ᢠ() As Boolean
    Private ᢦ As Boolean
    Private ᢧ As Boolean
    Private ᢨ As Integer
    ''' <summary>
    ''' X and Y values of the points: SortPoints orders the points by ᣄ, and CurveFit1 fits ᣅ
    ''' against ᣄ.
    ''' </summary>
    Private ᣄ() As Double
    Private ᣅ() As Double
    Private ᣠ As Single
    Private ᣡ As Single
    Private ᣣ As Color
    Private ᤂ As Boolean
    Private ᥙ As Single
    Private ᥞ As Single

    ''' <summary>
    ''' Anchors for the sb boxes, indexed 1 to ᙟᙂ: in a normal window ᙝᙂ and ᙞᙂ are used directly as
    ''' pixel offsets, while a maximized window converts ᙠᙂ and ᙡᙂ from chart values.
    ''' </summary>
    Private ᙝᙂ() As Single
    Private ᙞᙂ() As Single
    Private ᙟᙂ As Integer
    Private ᙠᙂ() As Single
    Private ᙡᙂ() As Single
    Private ᙢᙂ As Boolean
    ''' <summary>
    ''' Chart-value anchors (X in ᙧᙂ, Y in ᙨᙂ) for the ᝑᙂ boxes, indexed 1 to ᢉ and read by both
    ''' ResizePlots1 and CheckObject1.
    ''' </summary>
    Private ᙧᙂ() As Single
    Private ᙨᙂ() As Single
    Private ᙩᙂ As Boolean
    Private rx As Single
    Private ᙯᙂ As Single
    Private ᙰᙂ As Boolean
    Private ry As Boolean
    Private ᝂᙂ As String
    Private ᝃᙂ As Boolean

    ''' <summary>
    ''' Index 0 of the three tool arrays is unused; the loops start at 1.
    ''' </summary>
    Private ᝑᙂ() As RectangleTool
    Private sb() As RectangleTool
    Private sc() As RectangleTool

    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem


    ''' <summary>
    ''' Least-squares fit of degree MDEG: sorts the points, copies them into SX1/SY1, gets the
    ''' coefficients from LSQFIT2, replaces SY1 with the fitted Y values and draws the curve with
    ''' DrawLine6. Any runtime error jumps to DiaErr1 and is reported in a message box.
    ''' </summary>
    Sub CurveFit1()
        On Error GoTo DiaErr1
        ' The loop below uses indices 1 to MDEG+2, so COEF is sized to MDEG+2 and index 0 is left
        ' unused.
        ReDim COEF(MDEG + 2) ' Reset the array for the number specified by the user of coefficients 
        Dim GZ, JZ, N As Integer
        Dim FR() As DrawLineItem

        N = MDEG + 2 ' add 1 to the specifed value to equal number of coefficients
        For GZ = 1 To N
            COEF(GZ) = 0 ' zero out the COEF array
        Next GZ
        ' Sized to ᡫ, which gives indices 0 to ᡫ; only indices 0 to ᡫ-1 are filled.
        ReDim SX1(ᡫ)
        ReDim SY1(ᡫ)
        Npts = ᡫ
        ᤂ = True

        ' Sorting must come before the copy, because segments are drawn between neighbouring
        ' indices and need X values in ascending order.
        SortPoints()

        ' now set the values to be passed to SX1 and SY1
        For GZ = 0 To ᡫ - 1
            SX1(GZ) = ᣄ(GZ)
            SY1(GZ) = ᣅ(GZ)
        Next GZ

        ' After this call, COEF(1) is the constant term and COEF(k+1) multiplies x^k, as the
        ' evaluation loop below assumes.
        LSQFIT2(ᡫ, SX1, SY1, MDEG, SDEV, COEF)

        ' need to calculate the values of the polynomial here 
        For GZ = 0 To ᡫ - 1
            ' Horner-free evaluation of the fitted polynomial at each X. Example: MDEG=2,
            ' COEF(1)=1, COEF(2)=2, COEF(3)=0.5, x=2 gives 1+4+2=7. An MDEG outside 1 to 4 leaves
            ' SY1 holding the raw Y values.
            If MDEG = 1 Then SY1(GZ) = COEF(1) + (COEF(2) * ᣄ(GZ))
            If MDEG = 2 Then SY1(GZ) = COEF(1) + (COEF(2) * ᣄ(GZ)) + (COEF(3) * ᣄ(GZ) ^ 2)
            If MDEG = 3 Then SY1(GZ) = COEF(1) + (COEF(2) * ᣄ(GZ)) + (COEF(3) * ᣄ(GZ) ^ 2) + (COEF(4) * ᣄ(GZ) ^ 3)
            If MDEG = 4 Then SY1(GZ) = COEF(1) + (COEF(2) * ᣄ(GZ)) + (COEF(3) * ᣄ(GZ) ^ 2) + (COEF(4) * ᣄ(GZ) ^ 3) + (COEF(5) * ᣄ(GZ) ^ 4)
        Next GZ


        ' set up the drawline tool to curve fit the line
        JZ = 0
        ' Old segments are cleared so that repeated fits do not pile up curves.
        With DrawLine6
            .Pen.Color = ᣣ
            .Pen.Width = 1
            .Active = True
            .EnableSelect = False
            .Lines.Clear()
        End With
        ' Segment GZ joins point GZ+1 to point GZ, so a set of N points yields at most N-1
        ' segments.
        For GZ = 0 To ᡫ - 2
            ' A segment is added only when its right endpoint lies beyond ᥙ in X and its fitted
            ' value exceeds ᥞ in Y. Segments that fail either test are skipped, which can leave
            ' gaps in the curve.
            If (ᣄ(GZ + 1) > ᥙ And SY1(GZ + 1) > ᥞ) Then
                JZ = JZ + 1
                ' FR grows by one for each segment kept; index 0 stays empty.
                ReDim Preserve FR(JZ)
                With DrawLine6
                    Dim x1, x2, y1, y2 As Single
                    x1 = ᣄ(GZ + 1)
                    y1 = SY1(GZ + 1)
                    x2 = ᣄ(GZ)
                    y2 = SY1(GZ)

                    FR(JZ) = New DrawLineItem(DrawLine6)
                    FR(JZ).StartPos = New PointDouble(x1, y1)
                    FR(JZ).EndPos = New PointDouble(x2, y2)
                End With
                ' Set inside the loop, so it only takes effect when at least one segment passed
                ' the test above.
                DrawLine6.EnableDraw = False
            End If
        Next GZ
        Exit Sub
' Restores the default cursor and shows the error text, kept in ᝂᙂ, to the user; no fit state is
' rolled back.
DiaErr1:
        'sets the error code 
        Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ᝂᙂ = Err.Description
        ' display the error

        MsgBox(ᝂᙂ, MsgBoxStyle.Exclamation, "Curve Fitting Error")
    End Sub

    ''' <summary>
    ''' Bubble sort ascending on ᣄ, swapping every parallel array at the same indices. Each pass
    ''' walks from the end down to N and carries the smallest remaining value to index N-1. Example
    ''' with ᣄ={3,1,2}: pass 1 gives {1,3,2} and pass 2 gives {1,2,3}.
    ''' </summary>
    Private Sub SortPoints()
        Dim N, JZ As Integer
        Dim A As Double
        Dim B As String
        Dim C As Color
        Dim D As Boolean

        ' With ᡫ of 0 or 1 the loop body never runs and the arrays are unchanged.
        For N = 1 To ᡫ - 1
            For JZ = ᡫ - 1 To N Step -1
                If (ᣄ(JZ - 1) > ᣄ(JZ)) Then
                    ' reorder array if value < value -1
                    A = ᣄ(JZ - 1)
                    ᣄ(JZ - 1) = ᣄ(JZ)
                    ᣄ(JZ) = A

                    ' reorder array if value < value -1
                    A = ᡚ(JZ - 1)
                    ᡚ(JZ - 1) = ᡚ(JZ)
                    ᡚ(JZ) = A

                    B = ᢂ(JZ - 1)
                    ᢂ(JZ - 1) = ᢂ(JZ)
                    ᢂ(JZ) = B

                    C = ᡦ(JZ - 1)
                    ᡦ(JZ - 1) = ᡦ(JZ)
                    ᡦ(JZ) = C

                    A = ᡱ(JZ - 1)
                    ᡱ(JZ - 1) = ᡱ(JZ)
                    ᡱ(JZ) = A

                    A = ᣅ(JZ - 1)
                    ᣅ(JZ - 1) = ᣅ(JZ)
                    ᣅ(JZ) = A

                    B = ᢄ(JZ - 1)
                    ᢄ(JZ - 1) = ᢄ(JZ)
                    ᢄ(JZ) = B
                    ' Records that this pass swapped something; a pass without a swap means the
                    ' data is already ordered.
                    D = True
                End If
            Next
            ' speed up sort
            If (D) = 0 Then
                ' Forcing N to ᡫ makes Next step past ᡫ-1, which ends the sort early once a pass
                ' makes no swap.
                N = ᡫ
            Else
                ' Cleared so the next pass can detect its own swaps.
                D = 0
            End If
        Next
    End Sub

    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only records that DrawLine1 was selected; ᢦ is read elsewhere.
    ''' </summary>
    Private Sub DrawLine1_Select(tool As DrawLine) Handles DrawLine1.[Select]
        ᢦ = True
    End Sub

    Private Sub DrawLine4_Select(tool As DrawLine) Handles DrawLine4.[Select]
    End Sub

    Private Sub Line1_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Line1.Click
        ᝃᙂ = False
    End Sub

    ''' <summary>
    ''' Sets ᝃᙂ before ValLab so that the value label code sees a point click; Line1_Click clears
    ''' the flag again.
    ''' </summary>
    Private Sub Line1_ClickPointer(sender As CustomPoint, valueIndex As Integer, x As Integer, y As Integer) Handles Line1.ClickPointer
        ᝃᙂ = True
        ValLab(valueIndex, x, y)
    End Sub

    Private Sub Line1_GetPointerStyle(sender As CustomPoint, e As GetPointerStyleEventArgs) Handles Line1.GetPointerStyle
    End Sub

    Private Sub Line1_GetSeriesMark(series As Series, e As GetSeriesMarkEventArgs) Handles Line1.GetSeriesMark
    End Sub

    Private Sub Line2_GetPointerStyle(sender As CustomPoint, e As GetPointerStyleEventArgs) Handles Line2.GetPointerStyle
    End Sub

    Private Sub Line2_GetSeriesMark(series As Series, e As GetSeriesMarkEventArgs) Handles Line2.GetSeriesMark
    End Sub

    ''' <summary>
    ''' No Handles clause, so this runs only where it is wired up or called. Cancel1 = -1 is the
    ''' dialog's cancel signal; it is reset to 0 so a later call is not seen as cancelled.
    ''' </summary>
    Private Sub ResizeChart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        On Error GoTo erridentifier
        ResizePlot2.ShowDialog()        'determine if the user resized the window we need to know this so that we can resize the chart
        If Cancel1 = -1 Then
            Cancel1 = 0
            Exit Sub ' What to do if the user hits the cancel button
        End If

        ResizePlots1()        'resize chart to current size

' Errors and normal completion both end here, so a failure in the dialog or the resize is silently
' ignored.
erridentifier:

    End Sub

    ''' <summary>
    ''' Places TChart1 below the tool and menu strips and repositions the overlays. Only the Normal
    ''' and Maximized window states do any work; a minimized window falls through to the final Exit
    ''' Sub.
    ''' </summary>
    Sub ResizePlots1()
        On Error GoTo LineGraph_ResizeError
        ' The size Options > Chart Size... chose (GetPapsize5, AutosizeGraph).
        ᙰᙂ = AutosizeGraph : ᙯᙂ = Rrx
        If Me.WindowState = FormWindowState.Normal Then
            ' Window state resizing code goes here.        'what to do if the window isn't a max size
            Dim lX, lY As Integer
            Dim vx, x As Single
            Dim up As Drawing.Point
            ' Docking must be turned off, or the explicit size and location set below would be
            ' overridden.
            Me.TChart1.Dock = DockStyle.None
            If ᙰᙂ Then
                Me.TChart1.Height = Me.ClientSize.Height - Me.ToolStrip1.Height - Me.MenuStrip1.Height
                Me.TChart1.Width = Me.Width
            Else
                Me.TChart1.Height = ᙯᙂ
                Me.TChart1.Width = rx

            End If

            ' Centers the chart horizontally. Example: form width 1000 and chart width 800 give X
            ' = 100.
            up.X = (Me.Width / 2) - (Me.TChart1.Width / 2) ' center the control 
            up.Y = Me.ToolStrip1.Height + Me.MenuStrip1.Height
            Me.TChart1.Location = up

            'Resize the summary percentage box in the middle
            If ᙢᙂ Then
                sc(1).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                ' vx is the midpoint of the bottom axis and x is the top of the left axis, so
                ' sc(1) is centered at the top middle of the plot and sits just above that point.
                vx = (Me.TChart1.Chart.Axes.Bottom.Maximum - Me.TChart1.Chart.Axes.Bottom.Minimum) / 2 + Me.TChart1.Chart.Axes.Bottom.Minimum
                x = Me.TChart1.Chart.Axes.Left.Maximum
                ConvXtoPix2(vx, x, ᣠ)
                ConvYtoPix2(vx, x, ᣡ)
                sc(1).Left = (ᣠ - (sc(1).Bounds.Width / 2))
                sc(1).Top = ᣡ - sc(1).Bounds.Height

                ' now set the arrows
                For MN = 1 To ᢉ
                    Me.TChart1.Draw() ' need to do this here to correctly define new location
                    ᝑᙂ(MN).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    ' The arrow box starts at the anchor's X pixel and is vertically centered on
                    ' its Y pixel.
                    x = ᙨᙂ(MN) : vx = ᙧᙂ(MN)
                    ConvXtoPix2(vx, x, lX)
                    ᝑᙂ(MN).Left = lX
                    ConvYtoPix2(vx, x, lY)
                    ᝑᙂ(MN).Top = lY - ᝑᙂ(MN).Height / 2
                Next MN
                ' now set the circles
                For MN = 1 To ᙟᙂ
                    sb(MN).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    ' In a normal window the circle positions are raw pixel values from ᙝᙂ and ᙞᙂ,
                    ' not converted from chart values.
                    sb(MN).Left = ᙝᙂ(MN) - (sb(1).Bounds.Width / 4)
                    sb(MN).Top = ᙞᙂ(MN)
                Next MN

            End If
            Exit Sub
        End If
        ' Same sizing as the Normal branch; only the circle placement differs.
        If Me.WindowState = FormWindowState.Maximized Then
            Dim lX, lY As Integer
            Dim vx, x As Single
            Dim up As Drawing.Point
            ' Window state resizing code goes here.
            Me.TChart1.Dock = DockStyle.None
            If ᙰᙂ Then
                Me.TChart1.Height = Me.ClientSize.Height - Me.ToolStrip1.Height - Me.MenuStrip1.Height
                Me.TChart1.Width = Me.Width
            Else
                Me.TChart1.Height = ᙯᙂ
                Me.TChart1.Width = rx
            End If

            up.X = (Me.Width / 2) - (Me.TChart1.Width / 2) ' center the control 
            up.Y = Me.ToolStrip1.Height + Me.MenuStrip1.Height
            Me.TChart1.Location = up
            If ᙢᙂ Then
                sc(1).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                vx = (Me.TChart1.Chart.Axes.Bottom.Maximum - Me.TChart1.Chart.Axes.Bottom.Minimum) / 2 + Me.TChart1.Chart.Axes.Bottom.Minimum
                x = Me.TChart1.Chart.Axes.Left.Maximum
                ConvXtoPix2(vx, x, ᣠ)
                ConvYtoPix2(vx, x, ᣡ)
                sc(1).Left = (ᣠ - (sc(1).Bounds.Width / 2))
                sc(1).Top = ᣡ - sc(1).Bounds.Height

                ' now set the arrows
                For MN = 1 To ᢉ
                    Me.TChart1.Draw() ' need to do this here to correctly define new location
                    ᝑᙂ(MN).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    x = ᙨᙂ(MN) : vx = ᙧᙂ(MN)
                    ConvXtoPix2(vx, x, lX)
                    ᝑᙂ(MN).Left = lX
                    ConvYtoPix2(vx, x, lY)
                    ᝑᙂ(MN).Top = lY - ᝑᙂ(MN).Height / 2
                Next MN

                ' now set the circles
                For MN = 1 To ᙟᙂ
                    ' Repainting before each conversion refreshes the axis scales, so the
                    ' value-to-pixel results reflect the new chart size. The cost grows with ᙟᙂ.
                    Me.TChart1.Draw() ' need to do this here to correctly define new location
                    sb(MN).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    ' The X pixel is converted before x is reassigned, so ConvXtoPix2 still sees
                    ' the previous x value.
                    vx = ᙠᙂ(MN)
                    ConvXtoPix2(vx, x, lX)
                    sb(MN).Left = lX - (sb(MN).Bounds.Width / 4)
                    x = ᙡᙂ(MN)
                    ConvYtoPix2(vx, x, lY)
                    ' Places the circle a quarter of its height below the converted Y pixel.
                    sb(MN).Top = lY + (sb(MN).Height * 0.25)
                Next MN
            End If
            Exit Sub
        End If

        Exit Sub
LineGraph_ResizeError:
        Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Hit test at pixel (XPix, YPix). All ᝑᙂ boxes are first reset to transparent with no border.
    ''' Then the first enabled box (ᢠ True) whose rectangle contains the point gets a black border
    ''' and an opaque fill, and its index goes into ᢨ, with ᢧ set True.
    ''' </summary>
    Sub CheckObject1(ByVal XPix As Object, ByVal YPix As Object)
        On Error GoTo SeriesLog11234_Error
        Dim CheckWid, VerHeight As Single
        Dim MM As Integer

        For MM = 1 To ᢉ
            ᝑᙂ(MM).Shape.Pen.Visible = True
            ᝑᙂ(MM).Shape.Pen.Color = System.Drawing.Color.Black
            ᝑᙂ(MM).Shape.Pen.Visible = False
            ᝑᙂ(MM).Shape.Transparent = True
            ᢧ = False
        Next MM
        For MM = 1 To ᢉ
            CheckWid = ᝑᙂ(MM).Width
            VerHeight = ᝑᙂ(MM).Height
            ' The rectangle starts at the anchor's pixel position and extends Width to the right
            ' and Height downward. Example: an anchor at X pixel 100 with width 40 matches XPix
            ' from 100 to 140. AndAlso binds looser than And, so the whole position test is
            ' skipped when ᢠ(MM) is False.
            If ᢠ(MM) = True AndAlso XPix >= Line1.CalcXPosValue(ᙧᙂ(MM)) And XPix <= Line1.CalcXPosValue(ᙧᙂ(MM)) + CheckWid And YPix >= Line1.CalcYPosValue(ᙨᙂ(MM)) And YPix <= Line1.CalcYPosValue(ᙨᙂ(MM)) + VerHeight Then
                ᢨ = MM
                ᢧ = True
                ᢨ = MM
                ᝑᙂ(MM).Shape.Pen.Visible = True
                ᝑᙂ(MM).Shape.Pen.Color = System.Drawing.Color.Black
                ᝑᙂ(MM).Shape.Pen.Visible = True
                ᝑᙂ(MM).Shape.Transparent = False
                ' Stops at the first match, so only one box is ever highlighted. When nothing
                ' matches, ᢧ ends False and ᢨ keeps its earlier value.
                Exit For
            Else
                ᢧ = False
            End If
        Next MM
SeriesLog11234_Error:
    End Sub

    ''' <summary>
    ''' Toggles the check mark and keeps ᙩᙂ equal to it.
    ''' </summary>
    Private Sub ToolStripMenuItem10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem10.Click
        If ToolStripMenuItem10.Checked Then
            ToolStripMenuItem10.Checked = False
            ᙩᙂ = False
        Else
            ToolStripMenuItem10.Checked = True
            ᙩᙂ = True
        End If
    End Sub

    Private Sub TrueToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrueToolStripMenuItem.Click
        ' Turn the TZoomTool ON
        TChart1.Zoom.Direction = Steema.TeeChart.ZoomDirections.Both
        ' Both-direction zoom is enabled with partial repaints while dragging; the False item only
        ' turns the direction off.
        TChart1.Zoom.FullRepaint = False
    End Sub

    Private Sub FalseToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FalseToolStripMenuItem.Click
        TChart1.Zoom.Direction = Steema.TeeChart.ZoomDirections.None
    End Sub

    ''' <summary>
    ''' ry records whether point markers are shown on the three series.
    ''' </summary>
    Private Sub TrueToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrueToolStripMenuItem1.Click
        Line1.Pointer.Visible = True
        Line2.Pointer.Visible = True
        Line3.Pointer.Visible = True
        ry = True
    End Sub

    Private Sub FalseToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FalseToolStripMenuItem1.Click
        Line1.Pointer.Visible = False
        Line2.Pointer.Visible = False
        Line3.Pointer.Visible = False
        ry = False
    End Sub

    Private Sub ToolStripMenuItem17_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem17.Click
        ' ValueFormat1 keeps the chosen format for code elsewhere; it is applied to all four axes
        ' through each series' chart. "0" rounds labels to whole numbers.
        ValueFormat1 = "0"
        Line1.Chart.Axes.Left.Labels.ValueFormat = ValueFormat1
        Line1.Chart.Axes.Right.Labels.ValueFormat = ValueFormat1
        Line1.Chart.Axes.Bottom.Labels.ValueFormat = ValueFormat1
        Line1.Chart.Axes.Top.Labels.ValueFormat = ValueFormat1
        Line2.Chart.Axes.Left.Labels.ValueFormat = ValueFormat1
        Line2.Chart.Axes.Right.Labels.ValueFormat = ValueFormat1
        Line2.Chart.Axes.Bottom.Labels.ValueFormat = ValueFormat1
        Line2.Chart.Axes.Top.Labels.ValueFormat = ValueFormat1
        Line3.Chart.Axes.Left.Labels.ValueFormat = ValueFormat1
        Line3.Chart.Axes.Right.Labels.ValueFormat = ValueFormat1
        Line3.Chart.Axes.Bottom.Labels.ValueFormat = ValueFormat1
        Line3.Chart.Axes.Top.Labels.ValueFormat = ValueFormat1
    End Sub

    Private Sub E0ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles E0ToolStripMenuItem.Click
        ' Scientific notation with one decimal digit in the mantissa.
        ValueFormat1 = "#.0E+0"
        Line1.Chart.Axes.Left.Labels.ValueFormat = ValueFormat1
        Line1.Chart.Axes.Right.Labels.ValueFormat = ValueFormat1
        Line1.Chart.Axes.Bottom.Labels.ValueFormat = ValueFormat1
        Line1.Chart.Axes.Top.Labels.ValueFormat = ValueFormat1
        Line2.Chart.Axes.Left.Labels.ValueFormat = ValueFormat1
        Line2.Chart.Axes.Right.Labels.ValueFormat = ValueFormat1
        Line2.Chart.Axes.Bottom.Labels.ValueFormat = ValueFormat1
        Line2.Chart.Axes.Top.Labels.ValueFormat = ValueFormat1
        Line3.Chart.Axes.Left.Labels.ValueFormat = ValueFormat1
        Line3.Chart.Axes.Right.Labels.ValueFormat = ValueFormat1
        Line3.Chart.Axes.Bottom.Labels.ValueFormat = ValueFormat1
        Line3.Chart.Axes.Top.Labels.ValueFormat = ValueFormat1
    End Sub

    Private Sub ToolStripMenuItem19_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem19.Click
        ' Thousands separators and two decimals; under a culture that uses commas for grouping,
        ' 1234.5 shows as 1,234.50.
        ValueFormat1 = "#,##0.00"
        Line1.Chart.Axes.Left.Labels.ValueFormat = ValueFormat1
        Line1.Chart.Axes.Right.Labels.ValueFormat = ValueFormat1
        Line1.Chart.Axes.Bottom.Labels.ValueFormat = ValueFormat1
        Line1.Chart.Axes.Top.Labels.ValueFormat = ValueFormat1
        Line2.Chart.Axes.Left.Labels.ValueFormat = ValueFormat1
        Line2.Chart.Axes.Right.Labels.ValueFormat = ValueFormat1
        Line2.Chart.Axes.Bottom.Labels.ValueFormat = ValueFormat1
        Line2.Chart.Axes.Top.Labels.ValueFormat = ValueFormat1
        Line3.Chart.Axes.Left.Labels.ValueFormat = ValueFormat1
        Line3.Chart.Axes.Right.Labels.ValueFormat = ValueFormat1
        Line3.Chart.Axes.Bottom.Labels.ValueFormat = ValueFormat1
        Line3.Chart.Axes.Top.Labels.ValueFormat = ValueFormat1
    End Sub

    Private Sub ToolStripMenuItem18_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem18.Click
        ' One decimal place.
        ValueFormat1 = "0.0"
        Line1.Chart.Axes.Left.Labels.ValueFormat = ValueFormat1
        Line1.Chart.Axes.Right.Labels.ValueFormat = ValueFormat1
        Line1.Chart.Axes.Bottom.Labels.ValueFormat = ValueFormat1
        Line1.Chart.Axes.Top.Labels.ValueFormat = ValueFormat1
        Line2.Chart.Axes.Left.Labels.ValueFormat = ValueFormat1
        Line2.Chart.Axes.Right.Labels.ValueFormat = ValueFormat1
        Line2.Chart.Axes.Bottom.Labels.ValueFormat = ValueFormat1
        Line2.Chart.Axes.Top.Labels.ValueFormat = ValueFormat1
        Line3.Chart.Axes.Left.Labels.ValueFormat = ValueFormat1
        Line3.Chart.Axes.Right.Labels.ValueFormat = ValueFormat1
        Line3.Chart.Axes.Bottom.Labels.ValueFormat = ValueFormat1
        Line3.Chart.Axes.Top.Labels.ValueFormat = ValueFormat1
    End Sub

    Private Sub TrueToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrueToolStripMenuItem2.Click
        ' Smoothing is switched together for all three series so they stay drawn the same way.
        Me.Line1.Smoothed = True
        Me.Line2.Smoothed = True
        Me.Line3.Smoothed = True
    End Sub

    Private Sub FalseToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FalseToolStripMenuItem2.Click
        Me.Line1.Smoothed = False
        Me.Line2.Smoothed = False
        Me.Line3.Smoothed = False
    End Sub
End Class
