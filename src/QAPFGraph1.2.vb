' Builds a diamond-shaped ternary diagram on a TeeChart chart. Convert1 turns each sample's three
' mineral amounts into percentages, plus a position across the diagram, and stores them in the
' per-sample arrays along with TotSamp1. PlotQAPF then redraws the diamond outline and plots each
' sample in the upper or lower triangle from those arrays, so Convert1 has to run first. Convert1
' does nothing unless GraphType is one of three diagram names.
Option Strict Off
Option Explicit On

Imports Steema.TeeChart
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Themes
Imports Steema.TeeChart.Tools

Partial Public Class QAPFGraph1
    Inherits System.Windows.Forms.Form

    Private Symbol1() As Single
    Private PlotX() As Single
    Private Y() As Single
    Private TotSamp1 As Long
    Private Fillc5() As Single
    Private ShapeDesc5() As String
    Private SDesc5() As String
    ''' <summary>
    ''' Each sample has either SplotX1 or SplotA1 set and the other zero; that choice decides
    ''' whether PlotQAPF puts it in the upper or lower triangle, and SplotY1 and SplotZ1 make up the
    ''' rest of its 100 percent.
    ''' </summary>
    Private SplotX1() As Double
    Private SplotY1() As Double
    Private SplotZ1() As Double
    Private SplotA1() As Double
    Private scolor As System.Drawing.Color
    ''' <summary>
    ''' Holds 100 times Min3 over Min2 plus Min3, the sample's place across its row, from 0 at the
    ''' left edge to 100 at the right.
    ''' </summary>
    Private X1() As Single

    Sub PlotQAPF()
        On Error GoTo ErrHandler
        Dim PlotY, PlotY1, PlotX1, PlotX2 As Single
        Dim V As Integer


        ' This loop and the Clear below together empty DrawLine4, so repeated calls do not stack
        ' outlines.
        For V = DrawLine4.Lines.Count - 1 To 1 Step -1
            DrawLine4.Lines.RemoveAt(V - 1)
        Next V

        DrawLine4.Lines.Clear()
        DrawLine4.Pen.Color = scolor
        DrawLine4.Active = True 'with pen property
        DrawLine4.Pen.Width = BordSize1
        DrawLine4.EnableSelect = False

        ' The five lines make a diamond over x 0 to 100: a shared base from (0,0) to (100,0), an
        ' upper triangle with apex (50,100) and a lower one with apex (50,-100).
        PlotX1 = 0
        PlotY1 = 0
        PlotX2 = 100
        PlotY = 0
        Dim DLine1 As Object = New DrawLineItem(DrawLine4)
        DLine1.StartPos = New PointDouble(CDbl(PlotX1), CDbl(PlotY1))
        DLine1.EndPos = New PointDouble(CDbl(PlotX2), CDbl(PlotY))
        ' Keeps the user from drawing further lines with the tool.
        DrawLine4.EnableDraw = False

        PlotX1 = 0
        PlotY1 = 0
        PlotX2 = 50
        PlotY = 100
        Dim DLine2 As Object = New DrawLineItem(DrawLine4)
        DLine2.StartPos = New PointDouble(CDbl(PlotX1), CDbl(PlotY1))
        DLine2.EndPos = New PointDouble(CDbl(PlotX2), CDbl(PlotY))
        DrawLine4.EnableDraw = False

        PlotX1 = 50
        PlotY1 = 100
        PlotX2 = 100
        PlotY = 0
        Dim DLine3 As Object = New DrawLineItem(DrawLine4)
        DLine3.StartPos = New PointDouble(CDbl(PlotX1), CDbl(PlotY1))
        DLine3.EndPos = New PointDouble(CDbl(PlotX2), CDbl(PlotY))
        DrawLine4.EnableDraw = False

        PlotX1 = 0
        PlotY1 = 0
        PlotX2 = 50
        PlotY = -100
        Dim DLine4 As Object = New DrawLineItem(DrawLine4)
        DLine4.StartPos = New PointDouble(CDbl(PlotX1), CDbl(PlotY1))
        DLine4.EndPos = New PointDouble(CDbl(PlotX2), CDbl(PlotY))
        DrawLine4.EnableDraw = False

        PlotX1 = 50
        PlotY1 = -100
        PlotX2 = 100
        PlotY = 0
        Dim DLine5 As Object = New DrawLineItem(DrawLine4)
        DLine5.StartPos = New PointDouble(CDbl(PlotX1), CDbl(PlotY1))
        DLine5.EndPos = New PointDouble(CDbl(PlotX2), CDbl(PlotY))
        DrawLine4.EnableDraw = False

        ' Order None keeps points in the order they are added rather than sorting them by X.
        Points1.Clear()
        Points1.XValues.Order = ValueListOrder.None
        Points1.YValues.Order = ValueListOrder.None

        For V = 1 To TotSamp1

            ConvertSymbol((V - 1))

            ' Each pass grows both arrays to V+1 elements, of which only index V-1 is filled.
            ReDim Preserve PlotX(V)
            ReDim Preserve Y(V)

            ' PlotY is reused as the row width, 100 minus A, and x is that width scaled by X1 plus
            ' A/2, so rows shrink toward the apex; e.g. A=20, X1=62.5 gives width 80 and
            ' x=50+10=60, plotted at y=-20. Samples passing neither test are left off the chart.
            If SplotA1(V - 1) > 0 And SplotY1(V - 1) > 0 And SplotZ1(V - 1) > 0 Then
                PlotY = 100 - SplotA1(V - 1) * 0.5 - SplotA1(V - 1) * 0.5
                PlotX(V - 1) = PlotY * (X1(V - 1) / 100) + SplotA1(V - 1) * 0.5
                Y(V - 1) = -SplotA1(V - 1)
                Points1.Add(CDbl(PlotX(V - 1)), CDbl(Y(V - 1)), "", DColor(V - 1))
            ElseIf SplotX1(V - 1) > 0 And SplotY1(V - 1) > 0 And SplotZ1(V - 1) > 0 Then
                PlotY = 100 - SplotX1(V - 1) * 0.5 - SplotX1(V - 1) * 0.5
                PlotX(V - 1) = PlotY * (X1(V - 1) / 100) + SplotX1(V - 1) * 0.5
                Y(V - 1) = SplotX1(V - 1)
                Points1.Add(CDbl(PlotX(V - 1)), CDbl(Y(V - 1)), "", DColor(V - 1))
            End If

        Next

        ' With no samples, one transparent point keeps the series from being empty when the chart
        ' draws.
        If TotSamp1 = 0 Then
            Points1.Add(33, 33, "", System.Drawing.Color.Transparent)
        End If
        TChart1.Draw()
        Exit Sub


' Any error ends plotting, leaving whatever was already drawn, and is shown.
ErrHandler:
        Cursor.Current = System.Windows.Forms.Cursors.Default
        MsgBox(Err.Description, MsgBoxStyle.Exclamation)
    End Sub
    Sub Convert1()
        On Error GoTo ErrHandler
        Dim V As Long
        Dim SPoints As Long
        Dim SumMin As Single


        SPoints = 0

        ' For any other graph type, the arrays and TotSamp1 keep their earlier contents.
        Select Case GraphType
            Case "QAPF-Plutonic, IUGS", "QAPF-Volcanic, IUGS", "Diamond"
            Case Else
                Exit Sub
        End Select

        For V = 0 To (NumSamples - 1)
            ' When Min4, Min2 and Min3 are all positive, Min4 is the third component, giving
            ' SplotA1 and the lower triangle; otherwise Min1 gives SplotX1 and the upper triangle.
            ' Example: Min4=20, Min2=30, Min3=50 gives sum 100, A=20, Y=30, Z=50 and
            ' X1=100*50/80=62.5.
            If Min4(V) > 0 And Min2(V) > 0 And Min3(V) > 0 Then
                ' ReDim Preserve adds one slot to every per-sample array on each pass and keeps
                ' the earlier values.
                ReDim Preserve X1(CInt(SPoints)), SplotX1(CInt(SPoints)), SplotY1(CInt(SPoints)), SplotZ1(CInt(SPoints)), SplotA1(CInt(SPoints)), Symbol1(CInt(SPoints)), ShapeDesc5(CInt(SPoints)), SDesc5(CInt(SPoints)), Fillc5(CInt(SPoints))
                SumMin = Min4(V) + Min2(V) + Min3(V)
                If Min2(V) > 0 Or Min3(V) > 0 Then
                    X1(CInt(SPoints)) = 100 * (Min3(V) / (Min2(V) + Min3(V)))
                Else
                    X1(V) = 0
                End If
                SplotX1(CInt(SPoints)) = 0
                SplotA1(CInt(SPoints)) = 100 * (Min4(V) / SumMin)
                SplotY1(CInt(SPoints)) = 100 * (Min2(V) / SumMin)
                SplotZ1(CInt(SPoints)) = 100 * (Min3(V) / SumMin)
                ' SPoints is incremented once in each branch, so it always equals V here, and
                ' these copies write each value back to its own index.
                DColor(CInt(SPoints)) = DColor(V)
                ShapeDesc5(CInt(SPoints)) = ShapeDesc5(V)
                X1(CInt(SPoints)) = X1(V)
                SDesc5(CInt(SPoints)) = SDesc5(V)
                Symbol1(CInt(SPoints)) = Symb1(V)
                Fillc5(CInt(SPoints)) = Fillc5(V)
                SPoints = SPoints + 1
            Else
                ReDim Preserve X1(CInt(SPoints)), SplotX1(CInt(SPoints)), SplotY1(CInt(SPoints)), SplotZ1(CInt(SPoints)), SplotA1(CInt(SPoints)), Symbol1(CInt(SPoints)), ShapeDesc5(CInt(SPoints)), SDesc5(CInt(SPoints)), Fillc5(CInt(SPoints))
                ' Any sample failing the test above lands here, even one with Min4 positive, and
                ' its SplotA1 is set to zero.
                SumMin = Min1(V) + Min2(V) + Min3(V)
                If Min2(V) > 0 Or Min3(V) > 0 Then
                    X1(CInt(SPoints)) = 100 * (Min3(V) / (Min2(V) + Min3(V)))
                Else
                    X1(V) = 0
                End If
                SplotX1(CInt(SPoints)) = 100 * (Min1(V) / SumMin)
                SplotY1(CInt(SPoints)) = 100 * (Min2(V) / SumMin)
                SplotZ1(CInt(SPoints)) = 100 * (Min3(V) / SumMin)
                SplotA1(CInt(SPoints)) = 0
                DColor(CInt(SPoints)) = DColor(V)
                ShapeDesc5(CInt(SPoints)) = ShapeDesc5(V)
                X1(CInt(SPoints)) = X1(V)
                SDesc5(CInt(SPoints)) = SDesc5(V)
                Symbol1(CInt(SPoints)) = Symb1(V)
                Fillc5(CInt(SPoints)) = Fillc5(V)
                SPoints = SPoints + 1
            End If
        Next
        ' TotSamp1 is set only here and equals NumSamples; an error earlier leaves the previous
        ' count in place.
        TotSamp1 = SPoints
        ' Symbol styles (Symbol, set by ConvertSymbol) and sample labels for the pointer and mark
        ' handlers, and the points' own colours for the find box and the table; Convert1 keeps
        ' every sample at its index.
        mMaxItemsQAPFGraph1 = TotSamp1 : mColors = Symbol : mLabels = SampleLabel : mDrawColor = DColor
        Exit Sub


' An error only resets the cursor, with no message, and can leave the arrays partly rebuilt.
ErrHandler:
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub


End Class
