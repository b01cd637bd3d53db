' Builds and edits an element and oxide XY plot on a TeeChart chart inside a form. GetGraphCoords
' reads the shared sample table DataB and the per-sample arrays into the parallel arrays RatioV
' (x), NumerV2 (y), SampleNo, SampleName, SymbolV and ColorV. It keeps only the samples whose
' values fall inside the window set for the current GraphType and resets NumVal to the number
' kept. DisplayGrid then lists those arrays in Grid1. The other routines arm drawing and text
' modes through shared flags that the chart mouse handler reads. The axes font handler stores the
' chosen font, then calls InitXY and GetGraphType.
Imports Steema.TeeChart
Imports Steema.TeeChart.Tools
Imports Steema.TeeChart.Styles
Imports FlexCell
Imports LogicNP.CryptoLicensing
Imports System.Resources

Partial Public Class XYGraph1
    Inherits System.Windows.Forms.Form
    Dim SymbolVal() As Single
    Dim ColorVal() As Long
    Dim ColorV() As Color
    ''' <summary>
    ''' Sample count. On entry to GetGraphCoords it is the number of input rows; afterwards it is
    ''' the number of samples kept for the current graph type.
    ''' </summary>
    Dim NumVal As Long
    Dim SymbolV() As Single
    Dim SampleNo() As String
    Dim SampleName() As String
    Dim DrawBox As Boolean
    Dim ChangeSymbol As Boolean
    Dim TextV As Boolean
    Dim OpenPolygon As Boolean
    Dim AddLine As Boolean
    Dim MoveText As Boolean
    Dim InsertNewText As Boolean
    Dim PointSize() As Double
    ''' <summary>
    ''' X value plotted for each kept sample, 0-based once GetGraphCoords has run.
    ''' </summary>
    Dim RatioV() As Double
    ''' <summary>
    ''' Y value plotted for each kept sample, index-matched with RatioV, SampleNo, SampleName,
    ''' SymbolV and ColorV.
    ''' </summary>
    Dim NumerV2() As Double
    Dim NumerV() As Double
    Dim DenomV() As Double
    Dim TextMessage As String
    Dim TextFcFont As Single
    Dim TextFcBold As Boolean
    Dim TextFcItalic As Boolean
    Dim TextFcStrikeOut As Boolean
    Dim CancelAxesFontColor As Color
    Dim FcCurrentColor As Color
    Dim FcTextForeColor As Color
    Dim CancelPointColor As Color
    Dim AddArrow As Boolean
    Dim SymbV As Boolean
    Dim MinX2 As Single
    Dim MaxX2 As Single
    Dim SetSize1 As Boolean
    ''' <summary>
    ''' While set, the LogLinear, LogLog and XY Plot cases in GetGraphCoords skip their range
    ''' filtering.
    ''' </summary>
    Dim ChangeAxis As Boolean
    Dim ChangeLegend As Boolean
    Dim ChangeTitle As Boolean
    ''' <summary>
    ''' Axis limits copied from MinX/MaxX (the 3 pair) and MinY/MaxY (the 4 pair) by the filtering
    ''' cases in GetGraphCoords.
    ''' </summary>
    Dim MinX3 As Single
    Dim MaxX3 As Single
    Dim MinX4 As Single
    Dim MaxX4 As Single
    Dim AxesTextRotate As Steema.TeeChart.Tools.Annotation

    ''' <summary>
    ''' Fills the plot arrays from input rows 1 to NumVal. Each pass copies row i, shifts it down to
    ''' slot i-1, then, for known graph types, computes x and y from DataB columns. A row whose x
    ''' and y fall inside that type's window is copied to slot NumV, so the kept samples end up
    ''' packed from index 0.
    ''' </summary>
    Sub GetGraphCoords()
        ' Any runtime error jumps to L28 and ends the routine, leaving the arrays and NumVal as
        ' they stood at that moment.
        On Error GoTo L28

        ReDim Preserve XVal(NumVal)
        Dim NumV As Short = 0
        Dim i As Long
        ' The For bound is evaluated once on entry, so the later NumVal = NumV assignments do not
        ' shorten the loop.
        For i = 1 To NumVal
            ' The arrays grow by one slot per pass, so index i always exists before it is written.
            ReDim Preserve YVal(i)
            ReDim Preserve RatioV(i)
            ReDim Preserve NumerV2(i)
            ReDim Preserve NumerV(i)
            ReDim Preserve DenomV(i)
            ReDim Preserve ColorV(i)
            ReDim Preserve SymbolVal(i)
            ReDim Preserve SampleNo(i)
            ReDim Preserve SampleName(i)
            ReDim Preserve SymbolV(i)
            ReDim Preserve PointSize(i)
            RatioV(i) = Min1(i)
            NumerV2(i) = Min2(i)
            NumerV(i) = Min3(i)
            DenomV(i) = Min4(i)
            PointSize(i) = SymbSize1
            YVal(i) = XVal(i)
            ConvertColors(i)
            ' With no sample column chosen, column 0 is blanked, so every SampleNo is an empty
            ' string.
            If SampleCol = 0 Then DataB(0, i) = ""
            SampleNo(i) = DataB(SampleCol, i)
            'set symbols (ReadGrid's, in Module1: the form's own Symbol() holds ConvertSymbol's codes)
            If Module1.Symbol(i) < 1 Or Module1.Symbol(i) > 14 Then Module1.Symbol(i) = 5
            SymbolV(i) = Module1.Symbol(i)
            SampleName(i) = DataB(NameCol, i)
            SymbolVal(i) = Module1.Symbol(i)
            ColorV(i) = ColorTranslator.FromOle(Col(i))
            'now set dummy values on end
            'so that last point not connected
            'back to first
            SymbolV(i - 1) = SymbolV(i)
            ' Each pass copies row i into slot i-1. When no case below compacts the data, this
            ' leaves samples 1..NumVal in slots 0..NumVal-1, with the last one duplicated at
            ' NumVal. DenomV, PointSize and SymbolVal are not shifted.
            RatioV(i - 1) = RatioV(i)
            NumerV2(i - 1) = NumerV2(i)
            NumerV(i - 1) = NumerV(i)
            ColorV(i - 1) = ColorV(i)
            SampleNo(i - 1) = SampleNo(i)
            YVal(i - 1) = YVal(i)
            SampleName(i - 1) = SampleName(i)
            ' In every filtering case, NumV is the next free slot and is at most i-1. Writing a
            ' kept row to slot NumV therefore never touches a row the loop has yet to read. ColorV
            ' is rebuilt from Col(i) rather than copied.
            Select Case GraphType

                Case "Zr/TiO2-SiO2, Winchester and Floyd 1977"
                    ' The ratio assigned a few lines down replaces this first RatioV value.
                    ' Example: Zr 200 and TiO2 1.0 give 200 / 1.0 * 0.0001 = 0.02.
                    NumerV(i) = Val(DataB(43, i)) ' Zr
                    DenomV(i) = Val(DataB(6, i))
                    RatioV(i) = NumerV(i) / DenomV(i)
                    NumerV2(i) = Val(DataB(5, i))
                    'changed (Zr/Ti)*0.0001*10^8 to this below 1.2.99
                    RatioV(i) = Val(DataB(43, i)) / Val(DataB(6, i)) * 0.0001
                    ' Continuing the example, 0.02 is inside 0.001–10. With SiO2 at 55, inside
                    ' 40–80, the sample is kept.
                    If (RatioV(i) >= 0.001 And RatioV(i) <= 10#) And (NumerV2(i) >= 40 And NumerV2(i) <= 80) Then
                        RatioV(NumV) = RatioV(i)
                        NumerV2(NumV) = NumerV2(i)
                        SampleNo(NumV) = SampleNo(i)
                        SymbolV(NumV) = SymbolV(i)
                        ColorV(NumV) = ColorTranslator.FromOle(Col(i))
                        SampleName(NumV) = SampleName(i)
                        NumV = NumV + 1
                    End If
                    NumVal = NumV
                    Continue For
                Case "Nb/Y-Zr/TiO2-Winchester and Floyd 1977"
                    ' Example: Nb 20 and Y 40 become 0.002 and 0.004, giving x = 0.5. Zr 200 over
                    ' TiO2 1.0, times 0.0001, gives y = 0.02. Both are inside the window, so the
                    ' sample is kept.
                    NumerV(i) = Val(DataB(46, i)) / 10000 'Nb ended up
                    'multiplying denomc by 10000 then
                    'dividing it back out!
                    DenomV(i) = Val(DataB(42, i)) / 10000 'Y
                    RatioV(i) = NumerV(i) / DenomV(i)
                    NumerV2(i) = Val(DataB(43, i)) / Val(DataB(6, i)) 'Zr/TiO2
                    NumerV2(i) = NumerV2(i) * 0.0001
                    If (RatioV(i) >= 0.01 And RatioV(i) <= 10#) And (NumerV2(i) >= 0.001 And NumerV2(i) <= 5) Then
                        RatioV(NumV) = RatioV(i)
                        NumerV2(NumV) = NumerV2(i)
                        SampleNo(NumV) = SampleNo(i)
                        SymbolV(NumV) = SymbolV(i)
                        ColorV(NumV) = ColorTranslator.FromOle(Col(i))
                        SampleName(NumV) = SampleName(i)
                        NumV = NumV + 1
                    End If
                    NumVal = NumV
                    Continue For
                Case "Ti/Zr, PearceCann, 1973"
                    RatioV(i) = Val(DataB(43, i)) 'Zr
                    NumerV2(i) = Val(DataB(6, i)) 'Ti    changed (Zr/Ti)*.59595 before 1.5.00
                    ' Example: a column 6 value of 1.0 becomes about 5995, inside 0–20000. Zr 100
                    ' is inside 0–250, so the sample is kept. Bounds are strict, so zero values
                    ' are dropped.
                    NumerV2(i) = NumerV2(i) * 0.5995083780982944 * 10000
                    If (RatioV(i) > 0 And RatioV(i) < 250) And _
                    (NumerV2(i) > 0 And NumerV2(i) < 20000) Then
                        RatioV(NumV) = RatioV(i)
                        NumerV2(NumV) = NumerV2(i)
                        SampleNo(NumV) = SampleNo(i)
                        SymbolV(NumV) = SymbolV(i)
                        ColorV(NumV) = ColorTranslator.FromOle(Col(i))
                        SampleName(NumV) = SampleName(i)
                        NumV = NumV + 1
                    End If
                    NumVal = NumV
                    Continue For
                Case "R1/R2, Batchelor and Bowden, 1985"
                    'first multiply by 1000
                    Dim Si As Single = 1000 * Val(DataB(5, i)) / 60.085
                    Dim Na As Single = 1000 * Val(DataB(13, i)) / 61.939 * 2
                    Dim K As Single = 1000 * Val(DataB(14, i)) / 94.203 * 2
                    Dim Fe3 As Single = 1000 * Val(DataB(8, i)) / 159.6922 * 2
                    Dim Fe2 As Single = 1000 * Val(DataB(9, i)) / 71.846 * 1
                    Dim Fe As Single = Fe3 + Fe2
                    Dim Ti As Single = 1000 * Val(DataB(6, i)) / 79.899 * 1
                    Dim Ca As Single = 1000 * Val(DataB(12, i)) / 56.079 * 1
                    Dim Mg As Single = 1000 * Val(DataB(11, i)) / 40.304 * 1
                    Dim Al As Single = 1000 * Val(DataB(7, i)) / 101.96 * 2
                    ' Example: Si = 1000 with every other oxide zero gives R1 = 4000. That fails
                    ' the strict < 4000 test below, so the sample is dropped.
                    RatioV(i) = 4 * Si - 11 * (Na + K) - 2 * (Fe + Ti)
                    NumerV2(i) = 6 * Ca + 2 * Mg + Al

                    If (RatioV(i) > -1000 And RatioV(i) < 4000) And _
                    (NumerV2(i) > 0 And NumerV2(i) < 4000) Then
                        RatioV(NumV) = RatioV(i)
                        NumerV2(NumV) = NumerV2(i)
                        SampleNo(NumV) = SampleNo(i)
                        SymbolV(NumV) = SymbolV(i)
                        ColorV(NumV) = ColorTranslator.FromOle(Col(i))
                        SampleName(NumV) = SampleName(i)
                        NumV = NumV + 1
                    End If
                    NumVal = NumV
                    Continue For
                Case "Y+Nb vs Rb, Pearce et al, 1984"
                    ' Inclusive 1–1000 on both axes, so a sample with zero Rb, or zero Y and Nb,
                    ' is dropped.
                    RatioV(i) = Val(DataB(42, i)) + Val(DataB(46, i)) 'Y+Nb
                    NumerV2(i) = Val(DataB(38, i)) 'Rb
                    If (RatioV(i) >= 1 And RatioV(i) <= 1000) And _
                    (NumerV2(i) >= 1 And NumerV2(i) <= 1000) Then
                        RatioV(NumV) = RatioV(i)
                        NumerV2(NumV) = NumerV2(i)
                        SampleNo(NumV) = SampleNo(i)
                        SymbolV(NumV) = SymbolV(i)
                        ColorV(NumV) = ColorTranslator.FromOle(Col(i))
                        SampleName(NumV) = SampleName(i)
                        NumV = NumV + 1
                    End If
                    NumVal = NumV
                    Continue For
                Case "Y vs Nb, Pearce et al, 1984"
                    RatioV(i) = Val(DataB(42, i)) 'Y
                    NumerV2(i) = Val(DataB(46, i)) 'Nb
                    If (RatioV(i) >= 1 And RatioV(i) <= 1000) And _
                    (NumerV2(i) >= 1 And NumerV2(i) <= 1000) Then
                        RatioV(NumV) = RatioV(i)
                        NumerV2(NumV) = NumerV2(i)
                        SampleNo(NumV) = SampleNo(i)
                        SymbolV(NumV) = SymbolV(i)
                        ColorV(NumV) = ColorTranslator.FromOle(Col(i))
                        SampleName(NumV) = SampleName(i)
                        NumV = NumV + 1
                    End If
                    NumVal = NumV
                    Continue For
                Case "Ta+Yb vs Rb, Pearce et al, 1984"
                    ' The lower bound here is 0.1 rather than 1, so Ta+Yb of 0.5 is still kept.
                    RatioV(i) = Val(DataB(47, i)) + Val(DataB(87, i)) 'Ta+Yb
                    NumerV2(i) = Val(DataB(38, i)) 'Rb
                    If (RatioV(i) >= 0.1 And RatioV(i) <= 1000) And _
                    (NumerV2(i) >= 0.1 And NumerV2(i) <= 1000) Then
                        RatioV(NumV) = RatioV(i)
                        NumerV2(NumV) = NumerV2(i)
                        SampleNo(NumV) = SampleNo(i)
                        SymbolV(NumV) = SymbolV(i)
                        ColorV(NumV) = ColorTranslator.FromOle(Col(i))
                        SampleName(NumV) = SampleName(i)
                        NumV = NumV + 1
                    End If
                    NumVal = NumV
                    Continue For
                Case "Yb vs Ta, Pearce et al, 1984"
                    RatioV(i) = Val(DataB(87, i)) 'Yb
                    NumerV2(i) = Val(DataB(47, i)) 'Ta
                    If (RatioV(i) >= 0.1 And RatioV(i) <= 1000) And _
                    (NumerV2(i) >= 0.1 And NumerV2(i) <= 1000) Then
                        RatioV(NumV) = RatioV(i)
                        NumerV2(NumV) = NumerV2(i)
                        SampleNo(NumV) = SampleNo(i)
                        SymbolV(NumV) = SymbolV(i)
                        ColorV(NumV) = ColorTranslator.FromOle(Col(i))
                        SampleName(NumV) = SampleName(i)
                        NumV = NumV + 1
                    End If
                    NumVal = NumV
                    Continue For
                Case "TAS-Le Bas, 1986"
                    ' x is SiO2; y is the sum of columns 13 and 14. Example: SiO2 50 with 3 + 2
                    ' gives (50, 5), inside 33–90 and 0–20, so the sample is kept.
                    RatioV(i) = Val(DataB(5, i)) 'SiO2
                    NumerV2(i) = Val(DataB(14, i)) + Val(DataB(13, i))
                    If (RatioV(i) >= 33 And RatioV(i) <= 90) And _
                    (NumerV2(i) >= 0 And NumerV2(i) <= 20) Then
                        RatioV(NumV) = RatioV(i)
                        NumerV2(NumV) = NumerV2(i)
                        SampleNo(NumV) = SampleNo(i)
                        SymbolV(NumV) = SymbolV(i)
                        ColorV(NumV) = ColorTranslator.FromOle(Col(i))
                        SampleName(NumV) = SampleName(i)
                        NumV = NumV + 1
                    End If
                    NumVal = NumV
                    Continue For
                Case "TAS-Middlemost, 1994"
                    RatioV(i) = Val(DataB(5, i)) 'SiO2
                    NumerV2(i) = Val(DataB(13, i)) + Val(DataB(14, i))

                    If (RatioV(i) >= 33 And RatioV(i) <= 90) And _
                    (NumerV2(i) >= 0 And NumerV2(i) <= 20) Then
                        RatioV(NumV) = RatioV(i)
                        NumerV2(NumV) = NumerV2(i)
                        SampleNo(NumV) = SampleNo(i)
                        SymbolV(NumV) = SymbolV(i)
                        ColorV(NumV) = ColorTranslator.FromOle(Col(i))
                        SampleName(NumV) = SampleName(i)
                        NumV = NumV + 1
                    End If
                    NumVal = NumV
                    Continue For
                ' This window is narrower than the two TAS cases above: SiO2 35 passes there but
                ' is dropped here.
                Case "TAS-Plutonic, Middlemost, 1994"
                    RatioV(i) = Val(DataB(5, i)) 'SiO2
                    NumerV2(i) = Val(DataB(13, i)) + Val(DataB(14, i))

                    If (RatioV(i) >= 40 And RatioV(i) <= 80) And _
                    (NumerV2(i) >= 0 And NumerV2(i) <= 16) Then
                        RatioV(NumV) = RatioV(i)
                        NumerV2(NumV) = NumerV2(i)
                        SampleNo(NumV) = SampleNo(i)
                        SymbolV(NumV) = SymbolV(i)
                        ColorV(NumV) = ColorTranslator.FromOle(Col(i))
                        SampleName(NumV) = SampleName(i)
                        NumV = NumV + 1
                    End If
                    NumVal = NumV
                    Continue For
                Case "LogLinear"
                    ' With ChangeAxis set, no row is kept and NumVal is not reassigned. The arrays
                    ' keep the full shifted set from the copy above.
                    If ChangeAxis Then
                        Continue For
                    End If
                    MaxX3 = MaxX
                    MinX3 = MinX
                    'limit values to between axis limits
                    If (RatioV(i) >= MinX3 And RatioV(i) <= MaxX3) And _
                    (NumerV2(i) >= MinY And NumerV2(i) <= MaxY) Then
                        RatioV(NumV) = RatioV(i)
                        NumerV2(NumV) = NumerV2(i)
                        SampleNo(NumV) = SampleNo(i)
                        SymbolV(NumV) = SymbolV(i)
                        ColorV(NumV) = ColorTranslator.FromOle(Col(i))
                        SampleName(NumV) = SampleName(i)
                        NumV = NumV + 1
                    End If
                    NumVal = NumV
                    Continue For
                Case "LogLog"
                    If ChangeAxis Then
                        Continue For
                    End If
                    ' The y limits are stored in MinX4/MaxX4. The test itself compares against
                    ' MinX, MaxX, MinY and MaxY directly.
                    MaxX4 = MaxY
                    MinX4 = MinY
                    'limit values to between axis limits
                    If (RatioV(i) >= MinX And RatioV(i) <= MaxX) And _
                    (NumerV2(i) >= MinY And NumerV2(i) <= MaxY) Then
                        RatioV(NumV) = RatioV(i)
                        NumerV2(NumV) = NumerV2(i)
                        SampleNo(NumV) = SampleNo(i)
                        SymbolV(NumV) = SymbolV(i)
                        ColorV(NumV) = ColorTranslator.FromOle(Col(i))
                        SampleName(NumV) = SampleName(i)
                        NumV = NumV + 1
                    End If
                    NumVal = NumV
                    Continue For
                ' The same window test as LogLinear, with both axis limit pairs stored first.
                ' Example: limits 0–10 and 0–5 keep (3, 4) and drop (3, 6).
                Case "XY Plot"
                    If ChangeAxis Then
                        Continue For
                    End If
                    MaxX4 = MaxY
                    MinX4 = MinY
                    MaxX3 = MaxX
                    MinX3 = MinX
                    If (RatioV(i) >= MinX3 And RatioV(i) <= MaxX3) And _
                    (NumerV2(i) >= MinX4 And NumerV2(i) <= MaxX4) Then
                        RatioV(NumV) = RatioV(i)
                        NumerV2(NumV) = NumerV2(i)
                        SampleNo(NumV) = SampleNo(i)
                        SymbolV(NumV) = SymbolV(i)
                        ColorV(NumV) = ColorTranslator.FromOle(Col(i))
                        SampleName(NumV) = SampleName(i)
                        NumV = NumV + 1
                    End If
                    NumVal = NumV
            End Select
        Next
L28:
    End Sub

    ''' <summary>
    ''' Lets the user pick the pen color for the next drawn shape. Cancel or any dialog error leaves
    ''' Pen_Color unchanged.
    ''' </summary>
    Sub Color1()
        On Error GoTo NextColor
        ' In VB, -1 is True, which is what the CancelSelect = True test below checks for.
        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then CancelSelect = -1
        ' Cancel in the dialog sets CancelSelect. It is reset so the next dialog is not also
        ' treated as cancelled.
        If CancelSelect = True Then
            CancelSelect = 0
            Exit Sub
        End If
        ' The pen TChart1_MouseDown gives the next box, line or ellipse.
        Pen_Color = ColorDialog1.Color
NextColor:
    End Sub
    ''' <summary>
    ''' Arms DrawLine1 to drag out a one-pixel rectangle in FcCurrentColor. UnDoStatus runs before
    ''' any flag is set.
    ''' </summary>
    Sub BoxDraw1()
        UnDoStatus()
        ' TChart1_MouseDown records a box when DRect is set.
        DRect = True
        AddLine = True
        DrawLine1.Active = True
        DrawLine1.Pen.Color = FcCurrentColor
        DrawLine1.Pen.Width = 1
        DrawLine1.Style = Steema.TeeChart.Tools.DrawLineStyle.Rectangle
        DrawLine1.EnableDraw = True
    End Sub

    ''' <summary>
    ''' Lists the kept samples in Grid1. Row 0 is left for headings, so sample k (0-based) goes to
    ''' row k+1.
    ''' </summary>
    Sub DisplayGrid()
        ' One extra row for the heading row. Only columns 0–3 are written below.
        Grid1.Rows = NumVal + 1
        Grid1.Cols = 6
        'when drawing graphs with grid open display it
        For i = 0 To NumVal - 1
            ' Only the first 2000 samples are written. With NumVal 2500, rows 2001–2500 stay
            ' empty.
            If i > 1999 Then Exit For
            Grid1.Cell(i + 1, 0).Text = CStr(i + 1)
            ' At least two and at most five decimals: 0.5 shows as "0.50", and 1.234567 as
            ' "1.23457".
            Dim RatioC As String = Format(RatioV(i), "#0.00###")
            Dim Numer2C As String = Format(NumerV2(i), "#0.00###")
            Dim NumerC As String = Format(NumerV(i), "#0.00###")
            Dim DenomC As String = Format(DenomV(i), "#0.00###")
            Grid1.Cell(i + 1, 1).Text = SampleNo(i)
            Grid1.Cell(i + 1, 2).Text = RatioC
            Grid1.Cell(i + 1, 3).Text = Numer2C
        Next i
        If NumVal >= 1 Then
            Grid1.Cell(1, 1).SetFocus()
        End If

        ' View is cleared only when there is at least one sample to show.
        If NumVal >= 1 Then
            View = False
        Else
            View = True
        End If

    End Sub
    Sub InsertText1()
        'now select text to insert
        On Error GoTo NextText2
        ' The color picked in the dialog becomes TextColor for the placed text.
        FontDialog1.ShowColor = True
        ' Cancel in the dialog leaves text placing off.
        If FontDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        If CancelSelect = True Then
            CancelSelect = 0
            Exit Sub
        End If
        UnDoStatus()
        ' This only records the chosen style and arms the text flags. No text is placed here:
        ' the next click on the chart (TChart1_MouseDown, AddDraw) places it in this font.
        AddDraw = True
        TextV = True
        ' LineFont holds the font name. The text itself is not set here.
        LineFont = FontDialog1.Font.Name
        LineSize = FontDialog1.Font.Size
        FontBold = FontDialog1.Font.Bold
        FontItalic = FontDialog1.Font.Italic
        FontUnderLine = FontDialog1.Font.Underline
        TextColor = FontDialog1.Color

NextText2:
    End Sub

    ''' <summary>
    ''' Focus on the grid drops every pending chart edit mode, so a later chart click does not act
    ''' on a stale mode. SetSize1 is set and never cleared here.
    ''' </summary>
    Private Sub FlexCell1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        If SetSize1 = False Then
            SetSize1 = True
        End If

        ChangeTitle = False
        ChangeLegend = False
        AddLine = False
        OpenPolygon = False
        MoveText = False
        InsertNewText = False
        SymbV = False
        ChangeSymbol = False
        TextV = False
        AddArrow = False

    End Sub


    ''' <summary>
    ''' Menu entry for undo; the work is done by UnDoDraw.
    ''' </summary>
    Private Sub UnDo1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnDoDrawToolStripMenuItem.Click
        UnDoDraw()

    End Sub

#Region " Axes Graph Code "

    Private Sub AxesFontToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxesFontToolStripMenuItem.Click
        'Change Axes Font

        On Error GoTo NextDisplay1
        ' The dialog offers no color here. The axis text color comes from FcCurrentColor instead
        ' and is stored as an OLE color value.
        FontDialog1.ShowColor = False
        If FontDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then CancelSelect = -1
        If CancelSelect = True Then
            CancelSelect = 0
            Exit Sub
        End If
        ' The rotated axis annotation (Annotation1, as in Axes Label Font...) is switched off
        ' before the chart is rebuilt with the new font.
        Annotation1.Active = False
        CancelAxesFontColor = FcCurrentColor
        AxesTFont1 = FontDialog1.Font.Name
        AxesTFontSize1 = FontDialog1.Font.Size
        AxesTFontItalic1 = FontDialog1.Font.Italic
        AxesTFontBold1 = FontDialog1.Font.Bold
        AxesTFontUnderline1 = FontDialog1.Font.Underline
        AxesTFontStrikeOut1 = FontDialog1.Font.Strikeout
        AxesTFontColor1 = ColorTranslator.ToOle(CancelAxesFontColor)
        ' The font settings are stored first, then InitXY and GetGraphType are called in that
        ' order.
        InitXY()
        GetGraphType()
NextDisplay1:
    End Sub

#End Region

End Class
