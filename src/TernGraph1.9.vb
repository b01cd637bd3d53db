' Builds the working arrays a diagram is drawn from, using the sample table. For each row it
' copies the per-sample values, symbol, colour and label into working arrays. Then, depending on
' GraphType, it derives coordinates from DataB columns and keeps only rows that fall inside the
' diagram's accepted ranges. Kept rows are packed toward index 0 through a write index, and VAM is
' reset to the number kept. Ternary cases also normalise three components to percentages and store
' a derived horizontal fraction in XValD. DeltaFlag and the limit fields steer the log and XY
' cases, and ErrorHandler restores the cursor if any runtime error occurs.
Partial Public Class TernGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Per-row horizontal value used for plotting. It starts as a copy of XVal, and ternary cases
    ''' overwrite it with 100 × third / (second + third).
    ''' </summary>
    Dim XValD As Single()
    ''' <summary>
    ''' Second coordinate per kept row. It starts as a copy of Min2, and the case branch then
    ''' replaces it with the diagram's own second value.
    ''' </summary>
    Dim YCor2 As Double()
    ''' <summary>
    ''' Third component per row. It starts from Min3, and only the ternary cases give it a diagram
    ''' value.
    ''' </summary>
    Dim Min3D As Double()
    ''' <summary>
    ''' Scratch value per row, starting from Min4. Some cases hold Fe2O3 or a ratio divisor here
    ''' before it is folded into YCor.
    ''' </summary>
    Dim Min4D As Double()
    ''' <summary>
    ''' Label text per row, taken from the NameCol column of DataB. It is compacted together with
    ''' the coordinates.
    ''' </summary>
    Dim Labels As String()
    ''' <summary>
    ''' Symbol size per row. Every entry is set to the single value SymbSize1.
    ''' </summary>
    Dim SymbSizeD As Single()
    ''' <summary>
    ''' When True, the LogLinear, LogLog and XY Plot cases skip range filtering entirely, so VAM
    ''' keeps its incoming value for those diagrams.
    ''' </summary>
    Dim DeltaFlag As Boolean
    ''' <summary>
    ''' Current plotting limits. The LogLinear and XY Plot branches reload them before each range
    ''' test, so values left by earlier calls do not affect filtering.
    ''' </summary>
    Dim XMax1 As Single
    Dim XMin1 As Single
    Dim YMax1 As Single
    Dim YMin1 As Single
    ''' <summary>
    ''' Limits for the XY Plot case. They are copied into XMax1, XMin1, YMax1 and YMin1 on every row
    ''' that case tests.
    ''' </summary>
    Dim XMaxIn As Single
    Dim XMinIn As Single
    Dim YMaxIn As Single
    Dim YMinIn As Single
    ''' <summary>
    ''' Limits for the LogLinear case. TernYMin and TernYMax also bound the second coordinate in the
    ''' LogLog case.
    ''' </summary>
    Dim TernXMax As Single
    Dim TernXMin As Single
    Dim TernYMax As Single
    Dim TernYMin As Single
    ''' <summary>
    ''' Bounds on the first coordinate used only by the LogLog range test.
    ''' </summary>
    Dim LogXMax As Single
    Dim LogXMin As Single

    ''' <summary>
    ''' The input is VAM rows of DataB, numbered from 1, plus the arrays Min1 to Min4, XVal, Symbol
    ''' and Fill. The output is the arrays filled from index 0 up to the new VAM minus 1. The rows
    ''' kept depend on GraphType, and AnAbOr-Barker is the only filtered type that reaches Convert1
    ''' afterwards.
    ''' </summary>
    Sub GetGraphCoords()
        ' Any runtime error, such as an out-of-range DataB column or an overflow in a conversion,
        ' jumps to ErrorHandler. The arrays and VAM are then left part-way through the pass.
        On Error GoTo ErrorHandler

        ' Preserve keeps the existing XVal values while making sure indices up to VAM exist, so
        ' XValD(j) = XVal(j) below stays in range.
        ReDim Preserve XVal(VAM)

        ' i is the write index for kept rows. It starts at 0 and only grows when a row passes its
        ' diagram's test, so it never exceeds j − 1 when a kept row is written.
        Dim i As Short
        Dim zz As Single
        Dim j As Long
        Dim oldj As Integer
        ' VB evaluates the upper bound once, before the loop starts. Assigning VAM = i inside the
        ' loop therefore does not shorten the pass: every original row 1..VAM is still visited.
        For j = 1 To VAM

            ' Each array grows by one slot per pass and keeps its earlier entries. After row j it
            ' holds indices 0..j, so index 0 is available for the first kept row.
            ReDim Preserve XValD(j)    ' temporary copies (subset) of values
            ReDim Preserve YCor(j)
            ReDim Preserve YCor2(j)
            ReDim Preserve Min3D(j)
            ReDim Preserve Min4D(j)
            ReDim Preserve StrColor(j)
            ReDim Preserve ShapeArray(j)
            ReDim Preserve NaOK(j)
            ReDim Preserve Labels(j)
            ReDim Preserve SymbolD(j)
            ReDim Preserve SymbSizeD(j)

            ' Starting copies of the row's values. Cases that compute their own coordinates
            ' overwrite YCor, YCor2, Min3D and Min4D at j. LogLinear, LogLog and XY Plot instead
            ' test these copied values directly.
            YCor(j) = Min1(j)    ' get copy of x, y, z, and color/symbol indexes so can condense down the set
            YCor2(j) = Min2(j)
            Min3D(j) = Min3(j)
            Min4D(j) = Min4(j)
            SymbSizeD(j) = SymbSize1
            XValD(j) = XVal(j)

            ' ConvertColors receives the row index through oldj, and j is reloaded from oldj
            ' afterwards. If ConvertColors changes its argument, the change carries into the loop
            ' counter.
            oldj = j
            ConvertColors(oldj)
            j = oldj

            ' With no sample column selected, column 0 is blanked so every row gets an empty NaOK
            ' entry rather than whatever column 0 held.
            If SampleCol = 0 Then DataB(0, j) = ""
            NaOK(j) = DataB(SampleCol, j)
            ' Out-of-range symbol indexes are written back into the shared Symbol array as 5. For
            ' example, a row with Symbol 0 or 15 ends up as 5 in both Symbol and SymbolD.
            If Symbol(j) < 1 Or Symbol(j) > 14 Then
                Symbol(j) = 5 'if all else fails, stick a square on it
            End If
            SymbolD(j) = Symbol(j)
            Labels(j) = DataB(NameCol, j)
            ShapeArray(j) = Symbol(j)
            ' Fill holds OLE colour values, which FromOle turns into Color values for plotting.
            StrColor(j) = ColorTranslator.FromOle(Fill(j))

            ' Copies row j one slot down before the case branch runs. When j = 1 this fills index
            ' 0, the slot the first kept row is written to.
            YCor(j - 1) = YCor(j)
            YCor2(j - 1) = YCor2(j)
            Min3D(j - 1) = Min3D(j)
            Min4D(j - 1) = Min4D(j)
            StrColor(j - 1) = StrColor(j)
            NaOK(j - 1) = NaOK(j)
            XValD(j - 1) = XValD(j)
            Labels(j - 1) = DataB(NameCol, j)
            ShapeArray(j - 1) = Symbol(j)
            SymbolD(j - 1) = SymbolD(j)

            '  ========================================================================================================
            '  CHANGE MADE SO THAT DIAGRAM CAN HANDLE MORE THAN ONE GRAPH TYPE (only with RockClass winclassify)
            '  ========================================================================================================
            Select Case GraphType

                ' The three raw components must all be positive for a row to be kept; zero, blank
                ' or negative values drop the row. Worked example: Rb 300, Hf 5, Ta 2 give 30, 5
                ' and 6, with zz = 41. The results are YCor 73.2, YCor2 12.2, Min3D 14.6, and
                ' XValD = 100 × 6 / 11 = 54.5.
                Case "Rb/Hf/Ta, Harris et al, 1986"
                    YCor(j) = Val(DataB(38, j)) / 10                'Y := Rb/10;
                    YCor2(j) = Val(DataB(44, j))                    'X := Hf - Harris et al, 1986
                    Min3D(j) = Val(DataB(47, j)) * 3                'Z := Ta * 3
                    If YCor(j) > 0 And YCor2(j) > 0 And Min3D(j) > 0 Then
                        YCor(i) = Val(DataB(38, j)) / 10
                        YCor2(i) = Val(DataB(44, j))
                        Min3D(i) = Val(DataB(47, j)) * 3
                        NaOK(i) = NaOK(j)
                        SymbolD(i) = SymbolD(j)
                        StrColor(i) = ColorTranslator.FromOle(Fill(j))
                        Labels(i) = Labels(j)
                        zz = YCor(i) + YCor2(i) + Min3D(i)
                        ' XValD is the third component's share of the second plus third, which
                        ' gives the horizontal position on the triangle. The Else branch covers
                        ' both being zero, though the gate above already requires both to be
                        ' positive.
                        If YCor2(i) > 0 Or Min3D(i) > 0 Then XValD(i) = 100 * (Min3D(i) / (YCor2(i) + Min3D(i))) Else XValD(i) = 0
                        ' Dividing each component by zz makes the three sum to 100. XValD was set
                        ' first because it needs the raw values, before they are rescaled here.
                        YCor(i) = 100 * (YCor(i) / zz)
                        YCor2(i) = 100 * (YCor2(i) / zz)
                        Min3D(i) = 100 * (Min3D(i) / zz)
                        i = i + 1
                    End If
                    ' Runs on every row, kept or not, so after the loop VAM equals the number of
                    ' kept rows, which sit in indices 0..VAM − 1.
                    VAM = i

                ' The same gate and normalisation as the previous case, with Nb doubled and Zr
                ' quartered. Example: Nb 10, Zr 200, Y 30 give 20, 50 and 30, so zz = 100 and the
                ' percentages are 20, 50, 30 with XValD 37.5.
                Case "Nb/Zr/Y, Meschede, 1986"
                    YCor(j) = Val(DataB(46, j)) * 2            'Y := Nb * 2;
                    YCor2(j) = Val(DataB(43, j)) / 4           'X := Zr/4;
                    Min3D(j) = Val(DataB(42, j))               'Z := Y;
                    If YCor(j) > 0 And YCor2(j) > 0 And Min3D(j) > 0 Then
                        YCor(i) = Val(DataB(46, j)) * 2
                        YCor2(i) = Val(DataB(43, j)) / 4
                        Min3D(i) = Val(DataB(42, j))
                        NaOK(i) = NaOK(j)
                        SymbolD(i) = SymbolD(j)
                        StrColor(i) = ColorTranslator.FromOle(Fill(j))
                        Labels(i) = Labels(j)
                        zz = YCor(i) + YCor2(i) + Min3D(i)
                        If YCor2(i) > 0 Or Min3D(i) > 0 Then XValD(i) = 100 * (Min3D(i) / (YCor2(i) + Min3D(i))) Else XValD(i) = 0
                        YCor(i) = 100 * (YCor(i) / zz)
                        YCor2(i) = 100 * (YCor2(i) / zz)
                        Min3D(i) = 100 * (Min3D(i) / zz)
                        i = i + 1
                    End If
                    VAM = i

                ' This is a two-axis diagram, with no normalisation and no XValD. YCor is computed
                ' twice, and the second formula, Zr / TiO2 × 0.0001, is the one tested. Example:
                ' Zr 150 and TiO2 1.5 give 0.01, and SiO2 55 is within 40..80, so the row is kept.
                Case "Zr/TiO2-SiO2, Winchester and Floyd 1977"
                    Min3D(j) = Val(DataB(43, j))            'Zr ppm
                    Min4D(j) = Val(DataB(6, j))             'TiO2
                    YCor(j) = Min3D(j) / Min4D(j)           'convert
                    YCor2(j) = Val(DataB(5, j))             'SiO2
                    YCor(j) = Val(DataB(43, j)) / Val(DataB(6, j)) * 0.0001 'this calculation equiv to MinVal(j) conversions
                    ' Val yields Double, so a zero TiO2 gives Infinity or NaN rather than an
                    ' exception. Both fail these bounds, so such rows are dropped.
                    If YCor(j) >= 0.001 And YCor(j) <= 10 And YCor2(j) >= 40 And YCor2(j) <= 80 Then
                        YCor(i) = YCor(j)
                        YCor2(i) = YCor2(j)
                        NaOK(i) = NaOK(j)
                        SymbolD(i) = SymbolD(j)
                        StrColor(i) = ColorTranslator.FromOle(Fill(j))
                        Labels(i) = Labels(j)
                        i = i + 1
                    End If
                    VAM = i

                ' Example: Nb 20 and Y 30 give the ratio 0.667. Zr 150 and TiO2 1.5 give 100 ×
                ' 0.0001 = 0.01. Both are inside their bounds, so the row is kept.
                Case "Nb/Y-Zr/TiO2-Winchester and Floyd 1977"
                    Min3D(j) = Val(DataB(46, j)) / 10000      'Nb ppm -> %
                    Min4D(j) = Val(DataB(42, j)) / 10000      'Y ppm -> %
                    YCor(j) = Min3D(j) / Min4D(j)           'Z, X, and Y cordinates respectively
                    YCor2(j) = Val(DataB(43, j)) / Val(DataB(6, j))
                    YCor2(j) = YCor2(j) * 0.0001            'x 10000 ppm
                    If YCor(j) >= 0.01 And YCor(j) <= 10 And YCor2(j) >= 0.001 And YCor2(j) <= 5 Then
                        YCor(i) = YCor(j)
                        YCor2(i) = YCor2(j)
                        NaOK(i) = NaOK(j)
                        SymbolD(i) = SymbolD(j)
                        StrColor(i) = ColorTranslator.FromOle(Fill(j))
                        Labels(i) = Labels(j)
                        i = i + 1
                    End If
                    VAM = i

                ' The second coordinate is TiO2 scaled by the constant and by 10000. A TiO2 of 1.0
                ' gives about 5995, and any TiO2 above about 3.34 reaches the 20000 cap and is
                ' dropped.
                Case "Ti/Zr, PearceCann, 1973"
                    YCor(j) = Val(DataB(43, j))             'Zr
                    YCor2(j) = Val(DataB(6, j))             'Ti
                    YCor2(j) = YCor2(j) * 0.5995083780982944 * 10000
                    If YCor(j) > 0 And YCor(j) < 250 And YCor2(j) > 0 And YCor2(j) < 20000 Then
                        YCor(i) = YCor(j)
                        YCor2(i) = YCor2(j)
                        NaOK(i) = NaOK(j)
                        SymbolD(i) = SymbolD(j)
                        StrColor(i) = ColorTranslator.FromOle(Fill(j))
                        Labels(i) = Labels(j)
                        i = i + 1
                    End If
                    VAM = i

                ' Example: TiO2 1.0 becomes 59.95 after the scaling and division by 100. With Zr
                ' 100 and Y 30 × 3 = 90, zz = 249.95, giving about 24.0, 40.0 and 36.0, and XValD
                ' = 100 × 90 / 190 = 47.4.
                Case "Ti/Zr/Y, PearceCann, 1973"
                    YCor(j) = Val(DataB(6, j))              'Ti
                    YCor2(j) = Val(DataB(43, j))            'Zr
                    Min3D(j) = Val(DataB(42, j))            'Y
                    If YCor(j) > 0 And YCor2(j) > 0 And Min3D(j) > 0 Then
                        YCor(i) = Val(DataB(6, j))
                        YCor2(i) = Val(DataB(43, j))
                        Min3D(i) = Val(DataB(42, j))
                        YCor(i) = YCor(i) * 0.5995083780982944 * 10000
                        YCor(i) = YCor(i) / 100             'to prevent overflowing FP operations
                        Min3D(i) = Min3D(i) * 3
                        NaOK(i) = NaOK(j)
                        SymbolD(i) = SymbolD(j)
                        StrColor(i) = ColorTranslator.FromOle(Fill(j))
                        Labels(i) = Labels(j)
                        zz = YCor(i) + YCor2(i) + Min3D(i)
                        If YCor2(i) > 0 Or Min3D(i) > 0 Then XValD(i) = 100 * (Min3D(i) / (YCor2(i) + Min3D(i))) Else XValD(i) = 0
                        YCor(i) = 100 * (YCor(i) / zz)
                        YCor2(i) = 100 * (YCor2(i) / zz)
                        Min3D(i) = 100 * (Min3D(i) / zz)
                        i = i + 1
                    End If
                    VAM = i

                ' The gate tests FeO + Fe2O3, Na2O + K2O and MgO. The values kept in the i slot
                ' are, in order, FeOt, alkalis and MgO, each normalised to percent.
                Case "AFM"
                    YCor(j) = Val(DataB(9, j))              'FeO
                    YCor2(j) = Val(DataB(14, j)) + Val(DataB(13, j)) : Min3D(j) = Val(DataB(11, j))   'A and M, as plotted below
                    Min4D(j) = Val(DataB(8, j))             'Fe2O3
                    YCor(j) = Min4D(j) + YCor(j)            'FeOt
                    If YCor(j) > 0 And YCor2(j) > 0 And Min3D(j) > 0 Then
                        YCor(i) = Val(DataB(9, j))          'FeO
                        Min3D(i) = Val(DataB(6, j))
                        Min4D(i) = Val(DataB(8, j))         'Fe2O3
                        YCor(i) = Min4D(i) + YCor(i)        'FeOt
                        YCor2(i) = Val(DataB(14, j)) + Val(DataB(13, j))   'Na2O + K2O
                        Min3D(i) = Val(DataB(11, j))        'MgO
                        NaOK(i) = NaOK(j)
                        SymbolD(i) = SymbolD(j)
                        StrColor(i) = ColorTranslator.FromOle(Fill(j))
                        Labels(i) = Labels(j)
                        zz = YCor(i) + YCor2(i) + Min3D(i)
                        If YCor2(i) > 0 Or Min3D(i) > 0 Then XValD(i) = 100 * (Min3D(i) / (YCor2(i) + Min3D(i))) Else XValD(i) = 0
                        YCor(i) = 100 * (YCor(i) / zz)
                        YCor2(i) = 100 * (YCor2(i) / zz)
                        Min3D(i) = 100 * (Min3D(i) / zz)
                        i = i + 1
                    End If
                    VAM = i

                ' The only ternary case that reads user-chosen columns (XCol, YCol, ZCol) rather
                ' than fixed ones. It is also the one filtered case absent from the exit list
                ' after the loop, so it goes on to Convert1.
                Case "AnAbOr-Barker, 1979"
                    YCor(j) = Val(DataB(XCol, j))
                    YCor2(j) = Val(DataB(YCol, j))
                    Min3D(j) = Val(DataB(ZCol, j))
                    If YCor(j) > 0 And YCor2(j) > 0 And Min3D(j) > 0 Then
                        YCor(i) = Val(DataB(XCol, j))
                        YCor2(i) = Val(DataB(YCol, j))
                        Min3D(i) = Val(DataB(ZCol, j))
                        NaOK(i) = NaOK(j)
                        SymbolD(i) = SymbolD(j)
                        StrColor(i) = ColorTranslator.FromOle(Fill(j))
                        Labels(i) = Labels(j)
                        zz = YCor(i) + YCor2(i) + Min3D(i)
                        If YCor2(i) > 0 Or Min3D(i) > 0 Then XValD(i) = 100 * (Min3D(i) / (YCor2(i) + Min3D(i))) Else XValD(i) = 0
                        YCor(i) = 100 * (YCor(i) / zz)
                        YCor2(i) = 100 * (YCor2(i) / zz)
                        Min3D(i) = 100 * (Min3D(i) / zz)
                        i = i + 1
                    End If
                    VAM = i

                ' The third component is the sum of columns 9, 8 and 10, and the result is
                ' normalised like the other ternary cases.
                Case "Carbonatites, IUGS"
                    YCor(j) = Val(DataB(12, j))
                    YCor2(j) = Val(DataB(11, j))
                    Min3D(j) = Val(DataB(9, j)) + Val(DataB(8, j)) + Val(DataB(10, j))
                    If YCor(j) > 0 And YCor2(j) > 0 And Min3D(j) > 0 Then
                        YCor(i) = Val(DataB(12, j))              'Ca
                        YCor2(i) = Val(DataB(11, j))             'Mg
                        Min3D(i) = Val(DataB(9, j)) + Val(DataB(8, j)) + Val(DataB(10, j))
                        NaOK(i) = NaOK(j)
                        SymbolD(i) = SymbolD(j)
                        StrColor(i) = ColorTranslator.FromOle(Fill(j))
                        Labels(i) = Labels(j)
                        zz = YCor(i) + YCor2(i) + Min3D(i)
                        If YCor2(i) > 0 Or Min3D(i) > 0 Then XValD(i) = 100 * (Min3D(i) / (YCor2(i) + Min3D(i))) Else XValD(i) = 0
                        YCor(i) = 100 * (YCor(i) / zz)
                        YCor2(i) = 100 * (YCor2(i) / zz)
                        Min3D(i) = 100 * (Min3D(i) / zz)
                        i = i + 1
                    End If
                    VAM = i

                ' Each oxide value is multiplied by 1000, divided by the divisor on its line, and
                ' multiplied by the trailing factor. The totals are then combined into R1 and R2
                ' with no normalisation. Rows are kept when −1000 < R1 < 4000 and 0 < R2 < 4000.
                Case "R1/R2, Batchelor and Bowden, 1985"
                    Dim Cm As Single    'Si
                    Dim Cs As Single    'Na
                    Dim Ci As Single    'K
                    Dim Co As Single    'Fe2+
                    Dim Cc As Single    'Fe total
                    Dim Ch As Single    'Ti
                    Dim Cf As Single    'Ca
                    Dim Cn As Single    'Mg
                    Dim Ck As Single    'Al
                    Cm = 1000 * Val(DataB(5, j)) / 60.085                 'Si
                    Cs = 1000 * Val(DataB(13, j)) / 61.939 * 2            'Na
                    Ci = 1000 * Val(DataB(14, j)) / 94.203 * 2            'K
                    Dim Ct As Single    'Fe3+
                    Ct = 1000 * Val(DataB(8, j)) / 159.6922 * 2           'Fe3+
                    Co = 1000 * Val(DataB(9, j)) / 71.846 * 1             'Fe2+
                    ' The iron term adds both iron columns. A table that reports all iron in only
                    ' one column still gives a total through whichever column is nonzero.
                    Cc = Ct + Co        'Ct=Fe2O3  Co=FeO; if total report Fe2O3 then this may be required!
                    Ch = 1000 * Val(DataB(6, j)) / 79.899 * 1             'Ti
                    Cf = 1000 * Val(DataB(12, j)) / 56.079 * 1            'Ca
                    Cn = 1000 * Val(DataB(11, j)) / 40.304 * 1            'Mg
                    Ck = 1000 * Val(DataB(7, j)) / 101.96 * 2             'Al
                    ' The locals are assigned afresh on every row, so no value carries from one
                    ' sample to the next.
                    YCor(j) = 4 * Cm - 11 * (Cs + Ci) - 2 * (Cc + Ch)
                    YCor2(j) = 6 * Cf + 2 * Cn + Ck
                    If YCor(j) > -1000 And YCor(j) < 4000 And YCor2(j) > 0 And YCor2(j) < 4000 Then
                        YCor(i) = YCor(j)
                        YCor2(i) = YCor2(j)
                        NaOK(i) = NaOK(j)
                        SymbolD(i) = SymbolD(j)
                        StrColor(i) = ColorTranslator.FromOle(Fill(j))
                        Labels(i) = Labels(j)
                        i = i + 1
                    End If
                    VAM = i

                ' Both axes must lie within 1..1000, the range a log plot of these sums is given.
                ' Blank or zero entries fall below 1 and are dropped.
                Case "Y+Nb vs Rb, Pearce et al, 1984"     'combined trace element classification plot with Ta+Yb vs Rb
                    YCor(j) = Val(DataB(42, j)) + Val(DataB(46, j))
                    YCor2(j) = Val(DataB(38, j))
                    If YCor(j) >= 1 And YCor(j) <= 1000 And YCor2(j) >= 1 And YCor2(j) <= 1000 Then
                        YCor(i) = YCor(j)
                        YCor2(i) = YCor2(j)
                        NaOK(i) = NaOK(j)
                        SymbolD(i) = SymbolD(j)
                        StrColor(i) = ColorTranslator.FromOle(Fill(j))
                        Labels(i) = Labels(j)
                        i = i + 1
                    End If
                    VAM = i

                Case "Y vs Nb, Pearce et al, 1984"   'trace element classification diagram Y vs Nb with Y vs Ta
                    YCor(j) = Val(DataB(42, j))
                    YCor2(j) = Val(DataB(46, j))
                    If YCor(j) >= 1 And YCor(j) <= 1000 And YCor2(j) >= 1 And YCor2(j) <= 1000 Then
                        YCor(i) = YCor(j)
                        YCor2(i) = YCor2(j)
                        NaOK(i) = NaOK(j)
                        SymbolD(i) = SymbolD(j)
                        StrColor(i) = ColorTranslator.FromOle(Fill(j))
                        Labels(i) = Labels(j)
                        i = i + 1
                    End If
                    VAM = i

                ' The lower bound here is 0.1 rather than 1, so lower Ta + Yb and Rb values are
                ' still kept.
                Case "Ta+Yb vs Rb, Pearce et al, 1984"
                    YCor(j) = Val(DataB(47, j)) + Val(DataB(87, j))
                    YCor2(j) = Val(DataB(38, j))
                    If YCor(j) >= 0.1 And YCor(j) <= 1000 And YCor2(j) >= 0.1 And YCor2(j) <= 1000 Then
                        YCor(i) = YCor(j)
                        YCor2(i) = YCor2(j)
                        NaOK(i) = NaOK(j)
                        SymbolD(i) = SymbolD(j)
                        StrColor(i) = ColorTranslator.FromOle(Fill(j))
                        Labels(i) = Labels(j)
                        i = i + 1
                    End If
                    VAM = i

                Case "Yb vs Ta, Pearce et al, 1984"
                    YCor(j) = Val(DataB(87, j))
                    YCor2(j) = Val(DataB(47, j))
                    If YCor(j) >= 0.1 And YCor(j) <= 1000 And YCor2(j) >= 0.1 And YCor2(j) <= 1000 Then
                        YCor(i) = YCor(j)
                        YCor2(i) = YCor2(j)
                        NaOK(i) = NaOK(j)
                        SymbolD(i) = SymbolD(j)
                        StrColor(i) = ColorTranslator.FromOle(Fill(j))
                        Labels(i) = Labels(j)
                        i = i + 1
                    End If
                    VAM = i

                ' Example: SiO2 50 with Na2O 3 and K2O 2 gives YCor 50 and YCor2 5, both inside
                ' 33..90 and 0..20, so the row is kept.
                Case "TAS-Le Bas, 1986"
                    YCor(j) = Val(DataB(5, j))                ' Y is SiO2
                    YCor2(j) = Val(DataB(14, j)) + Val(DataB(13, j))  ' X is alkalis
                    If YCor(j) >= 33 And YCor(j) <= 90 And YCor2(j) >= 0 And YCor2(j) <= 20 Then
                        YCor(i) = YCor(j)
                        YCor2(i) = YCor2(j)
                        NaOK(i) = NaOK(j)
                        SymbolD(i) = SymbolD(j)
                        StrColor(i) = ColorTranslator.FromOle(Fill(j))
                        Labels(i) = Labels(j)
                        i = i + 1
                    End If
                    VAM = i

                Case "TAS-Middlemost, 1994"
                    YCor(j) = Val(DataB(5, j))                ' Y is SiO2
                    YCor2(j) = Val(DataB(14, j)) + Val(DataB(13, j))  ' X is alkalis
                    If YCor(j) >= 33 And YCor(j) <= 90 And YCor2(j) >= 0 And YCor2(j) <= 20 Then
                        YCor(i) = YCor(j)
                        YCor2(i) = YCor2(j)
                        NaOK(i) = NaOK(j)
                        SymbolD(i) = SymbolD(j)
                        StrColor(i) = ColorTranslator.FromOle(Fill(j))
                        Labels(i) = Labels(j)
                        i = i + 1
                    End If
                    VAM = i

                ' Narrower than the volcanic TAS cases: SiO2 40..80 and alkalis 0..16.
                Case "TAS-Plutonic, Middlemost, 1994"
                    YCor(j) = Val(DataB(5, j))                ' Y is SiO2
                    YCor2(j) = Val(DataB(14, j)) + Val(DataB(13, j))  ' X is alkalis
                    If YCor(j) >= 40 And YCor(j) <= 80 And YCor2(j) >= 0 And YCor2(j) <= 16 Then
                        YCor(i) = YCor(j)
                        YCor2(i) = YCor2(j)
                        NaOK(i) = NaOK(j)
                        SymbolD(i) = SymbolD(j)
                        StrColor(i) = ColorTranslator.FromOle(Fill(j))
                        Labels(i) = Labels(j)
                        i = i + 1
                    End If
                    VAM = i

                ' FeOt is FeO + Fe2O3. The gate and the stored values both use FeOt, MgO and
                ' Al2O3, normalised to percent.
                Case "MgO/FeOt/Al2O3, Pearce et al, 1977"
                    YCor(j) = Val(DataB(9, j))                   'FeO
                    YCor2(j) = Val(DataB(11, j))                 'MgO
                    Min3D(j) = Val(DataB(7, j))                  'Al2O3
                    Min4D(j) = Val(DataB(8, j))                  'Fe2O3
                    YCor(j) = YCor(j) + Min4D(j)                 'FeOt
                    If YCor(j) > 0 And YCor2(j) > 0 And Min3D(j) > 0 Then
                        YCor(i) = Val(DataB(9, j))        'FeO
                        YCor2(i) = Val(DataB(11, j))      'MgO
                        Min3D(i) = Val(DataB(7, j))       'Al2O3
                        Min4D(i) = Val(DataB(8, j))       'Fe2O3
                        YCor(i) = YCor(i) + Min4D(i)      'FeO total
                        NaOK(i) = NaOK(j)            'DataB has rock data, NaOK is sample labels
                        SymbolD(i) = SymbolD(j)      'symbol Numbers
                        StrColor(i) = ColorTranslator.FromOle(Fill(j))    'symbol colors
                        Labels(i) = Labels(j)
                        zz = YCor(i) + YCor2(i) + Min3D(i)
                        If YCor2(i) > 0 Or Min3D(i) > 0 Then XValD(i) = 100 * (Min3D(i) / (YCor2(i) + Min3D(i))) Else XValD(i) = 0
                        YCor(i) = 100 * (YCor(i) / zz)
                        YCor2(i) = 100 * (YCor2(i) / zz)
                        Min3D(i) = 100 * (Min3D(i) / zz)
                        i = i + 1
                    End If
                    VAM = i

                ' Rows with SiO2 at or outside 45..54 are skipped before any coordinate is
                ' written. They still reach VAM = i, so they are simply not counted.
                Case "MnO/TiO2/P2O5, Mullen, 1983"
                    If Val(DataB(5, j)) > 45 And Val(DataB(5, j)) < 54 Then    'basaltic SiO2 range only
                        YCor(j) = Val(DataB(6, j))          'TiO2
                        YCor2(j) = Val(DataB(10, j))        'MnO
                        Min3D(j) = Val(DataB(15, j))        'P2O5
                        If YCor(j) > 0 And YCor2(j) > 0 And Min3D(j) > 0 Then
                            YCor(i) = Val(DataB(6, j))
                            YCor2(i) = Val(DataB(10, j))
                            Min3D(i) = Val(DataB(15, j))
                            NaOK(i) = NaOK(j)
                            SymbolD(i) = SymbolD(j)
                            StrColor(i) = ColorTranslator.FromOle(Fill(j))
                            Labels(i) = Labels(j)
                            ' MnO and P2O5 are multiplied by 10 before normalising. Example: TiO2
                            ' 1.5, MnO 0.2 → 2, P2O5 0.3 → 3 give zz = 6.5 and percentages of
                            ' about 23.1, 30.8 and 46.2.
                            YCor2(i) = 10 * YCor2(i)        'MnO x 10
                            Min3D(i) = 10 * Min3D(i)        'P2O5 x 10
                            zz = YCor(i) + YCor2(i) + Min3D(i)
                            If YCor2(i) > 0 Or Min3D(i) > 0 Then XValD(i) = 100 * (Min3D(i) / (YCor2(i) + Min3D(i))) Else XValD(i) = 0
                            YCor(i) = 100 * (YCor(i) / zz)
                            YCor2(i) = 100 * (YCor2(i) / zz)
                            Min3D(i) = 100 * (Min3D(i) / zz)
                            i = i + 1
                        End If
                    End If
                    VAM = i

                ' The first component sums three converted values: the FeO term, the Fe2O3 term
                ' (with factor 2) and the TiO2 term. YCor2 is reused as scratch for the TiO2 term
                ' before it is overwritten with the Al term.
                Case "Jensen Cation, 1976"
                    YCor(j) = Val(DataB(9, j))                          'FeO
                    YCor(j) = 1000 * YCor(j) / 71.8464 * 1              'Fe2+
                    Min4D(j) = Val(DataB(8, j))                         'Fe2O3
                    Min4D(j) = 1000 * Min4D(j) / 159.6922 * 2           'Fe3+
                    YCor2(j) = Val(DataB(6, j))                         'TiO2
                    YCor2(j) = 1000 * YCor2(j) / 79.8988 * 1            'Ti
                    YCor(j) = YCor(j) + Min4D(j) + YCor2(j)             'Fe2+ + Fe3+ + Ti
                    YCor2(j) = Val(DataB(7, j))                         'Al2O3
                    YCor2(j) = 1000 * YCor2(j) / 101.9612 * 2           'Al
                    Min3D(j) = Val(DataB(11, j))                        'MgO
                    Min3D(j) = 1000 * Min3D(j) / 40.3044 * 1            'Mg
                    If YCor(j) > 0 And YCor2(j) > 0 And Min3D(j) > 0 Then
                        YCor(i) = Val(DataB(9, j))
                        YCor(i) = 1000 * YCor(i) / 71.8464 * 1
                        Min4D(i) = Val(DataB(8, j))
                        Min4D(i) = 1000 * Min4D(i) / 159.6922 * 2
                        YCor2(i) = Val(DataB(6, j))
                        YCor2(i) = 1000 * YCor2(i) / 79.8988 * 1
                        YCor(i) = YCor(i) + Min4D(i) + YCor2(i)
                        YCor2(i) = Val(DataB(7, j))
                        YCor2(i) = 1000 * YCor2(i) / 101.9612 * 2
                        Min3D(i) = Val(DataB(11, j))
                        Min3D(i) = 1000 * Min3D(i) / 40.3044 * 1
                        NaOK(i) = NaOK(j)
                        SymbolD(i) = SymbolD(j)
                        StrColor(i) = ColorTranslator.FromOle(Fill(j))
                        Labels(i) = Labels(j)
                        zz = YCor(i) + YCor2(i) + Min3D(i)
                        If YCor2(i) > 0 Or Min3D(i) > 0 Then XValD(i) = 100 * (Min3D(i) / (YCor2(i) + Min3D(i))) Else XValD(i) = 0
                        YCor(i) = 100 * (YCor(i) / zz)
                        YCor2(i) = 100 * (YCor2(i) / zz)
                        Min3D(i) = 100 * (Min3D(i) / zz)
                        i = i + 1
                    End If
                    VAM = i

                ' A is (col7 + col8) − (col14 + col13). Rows where the subtraction leaves zero or
                ' less fail the gate and are dropped.
                Case "ACF"
                    YCor(j) = Val(DataB(7, j)) + Val(DataB(8, j)) - (Val(DataB(14, j)) + Val(DataB(13, j)))
                    YCor2(j) = Val(DataB(12, j))
                    Min3D(j) = Val(DataB(9, j)) + Val(DataB(10, j)) + Val(DataB(11, j))
                    If YCor(j) > 0 And YCor2(j) > 0 And Min3D(j) > 0 Then
                        YCor(i) = Val(DataB(7, j)) + Val(DataB(8, j)) - (Val(DataB(14, j)) + Val(DataB(13, j)))
                        YCor2(i) = Val(DataB(12, j))
                        Min3D(i) = Val(DataB(9, j)) + Val(DataB(10, j)) + Val(DataB(11, j))
                        NaOK(i) = NaOK(j)
                        SymbolD(i) = SymbolD(j)
                        StrColor(i) = ColorTranslator.FromOle(Fill(j))
                        Labels(i) = Labels(j)
                        zz = YCor(i) + YCor2(i) + Min3D(i)
                        If YCor2(i) > 0 Or Min3D(i) > 0 Then XValD(i) = 100 * (Min3D(i) / (YCor2(i) + Min3D(i))) Else XValD(i) = 0
                        YCor(i) = 100 * (YCor(i) / zz)
                        YCor2(i) = 100 * (YCor2(i) / zz)
                        Min3D(i) = 100 * (Min3D(i) / zz)
                        i = i + 1
                    End If
                    VAM = i

                ' Like ACF, but column 12 is also subtracted from A and column 14 alone is the
                ' second component.
                Case "AKF"
                    YCor(j) = Val(DataB(7, j)) + Val(DataB(8, j)) - (Val(DataB(14, j)) + Val(DataB(13, j)) + Val(DataB(12, j)))
                    YCor2(j) = Val(DataB(14, j))
                    Min3D(j) = Val(DataB(9, j)) + Val(DataB(10, j)) + Val(DataB(11, j))
                    If YCor(j) > 0 And YCor2(j) > 0 And Min3D(j) > 0 Then
                        YCor(i) = Val(DataB(7, j)) + Val(DataB(8, j)) - (Val(DataB(14, j)) + Val(DataB(13, j)) + Val(DataB(12, j)))
                        YCor2(i) = Val(DataB(14, j))
                        Min3D(i) = Val(DataB(9, j)) + Val(DataB(10, j)) + Val(DataB(11, j))
                        NaOK(i) = NaOK(j)
                        SymbolD(i) = SymbolD(j)
                        StrColor(i) = ColorTranslator.FromOle(Fill(j))
                        Labels(i) = Labels(j)
                        zz = YCor(i) + YCor2(i) + Min3D(i)
                        If YCor2(i) > 0 Or Min3D(i) > 0 Then XValD(i) = 100 * (Min3D(i) / (YCor2(i) + Min3D(i))) Else XValD(i) = 0
                        YCor(i) = 100 * (YCor(i) / zz)
                        YCor2(i) = 100 * (YCor2(i) / zz)
                        Min3D(i) = 100 * (Min3D(i) / zz)
                        i = i + 1
                    End If
                    VAM = i

                ' Uses the values copied from Min1 and Min2 rather than DataB. Continue For also
                ' skips VAM = i, so with DeltaFlag set nothing is filtered and VAM stays
                ' unchanged.
                Case "LogLinear"
                    If DeltaFlag = True Then Continue For
                    XMax1 = TernXMax
                    XMin1 = TernXMin
                    If YCor(j) >= XMin1 And YCor(j) <= XMax1 And YCor2(j) >= TernYMin And YCor2(j) <= TernYMax Then
                        YCor(i) = YCor(j)
                        YCor2(i) = YCor2(j)
                        NaOK(i) = NaOK(j)
                        SymbolD(i) = SymbolD(j)
                        StrColor(i) = ColorTranslator.FromOle(Fill(j))
                        Labels(i) = Labels(j)
                        i = i + 1
                    End If
                    VAM = i

                ' Tests the first coordinate against LogXMin..LogXMax and the second against
                ' TernYMin..TernYMax, all bounds inclusive.
                Case "LogLog"
                    If DeltaFlag = True Then Continue For
                    If YCor(j) >= LogXMin And YCor(j) <= LogXMax And YCor2(j) >= TernYMin And YCor2(j) <= TernYMax Then
                        YCor(i) = YCor(j)
                        YCor2(i) = YCor2(j)
                        NaOK(i) = NaOK(j)
                        SymbolD(i) = SymbolD(j)
                        StrColor(i) = ColorTranslator.FromOle(Fill(j))
                        Labels(i) = Labels(j)
                        i = i + 1
                    End If
                    VAM = i

                ' Filters against the limits held in XMinIn..YMaxIn, copied into the working limit
                ' fields. When DeltaFlag is True, no row is moved and VAM is left as it came in.
                Case "XY Plot"
                    If DeltaFlag = False Then
                        YMax1 = YMaxIn
                        YMin1 = YMinIn
                        XMax1 = XMaxIn
                        XMin1 = XMinIn
                        If YCor(j) >= XMin1 And YCor(j) <= XMax1 And YCor2(j) >= YMin1 And YCor2(j) <= YMax1 Then
                            YCor(i) = YCor(j)
                            YCor2(i) = YCor2(j)
                            NaOK(i) = NaOK(j)
                            SymbolD(i) = SymbolD(j)
                            StrColor(i) = ColorTranslator.FromOle(Fill(j))
                            Labels(i) = Labels(j)
                            i = i + 1
                        End If
                        VAM = i
                    End If

            End Select

        Next j

        ' Every case handled in the loop except AnAbOr-Barker is listed here and leaves
        ' immediately. So Convert1 only runs for AnAbOr-Barker or for a GraphType that matched no
        ' case.
        Select Case GraphType

            Case "Rb/Hf/Ta, Harris et al, 1986",
                 "Zr/TiO2-SiO2, Winchester and Floyd 1977",
                 "Nb/Y-Zr/TiO2-Winchester and Floyd 1977",
                 "Y+Nb vs Rb, Pearce et al, 1984",
                 "Y vs Nb, Pearce et al, 1984",
                 "Ta+Yb vs Rb, Pearce et al, 1984",
                 "Yb vs Ta, Pearce et al, 1984",
                 "R1/R2, Batchelor and Bowden, 1985",
                 "Ti/Zr, PearceCann, 1973",
                 "Ti/Zr/Y, PearceCann, 1973",
                 "MgO/FeOt/Al2O3, Pearce et al, 1977",
                 "TAS-Le Bas, 1986",
                 "TAS-Middlemost, 1994",
                 "TAS-Plutonic, Middlemost, 1994",
                 "Carbonatites, IUGS",
                 "AFM",
                 "Nb/Zr/Y, Meschede, 1986",
                 "MnO/TiO2/P2O5, Mullen, 1983",
                 "Jensen Cation, 1976",
                 "ACF",
                 "AKF",
                 "LogLinear",
                 "LogLog",
                 "XY Plot"
                Exit Sub

        End Select

        Convert1()

        Exit Sub

' Reached only through On Error. It puts back the default cursor and leaves without calling
' Convert1. VAM and the arrays keep whatever state the pass had reached.
ErrorHandler:

        Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
    End Sub

End Class
