' Computes a CIPW-style normative mineral assemblage for each sample row in DataB, along with
' several chemical indices and ternary coordinates. CIPWStandard reads each sample's oxide weights
' and can re-split iron between Fe2O3 and FeO. It converts the oxides to molar proportions
' normalized to 100, then allocates them to minerals in a fixed order. A further cascade trades
' silica-rich minerals for silica-poor ones while silica is short. Results collect in a local
' table whose column layout follows ColTitle, and shared Vol and Min arrays receive per-sample
' sums. Columns that are zero for every sample are then dropped, and the rest overwrite DataB from
' column 5 onward, followed by a silica grade text.
Partial Module CIPW
    ''' <summary>
    ''' WT selects the output scale. With 2 the norm is rescaled to sum to 100. With 3 amounts
    ''' become weights scaled to the sample's anhydrous total. Any other value keeps the raw
    ''' allocation units. Module state read here includes Num, DataB, CalcFr, CalcLeBas, UseFeR, FR
    ''' and FE2O3Ratio1.
    ''' </summary>
    Public Sub CIPWStandard(ByVal WT)

        Dim AlkSum(), FeOt(), MgRatio(), SIndex(), FelsicIndex(), MaficIndex() As Single
        Dim SilicaGrade() As String
        ' Any runtime error jumps to L2. DataB is only assigned in the final loop, so an earlier
        ' error leaves the sample data unchanged, though ColTitle may already be rewritten.
        On Error GoTo L2
        Dim i, m As Long
        Dim OxSum, Ort, Acm, Ne, Lc, Kp, Hm, Ru, NaMs, KMs, Cc, Hl, Fl, Py, Col, TotSum, AnhSum, MolSum, FM,
        Mgs, Kals, Ap, Th, Chr, NaCarb, Cg, Nc, Mt, Mel, Ol, Di, Pf, Wo, Ak, Bd, Tn, Ab, KCarb, Il, An, Hy As Single
        Dim Extra, WoSi, DiSi, Cs, Clm, Zr, Qz, FeOtot, MgNum, NormSum, SiO2m, TiO2m, Al2O3m, Fe2O3m, FeOm, MgOm,
        CaOm, Na2Om, K2Om, P2O5m, CO2, Fluor, Sulf, SO3m, Cor, ZrO2m, NormTotal, QPole, DIndex, ColSum, Ratio As Single
        Dim ARatio, Larsen, QAbOrSum, LPole, MPole, PoleSum, Cnt As Single

        ' Row 0 is reserved for the column index map built after the sample loop, and rows 1 to
        ' Num hold samples. Column k holds the quantity titled ColTitle(k + StartCol). Being
        ' local, every cell starts at zero on each call, and columns 47 to 49 rely on that for
        ' samples that skip the Q-Ab-Or step.
        Dim Normative_Minerals(CInt(Num), 100) As Single
        ' Ox holds oxide weights by slot and MlMinerals the molar amounts for the same slots.
        Dim Ox(SrOCol - 1) As Single
        Dim MlMinerals(SrOCol - 1) As Single

        Num1 = 100
        NumRows = Num

        ' Result column k pairs with title ColTitle(k + StartCol) and is finally written to
        ' DataB(k + 4, i). The first four title slots describe the sample itself.
        StartCol = 4

        ' Clears every title slot so no stale title survives in an unused column; the compaction
        ' step later copies titles by index, including from empty slots.
        For i = 0 To 100
            ColTitle(i) = ""
        Next i

        ColTitle(1) = "Sample #"
        ColTitle(2) = "Rockname"
        ColTitle(3) = "Symbol"
        ColTitle(4) = "Color"

        ' From here to the Excess CO2 entry, each title names the mineral stored in the matching
        ' result column after the norm is computed. This list and those assignments must stay in
        ' step.
        ColTitle(1 + StartCol) = "quartz"
        ColTitle(2 + StartCol) = "albite"
        ColTitle(3 + StartCol) = "anorthite"
        ColTitle(4 + StartCol) = "orthoclase"

        ColTitle(5 + StartCol) = "apatite"
        ColTitle(6 + StartCol) = "halite"
        ColTitle(7 + StartCol) = "thenardite"

        ColTitle(8 + StartCol) = "pyrite"
        ColTitle(9 + StartCol) = "chromite"

        ColTitle(MnCol + StartCol) = "calcite"
        ColTitle(MgCol + StartCol) = "magnesite"
        ColTitle(CaCol + StartCol) = "ilmenite"
        ColTitle(NaCol + StartCol) = "na carbonate"
        ColTitle(KCol + StartCol) = "k carbonate"
        ColTitle(PCol + StartCol) = "kaliophilite"

        ColTitle(H2O1Col + StartCol) = "nepheline"
        ColTitle(H2O2Col + StartCol) = "kalsilite"
        ColTitle(CO2Col + StartCol) = "carnegiete"
        ColTitle(OtherCol + StartCol) = "acmite"
        ColTitle(ZRCol + StartCol) = "na metasilicate"
        ColTitle(CR2O3Col + StartCol) = "k metasilicate"

        ColTitle(V2O3Col + StartCol) = "corundum"
        ColTitle(NiOCol + StartCol) = "perovskite"
        ColTitle(CoOCol + StartCol) = "magnetite"
        ColTitle(BaOCol + StartCol) = "diopside"
        ColTitle(SrOCol + StartCol) = "olivine"
        ColTitle(Rb2OCol + StartCol) = "melanite"
        ColTitle(FCol + StartCol) = "hematite"
        ColTitle(CLCol + StartCol) = "rutile"
        ColTitle(SCol + StartCol) = "fluorite"
        ColTitle(TotalCol + StartCol) = "wollastonite"
        ColTitle(32 + StartCol) = "akermanite"
        ColTitle(33 + StartCol) = "dicalcsilicate"
        ColTitle(34 + StartCol) = "zircon"
        ColTitle(35 + StartCol) = "badylleite"
        ColTitle(36 + StartCol) = "sphene"
        ColTitle(37 + StartCol) = "leucite"
        ColTitle(38 + StartCol) = "hypersthene"
        ColTitle(39 + StartCol) = "Excess CO2"

        ' Columns 40 to 63 hold the norm total, the AFM, Q-M-L and Q-Ab-Or ternaries, the C-M-A-S
        ' columns (set to zero by this routine) and the per-sample indices. Silica Grade has a
        ' title, but its text goes straight into DataB, not into the numeric table.
        ColTitle(40 + StartCol) = "Total"
        ColTitle(41 + StartCol) = "A"
        ColTitle(42 + StartCol) = "M"
        ColTitle(43 + StartCol) = "F"
        ColTitle(44 + StartCol) = "Q"
        ColTitle(45 + StartCol) = "M"
        ColTitle(46 + StartCol) = "L"
        ColTitle(47 + StartCol) = "Q"
        ColTitle(48 + StartCol) = "Ab"
        ColTitle(49 + StartCol) = "Or"
        ColTitle(50 + StartCol) = "C"
        ColTitle(51 + StartCol) = "M"
        ColTitle(52 + StartCol) = "A"

        ColTitle(53 + StartCol) = "S"
        ColTitle(54 + StartCol) = "DIndex"
        ColTitle(55 + StartCol) = "ARatio"
        ColTitle(56 + StartCol) = "Larsen Index"
        ColTitle(57 + StartCol) = "SIndex"
        ColTitle(58 + StartCol) = "K2O+Na2O"
        ColTitle(59 + StartCol) = "FeOt"
        ColTitle(60 + StartCol) = "MgRatio"
        ColTitle(61 + StartCol) = "Felsic Index"
        ColTitle(62 + StartCol) = "Mafic Index"
        ColTitle(63 + StartCol) = "Silica Grade"

        Dim AfmA, AfmM, AfmF, AfmSum As Single
        Dim r As Integer

        ' Each pass handles one sample: parse oxides, compute indices, run the norm, scale the
        ' result, then store it.
        For i = 1 To Num

            Num1 = 100
            NumRows = Num

            ' Accumulators are cleared per sample because many are only assigned on some branches.
            ' Ne, Lc, WoSi and DiSi are set only inside the silica-deficiency steps, and Hm only
            ' when FeO runs short. Without this reset a sample would inherit the previous sample's
            ' minerals.
            Ort = 0
            Acm = 0
            Ne = 0
            Lc = 0
            Kp = 0
            Hm = 0
            Ru = 0
            NaMs = 0
            KMs = 0
            Cc = 0
            Hl = 0
            Fl = 0
            Py = 0
            Col = 0
            TotSum = 0
            AnhSum = 0
            MolSum = 0
            CO2 = 0
            FM = 0
            Mgs = 0
            Kals = 0
            Ap = 0
            Th = 0
            Chr = 0
            Mgs = 0
            NaCarb = 0
            Cg = 0
            Nc = 0
            Cor = 0
            Mt = 0
            Mel = 0
            Ol = 0
            Di = 0
            Pf = 0
            Wo = 0
            Ak = 0
            Bd = 0
            Tn = 0
            Ab = 0
            Qz = 0
            ZrO2m = 0
            Kp = 0
            K2Om = 0
            FM = 0
            KCarb = 0
            Ol = 0
            Ap = 0
            Il = 0
            Mt = 0
            Ort = 0
            Ab = 0
            An = 0
            Di = 0
            Hy = 0
            Ol = 0
            Ne = 0
            Acm = 0
            Cor = 0
            Qz = 0
            Lc = 0
            Kp = 0
            Extra = 0
            WoSi = 0
            DiSi = 0
            Hm = 0
            Tn = 0
            Ru = 0
            NaMs = 0
            KMs = 0
            Wo = 0
            Cs = 0
            Chr = 0
            Ol = 0
            Di = 0
            Hy = 0

            ' Val turns a blank or non-numeric cell into 0 instead of raising an error. The molar
            ' names further down show the slot roles: 1 SiO2, 2 TiO2, 3 Al2O3, 4 Fe2O3, 5 FeO
            ' (with slot 6 added), 7 MgO, 8 CaO, 9 Na2O, MnCol K2O, MgCol P2O5.
            Ox(1) = Val(DataB(5, i))
            Ox(2) = Val(DataB(6, i))
            Ox(3) = Val(DataB(7, i))
            Ox(4) = Val(DataB(8, i))
            Ox(5) = Val(DataB(9, i))
            Ox(6) = Val(DataB(MnCol, i))
            Ox(7) = Val(DataB(MgCol, i))
            Ox(8) = Val(DataB(CaCol, i))
            Ox(9) = Val(DataB(NaCol, i))
            Ox(MnCol) = Val(DataB(KCol, i))
            Ox(MgCol) = Val(DataB(PCol, i))
            Ox(CaCol) = 0
            Ox(NaCol) = 0
            Ox(KCol) = 0
            Ox(PCol) = 0
            Ox(H2O1Col) = 0
            Ox(H2O2Col) = 0
            Ox(CO2Col) = 0
            Ox(OtherCol) = Val(DataB(H2O1Col, i))
            Ox(ZRCol) = Val(DataB(H2O2Col, i))
            ' The OtherCol and ZRCol slots come from DataB(H2O1Col) and DataB(H2O2Col) and are
            ' removed from the anhydrous total below.
            Ox(CR2O3Col) = Val(DataB(52, i))

            OxSum = 0
            For m = 1 To 20
                OxSum = Ox(m) + OxSum
            Next m

            ' OxSum is rounded to three decimals through Format and converted back to Single. It
            ' is the total that the iron re-split preserves.
            OxSum = Format(OxSum, "###.000")

            ' 320:
            TotSum = 0
            ' TotSum is the same total unrounded. AnhSum, just below, subtracts the OtherCol and
            ' ZRCol slots and becomes the target total when WT is 3.
            For m = 1 To 20
                TotSum = TotSum + Ox(m)
            Next m

            ' 330:
            AnhSum = TotSum - Ox(OtherCol) - Ox(ZRCol)

            ' AFM uses weights: A is Na2O + K2O, M is MgO, and F is total iron as FeO, with Fe2O3
            ' divided by 1.1113. Example: Na2O 3, K2O 2, MgO 5, Fe2O3 2.2226 and FeO 8 give A 5, M
            ' 5, F 10, so 25, 25 and 50. These values are computed before any iron re-split.
            AfmA = Ox(9) + Ox(MnCol)
            AfmM = Ox(7)
            AfmF = Ox(4) / 1.1113 + Ox(5)
            AfmSum = AfmA + AfmM + AfmF

            Normative_Minerals(i, 41) = 100 * AfmA / AfmSum
            Normative_Minerals(i, 42) = 100 * AfmM / AfmSum
            Normative_Minerals(i, 43) = 100 * AfmF / AfmSum

            ' The index arrays grow by one element per sample, so after the loop each has Num + 1
            ' elements, with index 0 unused.
            ReDim Preserve AlkSum(i)
            ReDim Preserve FeOt(i)
            ReDim Preserve FelsicIndex(i)
            ReDim Preserve MaficIndex(i)
            ReDim Preserve MgRatio(i)
            ReDim Preserve SIndex(i)
            ReDim Preserve SilicaGrade(i)

            AlkSum(i) = Ox(9) + Ox(MnCol)
            FeOt(i) = Ox(4) / 1.1113 + Ox(5)
            ' MgRatio is a molar percentage: MgO moles over MgO plus FeO plus twice the Fe2O3
            ' moles. Example: MgO 4.0304 and FeO 7.18444 with no Fe2O3 give 0.1 / 0.2, which is
            ' 50.
            MgRatio(i) = 100 * (Ox(7) / 40.304) / (Ox(7) / 40.304 + Ox(4) / 159.6882 * 2 + Ox(5) / 71.8444)

            ' FelsicIndex is alkalis over alkalis plus CaO. MaficIndex is total iron oxides over
            ' those plus MgO. SIndex is MgO over MgO, iron oxides and alkalis. All three use
            ' weight percent.
            FelsicIndex(i) = AlkSum(i) / (AlkSum(i) + Ox(8)) * 100

            MaficIndex(i) = 100 * (Ox(4) + Ox(5)) / (Ox(4) + Ox(5) + Ox(7))
            SIndex(i) = 100 * Ox(7) / (Ox(7) + Ox(4) + Ox(5) + AlkSum(i))

            Normative_Minerals(i, 57) = SIndex(i)
            Normative_Minerals(i, 58) = AlkSum(i)
            Normative_Minerals(i, 59) = FeOt(i)
            Normative_Minerals(i, 60) = MgRatio(i)
            Normative_Minerals(i, 61) = FelsicIndex(i)
            Normative_Minerals(i, 62) = MaficIndex(i)

            ' Grades by SiO2 weight: 35 to below 45 is ultrabasic, 45 to below 52 basic, 52 to
            ' below 63 intermediate, and 63 and above acid. Below 35 no grade is assigned.
            If Ox(1) >= 35 And Ox(1) < 45 Then SilicaGrade(i) = "Ultrabasic"
            If Ox(1) >= 45 And Ox(1) < 52 Then SilicaGrade(i) = "Basic"
            If Ox(1) >= 52 And Ox(1) < 63 Then SilicaGrade(i) = "Intermediate"
            If Ox(1) >= 63 Then SilicaGrade(i) = "Acid"

            ' When SiO2 is over 50 and K2O/Na2O lies strictly between 1 and 2.5, alkalis count as
            ' twice Na2O; otherwise they count as Na2O + K2O. Example: Al2O3 15, CaO 8, Na2O 3 and
            ' K2O 2 give ratio 0.67, so the second branch applies: 28 / 18 ≈ 1.56.
            If Ox(1) > 50 And Ox(MnCol) / Ox(9) > 1 And Ox(MnCol) / Ox(9) < 2.5 Then
                ARatio = (Ox(3) + Ox(8) + 2 * Ox(9)) / (Ox(3) + Ox(8) - 2 * Ox(9))
            Else
                ARatio = (Ox(3) + Ox(8) + Ox(9) + Ox(MnCol)) / (Ox(3) + Ox(8) - Ox(9) - Ox(MnCol))
            End If

            Normative_Minerals(i, 55) = ARatio

            ' Larsen index is one third of SiO2, plus K2O, minus MgO, CaO and total iron as FeO,
            ' all in weight percent.
            Larsen = 1 / 3 * Ox(1) + (Ox(MnCol) - Ox(7) - Ox(8) - AfmF)

            Normative_Minerals(i, 56) = Larsen

            ' The iron re-split runs only when CalcFr is -1. A successful run resets CalcFr to 0,
            ' so each request applies to a single call.
            If CalcFr = -1 Then

                ' CalcLeBas derives FR from SiO2 and total alkalis. UseFeR then overrides FR with
                ' the sample's own FE2O3Ratio1 value. With neither flag set, FR keeps whatever
                ' value it already held.
                If CalcLeBas = True Then
                    FR = 0.93 - 0.0042 * Ox(1) - 0.022 * (Ox(9) + Ox(MnCol))
                End If

                If UseFeR = True Then
                    FR = FE2O3Ratio1(i)
                    Ox(0) = 0

                    FeOtot = Ox(4) / 1.1113 + Ox(5)

                    If FR > 0.0001 Then
                        ' FR is the share of total iron (as FeO) assigned to Fe2O3, converted back
                        ' with 1.1113. Example: FeOtot 10 and FR 0.2 give Fe2O3 2.2226 and FeO 8.
                        ' An FR of 0.0001 or less leaves the input split unchanged.
                        Ox(4) = FeOtot * FR * 1.1113
                        If FR > 0.0001 Then Ox(5) = FeOtot * (1 - FR)
                    End If
                Else
                    Ox(0) = 0
                    FeOtot = Ox(4) / 1.1113 + Ox(5)

                    If FR > 0.0001 Then
                        Ox(4) = FeOtot * FR * 1.1113
                        If FR > 0.0001 Then Ox(5) = FeOtot * (1 - FR)
                    End If
                End If

                ' Ratio rescales the oxides so the total returns to OxSum, swapping the original
                ' iron pair (read from DataB columns 8 and 9) for the new one. Example: OxSum 100,
                ' original iron 2 + 8, and FR 0.5 give new iron 5.4453 + 4.8999, so Ratio is 100 /
                ' 100.345 ≈ 0.99656.
                Ratio = OxSum / (OxSum - (Val(DataB(8, i)) + Val(DataB(9, i))) + (Ox(4) + Ox(5)))

                ' The OtherCol, ZRCol and CR2O3Col slots are not in this list and keep their input
                ' weights.
                Ox(1) = Ox(1) * Ratio
                Ox(2) = Ox(2) * Ratio
                Ox(3) = Ox(3) * Ratio
                Ox(4) = Ox(4) * Ratio
                Ox(5) = Ox(5) * Ratio
                Ox(6) = Ox(6) * Ratio
                Ox(7) = Ox(7) * Ratio
                Ox(8) = Ox(8) * Ratio
                Ox(9) = Ox(9) * Ratio
                Ox(MnCol) = Ox(MnCol) * Ratio
                Ox(MgCol) = Ox(MgCol) * Ratio
                Ox(CaCol) = Ox(CaCol) * Ratio
                Ox(NaCol) = Ox(NaCol) * Ratio
                Ox(KCol) = Ox(KCol) * Ratio
                Ox(PCol) = Ox(PCol) * Ratio
                Ox(H2O1Col) = Ox(H2O1Col) * Ratio
                Ox(H2O2Col) = Ox(H2O2Col) * Ratio
                Ox(CO2Col) = Ox(CO2Col) * Ratio

            End If

            ' Each weight is divided by the fixed formula weight for its slot to give molar
            ' amounts. Moving an oxide to another slot means moving its divisor too.
            MlMinerals(1) = Ox(1) / 60.0843
            MlMinerals(2) = Ox(2) / 79.8988
            MlMinerals(3) = Ox(3) / 50.9806
            MlMinerals(4) = Ox(4) / 79.8461
            MlMinerals(5) = Ox(5) / 71.8464
            MlMinerals(6) = Ox(6) / 70.9374
            MlMinerals(7) = Ox(7) / 40.3044
            MlMinerals(8) = Ox(8) / 56.0794
            MlMinerals(9) = Ox(9) / 30.9895
            MlMinerals(MnCol) = Ox(MnCol) / 47.098
            MlMinerals(MgCol) = Ox(MgCol) / 70.9723
            MlMinerals(CaCol) = Ox(CaCol) / 44.0098
            MlMinerals(NaCol) = Ox(NaCol) / 35.45
            MlMinerals(KCol) = Ox(KCol) / 18.9984
            MlMinerals(PCol) = Ox(PCol) / 32.06
            MlMinerals(H2O1Col) = Ox(H2O1Col) / 80.06
            MlMinerals(H2O2Col) = Ox(H2O2Col) / 151.992
            MlMinerals(CO2Col) = Ox(CO2Col) / 123.22

            ' Slots 1 to 18 are normalized to sum to 100. Example: molar amounts 1, 0.5 and 0.5
            ' become 50, 25 and 25.
            MolSum = 0
            For m = 1 To 18
                MolSum = MolSum + MlMinerals(m)
            Next m

            For m = 1 To 18
                MlMinerals(m) = 100 * MlMinerals(m) / MolSum
            Next m

            ' These named pools are drawn down by each allocation below, so the order of the steps
            ' decides which mineral gets a shared oxide first.
            SiO2m = MlMinerals(1)
            TiO2m = MlMinerals(2)
            Al2O3m = MlMinerals(3)
            Fe2O3m = MlMinerals(4)
            FeOm = MlMinerals(5) + MlMinerals(6)
            MgOm = MlMinerals(7)
            CaOm = MlMinerals(8)
            Na2Om = MlMinerals(9)
            K2Om = MlMinerals(MnCol)
            P2O5m = MlMinerals(MgCol)
            CO2 = MlMinerals(CaCol)
            Clm = MlMinerals(NaCol)
            Fluor = MlMinerals(KCol)
            Sulf = MlMinerals(PCol)
            SO3m = MlMinerals(H2O1Col)
            Cor = MlMinerals(H2O2Col)
            ZrO2m = MlMinerals(CO2Col)

            Normative_Minerals(i, 50) = 0
            Normative_Minerals(i, 51) = 0
            Normative_Minerals(i, 52) = 0
            Normative_Minerals(i, 53) = 0

            ' The accessory minerals are formed first, each taking its whole pool and charging
            ' CaO, Na2O, FeO or SiO2. Example: P2O5m 1 gives Ap 2.667 and removes 1.667 from CaOm.
            ' Amounts are in the routine's allocation units until the WT scaling.
            Ap = 2.667 * P2O5m
            CaOm = CaOm - 1.667 * P2O5m
            P2O5m = 0

            Hl = 2 * Clm
            Na2Om = Na2Om - Clm
            Clm = 0

            Fl = 1.5 * Fluor
            CaOm = CaOm - Fluor / 2
            Fluor = 0

            Th = 3 * SO3m
            Na2Om = Na2Om - 2 * SO3m
            SO3m = 0

            Py = 1.5 * Sulf
            FeOm = FeOm - Py / 3
            Sulf = 0

            Chr = 1.5 * Cor
            FeOm = FeOm - 0.5 * Cor
            Cor = 0

            Zr = 2 * ZrO2m
            SiO2m = SiO2m - ZrO2m
            ZrO2m = 0

            Cc = 2 * CO2
            CaOm = CaOm - CO2
            CO2 = 0

            ' Ilmenite takes the smaller of FeO and TiO2, and the excess of the other carries on.
            ' Example: FeOm 5 and TiO2m 1 give Il 2, FeOm 4 and TiO2m 0.
            If FeOm >= TiO2m Then
                Il = 2 * TiO2m
                FeOm = FeOm - TiO2m
                TiO2m = 0
            Else
                Il = 2 * FeOm
                TiO2m = TiO2m - FeOm
                FeOm = 0
            End If

            ' 630:
            Ort = 5 * K2Om
            Al2O3m = Al2O3m - K2Om

            ' Orthoclase takes one Al2O3 per K2O. K2O left without Al2O3 becomes K metasilicate,
            ' which draws silica. Example: K2Om 3 and Al2O3m 2 give Ort 15 and Al2O3m −1, so Ort
            ' drops to 10, KMs becomes 1.5 and SiO2m falls by 0.5.
            If Al2O3m < 0 Then
                Ort = Ort + 5 * Al2O3m
                Al2O3m = 0
                KMs = 1.5 * (K2Om - Ort / 5)
                SiO2m = SiO2m - KMs / 3
                K2Om = 0
            End If

            ' If Na2O is short of the remaining Al2O3, all of it becomes albite at label 660 and
            ' the spare Al2O3 goes to anorthite. Otherwise albite uses all the Al2O3 and the
            ' surplus Na2O continues.
            If Na2Om < Al2O3m Then GoTo 660

            Ab = 5 * Al2O3m
            Na2Om = Na2Om - Al2O3m

            ' Acm is still zero from the reset, so the test is Fe2O3m > Na2Om, and then acmite is
            ' limited by the leftover Na2O. Otherwise all Fe2O3 becomes acmite, and any Na2O still
            ' left forms Na metasilicate, drawing one SiO2 per Na2O.
            If Fe2O3m > Na2Om And Acm = 0 Then
                Acm = 4 * Na2Om
            Else
                Acm = 4 * Fe2O3m
                Na2Om = Na2Om - Fe2O3m
                NaMs = 1.5 * Na2Om
                SiO2m = SiO2m - NaMs / 3
                Na2Om = Na2Om - 2 * NaMs / 3
            End If

            ' 655:
            Al2O3m = Al2O3m - Ab / 5
            ' After albite's share is removed, Al2O3m is zero. Fe2O3m keeps only what acmite did
            ' not take, for magnetite and hematite later.
            Fe2O3m = Fe2O3m - Acm / 4

            GoTo 670
660:
            Ab = 5 * Na2Om
            Al2O3m = Al2O3m - Na2Om
670:
            ' Anorthite uses Al2O3 and CaO; surplus Al2O3 becomes corundum, while surplus CaO
            ' carries on. Example: Al2O3m 6 and CaOm 2 give An 10 and Cor 2, and Al2O3m 2 with
            ' CaOm 3 gives An 5 and leaves CaOm 2. Both paths end with Al2O3m at zero.
            If Al2O3m >= 2 * CaOm Then
                An = 5 * CaOm
                CaOm = 0
                Cor = Al2O3m - 2 * An / 5
                Al2O3m = 0
            Else
                An = 2.5 * Al2O3m
                CaOm = CaOm - Al2O3m / 2
                Al2O3m = 0
            End If

            ' 680:
            If TiO2m <= CaOm And SiO2m <> 0 Then
                ' When CaO covers all TiO2 and silica is non-zero, all TiO2 goes to sphene.
                ' Otherwise the available CaO sets the sphene amount and the leftover TiO2 becomes
                ' rutile. Sphene takes one SiO2 per CaO used.
                Tn = 3 * TiO2m
                CaOm = CaOm - TiO2m
                TiO2m = 0
                SiO2m = SiO2m - Tn / 3
            Else
                Tn = 3 * CaOm
                TiO2m = TiO2m - CaOm
                Ru = TiO2m
                SiO2m = SiO2m - Tn / 3
                CaOm = 0
                TiO2m = 0
            End If

            ' 700:
            SiO2m = SiO2m - 0.6 * (Ab + Ort) - 0.4 * An - 0.5 * Acm

            ' Silica for the feldspars and acmite has just been removed. Magnetite takes one FeO
            ' per Fe2O3, and any unmatched Fe2O3 becomes hematite. Example: Fe2O3m 4 and FeOm 1
            ' give Mt 3 and Hm 2.
            If FeOm >= 0.5 * Fe2O3m Then
                Mt = 1.5 * Fe2O3m
            Else
                Mt = 3 * FeOm
                Hm = Fe2O3m - 2 * Mt / 3
            End If

            ' 720:
            FeOm = FeOm - Mt / 3
            Fe2O3m = 0
            FM = FeOm + MgOm
            ' Fe2O3m is now zero, so MgNum is MgO/(FeO + MgO). When WT is 3, MgNum sets the
            ' olivine, diopside and hypersthene weight factors.
            MgNum = MgOm / (FeOm + Fe2O3m + MgOm)

            ' Al2O3m is zero here, so the test reduces to FM > CaOm. Example: FM 5 and CaO 2 give
            ' Di 8, and FM falls to 3 for hypersthene. With spare CaO, all FM goes to diopside and
            ' the excess CaO becomes wollastonite.
            If FM > CaOm And Al2O3m = 0 Then
                Di = 4 * CaOm
            Else
                Di = 4 * FM
                Wo = 2 * (CaOm - FM)
                FM = 0
                GoTo 760
            End If

            ' 750:
            FM = FM - Di / 4
760:
            ' Hypersthene first takes all FM, and a silica shortfall (Qz < 0) cuts it back,
            ' turning the freed FM into olivine. Example: FM 3 and SiO2m 2 give Qz −1, Hy 2 and Ol
            ' 3. With SiO2m 1, Hy ends at zero and Ol is 4.5.
            SiO2m = SiO2m - (Di + Wo) / 2
            CaOm = 0
            Hy = 2 * FM
            Qz = SiO2m - FM

            If Qz < 0 Then
                Hy = Hy + Qz * 4
                Qz = 0
            End If

            If Hy < 0 Then Hy = 0
            FM = FM - Hy / 2
            Ol = 3 * (FM / 2)
            FM = 0

            ' Hypersthene left over means silica sufficed, so the deficiency steps are skipped.
            ' Otherwise SiO2m after olivine is the deficit, e.g. −0.5 in the SiO2m 1 case. Each
            ' step below then converts a silica-richer mineral until the deficit is covered.
            If Hy > 0 Then GoTo 899

            SiO2m = SiO2m - Ol / 3

            ' Sphene gives up silica to form perovskite, capped at two thirds of Tn. Example: a
            ' deficit of 0.5 and Tn 3 give Pf 1, Tn 1.5 and SiO2m 0.
            If Tn > 0 And SiO2m < 0 Then
                Pf = 2 * -SiO2m

                If Pf > 2 * Tn / 3 Then
                    Pf = 2 * Tn / 3
                End If
            End If

            Tn = Tn - 3 * Pf / 2
            SiO2m = SiO2m + Pf / 2

            If Tn < 0 Then Tn = 0

            ' Albite converts to nepheline, capped at 3/5 of Ab. Any albite left means the deficit
            ' is covered, so control goes to the totals.
            If SiO2m < 0 Then
                Ne = 3 * (-SiO2m) / 2

                If Ne > 3 * Ab / 5 Then
                    Ne = 3 * Ab / 5
                End If
            End If

            Ab = Ab - 5 * Ne / 3

            If Ab > 0.0001 Then GoTo 899

            SiO2m = SiO2m + 2 * Ne / 3

            If Ab < 0 Then Ab = 0

            ' Orthoclase converts to leucite, capped at 4/5 of Ort. Orthoclase left over again
            ' ends the cascade.
            Lc = 4 * (-SiO2m)

            If Lc > 4 * Ort / 5 Then
                Lc = 4 * Ort / 5
            End If

            Ort = Ort - 5 * Lc / 4

            If Ort > 0.0001 Then GoTo 899

            SiO2m = SiO2m + Lc / 4

            ' Wollastonite gives silica to dicalcium silicate, capped at 3/4 of Wo. If
            ' wollastonite remains, control jumps to label 895, counts WoSi into Cs, and goes on
            ' to the totals.
            If Wo > 0 And SiO2m < 0 Then
                WoSi = 3 * (-SiO2m)
                If WoSi > 3 * Wo / 4 Then
                    WoSi = 3 * Wo / 4
                End If
            End If

            Wo = Wo - 4 * WoSi / 3

            If Wo > 0 Then GoTo 895

            SiO2m = SiO2m + WoSi / 3

            ' Diopside yields silica next, capped at 3/8 of Di. DiSi is added both to olivine and,
            ' at label 895, to dicalcium silicate.
            If Di > 0 And SiO2m < 0 Then
                DiSi = 3 * (-SiO2m / 2)
                If DiSi > 3 * Di / 8 Then
                    DiSi = 3 * Di / 8
                End If
            End If

            Di = Di - 8 * DiSi / 3
            Ol = Ol + DiSi
895:
            Cs = WoSi + DiSi
            SiO2m = SiO2m + 2 * DiSi / 3

            If Di > 0 Or Wo > 0 Then GoTo 899

            ' Leucite converts to kaliophilite only after diopside and wollastonite are used up,
            ' capped at 3/4 of Lc. Any deficit beyond that stays in SiO2m and is not reported.
            Kp = 3 * (-SiO2m)

            If Kp > 3 * Lc / 4 Then
                Kp = 3 * Lc / 4
            End If

            Lc = Lc - 4 * Kp / 3
            SiO2m = SiO2m + Kp / 3
899:
            NormSum = Qz + Ab + An + Ort + Ap + Hl + Th + Py + Chr + Cc + Mgs + NaCarb + KCarb + Kp + Ne
            NormSum = NormSum + Cg + Acm + NaMs + KMs + Cor + Pf + Mt + Di + Ol + Mel + Hm
            NormSum = NormSum + Il + Ru + Fl + Wo + Ak + Zr + Bd + Tn + Lc + Hy + CO2 + Cs

            ' Each amount below 0.001, including negatives from over-subtraction, or above 100 is
            ' set to zero. This keeps tiny residues from becoming output columns.
            If Qz < 0.001 Or Qz > 100 Then Qz = 0
            If An < 0.001 Or An > 100 Then An = 0
            If Ab < 0.001 Or Ab > 100 Then Ab = 0
            If Ap < 0.001 Or Ap > 100 Then Ap = 0
            If Hl < 0.001 Or Hl > 100 Then Hl = 0
            If Py < 0.001 Or Py > 100 Then Py = 0
            If Extra < 0.001 Or Extra > 100 Then Extra = 0
            If Th < 0.001 Or Th > 100 Then Th = 0
            If Chr < 0.001 Or Chr > 100 Then Chr = 0
            If Cc < 0.001 Or Cc > 100 Then Cc = 0
            If Mgs < 0.001 Or Mgs > 100 Then Mgs = 0
            If NaCarb < 0.001 Or NaCarb > 100 Then NaCarb = 0
            If KCarb < 0.001 Or KCarb > 100 Then KCarb = 0
            If Ne < 0.001 Or Ne > 100 Then Ne = 0
            If Kals < 0.001 Or Kals > 100 Then Kals = 0
            If Cg < 0.001 Or Cg > 100 Then Cg = 0
            If Acm < 0.001 Or Acm > 100 Then Acm = 0
            If NaMs < 0.001 Or NaMs > 100 Then NaMs = 0
            If KMs < 0.001 Or KMs > 100 Then KMs = 0
            If Cor < 0.001 Or Cor > 100 Then Cor = 0
            If Pf < 0.001 Or Pf > 100 Then Pf = 0
            If Mt < 0.001 Or Mt > 100 Then Mt = 0
            If Il < 0.001 Or Il > 100 Then Il = 0
            If Di < 0.001 Or Di > 100 Then Di = 0
            If Ol < 0.001 Or Ol > 100 Then Ol = 0
            If Mel < 0.001 Or Mel > 100 Then Mel = 0
            If Hm < 0.001 Or Hm > 100 Then Hm = 0
            If Wo < 0.001 Or Wo > 100 Then Wo = 0
            If Fl < 0.001 Or Fl > 100 Then Fl = 0
            If Ru < 0.001 Or Ru > 100 Then Ru = 0
            If Ak < 0.001 Or Ak > 100 Then Ak = 0
            If Nc < 0.001 Or Nc > 100 Then Nc = 0
            If Zr < 0.001 Or Zr > 100 Then Zr = 0
            If Bd < 0.001 Or Bd > 100 Then Bd = 0
            If Tn < 0.001 Or Tn > 100 Then Tn = 0
            If Lc < 0.001 Or Lc > 100 Then Lc = 0
            If Ort < 0.001 Or Ort > 100 Then Ort = 0
            If Hy < 0.001 Or Hy > 100 Then Hy = 0
            If CO2 < 0.001 Or CO2 > 100 Then CO2 = 0
            If Cs < 0.001 Or Cs > 100 Then Cs = 0
            If Kp < 0.001 Or Kp > 100 Then Kp = 0

            ' The total divided by 100 becomes the divisor; e.g. a total of 80 gives 0.8. Terms
            ' missing from the division list are never non-zero in this routine, so the result
            ' sums to 100.
            If WT = 2 Then
                NormSum = Qz + Ab + An + Ort + Ap + Hl + Th + Py + Chr + Cc + Mgs + NaCarb + KCarb + Kp + Ne
                NormSum = NormSum + Cg + Acm + NaMs + KMs + Cor + Pf + Mt + Di + Ol + Mel + Hm
                NormSum = NormSum + Il + Ru + Fl + Wo + Ak + Zr + Bd + Tn + Lc + Hy + CO2 + Cs
                NormSum = NormSum / 100

                Qz = Qz / NormSum
                Cor = Cor / NormSum
                Chr = Chr / NormSum
                Zr = Zr / NormSum
                Ap = Ap / NormSum
                Ort = Ort / NormSum
                Ab = Ab / NormSum
                An = An / NormSum
                Ne = Ne / NormSum
                Lc = Lc / NormSum
                Kp = Kp / NormSum
                Hl = Hl / NormSum
                Th = Th / NormSum
                Acm = Acm / NormSum
                Il = Il / NormSum
                Mt = Mt / NormSum
                Hm = Hm / NormSum
                Tn = Tn / NormSum
                Ru = Ru / NormSum
                Cc = Cc / NormSum
                Py = Py / NormSum
                Fl = Fl / NormSum
                Pf = Pf / NormSum
                NaMs = NaMs / NormSum
                KMs = KMs / NormSum
                Cs = Cs / NormSum
                Wo = Wo / NormSum
                Ol = Ol / NormSum
                Di = Di / NormSum
                Hy = Hy / NormSum
            End If

            ' Each amount is multiplied by a per-mineral weight factor. Olivine, diopside and
            ' hypersthene factors fall linearly with MgNum: olivine uses 67.9257 at MgNum 0 and
            ' 46.8977 at 1.
            If WT = 3 Then

                Qz = Qz * 60.0843
                Cor = Cor * 50.9806
                Chr = Chr * 74.7
                Zr = Zr * 91.5
                Ap = Ap * 62
                Ort = Ort * 55.6663
                Ab = Ab * 52.4446
                An = An * 55.64184
                Ne = Ne * 47.3514
                Lc = Lc * 54.5618
                Kp = Kp * 52.72097
                Hl = Hl * 58.4
                Th = Th * 47.3457
                Acm = Acm * 57.75105
                Il = Il * 76
                Mt = Mt * 77.1795
                Hm = Hm * 79.8461
                Tn = Tn * 65.3475
                Ru = Ru * 79.8788
                Cc = Cc * 50.0446
                Py = Py * 60
                Fl = Fl * 39
                Pf = Pf * 67.9791
                NaMs = NaMs * 40.6878
                KMs = KMs * 51.4267
                Cs = Cs * 57.3
                Wo = Wo * 58.08
                Ol = Ol * (67.9257 - MgNum * 21.028)
                Di = Di * (61.8715 - MgNum * 7.75)
                Hy = Hy * (65.96535 - MgNum * 15.771)

                NormSum = Qz + Ab + An + Ort + Ap + Hl + Th + Py + Chr + Cc + Mgs + NaCarb + KCarb + Kp + Ne
                NormSum = NormSum + Cg + Acm + NaMs + KMs + Cor + Pf + Mt + Di + Ol + Mel + Hm
                NormSum = NormSum + Il + Ru + Fl + Wo + Ak + Zr + Bd + Tn + Lc + Hy + CO2 + Cs
                ' The weights are scaled to sum to AnhSum. Example: weights totalling 98 with
                ' AnhSum 96.5 are each multiplied by 96.5/98.
                NormSum = NormSum / AnhSum

                Qz = Qz / NormSum
                Cor = Cor / NormSum
                Chr = Chr / NormSum
                Zr = Zr / NormSum
                Ap = Ap / NormSum
                Ort = Ort / NormSum
                Ab = Ab / NormSum
                An = An / NormSum
                Ne = Ne / NormSum
                Lc = Lc / NormSum
                Kp = Kp / NormSum
                Hl = Hl / NormSum
                Th = Th / NormSum
                Acm = Acm / NormSum
                Il = Il / NormSum
                Mt = Mt / NormSum
                Hm = Hm / NormSum
                Tn = Tn / NormSum
                Ru = Ru / NormSum
                Cc = Cc / NormSum
                Py = Py / NormSum
                Fl = Fl / NormSum
                Pf = Pf / NormSum
                NaMs = NaMs / NormSum
                KMs = KMs / NormSum
                Cs = Cs / NormSum
                Wo = Wo / NormSum
                Ol = Ol / NormSum
                Di = Di / NormSum
                Hy = Hy / NormSum
            End If

            ' For WT other than 2 or 3 the values stay in allocation units. NormTotal fills column
            ' 40.
            NormTotal = Qz + Ab + An + Ort + Ap + Hl + Th + Py + Chr + Cc + Mgs + NaCarb + KCarb + Kp + Ne
            NormTotal = NormTotal + Cg + Acm + NaMs + KMs + Cor + Pf + Mt + Di + Ol + Mel + Hm
            NormTotal = NormTotal + Il + Ru + Fl + Wo + Ak + Zr + Bd + Tn + Lc + Hy + CO2 + Cs

            ' Positions must match the titles set before the loop, e.g. Il at CaCol and Kp at
            ' PCol.
            Normative_Minerals(i, 1) = Qz
            Normative_Minerals(i, 2) = Ab
            Normative_Minerals(i, 3) = An
            Normative_Minerals(i, 4) = Ort
            Normative_Minerals(i, 5) = Ap
            Normative_Minerals(i, 6) = Hl
            Normative_Minerals(i, 7) = Th
            Normative_Minerals(i, 8) = Py
            Normative_Minerals(i, 9) = Chr
            Normative_Minerals(i, MnCol) = Cc
            Normative_Minerals(i, MgCol) = Mgs
            Normative_Minerals(i, CaCol) = Il
            Normative_Minerals(i, NaCol) = NaCarb
            Normative_Minerals(i, KCol) = KCarb
            Normative_Minerals(i, PCol) = Kp
            Normative_Minerals(i, H2O1Col) = Ne
            Normative_Minerals(i, H2O2Col) = Kals
            Normative_Minerals(i, CO2Col) = Cg
            Normative_Minerals(i, OtherCol) = Acm
            Normative_Minerals(i, ZRCol) = NaMs
            Normative_Minerals(i, CR2O3Col) = KMs
            Normative_Minerals(i, V2O3Col) = Cor
            Normative_Minerals(i, NiOCol) = Pf
            Normative_Minerals(i, CoOCol) = Mt
            Normative_Minerals(i, BaOCol) = Di
            Normative_Minerals(i, SrOCol) = Ol
            Normative_Minerals(i, Rb2OCol) = Mel
            Normative_Minerals(i, FCol) = Hm
            Normative_Minerals(i, CLCol) = Ru
            Normative_Minerals(i, SCol) = Fl
            Normative_Minerals(i, TotalCol) = Wo
            Normative_Minerals(i, 32) = Ak
            Normative_Minerals(i, 33) = Cs
            Normative_Minerals(i, 34) = Zr
            Normative_Minerals(i, 35) = Bd
            Normative_Minerals(i, 36) = Tn
            Normative_Minerals(i, 37) = Lc
            Normative_Minerals(i, 38) = Hy
            Normative_Minerals(i, 39) = CO2
            Normative_Minerals(i, 40) = NormTotal

            ' The shared Vol arrays grow as samples are processed. Min1 to Min4 are not resized
            ' here, so they must already have room for index Num, or the error handler takes over.
            ReDim Preserve VolQtz(i)
            ReDim Preserve VolKf(i)
            ReDim Preserve VolAn(i)
            ReDim Preserve VolMafics(i)
            ReDim Preserve VolOl(i)
            ReDim Preserve VolSio2(i)
            ReDim Preserve VolAb(i)
            ReDim Preserve VolNeph(i)
            ReDim Preserve VolLeuc(i)
            ReDim Preserve VolPlag(i)
            ReDim Preserve VolHbl(i)
            ReDim Preserve VolCPx(i)
            ReDim Preserve VolOPx(i)

            ReDim Preserve VolMafics(i)
            ReDim Preserve VolOl(i)
            ReDim Preserve VolCs(i)
            ReDim Preserve VolKal(i)
            ReDim Preserve VolPyroxenes(i)
            ReDim Preserve VolMaficsPlag(i)

            ' Min1 to Min4 hold quartz, orthoclase, albite + anorthite, and nepheline + leucite.
            Min1(i) = Normative_Minerals(i, 1)
            Min2(i) = Normative_Minerals(i, 4)
            Min3(i) = Normative_Minerals(i, 2) + Normative_Minerals(i, 3)
            Min4(i) = Normative_Minerals(i, H2O1Col) + Normative_Minerals(i, 37)
            VolAn(i) = Normative_Minerals(i, 3)
            VolAb(i) = Normative_Minerals(i, 2)
            VolNeph(i) = Normative_Minerals(i, H2O1Col)
            VolLeuc(i) = Normative_Minerals(i, 37)

            VolCs(i) = Normative_Minerals(i, 33)

            VolKal(i) = Normative_Minerals(i, H2O2Col)
            ' VolMafics sums acmite, hypersthene, wollastonite, olivine, diopside, sphene, rutile,
            ' hematite, magnetite, ilmenite, chromite, apatite, corundum and calcite.
            VolMafics(i) = Normative_Minerals(i, OtherCol) + Normative_Minerals(i, 38) + Normative_Minerals(i, TotalCol) + Normative_Minerals(i, SrOCol) + Normative_Minerals(i, BaOCol) + Normative_Minerals(i, 36) + Normative_Minerals(i, CLCol) + Normative_Minerals(i, FCol) + Normative_Minerals(i, CoOCol) + Normative_Minerals(i, CaCol) + Normative_Minerals(i, 9) + Normative_Minerals(i, 5) + Normative_Minerals(i, V2O3Col) + Normative_Minerals(i, MnCol)
            VolOl(i) = Normative_Minerals(i, SrOCol)
            ' VolSio2 is the SiO2 weight after any iron re-split scaling, not the molar value.
            VolSio2(i) = Ox(1)
            VolPlag(i) = Normative_Minerals(i, 2) + Normative_Minerals(i, 3)
            VolMaficsPlag(i) = VolMafics(i) + Normative_Minerals(i, 2) + Normative_Minerals(i, 3)

            ' Pyroxenes are diopside, wollastonite, acmite and hypersthene. VolCPx is the same set
            ' without hypersthene, which alone forms VolOPx.
            VolPyroxenes(i) = Normative_Minerals(i, BaOCol) + Normative_Minerals(i, TotalCol) + Normative_Minerals(i, OtherCol) + Normative_Minerals(i, 38)

            VolOl(i) = Normative_Minerals(i, SrOCol)
            VolHbl(i) = 0
            VolCPx(i) = Normative_Minerals(i, OtherCol) + Normative_Minerals(i, BaOCol) + Normative_Minerals(i, TotalCol)
            VolOPx(i) = Normative_Minerals(i, 38)
            VolQtz(i) = Normative_Minerals(i, 1)
            VolKf(i) = Normative_Minerals(i, 4)

            ' QPole is quartz adjusted for the silica implied by olivine, oxides and
            ' feldspathoids, then shifted by 100. L and M are first scaled to a percentage of L +
            ' M, with 0.0001 guarding against a zero sum, and all three are then renormalized to
            ' 100.
            QPole = Qz + Ol / 3 - (Mt + Il + Hm) - 2 * ((Ne + Kp) / 3) - Lc / 4
            MPole = Di + Hy + 4 * Ol / 3 + 2 * (Mt + Il + Hm) + Wo + Acm
            LPole = Ort + Ab + An + 5 * (Ne + Kp) / 3 + 5 * (Lc / 4)
            QPole = 100 + QPole

            PoleSum = LPole + MPole + 0.0001
            LPole = LPole / PoleSum * 100
            MPole = MPole / PoleSum * 100

            PoleSum = QPole + MPole + LPole
            QPole = QPole * 100 / PoleSum
            MPole = MPole * 100 / PoleSum
            LPole = LPole * 100 / PoleSum

            Normative_Minerals(i, 44) = QPole
            Normative_Minerals(i, 45) = MPole
            Normative_Minerals(i, 46) = LPole

            ' DIndex adds quartz, orthoclase, albite, nepheline, kaliophilite and leucite on the
            ' chosen WT scale.
            DIndex = Qz + Ort + Ab + Ne + Kp + Lc
            Normative_Minerals(i, 54) = DIndex

            ' Qz is zero or positive after clamping, so only samples with Qz + Ab + Ort above 60
            ' get these percentages; the rest keep zero.
            If Qz < 0 Or Qz + Ab + Ort > 60 Then

                QAbOrSum = Qz + Ab + Ort + 0.0001

                Normative_Minerals(i, 47) = 100 * Qz / QAbOrSum
                Normative_Minerals(i, 48) = 100 * Ab / QAbOrSum
                Normative_Minerals(i, 49) = 100 * Ort / QAbOrSum

            End If

        Next i

        ' Row 0 becomes an ascending list of source columns whose sum over all samples is
        ' non-zero, and Cnt ends one past its last entry. Example: if only columns 1, 2 and 4
        ' carry values, row 0 starts 1, 2, 4 and Cnt is 4.
        Cnt = 1

        For Col = 1 To Num1
            ColSum = 0
            Normative_Minerals(0, Col) = 0
            For r = 1 To Num
                ColSum = ColSum + Normative_Minerals(r, Col)
            Next r
            If ColSum <> 0 Then
                Normative_Minerals(0, Cnt) = Col
                Cnt = Cnt + 1
            End If
            ' Cnt exceeds Num1 only when all 100 columns are non-zero, and then nothing needs
            ' moving.
            If Cnt > Num1 Then GoTo 1960
        Next Col

        ' Each kept column is copied left into position Col, together with its title; in the
        ' example, column 4 and "orthoclase" move to column 3. A source is never left of its
        ' destination, so nothing is overwritten before it is read.
        For Col = 1 To Cnt
            If Normative_Minerals(0, Col) <> 0 Then
                For r = 1 To Num
                    Normative_Minerals(r, Col) = Normative_Minerals(r, Normative_Minerals(0, Col))
                Next r
            End If

            ' 1950:
            ColTitle(Col + StartCol) = ColTitle(Normative_Minerals(0, Col) + StartCol)
        Next Col

1960:
        ' At Col = Cnt, row 0 holds zero, so that title slot received ColTitle(StartCol). Here it
        ' is renamed for the silica grade column.
        Num1 = Cnt - 1
        ColTitle(Num1 + 5) = "Silica Grade"

        ' Results overwrite DataB from column 5, formatted to three decimals, with the grade text
        ' right after them; the input oxides are replaced.
        For i = 1 To Num
            For m = 1 To Num1
                DataB(m + 4, i) = Format(Normative_Minerals(i, m), "##0.000")
            Next m
            DataB(Num1 + 5, i) = SilicaGrade(i)
        Next i

        ' The next call uses the input iron split unless a caller sets CalcFr to -1 again.
        CalcFr = 0

        Erase Ox, MlMinerals

        Exit Sub
' On error the user is shown a message and Cancel1 is set to -1. CalcFr is not cleared on this
' path.
L2:     MsgBox("Error Calculating Norm, Check Data", MsgBoxStyle.Exclamation, "Error Calculating Norm")
        Cancel1 = -1

    End Sub

End Module
