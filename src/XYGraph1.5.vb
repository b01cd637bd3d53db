' Draws two fixed discrimination diagrams on the form's chart and fills a legend grid for each.
' Each public routine works in three stages. If DiagramExists is set, it clears the DrawLine2 tool
' and adds one straight segment per boundary, in axis units. It then writes number-and-name pairs
' into DataGridView2. If DiagramOn is set, it places one field label per class through
' ConvXtoPix2, ConvYtoPix2 and InitClassLabel, keeping each label's position as pixels in
' aXat/aYat and as axis values in aXatValue/aYatValue, with aCount saying how many slots are
' filled. Both routines overwrite the same tool, grid and arrays, so whichever ran last decides
' what they hold.
Imports System.IO.Ports
Imports System.Drawing.Color
Imports System.Math
Imports System.Drawing.Printing
Imports System.Drawing
Imports LogicNP.CryptoLicensing
Imports Steema.TeeChart
Imports DrawLineItem = Steema.TeeChart.Tools.DrawLineItem
Imports PointDouble = Steema.TeeChart.Drawing.PointDouble

Partial Public Class XYGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pen colour for every boundary segment, read at the start of each diagram routine.
    ''' </summary>
    Dim DiagramColor As Color
    ''' <summary>
    ''' DiagramOn gates label placement and DiagramExists gates boundary drawing; the legend grid is
    ''' filled regardless of either.
    ''' </summary>
    Dim DiagramOn As Boolean
    Dim DiagramExists As Boolean
    ''' <summary>
    ''' Label anchors in pixels. Both routines start at index 1 and never touch slot 0; 20 is the
    ''' highest index the arrays allow.
    ''' </summary>
    Dim aXat(20) As Single
    Dim aYat(20) As Single

    ''' <summary>
    ''' Number of label slots filled by the last routine: 4 after PearceCann, 6 after Batchelor.
    ''' Slots above that count keep whatever they held before.
    ''' </summary>
    Dim aCount As Integer
    ''' <summary>
    ''' The same anchors converted back to axis values through Points1, so each label has a
    ''' data-space position beside its pixel one.
    ''' </summary>
    Dim aXatValue(20) As Single
    Dim aYatValue(20) As Single

    '****************************************************************************************************
    Public Sub PearceCann()
        'Draw the discrimination field boundaries and label the fields
        On Error GoTo ErrHandler

        ' Any runtime error below jumps to ErrHandler and leaves quietly, so a failure part way
        ' leaves the segments, grid text or labels written so far in place.
        If DiagramExists = True Then
            DrawLine2.Pen.Color = DiagramColor
            DrawLine2.Pen.Width = 1
            DrawLine2.Active = True
            DrawLine2.EnableSelect = False
            ' Clearing first means a repeat call, or a switch from the other diagram, replaces the
            ' segments instead of adding to them.
            DrawLine2.Lines.Clear()

            ' ZX, ZY hold a segment's start and YX, YY its end, in axis units. Following them, the
            ' segments chain (12,1700), (18,4600), (52,8500), (78,6400), (39,3100), then
            ' (31,4100), (42,6000), (84,10400), (131,13000), (167,10900), (135,7100), (192,6600),
            ' (190,3400), (113,2400) and (65,2400), and back to (12,1700). That closes one
            ' polygon, although the segments are added out of order.
            Dim ZX As Single = 12
            Dim ZY As Single = 1700
            Dim YX As Single = 18
            Dim YY As Single = 4600
            'a to b
            Dim DrawLineItem1 As Object = New DrawLineItem(DrawLine2)
            DrawLineItem1.StartPos = New PointDouble(ZX, ZY)
            DrawLineItem1.EndPos = New PointDouble(YX, YY)
            '***************           
            DrawLine2.EnableDraw = False
            ZX = 18
            ZY = 4600
            YX = 52
            YY = 8500
            'b to d
            Dim DrawLineItem2 As Object = New DrawLineItem(DrawLine2)
            DrawLineItem2.StartPos = New PointDouble(ZX, ZY)
            DrawLineItem2.EndPos = New PointDouble(YX, YY)
            '*****************
            DrawLine2.EnableDraw = False
            ZX = 52
            ZY = 8500
            YX = 78
            YY = 6400
            'd to c
            Dim DrawLineItem3 As Object = New DrawLineItem(DrawLine2)
            DrawLineItem3.StartPos = New PointDouble(ZX, ZY)
            DrawLineItem3.EndPos = New PointDouble(YX, YY)
            '*************
            DrawLine2.EnableDraw = False
            ZX = 78
            ZY = 6400
            YX = 39
            YY = 3100
            'c to a
            Dim DrawLineItem4 As Object = New DrawLineItem(DrawLine2)
            DrawLineItem4.StartPos = New PointDouble(ZX, ZY)
            DrawLineItem4.EndPos = New PointDouble(YX, YY)
            '****************            
            DrawLine2.EnableDraw = False
            ' The pen belongs to the DrawLine2 tool, so this solid style applies to all its
            ' segments, not only to the ones added after this line.
            DrawLine2.Pen.Style = Drawing2D.DashStyle.Solid
            ' A branch from (78,6400) through (89,7400) and (113,7400) that meets the polygon at
            ' (135,7100), the same point the later q to h segment reaches.
            ZX = 78
            ZY = 6400
            YX = 89
            YY = 7400
            'c to e
            Dim DrawLineItem10 As Object = New DrawLineItem(DrawLine2)
            DrawLineItem10.StartPos = New PointDouble(ZX, ZY)
            DrawLineItem10.EndPos = New PointDouble(YX, YY)
            '***********************
            DrawLine2.EnableDraw = False
            ZX = 89
            ZY = 7400
            YX = 113
            YY = 7400
            'e to g
            Dim DrawLineItem11 As Object = New DrawLineItem(DrawLine2)
            DrawLineItem11.StartPos = New PointDouble(ZX, ZY)
            DrawLineItem11.EndPos = New PointDouble(YX, YY)
            '*********************************
            DrawLine2.EnableDraw = False
            ZX = 113
            ZY = 7400
            YX = 135
            YY = 7100
            'g to h
            Dim DrawLineItem12 As Object = New DrawLineItem(DrawLine2)
            DrawLineItem12.StartPos = New PointDouble(ZX, ZY)
            DrawLineItem12.EndPos = New PointDouble(YX, YY)
            '************************************
            DrawLine2.EnableDraw = False
            ZX = 39
            ZY = 3100
            YX = 31
            YY = 4100
            'a to f
            Dim DrawLineItem26 As Object = New DrawLineItem(DrawLine2)
            DrawLineItem26.StartPos = New PointDouble(ZX, ZY)
            DrawLineItem26.EndPos = New PointDouble(YX, YY)
            '*************************************
            DrawLine2.EnableDraw = False
            ' This segment and the one at (52.5,14) to (48,16) use y values of 11.7 to 16, against
            ' thousands for the boundary, so on the same axes they sit right by the x axis.
            ZX = 57.6
            ZY = 11.7
            YX = 65
            YY = 16
            'Pearce 1996 Weak Enriched
            Dim DrawLineItem27 As Object = New DrawLineItem(DrawLine2)
            DrawLineItem27.StartPos = New PointDouble(ZX, ZY)
            DrawLineItem27.EndPos = New PointDouble(YX, YY)
            '*******************************   
            DrawLine2.EnableDraw = False
            ZX = 31
            ZY = 4100
            YX = 42
            YY = 6000
            'f to Z
            Dim DrawLineItem32 As Object = New DrawLineItem(DrawLine2)
            DrawLineItem32.StartPos = New PointDouble(ZX, ZY)
            DrawLineItem32.EndPos = New PointDouble(YX, YY)
            '************************************
            DrawLine2.EnableDraw = False
            ZX = 42
            ZY = 6000
            YX = 84
            YY = 10400
            'Z to n
            Dim DrawLineItem33 As Object = New DrawLineItem(DrawLine2)
            DrawLineItem33.StartPos = New PointDouble(ZX, ZY)
            DrawLineItem33.EndPos = New PointDouble(YX, YY)
            '***********************************
            DrawLine2.EnableDraw = False
            ZX = 84
            ZY = 10400
            YX = 131
            YY = 13000
            'n to p
            Dim DrawLineItem34 As Object = New DrawLineItem(DrawLine2)
            DrawLineItem34.StartPos = New PointDouble(ZX, ZY)
            DrawLineItem34.EndPos = New PointDouble(YX, YY)
            '**************************************
            DrawLine2.EnableDraw = False
            ZX = 131
            ZY = 13000
            YX = 167
            YY = 10900
            'p to q
            Dim DrawLineItem35 As Object = New DrawLineItem(DrawLine2)
            DrawLineItem35.StartPos = New PointDouble(ZX, ZY)
            DrawLineItem35.EndPos = New PointDouble(YX, YY)
            '*************************************
            DrawLine2.EnableDraw = False
            ZX = 52.5
            ZY = 14
            YX = 48
            YY = 16
            'Pearce 1996 Weak Depleted
            Dim DrawLineItem40 As Object = New DrawLineItem(DrawLine2)
            DrawLineItem40.StartPos = New PointDouble(ZX, ZY)
            DrawLineItem40.EndPos = New PointDouble(YX, YY)
            '                ******************************************
            DrawLine2.EnableDraw = False
            ZX = 167
            ZY = 10900
            YX = 135
            YY = 7100
            'q to h
            Dim DrawLineItem42 As Object = New DrawLineItem(DrawLine2)
            DrawLineItem42.StartPos = New PointDouble(ZX, ZY)
            DrawLineItem42.EndPos = New PointDouble(YX, YY)
            '****************************************
            DrawLine2.EnableDraw = False
            ZX = 135
            ZY = 7100
            YX = 192
            YY = 6600
            'h to r
            Dim DrawLineItem43 As Object = New DrawLineItem(DrawLine2)
            DrawLineItem43.StartPos = New PointDouble(ZX, ZY)
            DrawLineItem43.EndPos = New PointDouble(YX, YY)
            '***************************************
            DrawLine2.EnableDraw = False
            ZX = 192
            ZY = 6600
            YX = 190
            YY = 3400
            'r to s
            Dim DrawLineItem44 As Object = New DrawLineItem(DrawLine2)
            DrawLineItem44.StartPos = New PointDouble(ZX, ZY)
            DrawLineItem44.EndPos = New PointDouble(YX, YY)
            '*******************************************
            DrawLine2.EnableDraw = False
            ZX = 190
            ZY = 3400
            YX = 113
            YY = 2400
            's to t
            Dim DrawLineItem45 As Object = New DrawLineItem(DrawLine2)
            DrawLineItem45.StartPos = New PointDouble(ZX, ZY)
            DrawLineItem45.EndPos = New PointDouble(YX, YY)
            '*****************************************
            DrawLine2.EnableDraw = False
            ZX = 113
            ZY = 2400
            YX = 65
            YY = 2400
            't to u
            Dim DrawLineItem46 As Object = New DrawLineItem(DrawLine2)
            DrawLineItem46.StartPos = New PointDouble(ZX, ZY)
            DrawLineItem46.EndPos = New PointDouble(YX, YY)
            '*****************************************
            DrawLine2.EnableDraw = False
            ZX = 65
            ZY = 2400
            YX = 12
            YY = 1700
            'u to a
            Dim DrawLineItem47 As Object = New DrawLineItem(DrawLine2)
            DrawLineItem47.StartPos = New PointDouble(ZX, ZY)
            DrawLineItem47.EndPos = New PointDouble(YX, YY)
            '**********************************
            DrawLine2.EnableDraw = False
            ' A vertical segment at x = 65, from the polygon vertex (65,2400) up to y = 5300,
            ' inside the polygon.
            ZX = 65
            ZY = 2400
            YX = 65
            YY = 5300
            'u to d
            Dim DrawLineItem48 As Object = New DrawLineItem(DrawLine2)
            DrawLineItem48.StartPos = New PointDouble(ZX, ZY)
            DrawLineItem48.EndPos = New PointDouble(YX, YY)
            DrawLine2.EnableDraw = False
        End If
        ' Only four of the 45 rows and the first two of the three columns get text here; any other
        ' cells keep whatever they held before.
        DataGridView2.RowCount = 45
        DataGridView2.ColumnCount = 3

        ' Each value is written by moving CurrentCell first, so the grid's selection steps through
        ' the cells and ends on the last one written.
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(0)
        DataGridView2.CurrentCell.Value = "A."
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(1)
        DataGridView2.CurrentCell.Value = "IAT, Island Arc Basalt"
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(0)
        DataGridView2.CurrentCell.Value = "B."
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(1)
        DataGridView2.CurrentCell.Value = "MORB, CAB, IAT"
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(0)
        DataGridView2.CurrentCell.Value = "C."
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(1)
        DataGridView2.CurrentCell.Value = "CAB, Calc Alkaline Basalt"
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(0)
        DataGridView2.CurrentCell.Value = "D."
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(1)
        DataGridView2.CurrentCell.Value = "MORB, Mid Ocean Ridge Basalt"
        '                ************************************************************************************
        If DiagramOn = True Then
            ' Four labels fill slots 1 to 4, matching the four grid rows above.
            aCount = 4

            'A.
            Dim iX As Single = 23.75
            Dim iY As Single = 3042
            ' Each label starts as an axis point. The values stored next are treated as pixels,
            ' since Points1 converts them back with XScreenToValue and YScreenToValue.
            ' InitClassLabel then gets the slot number, the position and the text, which matches
            ' the grid's first column.
            ConvXtoPix2(iX, iY, iX)
            ConvYtoPix2(iX, iY, iY)
            aXat(1) = iX
            aYat(1) = iY
            aXatValue(1) = Points1.XScreenToValue(aXat(1))
            aYatValue(1) = Points1.YScreenToValue(aYat(1))
            InitClassLabel(1, iX, iY, "A.")
            'B.
            iX = 58.74
            iY = 6658
            ConvXtoPix2(iX, iY, iX)
            ConvYtoPix2(iX, iY, iY)
            aXat(2) = iX
            aYat(2) = iY
            aXatValue(2) = Points1.XScreenToValue(aXat(2))
            aYatValue(2) = Points1.YScreenToValue(aYat(2))
            InitClassLabel(2, iX, iY, "B.")
            'C.
            iX = 100
            iY = 4950
            ConvXtoPix2(iX, iY, iX)
            ConvYtoPix2(iX, iY, iY)
            aXat(3) = iX
            aYat(3) = iY
            aXatValue(3) = Points1.XScreenToValue(aXat(3))
            aYatValue(3) = Points1.YScreenToValue(aYat(3))
            InitClassLabel(3, iX, iY, "C.")
            'D.
            iX = 115
            iY = 9714
            ConvXtoPix2(iX, iY, iX)
            ConvYtoPix2(iX, iY, iY)
            aXat(4) = iX
            aYat(4) = iY
            aXatValue(4) = Points1.XScreenToValue(aXat(4))
            aYatValue(4) = Points1.YScreenToValue(aYat(4))
            InitClassLabel(4, iX, iY, "D.")
        End If
' Reached both after normal completion and after an error, so either way the routine simply
' returns.
ErrHandler:
        Exit Sub
    End Sub
    '************************************************************************************************************
    Public Sub Batchelor()
        'Batchelor, R. A. and P. A. Bowden, 1985.
        '"Petrogenetic Interpretation of Granitoid Rock Series Using Multication Parameters."
        'Chemical Geology, v. 48, pp. 43 to 55.
        If DiagramExists = True Then
            ' Unlike PearceCann, this routine has no error handler, so a runtime error here
            ' reaches the caller.
            DrawLine2.Pen.Color = DiagramColor
            DrawLine2.Pen.Width = 1
            DrawLine2.Active = True
            DrawLine2.EnableSelect = False
            DrawLine2.Lines.Clear()

            Dim ZX As Single = 525
            Dim ZY As Single
            Dim YX As Single = 3000
            Dim YY As Single
            ZY = 500
            YY = 270
            'LINE 1
            Dim DrawLineItem51 As Object = New DrawLineItem(DrawLine2)
            DrawLineItem51.StartPos = New PointDouble(ZX, ZY)
            DrawLineItem51.EndPos = New PointDouble(YX, YY)
            '*************
            DrawLine2.EnableDraw = False
            ZX = 3000
            ZY = 270
            YX = 2000
            YY = 2000
            'LINE 2
            Dim DrawLineItem54 As Object = New DrawLineItem(DrawLine2)
            DrawLineItem54.StartPos = New PointDouble(ZX, ZY)
            DrawLineItem54.EndPos = New PointDouble(YX, YY)
            '*********************************************
            DrawLine2.EnableDraw = False
            ZX = 1370
            ZY = 1370
            YX = 2250
            YY = 580
            'LINE 3
            Dim DrawLineItem60 As Object = New DrawLineItem(DrawLine2)
            DrawLineItem60.StartPos = New PointDouble(ZX, ZY)
            DrawLineItem60.EndPos = New PointDouble(YX, YY)
            '***************************************
            DrawLine2.EnableDraw = False
            ZX = 2250
            ZY = 580
            YX = 1030
            YY = 1030
            'LINE 4
            Dim DrawLineItem61 As Object = New DrawLineItem(DrawLine2)
            DrawLineItem61.StartPos = New PointDouble(ZX, ZY)
            DrawLineItem61.EndPos = New PointDouble(YX, YY)
            '*************************************
            DrawLine2.EnableDraw = False
            ZX = 0
            ZY = 0
            YX = 2875.27
            YY = 2875.84
            'LINE 5
            Dim DrawLineItem63 As Object = New DrawLineItem(DrawLine2)
            DrawLineItem63.StartPos = New PointDouble(ZX, ZY)
            DrawLineItem63.EndPos = New PointDouble(YX, YY)
            DrawLine2.EnableDraw = False
            '************************************
        End If
        ' Six of the 27 rows get a number and a name, and the numbers match the label text placed
        ' below. The third column is left unwritten.
        DataGridView2.RowCount = 27
        DataGridView2.ColumnCount = 3

        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(0)
        DataGridView2.CurrentCell.Value = "1."
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(1)
        DataGridView2.CurrentCell.Value = "Mantle Fractionates"
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(0)
        DataGridView2.CurrentCell.Value = "2."
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(1)
        DataGridView2.CurrentCell.Value = "Pre-Plate Collision"
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(0)
        DataGridView2.CurrentCell.Value = "3."
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(1)
        DataGridView2.CurrentCell.Value = "Post-Collision"
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(0)
        DataGridView2.CurrentCell.Value = "4."
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(1)
        DataGridView2.CurrentCell.Value = "Late Orogenic"
        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(0)
        DataGridView2.CurrentCell.Value = "5."
        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(1)
        DataGridView2.CurrentCell.Value = "Anorogenic"
        DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(0)
        DataGridView2.CurrentCell.Value = "6."
        DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(1)
        DataGridView2.CurrentCell.Value = "Syn-Collisional"
        If DiagramOn = True Then
            ' Six labels fill slots 1 to 6. The shown text is the digits 1. to 6., so each label
            ' matches its grid row by number, not by the letters in the block comments.
            aCount = 6

            'A.
            Dim iX As Single = 2250
            Dim iY As Single = 2000
            ' Same sequence as in PearceCann: axis point to pixels, stored as pixels, converted
            ' back to axis values through Points1, then passed to InitClassLabel.
            ConvXtoPix2(iX, iY, iX)
            ConvYtoPix2(iX, iY, iY)
            aXat(1) = iX
            aYat(1) = iY
            aXatValue(1) = Points1.XScreenToValue(aXat(1))
            aYatValue(1) = Points1.YScreenToValue(aYat(1))
            InitClassLabel(1, iX, iY, "1.")
            'B.
            iX = 1800
            iY = 1600
            ConvXtoPix2(iX, iY, iX)
            ConvYtoPix2(iX, iY, iY)
            aXat(2) = iX
            aYat(2) = iY
            aXatValue(2) = Points1.XScreenToValue(aXat(2))
            aYatValue(2) = Points1.YScreenToValue(aYat(2))
            InitClassLabel(2, iX, iY, "2.")
            'C.
            iX = 1400
            iY = 1150
            ConvXtoPix2(iX, iY, iX)
            ConvYtoPix2(iX, iY, iY)
            aXat(3) = iX
            aYat(3) = iY
            aXatValue(3) = Points1.XScreenToValue(aXat(3))
            aYatValue(3) = Points1.YScreenToValue(aYat(3))
            InitClassLabel(3, iX, iY, "3.")
            'D.
            iX = 1000
            iY = 800
            ConvXtoPix2(iX, iY, iX)
            ConvYtoPix2(iX, iY, iY)
            aXat(4) = iX
            aYat(4) = iY
            aXatValue(4) = Points1.XScreenToValue(aXat(4))
            aYatValue(4) = Points1.YScreenToValue(aYat(4))
            InitClassLabel(4, iX, iY, "4.")
            'E.
            iX = 500
            iY = 300
            ConvXtoPix2(iX, iY, iX)
            ConvYtoPix2(iX, iY, iY)
            aXat(5) = iX
            aYat(5) = iY
            aXatValue(5) = Points1.XScreenToValue(aXat(5))
            aYatValue(5) = Points1.YScreenToValue(aYat(5))
            InitClassLabel(5, iX, iY, "5.")
            'F.
            iX = 2400
            iY = 550
            ConvXtoPix2(iX, iY, iX)
            ConvYtoPix2(iX, iY, iY)
            aXat(6) = iX
            aYat(6) = iY
            aXatValue(6) = Points1.XScreenToValue(aXat(6))
            aYatValue(6) = Points1.YScreenToValue(aYat(6))
            InitClassLabel(6, iX, iY, "6.")
        End If
    End Sub
End Class
