' Partial form class that holds chart tools, menu items and shared state for a chart with
' hit-testing and letter-labelled fields. CheckObject1 takes a cursor pixel position. It first
' checks it against annotation rectangles, recording the hit in iBNum and pntBool. It then checks
' it against series points, recording the hit in iPNum and strPName. Wackes puts three segments on
' DrawLine2 and writes three letter and name pairs into DataGridView2. When labels are enabled, it
' places three class labels, storing each position both in pixels and in chart values. Annotation
' arrays are read from index 1 to numPoints, while series arrays are read from index 0 to iSerNum.
Partial Public Class TernGraph1
    Inherits System.Windows.Forms.Form

    Friend WithEvents RectangleTool1 As Steema.TeeChart.Tools.RectangleTool
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AxesTitlesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Points1 As Steema.TeeChart.Styles.Points
    Friend WithEvents DrawLine3 As Steema.TeeChart.Tools.DrawLine
    Friend WithEvents DrawLine4 As Steema.TeeChart.Tools.DrawLine
    Friend WithEvents DrawLine5 As Steema.TeeChart.Tools.DrawLine
    Friend WithEvents DrawLine6 As Steema.TeeChart.Tools.DrawLine
    Friend WithEvents ClassificationToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Rotate1 As Steema.TeeChart.Tools.Rotate
    Friend WithEvents ChartLegendToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LegendScrollBar1 As Steema.TeeChart.Tools.LegendScrollBar
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FalseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrueToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FalseToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DDepthToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem19 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem21 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem22 As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Count of annotations scanned; annotations, pblNpts, NumPointXPos and NumPointYPos are read
    ''' from index 1 to this value, so each needs at least numPoints + 1 elements.
    ''' </summary>
    Private numPoints As Integer
    ''' <summary>
    ''' Per-annotation flag; only annotations whose entry is True are hit-tested in CheckObject1.
    ''' </summary>
    Private pblNpts() As Boolean
    ''' <summary>
    ''' True after CheckObject1 only when the cursor lies inside an enabled annotation, whose index
    ''' is then in iBNum.
    ''' </summary>
    Private pntBool As Boolean
    Private iBNum As Integer
    Private LineColor As System.Drawing.Color
    Private formLoad As Boolean
    Private radio4 As Boolean
    ''' <summary>
    ''' Bounds 0 to 40; Wackes fills slots 1 to 3 and records that count in numClassLabel.
    ''' </summary>
    Private ClassLabelXPix(40) As Single
    Private ClassLabelYPix(40) As Single
    Private numClassLabel As Integer
    ''' <summary>
    ''' The same labels in chart value units, obtained by converting the pixel positions back
    ''' through Series(0).
    ''' </summary>
    Private ClassLabelXVal(40) As Single
    Private ClassLabelYVal(40) As Single
    ''' <summary>
    ''' Annotation anchors in axis values, converted to pixels at test time through Points1, so the
    ''' hit box uses the current axis scaling.
    ''' </summary>
    Private NumPointXPos() As Single
    Private NumPointYPos() As Single
    Private annotations() As Steema.TeeChart.Tools.RectangleTool
    Private iSerNum As Integer
    Private iPNum As Integer
    Private strPName As String
    ''' <summary>
    ''' Pixel positions of series points, matched with a 9-pixel tolerance; Legend holds the
    ''' matching names under the same index.
    ''' </summary>
    Private SeriesX() As Integer
    Private SeriesY() As Integer
    Private Legend() As String

    ''' <summary>
    ''' XPix and YPix are untyped and compared numerically; with On Error GoTo L0, any runtime error
    ''' ends the routine silently, possibly after only some of the state has been updated.
    ''' </summary>
    Public Sub CheckObject1(ByVal XPix, ByVal YPix)
        On Error GoTo L0

        Dim AnHeight As Single
        Dim AnWidth As Single
        Dim I As Integer

        'Called from frmGraph MouseMove events. Looks to see if the cursor
        'lies over a point.
        For I = 1 To numPoints
            ' Resets every annotation to a transparent fill with no border, so that at most one is
            ' highlighted after the next loop.
            annotations(I).Shape.Pen.Visible = True
            annotations(I).Shape.Pen.Color = System.Drawing.Color.Black
            annotations(I).Shape.Pen.Visible = False
            annotations(I).Shape.Transparent = True
            pntBool = False
        Next
        For I = 1 To numPoints
            AnWidth = annotations(I).Width
            AnHeight = annotations(I).Height
            If pblNpts(I) = True Then
                ' Hit box is the anchor pixel plus the annotation's Width and Height; an anchor at
                ' pixel (100,200) of size 40 by 15 accepts XPix from 100 to 140 and YPix from 200
                ' to 215.
                If (XPix >= Points1.CalcXPosValue(NumPointXPos(I))) And (XPix <= (Points1.CalcXPosValue(NumPointXPos(I)) + AnWidth)) Then
                    If (YPix >= Points1.CalcYPosValue(NumPointYPos(I))) And (YPix <= (Points1.CalcYPosValue(NumPointYPos(I)) + AnHeight)) Then
                        iBNum = I
                        pntBool = True
                        iBNum = I
                        annotations(I).Shape.Pen.Visible = True
                        annotations(I).Shape.Pen.Color = System.Drawing.Color.Black
                        annotations(I).Shape.Pen.Visible = True
                        annotations(I).Shape.Transparent = False
                        ' Stops at the first match, so the lowest index wins when annotations
                        ' overlap; that one alone gets a visible black border and an opaque fill.
                        Exit For
                    End If
                End If
                ' Reached for an enabled annotation the cursor misses.
                pntBool = False
            End If
        Next

        'Look to see if the point is a Series Point.
        'The sub is called from frmGraph MouseMove events and will return
        'the index and the series name of the first point that lies within
        'the current view.
        For I = 0 To iSerNum 'if updated, make sure change end loop!
            'Test to see if XPix and YPix lies in the series range.
            If XPix >= SeriesX(I) - 9 And XPix <= SeriesX(I) + 9 Then
                ' Series points match inside a square of plus or minus 9 pixels: a point at
                ' (300,120) accepts XPix from 291 to 309 and YPix from 111 to 129. When nothing
                ' matches, strPName and iPNum keep their previous values.
                If YPix >= SeriesY(I) - 9 And YPix <= SeriesY(I) + 9 Then
                    strPName = Legend(I)
                    iPNum = I
                    Exit For
                End If
            End If
        Next

' Both the normal path and the error path end here.
L0:
    End Sub

    Public Sub Wackes()

        ' Lines are cleared before adding, so repeated calls do not stack segments.
        If DisplayFieldLines = True Then ' -- Descriptive Parameters
            DrawLine2.Pen.Color = TernColour1
            DrawLine2.Pen.Width = 1
            DrawLine2.Active = True
            DrawLine2.EnableSelect = False
            DrawLine2.Lines.Clear()

            Dim yC As Single
            Dim yF As Single
            Dim xF As Single
            Dim yQ As Single
            Dim xQ As Single
            Dim yL As Single

            Dim Xdist As Single
            Dim XDist2 As Single
            Dim XDist3 As Single
            Dim Ydist As Single

            Xdist = 10
            XDist2 = 5
            XDist3 = 50
            Ydist = 50

            ' xQ is 10 * 0.5 + 45 = 50, so the first segment runs vertically from (50,0) to
            ' (50,90).
            xQ = CSng(Xdist * 0.5 + 45)
            yQ = 0
            yL = 90


            With New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(XDist3, yQ)
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(xQ, yL)
                ' Turns off interactive drawing on the tool so that only these segments are shown.
                DrawLine2.EnableDraw = False
            End With

            ' The second segment runs from (50,90) to (47.5,95), because XDist2 * 0 is 0. The
            ' third runs from (50,90) to (52.5,95), because XDist2 * 1 is 5. Together they form a
            ' fork at y = 90.
            XDist3 = (Xdist * 0.5) + 45
            xF = (XDist2 * 0) + 47.5
            yF = 90
            yC = 95


            With New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(XDist3, yF)
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(xF, yC)
                DrawLine2.EnableDraw = False
            End With

            XDist3 = (Xdist * 0.5) + 45
            xF = (XDist2 * 1) + 47.5
            yF = 90
            yC = 95


            With New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(XDist3, yF)
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(xF, yC)
                DrawLine2.EnableDraw = False
            End With

        End If

            ' Each write first moves CurrentCell, so the selection ends on row 2, column 1. Rows 0
            ' to 2 get a letter in column 0 and a name in column 1.
            DataGridView2.RowCount = 27
            DataGridView2.ColumnCount = 3

        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(0)
        DataGridView2.CurrentCell.Value = "A."

        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(1)
        DataGridView2.CurrentCell.Value = "Quartz Wacke"

        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(0)
        DataGridView2.CurrentCell.Value = "B."

        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(1)
        DataGridView2.CurrentCell.Value = "Feldspathic Wacke"

        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(0)
        DataGridView2.CurrentCell.Value = "C."

        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(1)
        DataGridView2.CurrentCell.Value = "Lithic Wacke"

        ' Label A sits at XR = 3 * 0.5 + 48.5 = 50 and YR = 97, just above the fork. XRe is seeded
        ' with the rounded value, and the pixel result is read back from it. The Y conversion is
        ' given the already converted XR.
        If (DisplayLabels = True) Then
            numClassLabel = 3
            Dim XR As Single
            Dim YR As Single
            XR = CSng(3 * 0.5 + 48.5)
            YR = 97
            Dim XRe As Integer
                XRe = CInt(XR)
                ConvXtoPix2(XR, YR, XRe)
                XR = XRe
                XRe = CInt(YR)
                ConvYtoPix2(XR, YR, XRe)
                YR = XRe
            ClassLabelXPix(1) = XR
            ClassLabelYPix(1) = YR
            ' Value positions come from the rounded pixel positions, so they snap to whole pixels.
            ClassLabelXVal(1) = TChart1.Series(0).XScreenToValue(CInt(ClassLabelXPix(1)))
            ClassLabelYVal(1) = TChart1.Series(0).YScreenToValue(CInt(ClassLabelYPix(1)))

            ' The letter passed matches column 0 of the grid row for the same field.
            Call InitClassLabel(1, CInt(XR), CInt(YR), "A.")
            ' Label B is at 11 * 0.08 + 44.5 = 45.38 with y = 89, left of the fork. Label C is at
            ' 11 * 0.65 + 44.5 = 51.65 with the same y, to its right.
            XR = CSng(11 * 0.08 + 44.5)
            YR = 89
                XRe = CInt(XR)
                ConvXtoPix2(XR, YR, XRe)
                XR = XRe
                XRe = CInt(YR)
                ConvYtoPix2(XR, YR, XRe)
                YR = XRe
            ClassLabelXPix(2) = XR
            ClassLabelYPix(2) = YR
            ClassLabelXVal(2) = TChart1.Series(0).XScreenToValue(CInt(ClassLabelXPix(2)))
            ClassLabelYVal(2) = TChart1.Series(0).YScreenToValue(CInt(ClassLabelYPix(2)))

            Call InitClassLabel(2, CInt(XR), CInt(YR), "B.")
            XR = CSng(11 * 0.65 + 44.5)
            YR = 89
                XRe = CInt(XR)
                ConvXtoPix2(XR, YR, XRe)
                XR = XRe
                XRe = CInt(YR)
                ConvYtoPix2(XR, YR, XRe)
                YR = XRe
            ClassLabelXPix(3) = XR
            ClassLabelYPix(3) = YR
            ClassLabelXVal(3) = TChart1.Series(0).XScreenToValue(CInt(ClassLabelXPix(3)))
            ClassLabelYVal(3) = TChart1.Series(0).YScreenToValue(CInt(ClassLabelYPix(3)))
            Call InitClassLabel(3, CInt(XR), CInt(YR), "C.")
        End If

    End Sub

End Class
