' Draws a fixed set of straight boundary segments on the chart through the DrawLine2 tool, fills
' DataGridView2 with fourteen lettered classification fields, and can place a letter label inside
' each field. Two form-level flags control the work. gTASPlut1994 decides whether the segments are
' rebuilt, and gPointLocationsOn decides whether labels are placed; the grid is filled either way.
' Each label position starts as a plot coordinate, is turned into pixels, and is converted back
' through Points1's screen-to-value methods, so the stored plot position matches the whole pixel
' where the label sits. One On Error handler covers the whole routine, so a failure at any step
' skips every later step and leaves earlier work in place.
Imports System.Math

Imports Steema.TeeChart
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools

Partial Public Class XYGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When True, TASPlut1994 clears DrawLine2 and rebuilds its segments. When False, the drawing
    ''' block is skipped and the tool keeps whatever lines it already had, but the grid and labels
    ''' are still handled.
    ''' </summary>
    Private gTASPlut1994 As Boolean
    ''' <summary>
    ''' Pen colour for every boundary segment. It is copied into DrawLine2.Pen only when TASPlut1994
    ''' runs, so changing this field later does not recolour the lines until the routine runs again.
    ''' </summary>
    Private CurveColour As Color
    ''' <summary>
    ''' Gates the label block. When False, no label slot is written and ClassLabelCount is not
    ''' changed by this routine.
    ''' </summary>
    Private gPointLocationsOn As Boolean
    ''' <summary>
    ''' Set to 14 when labels are placed, which equals the highest slot index written in the label
    ''' arrays.
    ''' </summary>
    Private ClassLabelCount As Integer
    Private ClassLabelXPix(14), ClassLabelYPix(14) As Single
    ''' <summary>
    ''' Plot-coordinate positions of the same labels. They are recovered from the rounded pixel
    ''' positions, so they agree with where each label is drawn rather than with the literal
    ''' coordinates written in the label block.
    ''' </summary>
    Private ClassLabelX(14), ClassLabelY(14) As Single

    ''' <summary>
    ''' Rebuilds the classification overlay. It can be called repeatedly because the segment list is
    ''' cleared before segments are added. The label values it stores depend on Points1's axis
    ''' scaling at the moment of the call.
    ''' </summary>
    Sub TASPlut1994()

        'Annotate classificaiton field using DrawLine2 - line drawing tool.
        On Error GoTo NoAnnotate
        ' This flag gates only the segments. The grid fill below runs whether or not any line is
        ' drawn.
        If gTASPlut1994 Then
            ' All segments share this one-pixel pen, because every item below belongs to DrawLine2
            ' and none of them sets a pen of its own.
            DrawLine2.Pen.Color = CurveColour
            DrawLine2.Pen.Width = 1
            DrawLine2.Active = True
            ' With selection off, the user cannot pick a boundary segment with the mouse, so the
            ' segments cannot be dragged away from their fixed coordinates.
            DrawLine2.EnableSelect = False
            ' Clearing first stops repeated calls from stacking a second copy of every segment
            ' onto the chart.
            DrawLine2.Lines.Clear()
            Dim lFromX As Single
            Dim lFromY As Single
            Dim lToX As Single
            Dim lToY As Single

            'Line from (44.5,1.75)  to  (50.5,4.9)
            ''New Line1: Diorite & Gabbro (A) /Monzodiorite (B)
            ''Line1
            lFromX = 44.5
            lFromY = 1.75
            lToX = 50.5
            lToY = 4.9
            'Line segment 1
            Dim ls As Object
            ' Passing DrawLine2 to the constructor is what ties the item to the tool's Lines list.
            ' Nothing below adds it explicitly, so every segment depends on this argument.
            ls = New DrawLineItem(DrawLine2)
            ' The variable is declared As Object, so StartPos and EndPos are resolved at run time.
            ' A mistyped member name fails only when this line executes, and the On Error jump
            ' then skips all remaining work.
            ls.StartPos = New PointDouble(lFromX, lFromY)
            ls.EndPos = New PointDouble(lToX, lToY)
            ' EnableDraw belongs to the tool, not to the segment. Setting it False keeps the user
            ' from adding lines with the mouse, and each later repeat sets the same state again.
            DrawLine2.EnableDraw = False
            'Line from (45.5,4.0)  to  (44.5,1.75)
            ''Line2
            lFromX = 45.5
            lFromY = 4.0
            lToX = 44.5
            lToY = 1.75
            'Line segment 2
            Dim ls2 As Object
            ' Segments 1, 2 and 3 together close a triangle with corners at (44.5,1.75),
            ' (45.5,4.0) and (50.5,4.9). Moving one corner means editing both segments that use
            ' it.
            ls2 = New DrawLineItem(DrawLine2)
            ls2.StartPos = New PointDouble(lFromX, lFromY)
            ls2.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False

            'Line from (45.5,4.0)  to  (50.5,4.9)
            ''Line3
            lFromX = 45.5
            lFromY = 4.0
            lToX = 50.5
            lToY = 4.9
            'Line segment 3
            Dim ls3 As Object
            ls3 = New DrawLineItem(DrawLine2)
            ls3.StartPos = New PointDouble(lFromX, lFromY)
            ls3.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (56.0,7.0)  to  (52.0,6.5)
            ''Line4
            lFromX = 56.0
            lFromY = 7.0
            lToX = 52.0
            lToY = 6.5
            'Line segment 4
            Dim ls4 As Object
            ' Segments 5 and 4 chain from (45.5,4.0) through (52.0,6.5) to (56.0,7.0). Segment 4
            ' also starts the four-sided outline that segments 6, 7 and 8 finish.
            ls4 = New DrawLineItem(DrawLine2)
            ls4.StartPos = New PointDouble(lFromX, lFromY)
            ls4.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (45.5,4.0)  to  (52.0,6.5)
            ''Line5
            lFromX = 45.5
            lFromY = 4.0
            lToX = 52.0
            lToY = 6.5
            'Line segment 5
            Dim ls5 As Object
            ls5 = New DrawLineItem(DrawLine2)
            ls5.StartPos = New PointDouble(lFromX, lFromY)
            ls5.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (56.0,7.0)  to  (59.5,8.5)
            ''Line6
            lFromX = 56.0
            lFromY = 7.0
            lToX = 59.5
            lToY = 8.5
            'Line segment 6
            Dim ls6 As Object
            ls6 = New DrawLineItem(DrawLine2)
            ls6.StartPos = New PointDouble(lFromX, lFromY)
            ls6.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (56.0,8.0)  to  (52.0,6.5)
            ''Line7
            lFromX = 56.0
            lFromY = 8.0
            lToX = 52.0
            lToY = 6.5
            'Line segment 7
            Dim ls7 As Object
            ' Segments 4, 6, 7 and 8 enclose a quadrilateral with corners at (52.0,6.5),
            ' (56.0,7.0), (59.5,8.5) and (56.0,8.0).
            ls7 = New DrawLineItem(DrawLine2)
            ls7.StartPos = New PointDouble(lFromX, lFromY)
            ls7.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (56.0,8.0)  to  (59.5,8.5)
            ''Line8
            lFromX = 56.0
            lFromY = 8.0
            lToX = 59.5
            lToY = 8.5
            'Line segment 8
            Dim ls8 As Object
            ls8 = New DrawLineItem(DrawLine2)
            ls8.StartPos = New PointDouble(lFromX, lFromY)
            ls8.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (62.1,11.1)  to  (59.5,11.2)
            ''Line9
            lFromX = 62.1
            lFromY = 11.1
            lToX = 59.5
            lToY = 11.2
            'Line segment 9
            Dim ls9 As Object
            ' The corner (59.5,11.2) is shared by segments 9, 10 and 12, and (62.1,11.1) by
            ' segments 9, 11, 22 and 24. If a corner value changes, it must change in every
            ' segment that uses it, or the outlines stop meeting.
            ls9 = New DrawLineItem(DrawLine2)
            ls9.StartPos = New PointDouble(lFromX, lFromY)
            ls9.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (56.0,8.0)  to  (59.5,11.2)
            ''Line10
            lFromX = 56.0
            lFromY = 8.0
            lToX = 59.5
            lToY = 11.2
            'Line segment 10
            Dim ls10 As Object
            ls10 = New DrawLineItem(DrawLine2)
            ls10.StartPos = New PointDouble(lFromX, lFromY)
            ls10.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (62.1,11.1)  to  (63.0,12.75)
            ''Line11
            lFromX = 62.1
            lFromY = 11.1
            lToX = 63.0
            lToY = 12.75
            'Line segment 11
            Dim ls11 As Object
            ls11 = New DrawLineItem(DrawLine2)
            ls11.StartPos = New PointDouble(lFromX, lFromY)
            ls11.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (62.0,13.5)  to  (59.5,11.2)
            ''Line12
            lFromX = 62.0
            lFromY = 13.5
            lToX = 59.5
            lToY = 11.2
            'Line segment 12
            Dim ls12 As Object
            ls12 = New DrawLineItem(DrawLine2)
            ls12.StartPos = New PointDouble(lFromX, lFromY)
            ls12.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (44.5,1.75)  to  (57.4,4.75)
            ''Line13
            lFromX = 44.5
            lFromY = 1.75
            lToX = 57.4
            lToY = 4.75
            'Line segment 13
            Dim ls13 As Object
            ' Segment 13 runs from the lowest left corner, (44.5,1.75), to (57.4,4.75). Segments
            ' 26 and 27 also end at (57.4,4.75).
            ls13 = New DrawLineItem(DrawLine2)
            ls13.StartPos = New PointDouble(lFromX, lFromY)
            ls13.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (60.25,5.5)  to  (50.5,4.9)
            ''Line14
            lFromX = 60.25
            lFromY = 5.5
            lToX = 50.5
            lToY = 4.9
            'Line segment 14
            Dim ls14 As Object
            ' The corner (60.25,5.5) is shared by segments 14, 16, 26 and 29. Segment 14 runs back
            ' to (50.5,4.9), which is the corner of the first triangle.
            ls14 = New DrawLineItem(DrawLine2)
            ls14.StartPos = New PointDouble(lFromX, lFromY)
            ls14.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False

            'Line from (44.5,1.75)  to  (50.5,4.9)
            ''Line15
            lFromX = 44.5
            lFromY = 1.75
            lToX = 50.5
            lToY = 4.9
            'Line segment 15
            Dim ls15 As Object
            ls15 = New DrawLineItem(DrawLine2)
            ls15.StartPos = New PointDouble(lFromX, lFromY)
            ls15.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (60.25,5.5)  to  (64.0,7.5)
            ''Line16
            lFromX = 60.25
            lFromY = 5.5
            lToX = 64.0
            lToY = 7.5
            'Line segment 16
            Dim ls16 As Object
            ls16 = New DrawLineItem(DrawLine2)
            ls16.StartPos = New PointDouble(lFromX, lFromY)
            ls16.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False


            'Line from (56.0,7.0)  to  (50.5,4.9)
            ''Line17
            lFromX = 56.0
            lFromY = 7.0
            lToX = 50.5
            lToY = 4.9
            'Line segment 17
            Dim ls17 As Object
            ' The corner (56.0,7.0) is used by segments 4, 6, 17, 18 and 20. It is the busiest
            ' junction in this part of the overlay.
            ls17 = New DrawLineItem(DrawLine2)
            ls17.StartPos = New PointDouble(lFromX, lFromY)
            ls17.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (56.0,7.0)  to  (64.0,7.5)
            ''Line18
            lFromX = 56.0
            lFromY = 7.0
            lToX = 64.0
            lToY = 7.5
            'Line segment 18
            Dim ls18 As Object
            ' The corner (64.0,7.5) joins segments 16, 18, 28 and 32 (and 35).
            ls18 = New DrawLineItem(DrawLine2)
            ls18.StartPos = New PointDouble(lFromX, lFromY)
            ls18.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (67.0,9.5)  to  (59.5,8.5)
            ''Line19
            lFromX = 67.0
            lFromY = 9.5
            lToX = 59.5
            lToY = 8.5
            'Line segment 19
            Dim ls19 As Object
            ls19 = New DrawLineItem(DrawLine2)
            ls19.StartPos = New PointDouble(lFromX, lFromY)
            ls19.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (56.0,7.0)  to  (59.5,8.5)
            ''Line20
            lFromX = 56.0
            lFromY = 7.0
            lToX = 59.5
            lToY = 8.5
            'Line segment 20
            Dim ls20 As Object
            ls20 = New DrawLineItem(DrawLine2)
            ls20.StartPos = New PointDouble(lFromX, lFromY)
            ls20.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (67.0,9.5)  to  (68.0,10.4)
            ''Line21
            lFromX = 67.0
            lFromY = 9.5
            lToX = 68.0
            lToY = 10.4
            'Line segment 21
            Dim ls21 As Object
            ' Segments 21 and 23 step up from (67.0,9.5) through (68.0,10.4) to (69.0,11.1). Other
            ' segments branch off at each of these corners.
            ls21 = New DrawLineItem(DrawLine2)
            ls21.StartPos = New PointDouble(lFromX, lFromY)
            ls21.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (62.1,11.1)  to  (59.5,8.5)
            ''Line22
            lFromX = 62.1
            lFromY = 11.1
            lToX = 59.5
            lToY = 8.5
            'Line segment 22
            Dim ls22 As Object
            ls22 = New DrawLineItem(DrawLine2)
            ls22.StartPos = New PointDouble(lFromX, lFromY)
            ls22.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (68.0,10.4)  to  (69.0,11.1)
            ''Line23
            lFromX = 68.0
            lFromY = 10.4
            lToX = 69.0
            lToY = 11.1
            'Line segment 23
            Dim ls23 As Object
            ls23 = New DrawLineItem(DrawLine2)
            ls23.StartPos = New PointDouble(lFromX, lFromY)
            ls23.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (63.0,12.75)  to  (62.1,11.1)
            ''Line24
            lFromX = 63.0
            lFromY = 12.75
            lToX = 62.1
            lToY = 11.1
            'Line segment 24
            Dim ls24 As Object
            ls24 = New DrawLineItem(DrawLine2)
            ls24.StartPos = New PointDouble(lFromX, lFromY)
            ls24.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (80.0,3.7)  to  (64.0,5.4)
            ''Line25
            lFromX = 80.0
            lFromY = 3.7
            lToX = 64.0
            lToY = 5.4
            'Line segment 25
            Dim ls25 As Object
            ls25 = New DrawLineItem(DrawLine2)
            ls25.StartPos = New PointDouble(lFromX, lFromY)
            ls25.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (60.25,5.5)  to  (57.4,4.75)
            ''Line26
            lFromX = 60.25
            lFromY = 5.5
            lToX = 57.4
            lToY = 4.75
            'Line segment 26
            Dim ls26 As Object
            ls26 = New DrawLineItem(DrawLine2)
            ls26.StartPos = New PointDouble(lFromX, lFromY)
            ls26.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (80.0,2.67)  to  (57.4,4.75)
            ''Line27
            lFromX = 80.0
            lFromY = 2.67
            lToX = 57.4
            lToY = 4.75
            'Line segment 27
            Dim ls27 As Object
            ls27 = New DrawLineItem(DrawLine2)
            ls27.StartPos = New PointDouble(lFromX, lFromY)
            ls27.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (74.0,6.5)  to  (64.0,7.5)
            ''Line28
            lFromX = 74.0
            lFromY = 6.5
            lToX = 64.0
            lToY = 7.5
            'Line segment 28
            Dim ls28 As Object
            ls28 = New DrawLineItem(DrawLine2)
            ls28.StartPos = New PointDouble(lFromX, lFromY)
            ls28.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (60.25,5.5)  to  (64.0,5.4)
            ''Line29
            lFromX = 60.25
            lFromY = 5.5
            lToX = 64.0
            lToY = 5.4
            'Line segment 29
            Dim ls29 As Object
            ' Segment 29 links (60.25,5.5) to (64.0,5.4), which is also where segment 25 ends.
            ls29 = New DrawLineItem(DrawLine2)
            ls29.StartPos = New PointDouble(lFromX, lFromY)
            ls29.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (80.0,3.7)  to  (80.0,5.1)
            ''Line30
            lFromX = 80.0
            lFromY = 3.7
            lToX = 80.0
            lToY = 5.1
            'Line segment 30
            Dim ls30 As Object
            ' The start and end x are equal here, so this item draws a vertical piece at x = 80.0
            ' between y 3.7 and 5.1.
            ls30 = New DrawLineItem(DrawLine2)
            ls30.StartPos = New PointDouble(lFromX, lFromY)
            ls30.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (80.0,7.3)  to  (68.0,10.4)
            ''Line31
            lFromX = 80.0
            lFromY = 7.3
            lToX = 68.0
            lToY = 10.4
            'Line segment 31
            Dim ls31 As Object
            ' The corner (68.0,10.4) is shared by segments 21, 23, 31 and 38 (and 41). Segment 44
            ' also ends there.
            ls31 = New DrawLineItem(DrawLine2)
            ls31.StartPos = New PointDouble(lFromX, lFromY)
            ls31.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (67.0,9.5)  to  (64.0,7.5)
            ''Line32
            lFromX = 67.0
            lFromY = 9.5
            lToX = 64.0
            lToY = 7.5
            'Line segment 32
            Dim ls32 As Object
            ls32 = New DrawLineItem(DrawLine2)
            ls32.StartPos = New PointDouble(lFromX, lFromY)
            ls32.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (74.0,6.5)  to  (80.0,5.1)
            ''Line33
            lFromX = 74.0
            lFromY = 6.5
            lToX = 80.0
            lToY = 5.1
            'Line segment 33
            Dim ls33 As Object
            ls33 = New DrawLineItem(DrawLine2)
            ls33.StartPos = New PointDouble(lFromX, lFromY)
            ls33.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (80.0,7.3)  to  (80.0,7.9)
            ''Line34
            lFromX = 80.0
            lFromY = 7.3
            lToX = 80.0
            lToY = 7.9
            'Line segment 34
            Dim ls34 As Object
            ls34 = New DrawLineItem(DrawLine2)
            ls34.StartPos = New PointDouble(lFromX, lFromY)
            ls34.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (67.0,9.5)  to  (64.0,7.5)
            ''Line35
            lFromX = 67.0
            lFromY = 9.5
            lToX = 64.0
            lToY = 7.5
            'Line segment 35
            Dim ls35 As Object
            ls35 = New DrawLineItem(DrawLine2)
            ls35.StartPos = New PointDouble(lFromX, lFromY)
            ls35.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (74.0,6.5)  to  (80.0,5.1)
            ''Line36
            lFromX = 74.0
            lFromY = 6.5
            lToX = 80.0
            lToY = 5.1
            'Line segment 36
            Dim ls36 As Object
            ls36 = New DrawLineItem(DrawLine2)
            ls36.StartPos = New PointDouble(lFromX, lFromY)
            ls36.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (80.0,7.3)  to  (80.0,7.9)
            ''Line37
            lFromX = 80.0
            lFromY = 7.3
            lToX = 80.0
            lToY = 7.9
            'Line segment 37
            Dim ls37 As Object
            ls37 = New DrawLineItem(DrawLine2)
            ls37.StartPos = New PointDouble(lFromX, lFromY)
            ls37.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (69.0,11.1)  to  (68.0,10.4)
            ''Line38
            lFromX = 69.0
            lFromY = 11.1
            lToX = 68.0
            lToY = 10.4
            'Line segment 38
            Dim ls38 As Object
            ls38 = New DrawLineItem(DrawLine2)
            ls38.StartPos = New PointDouble(lFromX, lFromY)
            ls38.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (63.0,12.75)  to  (69.0,11.1)
            ''Line39
            lFromX = 63.0
            lFromY = 12.75
            lToX = 69.0
            lToY = 11.1
            'Line segment 39
            Dim ls39 As Object
            ' The corner (69.0,11.1) joins segments 23, 38, 39 and 42. Segment 39 links it back to
            ' (63.0,12.75).
            ls39 = New DrawLineItem(DrawLine2)
            ls39.StartPos = New PointDouble(lFromX, lFromY)
            ls39.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (63.0,12.75)  to  (62.0,13.5)
            ''Line40
            lFromX = 63.0
            lFromY = 12.75
            lToX = 62.0
            lToY = 13.5
            'Line segment 40
            Dim ls40 As Object
            ls40 = New DrawLineItem(DrawLine2)
            ls40.StartPos = New PointDouble(lFromX, lFromY)
            ls40.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (69.0,11.1)  to  (68.0,10.4)
            ''Line41
            lFromX = 69.0
            lFromY = 11.1
            lToX = 68.0
            lToY = 10.4
            'Line segment 41
            Dim ls41 As Object
            ls41 = New DrawLineItem(DrawLine2)
            ls41.StartPos = New PointDouble(lFromX, lFromY)
            ls41.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (80.0,7.9)  to  (69.0,11.1)
            ''Line42
            lFromX = 80.0
            lFromY = 7.9
            lToX = 69.0
            lToY = 11.1
            'Line segment 42
            Dim ls42 As Object
            ls42 = New DrawLineItem(DrawLine2)
            ls42.StartPos = New PointDouble(lFromX, lFromY)
            ls42.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (80.0,7.9)  to  (80.0,2.67)
            ''Line43
            lFromX = 80.0
            lFromY = 7.9
            lToX = 80.0
            lToY = 2.67
            'Line segment 43
            Dim ls43 As Object
            ' Segment 43 covers x = 80.0 from y 7.9 down to 2.67, which spans every x = 80.0
            ' corner listed above.
            ls43 = New DrawLineItem(DrawLine2)
            ls43.StartPos = New PointDouble(lFromX, lFromY)
            ls43.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False
            'Line from (62.11,11.1)  to  (68.0,10.4)
            ''Line44
            lFromX = 62.11
            lFromY = 11.1
            lToX = 68.0
            lToY = 10.4
            'Line segment 44
            Dim ls44 As Object
            ' This is the last segment. After it, DrawLine2 holds every item created in this
            ' block, drawn with the pen set at the start.
            ls44 = New DrawLineItem(DrawLine2)
            ls44.StartPos = New PointDouble(lFromX, lFromY)
            ls44.EndPos = New PointDouble(lToX, lToY)
            DrawLine2.EnableDraw = False

        End If ' gTASPlut1994 

        ' The grid gets 45 rows and 3 columns, but only rows 0 to 13 and columns 0 and 1 are
        ' written below. This section runs unless an error has already jumped to NoAnnotate.
        DataGridView2.RowCount = 45
        DataGridView2.ColumnCount = 3
        'Fill DataGridView2 with the letter and name of each classification field
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(0)
        ' Column 0 holds the same letter strings that are passed to InitClassLabel below, so each
        ' letter on the plot can be matched to its row here.
        DataGridView2.CurrentCell.Value = "A."
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(1)
        DataGridView2.CurrentCell.Value = "Diorite, Gabbro"
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(0)
        DataGridView2.CurrentCell.Value = "B."
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(1)
        DataGridView2.CurrentCell.Value = "Monzodiorite"
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(0)
        DataGridView2.CurrentCell.Value = "C."
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(1)
        ' Grid rows follow letter order, from A in row 0 to N in row 13. The label slots do not: C
        ' sits in row 2 but in label slot 4, so row r does not in general match slot r + 1.
        DataGridView2.CurrentCell.Value = "Monzonite"
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(0)
        DataGridView2.CurrentCell.Value = "D."
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(1)
        DataGridView2.CurrentCell.Value = "Syenite"
        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(0)
        DataGridView2.CurrentCell.Value = "E."
        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(1)
        DataGridView2.CurrentCell.Value = "Alkali Feldspar Syenite"
        DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(0)
        DataGridView2.CurrentCell.Value = "F."
        DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(1)
        DataGridView2.CurrentCell.Value = "Quartz Diorite"
        DataGridView2.CurrentCell = DataGridView2.Rows(6).Cells(0)
        DataGridView2.CurrentCell.Value = "G."
        DataGridView2.CurrentCell = DataGridView2.Rows(6).Cells(1)
        DataGridView2.CurrentCell.Value = "Quartz Monzodiorite"
        DataGridView2.CurrentCell = DataGridView2.Rows(7).Cells(0)
        DataGridView2.CurrentCell.Value = "H."
        DataGridView2.CurrentCell = DataGridView2.Rows(7).Cells(1)
        DataGridView2.CurrentCell.Value = "Quartz Monzonite"
        DataGridView2.CurrentCell = DataGridView2.Rows(8).Cells(0)
        DataGridView2.CurrentCell.Value = "I."
        DataGridView2.CurrentCell = DataGridView2.Rows(8).Cells(1)
        DataGridView2.CurrentCell.Value = "Quartz Syenite"
        DataGridView2.CurrentCell = DataGridView2.Rows(9).Cells(0)
        DataGridView2.CurrentCell.Value = "J."
        DataGridView2.CurrentCell = DataGridView2.Rows(9).Cells(1)
        DataGridView2.CurrentCell.Value = "Alkali Felds. Qtz. Syenite"
        ' Rows 10 to 13 hold K to N. A new field would go in row 14 or later; those rows already
        ' exist because RowCount is 45.
        DataGridView2.CurrentCell = DataGridView2.Rows(10).Cells(0)
        DataGridView2.CurrentCell.Value = "K."
        DataGridView2.CurrentCell = DataGridView2.Rows(10).Cells(1)
        DataGridView2.CurrentCell.Value = "Tonalite"
        DataGridView2.CurrentCell = DataGridView2.Rows(11).Cells(0)
        DataGridView2.CurrentCell.Value = "L."
        DataGridView2.CurrentCell = DataGridView2.Rows(11).Cells(1)
        DataGridView2.CurrentCell.Value = "Granodiorite"
        DataGridView2.CurrentCell = DataGridView2.Rows(12).Cells(0)
        DataGridView2.CurrentCell.Value = "M."
        DataGridView2.CurrentCell = DataGridView2.Rows(12).Cells(1)
        DataGridView2.CurrentCell.Value = "Granite"
        DataGridView2.CurrentCell = DataGridView2.Rows(13).Cells(0)
        DataGridView2.CurrentCell.Value = "N."
        DataGridView2.CurrentCell = DataGridView2.Rows(13).Cells(1)
        DataGridView2.CurrentCell.Value = "Alkali Feldspar Granite"


        ' Label placement does not depend on gTASPlut1994, so letters can appear even when no
        ' boundaries have been drawn.
        If gPointLocationsOn Then
            ' The value is 14 because slots 1 to 14 are each filled exactly once below, one for
            ' each grid row.
            ClassLabelCount = 14
            Dim lx As Single
            Dim ly As Single
            Dim lLabel As String
            'A. Diorite, Gabbro 
            lx = 46.0
            ly = 4.0
            'Convert to pix and back to plot coords for screen precision
            ConvXtoPix2(lx, ly, lx)
            ConvYtoPix2(lx, ly, ly)
            ' The pixel positions are stored as Single, but both the round trip and InitClassLabel
            ' round them with CInt, so any fractional part plays no further role in this routine.
            ClassLabelXPix(1) = lx
            ClassLabelYPix(1) = ly
            ' CInt rounds to the nearest integer and sends halves to the even neighbour. For
            ' example, a pixel value of 312.6 becomes 313, while 312.5 becomes 312. XScreenToValue
            ' then returns the axis value at that whole pixel, and ClassLabelX keeps that value
            ' instead of 46.0.
            ClassLabelX(1) = CSng(Points1.XScreenToValue(CInt(ClassLabelXPix(1))))
            ClassLabelY(1) = CSng(Points1.YScreenToValue(CInt(ClassLabelYPix(1))))
            lLabel = "A."
            ' InitClassLabel receives the slot index, the rounded pixel position and the letter.
            ' The slot number must match the index used for the four array writes just above.
            Call InitClassLabel(1, CInt(lx), CInt(ly), lLabel)
            'B. Monzodiorite 
            lx = 50.7
            ly = 6.0
            'Convert to pix and back to plot coords for screen precision
            ConvXtoPix2(lx, ly, lx)
            ConvYtoPix2(lx, ly, ly)
            ClassLabelXPix(2) = lx
            ClassLabelYPix(2) = ly
            ClassLabelX(2) = CSng(Points1.XScreenToValue(CInt(ClassLabelXPix(2))))
            ClassLabelY(2) = CSng(Points1.YScreenToValue(CInt(ClassLabelYPix(2))))
            lLabel = "B."
            ' B keeps letter order, taking slot 2, right after A in slot 1.
            Call InitClassLabel(2, CInt(lx), CInt(ly), lLabel)
            'C. Monzonite 
            lx = 55.5
            ly = 7.7
            'Convert to pix and back to plot coords for screen precision
            ConvXtoPix2(lx, ly, lx)
            ConvYtoPix2(lx, ly, ly)
            ClassLabelXPix(4) = lx
            ClassLabelYPix(4) = ly
            ClassLabelX(4) = CSng(Points1.XScreenToValue(CInt(ClassLabelXPix(4))))
            ClassLabelY(4) = CSng(Points1.YScreenToValue(CInt(ClassLabelYPix(4))))
            lLabel = "C."
            ' C goes to slot 4, not 3. Slot 3 is filled by G further down, so slot numbers follow
            ' neither letter order nor the order of these blocks.
            Call InitClassLabel(4, CInt(lx), CInt(ly), lLabel)
            'D. Syenite 
            lx = 59.0
            ly = 10.0
            'Convert to pix and back to plot coords for screen precision
            ConvXtoPix2(lx, ly, lx)
            ConvYtoPix2(lx, ly, ly)
            ClassLabelXPix(8) = lx
            ClassLabelYPix(8) = ly
            ClassLabelX(8) = CSng(Points1.XScreenToValue(CInt(ClassLabelXPix(8))))
            ClassLabelY(8) = CSng(Points1.YScreenToValue(CInt(ClassLabelYPix(8))))
            lLabel = "D."
            ' D takes slot 8 and E takes slot 9, so the two slots are consecutive even though C
            ' and F sit in between in letter order.
            Call InitClassLabel(8, CInt(lx), CInt(ly), lLabel)
            'E. Alkali Feldspar Syenite 
            lx = 61.0
            ly = 12.0
            'Convert to pix and back to plot coords for screen precision
            ConvXtoPix2(lx, ly, lx)
            ConvYtoPix2(lx, ly, ly)
            ClassLabelXPix(9) = lx
            ClassLabelYPix(9) = ly
            ClassLabelX(9) = CSng(Points1.XScreenToValue(CInt(ClassLabelXPix(9))))
            ClassLabelY(9) = CSng(Points1.YScreenToValue(CInt(ClassLabelYPix(9))))
            lLabel = "E."
            Call InitClassLabel(9, CInt(lx), CInt(ly), lLabel)
            'F. Quartz Diorite 
            lx = 52.0
            ly = 4.8
            'Convert to pix and back to plot coords for screen precision
            ConvXtoPix2(lx, ly, lx)
            ConvYtoPix2(lx, ly, ly)
            ClassLabelXPix(5) = lx
            ClassLabelYPix(5) = ly
            ClassLabelX(5) = CSng(Points1.XScreenToValue(CInt(ClassLabelXPix(5))))
            ClassLabelY(5) = CSng(Points1.YScreenToValue(CInt(ClassLabelYPix(5))))
            lLabel = "F."
            ' F fills slot 5, between C in slot 4 and K in slot 6.
            Call InitClassLabel(5, CInt(lx), CInt(ly), lLabel)
            'G. Quartz Monzodiorite 
            lx = 55.0
            ly = 6.5
            'Convert to pix and back to plot coords for screen precision
            ConvXtoPix2(lx, ly, lx)
            ConvYtoPix2(lx, ly, ly)
            ClassLabelXPix(3) = lx
            ClassLabelYPix(3) = ly
            ClassLabelX(3) = CSng(Points1.XScreenToValue(CInt(ClassLabelXPix(3))))
            ClassLabelY(3) = CSng(Points1.YScreenToValue(CInt(ClassLabelYPix(3))))
            lLabel = "G."
            ' G fills slot 3, which leaves slots 1 to 3 holding A, B and G.
            Call InitClassLabel(3, CInt(lx), CInt(ly), lLabel)
            'H. Quartz Monzonite 
            lx = 59.5
            ly = 8.3
            'Convert to pix and back to plot coords for screen precision
            ConvXtoPix2(lx, ly, lx)
            ConvYtoPix2(lx, ly, ly)
            ClassLabelXPix(7) = lx
            ClassLabelYPix(7) = ly
            ClassLabelX(7) = CSng(Points1.XScreenToValue(CInt(ClassLabelXPix(7))))
            ClassLabelY(7) = CSng(Points1.YScreenToValue(CInt(ClassLabelYPix(7))))
            lLabel = "H."
            ' H takes slot 7, just after K in slot 6 and before D in slot 8.
            Call InitClassLabel(7, CInt(lx), CInt(ly), lLabel)
            'I. Quartz Syenite 
            lx = 62.5
            ly = 10.5
            'Convert to pix and back to plot coords for screen precision
            ConvXtoPix2(lx, ly, lx)
            ConvYtoPix2(lx, ly, ly)
            ClassLabelXPix(10) = lx
            ClassLabelYPix(10) = ly
            ClassLabelX(10) = CSng(Points1.XScreenToValue(CInt(ClassLabelXPix(10))))
            ClassLabelY(10) = CSng(Points1.YScreenToValue(CInt(ClassLabelYPix(10))))
            lLabel = "I."
            Call InitClassLabel(10, CInt(lx), CInt(ly), lLabel)
            'J. Alkali Felds. Qtz. Syenite 
            lx = 63.0
            ly = 12.0
            'Convert to pix and back to plot coords for screen precision
            ConvXtoPix2(lx, ly, lx)
            ConvYtoPix2(lx, ly, ly)
            ClassLabelXPix(11) = lx
            ClassLabelYPix(11) = ly
            ClassLabelX(11) = CSng(Points1.XScreenToValue(CInt(ClassLabelXPix(11))))
            ClassLabelY(11) = CSng(Points1.YScreenToValue(CInt(ClassLabelYPix(11))))
            lLabel = "J."
            Call InitClassLabel(11, CInt(lx), CInt(ly), lLabel)
            'K. Tonalite 
            lx = 60.0
            ly = 5.3
            'Convert to pix and back to plot coords for screen precision
            ConvXtoPix2(lx, ly, lx)
            ConvYtoPix2(lx, ly, ly)
            ClassLabelXPix(6) = lx
            ClassLabelYPix(6) = ly
            ClassLabelX(6) = CSng(Points1.XScreenToValue(CInt(ClassLabelXPix(6))))
            ClassLabelY(6) = CSng(Points1.YScreenToValue(CInt(ClassLabelYPix(6))))
            lLabel = "K."
            ' K fills slot 6, which completes the run of slots 1 to 9 before the ordered tail.
            Call InitClassLabel(6, CInt(lx), CInt(ly), lLabel)
            'L. Granodiorite 
            lx = 65.0
            ly = 7.0
            'Convert to pix and back to plot coords for screen precision
            ConvXtoPix2(lx, ly, lx)
            ConvYtoPix2(lx, ly, ly)
            ClassLabelXPix(12) = lx
            ClassLabelYPix(12) = ly
            ClassLabelX(12) = CSng(Points1.XScreenToValue(CInt(ClassLabelXPix(12))))
            ClassLabelY(12) = CSng(Points1.YScreenToValue(CInt(ClassLabelYPix(12))))
            lLabel = "L."
            Call InitClassLabel(12, CInt(lx), CInt(ly), lLabel)
            'M. Granite 
            lx = 67.5
            ly = 9.0
            'Convert to pix and back to plot coords for screen precision
            ConvXtoPix2(lx, ly, lx)
            ConvYtoPix2(lx, ly, ly)
            ClassLabelXPix(13) = lx
            ClassLabelYPix(13) = ly
            ClassLabelX(13) = CSng(Points1.XScreenToValue(CInt(ClassLabelXPix(13))))
            ClassLabelY(13) = CSng(Points1.YScreenToValue(CInt(ClassLabelYPix(13))))
            lLabel = "M."
            ' M takes slot 13, the second-highest slot index.
            Call InitClassLabel(13, CInt(lx), CInt(ly), lLabel)
            'N. Alkali Feldspar Granite 
            lx = 69.0
            ly = 10.8
            'Convert to pix and back to plot coords for screen precision
            ConvXtoPix2(lx, ly, lx)
            ConvYtoPix2(lx, ly, ly)
            ClassLabelXPix(14) = lx
            ClassLabelYPix(14) = ly
            ClassLabelX(14) = CSng(Points1.XScreenToValue(CInt(ClassLabelXPix(14))))
            ClassLabelY(14) = CSng(Points1.YScreenToValue(CInt(ClassLabelYPix(14))))
            lLabel = "N."
            ' N takes slot 14. That is the highest index the arrays allow and equals
            ' ClassLabelCount, so a fifteenth label would need wider arrays and a new count.
            Call InitClassLabel(14, CInt(lx), CInt(ly), lLabel)
        End If 'gPointLocationsOn

' Both normal completion and every trapped error end here. The routine returns without reporting
' the error, and the On Error handler ends with the Sub.
NoAnnotate:

    End Sub

End Class
