' Draws a ternary diagram in a 0 to 100 chart space whose triangle has corners at (0,0), (100,0)
' and (50,100). PlotTernary outlines that triangle with DrawLine4, then places each sample inside
' it from its XValD and YCor values and adds it to Points1 with its StrColor colour and a symbol
' set through ConvertSymbol. AFM draws a fixed polyline with DrawLine2 when DisplayFieldLines is
' set and always fills the first two rows of DataGridView2 with the A. and B. key. When
' DisplayLabels is set, AFM also places labels A. and B. through pixel conversions. Every resize
' reruns InitXY and then GetGraphType, and both line tools use the pen colour in BordColor.
Partial Public Class TernGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Horizontal chart position of each sample, written by PlotTernary. After ReDim Preserve the
    ''' array holds one more element than VAM, and the last one is never written.
    ''' </summary>
    Dim Right1 As Single()
    ''' <summary>
    ''' Vertical chart position of each sample; it always equals YCor at the same index.
    ''' </summary>
    Dim Top1 As Single()
    ''' <summary>
    ''' Point colours, indexed from zero like XValD and YCor. PlotTernary reads the first VAM
    ''' entries.
    ''' </summary>
    Dim StrColor As Color()
    Dim NumPoints8 As Long
    ''' <summary>
    ''' Sample heights in the triangle space, where 0 is the base and 100 is the apex.
    ''' </summary>
    Dim YCor As Double()
    Dim BordColor As Color
    Dim ClassEnabled As Boolean
    Dim TernDone As Boolean
    Dim xval1 As Single()
    ''' <summary>
    ''' Pixel positions of the class labels. AFM writes only indexes 1 and 2.
    ''' </summary>
    Dim XtoPixVal1 As Single()
    Dim YtoPixval1 As Single()
    Dim ClassNum1 As Integer
    ''' <summary>
    ''' The same label positions converted back to Points1 axis values.
    ''' </summary>
    Dim ClassRight As Single()
    Dim ClassTop As Single()

    ''' <summary>
    ''' Any runtime error jumps to Err, which resets the cursor and exits without a message. Lines
    ''' and points already added stay on the chart.
    ''' </summary>
    Public Sub PlotTernary()
        On Error GoTo Err
        Dim Span1, X1, R1, T1, Y1 As Single
        Dim i As Integer

        ' Removing items from the end down to index 1 keeps the remaining indexes valid during the
        ' loop. Clear then drops index 0.
        For i = DrawLine4.Lines.Count - 1 To 1 Step -1
            DrawLine4.Lines.RemoveAt(i)
        Next i
        Me.DrawLine4.Lines.Clear()
        Me.DrawLine4.Pen.Color = BordColor
        Me.DrawLine4.Active = True
        Me.DrawLine4.Pen.Width = BordSize1
        Me.DrawLine4.EnableSelect = False

        ' The first item is the base from (0,0) to (100,0). The next two run from (0,0) up to the
        ' apex at (50,100) and from the apex back down to (100,0), closing the triangle.
        X1 = 0
        Y1 = 0
        R1 = 100
        T1 = 0
        With New Steema.TeeChart.Tools.DrawLineItem(DrawLine4)
            .StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            .EndPos = New Steema.TeeChart.Drawing.PointDouble(R1, T1)
        End With
        ' EnableDraw is switched off after each added item, here and in AFM, so this tool allows
        ' no line drawing with the mouse.
        Me.DrawLine4.EnableDraw = False
        X1 = 0
        Y1 = 0
        R1 = 50
        T1 = 100
        With New Steema.TeeChart.Tools.DrawLineItem(DrawLine4)
            .StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            .EndPos = New Steema.TeeChart.Drawing.PointDouble(R1, T1)
        End With
        Me.DrawLine4.EnableDraw = False
        X1 = 50
        Y1 = 100
        R1 = 100
        T1 = 0
        With New Steema.TeeChart.Tools.DrawLineItem(DrawLine4)
            .StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            .EndPos = New Steema.TeeChart.Drawing.PointDouble(R1, T1)
        End With
        Me.DrawLine4.EnableDraw = False

        Points1.Clear()

        ' Turning off ordering keeps points in insertion order rather than sorted by X. Point
        ' index i - 1 then lines up with ShapeArray, StrColor and Right1.
        Points1.XValues.Order = Steema.TeeChart.Styles.ValueListOrder.None
        Points1.YValues.Order = Steema.TeeChart.Styles.ValueListOrder.None
        ' Points1_GetPointerStyle reads the symbol codes ConvertSymbol puts in ShapeArray.
        ppType = ShapeArray : LPt = VAM - 1
        ' The loop is skipped when VAM is 0. If XValD, YCor or StrColor holds fewer than VAM
        ' entries, the bad index jumps to Err and no further points are added.
        For i = 1 To VAM
            ConvertSymbol(i - 1)
            '''Find center
            ReDim Preserve Right1(i), Top1(i)
            ' At height YCor the triangle is 100 - YCor wide and its left edge sits at
            ' YCor/2. For example, YCor = 40 and XValD = 50 give Span1 = 60 and Right1 = 30 +
            ' 20 = 50, the centre of that row.
            Span1 = 100 - (YCor(i - 1) * 0.5) - (YCor(i - 1) * 0.5)
            Right1(i - 1) = (Span1 * (XValD(i - 1) / 100)) + (YCor(i - 1) * 0.5)
            Top1(i - 1) = YCor(i - 1)

            Points1.Add(Right1(i - 1), Top1(i - 1), "", StrColor(i - 1))
        Next i
        ' With no samples the series gets one transparent point at (33,33), so it is never empty
        ' but shows nothing.
        If (VAM = 0) Then
            Points1.Add(33, 33, "", System.Drawing.Color.Transparent)
        End If
        TChart1.Draw()
        Exit Sub
' TChart1.Draw is skipped on this path.
Err:
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub

    ''' <summary>
    ''' Shifts a horizontal value right by half the height, the same shift PlotTernary gets from
    ''' YCor * 0.5. Because of Abs a negative height also shifts right: RightVal 20 with TopVal 40
    ''' or -40 gives 40.
    ''' </summary>
    Public Sub GetXCoord(ByRef Xcoord As Single, ByVal RightVal As Single, ByVal TopVal As Single)
        Xcoord = RightVal + Math.Abs((TopVal / 2))
    End Sub

    ''' <summary>
    ''' Runs on every resize, always InitXY first and then GetGraphType.
    ''' </summary>
    Private Sub TernGraph1_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Call InitXY()
        Call GetGraphType()
    End Sub

    ''' <summary>
    ''' Draws the optional field line, fills the key grid, and optionally positions the two class
    ''' labels.
    ''' </summary>
    Public Sub AFM()
        If DisplayFieldLines = True Then
            Me.DrawLine2.Pen.Color = BordColor
            Me.DrawLine2.Pen.Width = 1
            Me.DrawLine2.Active = True
            Me.DrawLine2.EnableSelect = False
            ' Only Clear is used here, unlike the reverse RemoveAt loop in PlotTernary.
            DrawLine2.Lines.Clear()
            Dim c1 As Single
            Dim c2 As Single
            ' The 19 segments form one connected polyline, with each end point repeated as the
            ' next start point. The start (15,30) lies on the left edge, because that edge sits at
            ' x = height / 2. These coordinates are used as chart values directly, without the
            ' Right1 mapping.
            c1 = 30
            c2 = 32.898384

            With New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(15, c1)
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(21.45, c2)
            End With
            Me.DrawLine2.EnableDraw = False
            c1 = 32.898384
            c2 = 42.598152
            With New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(21.45, c1)
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(31.3, c2)
            End With
            Me.DrawLine2.EnableDraw = False
            c1 = 42.598152
            c2 = 50.704388
            With New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(31.3, c1)
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(40.35, c2)
            End With
            Me.DrawLine2.EnableDraw = False

            c1 = 50.704388
            c2 = 54.30716
            With New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(40.35, c1)
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(47.15, c2)
            End With
            Me.DrawLine2.EnableDraw = False
            ' The polyline reaches its highest point here at (47.15, 54.30716). Every later
            ' segment moves right and ends no higher than it started.
            c1 = 54.30716
            c2 = 53.903004
            With New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(47.15, c1)
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(51.95, c2)
            End With
            Me.DrawLine2.EnableDraw = False

            c1 = 53.903004
            c2 = 50.79677
            With New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(51.95, c1)
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(55.4, c2)
            End With
            Me.DrawLine2.EnableDraw = False

            c1 = 50.79677
            c2 = 46.69746
            With New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(55.4, c1)
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(58.35, c2)
            End With
            Me.DrawLine2.EnableDraw = False

            c1 = 46.69746
            c2 = 42.505775
            With New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(58.35, c1)
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(61.25, c2)
            End With
            Me.DrawLine2.EnableDraw = False

            c1 = 42.505775
            c2 = 38.903004
            With New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(61.25, c1)
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(64.45, c2)
            End With
            Me.DrawLine2.EnableDraw = False

            c1 = 38.903004
            c2 = 35.60046
            With New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(64.45, c1)
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(67.8, c2)
            End With
            Me.DrawLine2.EnableDraw = False

            c1 = 35.60046
            c2 = 32.401848
            With New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(67.8, c1)
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(71.2, c2)
            End With
            Me.DrawLine2.EnableDraw = False

            c1 = 32.401848
            c2 = 28.799076
            With New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(71.2, c1)
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(74.4, c2)
            End With
            Me.DrawLine2.EnableDraw = False
            c1 = 28.799076
            c2 = 24.595842
            With New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(74.4, c1)
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(77.3, c2)
            End With
            Me.DrawLine2.EnableDraw = False
            c1 = 24.595842
            c2 = 19.896074
            With New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(77.3, c1)
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(79.95, c2)
            End With
            Me.DrawLine2.EnableDraw = False

            c1 = 19.896074
            c2 = 14.699769
            With New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(79.95, c1)
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(82.35, c2)
            End With
            Me.DrawLine2.EnableDraw = False

            c1 = 14.699769
            c2 = 9.699769
            With New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(82.35, c1)
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(84.85, c2)
            End With
            Me.DrawLine2.EnableDraw = False

            c1 = 9.699769
            c2 = 5
            With New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(84.85, c1)
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(87.5, c2)
            End With
            Me.DrawLine2.EnableDraw = False

            c1 = 5
            c2 = 0.8002309
            With New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(87.5, c1)
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(90.4, c2)
            End With
            Me.DrawLine2.EnableDraw = False

            ' The final segment ends at (90.95, 0) on the base, so the line runs from the left
            ' edge to the base.
            c1 = 0.8002309
            c2 = 0
            With New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(90.4, c1)
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(90.95, c2)
            End With
            Me.DrawLine2.EnableDraw = False


        End If

        ' This part runs whether or not DisplayFieldLines is set. The grid gets 27 rows but only
        ' the first two are filled here. Each CurrentCell assignment moves the selection, so it
        ' ends on row 1, column 1.
        Me.DataGridView2.RowCount = 27
        Me.DataGridView2.ColumnCount = 3
        Me.DataGridView2.CurrentCell = Me.DataGridView2.Rows(0).Cells(0)
        Me.DataGridView2.CurrentCell.Value = "A."
        Me.DataGridView2.CurrentCell = Me.DataGridView2.Rows(0).Cells(1)
        Me.DataGridView2.CurrentCell.Value = "Tholeiitic Series"
        Me.DataGridView2.CurrentCell = Me.DataGridView2.Rows(1).Cells(0)
        Me.DataGridView2.CurrentCell.Value = "B."
        Me.DataGridView2.CurrentCell = Me.DataGridView2.Rows(1).Cells(1)
        Me.DataGridView2.CurrentCell.Value = "Calc-Alkaline Series"


        If DisplayLabels = True Then
            ' The value 2 matches the two labels written at indexes 1 and 2 below.
            ClassNum1 = 2
            Dim xt, yt As Integer
            Dim Lab1 As String
            Dim xd1, yd1 As Single
            xd1 = 50
            yd1 = 70
            ' xt is an Integer, so the Single 50 is converted on assignment. Whatever ConvXtoPix2
            ' leaves in xt then replaces xd1.
            xt = xd1
            Call ConvXtoPix2(xd1, yd1, xt)
            xd1 = xt
            yt = yd1
            ' ConvYtoPix2 receives xd1 after it was replaced by xt, not the chart value 50.
            Call ConvYtoPix2(xd1, yd1, yt)
            yd1 = yt
            ' Index 0 of these four arrays is not used here. AFM does not size them, so they must
            ' already reach index 2.
            XtoPixVal1(1) = xd1
            YtoPixval1(1) = yd1
            ' XScreenToValue and YScreenToValue turn the pixel positions back into Points1 axis
            ' values.
            ClassRight(1) = Points1.XScreenToValue(XtoPixVal1(1))
            ClassTop(1) = Points1.YScreenToValue(YtoPixval1(1))
            Lab1 = "A."
            ' InitClassLabel receives the pixel-derived xd1 and yd1, not the chart values 50 and
            ' 70.
            Call InitClassLabel(1, xd1, yd1, Lab1)

            ' Label B. goes through the same steps at (50,25), below A. at (50,70). The two labels
            ' match grid rows 0 and 1.
            xd1 = 50
            yd1 = 25
            xt = xd1
            Call ConvXtoPix2(xd1, yd1, xt)
            xd1 = xt
            yt = yd1
            Call ConvYtoPix2(xd1, yd1, yt)
            yd1 = yt
            XtoPixVal1(2) = xd1
            YtoPixval1(2) = yd1
            ClassRight(2) = Points1.XScreenToValue(XtoPixVal1(2))
            ClassTop(2) = Points1.YScreenToValue(YtoPixval1(2))
            Lab1 = "B."
            Call InitClassLabel(2, xd1, yd1, Lab1)
        End If

    End Sub

End Class
