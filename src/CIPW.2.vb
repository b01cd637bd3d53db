' Turns each sample's oxide analysis, read from the shared DataB table, into normative mineral
' amounts, several derived indices and ternary coordinates, and writes them back over DataB. For
' each sample from 1 to Num, CIPWFull reads the oxides into c and can split total iron and
' rescale. It then converts the oxides to molecular proportions in D1 and hands them out to
' minerals in a fixed order, where each step uses up what earlier steps left. Results collect in
' the local grid bz and in shared per-sample arrays (Min1–Min4, the Vol* series). Afterwards empty
' result columns are dropped, ColTitle and ColCount are rebuilt to match, and CalcFr is reset to
' 0.
Partial Module CIPW
    Public Sub CIPWFull(ByVal WT As Object)
        ' Local per-sample arrays grown with ReDim Preserve as samples are processed; only the
        ' values copied into bz, and SilicaGrade, reach DataB.
        Dim Alk(), FeOtT(), MgNum(), SIdx(), FelsicIdx(), MaficIdx() As Single
        Dim SilicaGrade() As String
        Dim c() As Single
        Dim I, II As Long
        Dim m, Orth, Acm, Neph, Leuc, Kalio, Hem, Rut, NaMs, KMs, Calc, Hal, Fluo, Pyr, jCol As Single
        Dim OxTotal, NetTotal, MolSum, FeMg, Magn, Kals, Apat, Thenard, Chrom, NaCarb, Carn, Spare1 As Single
        Dim Magt, Mel, Oliv, Diop, Perov, Woll, Aker, Badd, Sph, Alb, KCarb, Ilm, Anor, Hyp, Spare2 As Single
        Dim Dcs1, Dcs2, Dicalc, Zirc, Qtz, FeOtCalc, MgFrac, MinSum As Single
        Dim MolSi, MolTi, MolAl, MolFe3, MolFe2, MolMn, MolMg, MolCa, MolNa, MolK, MolP As Single
        Dim MolCO2, MolCl, MolF, MolS, MolSO3, MolCr, MolZr As Single
        Dim MinTotal, HC, ColSum As Single
        Dim CNorm(), D1() As Single
        Dim Factor As Single
        Dim NewCol, k As Long
        Dim NC, IW, jW, kW, mW As Single
        Dim OxSi, OxTi, OxAl, OxFe3, OxFe2, OxMn, OxMg, OxCa, OxNa, OxK, OxP, OxCr, OxZr, OxNi As Single
        Dim ARatio, Larsen As Single
        Dim AfmA, AfmM, AfmF, AfmSum As Single
        Dim CmasC, CmasM, CmasA, CmasS As Single
        Dim bz(Num, 100) As Object
        ColCount = 100
        RowCount = Num
        ReDim ColTitle(100)
        ' Titles 1–4 name the leading sample columns, and mineral slot n is titled at n +
        ' StartCol, so every bz column and its title stay StartCol apart.
        StartCol = 4
        For I = 0 To 100
            ColTitle(I) = ""
        Next
        ColTitle(1) = "Sample #"
        ColTitle(2) = "Rockname"
        ColTitle(3) = "Symbol"
        ColTitle(4) = "Color"
        ColTitle(1 + StartCol) = "quartz"
        ColTitle(2 + StartCol) = "albite"
        ColTitle(3 + StartCol) = "anorthite"
        ColTitle(4 + StartCol) = "orthoclase"
        ColTitle(5 + StartCol) = "apatite"
        ColTitle(6 + StartCol) = "halite"
        ColTitle(7 + StartCol) = "thenardite"
        ColTitle(8 + StartCol) = "pyrite"
        ColTitle(9 + StartCol) = "chromite"
        ' The slots from here up to TotalCol reuse the oxide column-index constants as positions.
        ' The bz writes further down must use the same constants, or values and titles will not
        ' line up.
        ColTitle(MnCol + StartCol) = "calcite"
        ColTitle(MgCol + StartCol) = "magnesite"
        ColTitle(CaCol + StartCol) = "ilmenite"
        ColTitle(NaCol + StartCol) = "na carbonate"
        ColTitle(KCol + StartCol) = "k carbonate"
        ColTitle(PCol + StartCol) = "kaliophilite"
        ColTitle((H2O1Col + StartCol)) = "nepheline"
        ColTitle((H2O2Col + StartCol)) = "kalsilite"
        ColTitle((CO2Col + StartCol)) = "carnegiete"
        ColTitle((OtherCol + StartCol)) = "acmite"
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
        ColTitle((SCol + StartCol)) = "fluorite"
        ColTitle((TotalCol + StartCol)) = "wollastonite"
        ColTitle(32 + StartCol) = "akermanite"
        ColTitle(33 + StartCol) = "dicalcsilicate"
        ColTitle(34 + StartCol) = "zircon"
        ColTitle(35 + StartCol) = "badylleite"
        ColTitle(36 + StartCol) = "sphene"
        ColTitle(37 + StartCol) = "leucite"
        ColTitle(38 + StartCol) = "hypersthene"
        ColTitle(39 + StartCol) = "Excess CO2"
        ColTitle(40 + StartCol) = "Total"

        ' These titles label the A-M-F, Q-M-L, Q-Ab-Or and C-M-A-S coordinates and the scalar
        ' indices that are stored in bz columns 41–62.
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
        ' One pass per sample; every accumulator is zeroed first so that no value carries over
        ' from the previous sample.
        For I = 1 To Num
            ' ReDim without Preserve also clears c, CNorm and D1 for this sample.
            ReDim c(SrOCol - 1)
            ReDim CNorm(SrOCol - 1)
            ReDim D1(SrOCol - 1)
            ColCount = 100
            RowCount = Num
            Orth = 0
            Acm = 0
            Neph = 0
            Leuc = 0
            Kalio = 0
            Hem = 0
            Rut = 0
            NaMs = 0
            KMs = 0
            Calc = 0
            Hal = 0
            Fluo = 0
            Pyr = 0
            jCol = 0
            OxTotal = 0
            NetTotal = 0
            MolSum = 0
            MolCO2 = 0
            FeMg = 0
            Magn = 0
            Kals = 0
            Apat = 0
            Thenard = 0
            Chrom = 0
            Magn = 0
            NaCarb = 0
            Carn = 0
            Spare1 = 0
            MolCr = 0
            Magt = 0
            Mel = 0
            Oliv = 0
            Diop = 0
            Perov = 0
            Woll = 0
            Aker = 0
            Badd = 0
            Sph = 0
            Alb = 0
            Qtz = 0
            MolZr = 0
            Kalio = 0
            MolK = 0
            FeMg = 0
            KCarb = 0
            Oliv = 0
            Apat = 0
            Ilm = 0
            Magt = 0
            Orth = 0
            Alb = 0
            Anor = 0
            Diop = 0
            Hyp = 0
            Oliv = 0
            Neph = 0
            Acm = 0
            MolCr = 0
            Qtz = 0
            Leuc = 0
            Kalio = 0
            Spare2 = 0
            Dcs1 = 0
            Dcs2 = 0
            Hem = 0
            Sph = 0
            Rut = 0
            NaMs = 0
            KMs = 0
            Woll = 0
            Dicalc = 0
            Chrom = 0
            Oliv = 0
            Diop = 0
            Hyp = 0

            ' Copies oxide weights from DataB into c. Past index 9, c positions do not match DataB
            ' positions one to one; for example, c(MnCol) receives the DataB value at KCol.
            c(1) = Val(DataB(5, I))
            c(2) = Val(DataB(6, I))
            c(3) = Val(DataB(7, I))
            c(4) = Val(DataB(8, I))
            c(5) = Val(DataB(9, I))
            c(6) = Val(DataB(MnCol, I))
            c(7) = Val(DataB(MgCol, I))
            c(8) = Val(DataB(CaCol, I))
            c(9) = Val(DataB(NaCol, I))
            c(MnCol) = Val(DataB(KCol, I))
            c(MgCol) = Val(DataB(PCol, I))
            c(CaCol) = Val(DataB(CO2Col, I))
            c(NaCol) = Val(DataB(CLCol, I))
            c(KCol) = Val(DataB(FCol, I))
            c(PCol) = Val(DataB(SCol, I))
            c(H2O1Col) = 0
            c(H2O2Col) = Val(DataB(CR2O3Col, I))
            c(CO2Col) = Val(DataB(ZRCol, I))
            c(OtherCol) = Val(DataB(H2O1Col, I))
            c(ZRCol) = Val(DataB(H2O2Col, I))
            c(CR2O3Col) = Val(DataB(50, I))

            c(1) = c(1)
            c(2) = c(2)
            c(3) = c(3)
            c(4) = c(4)
            c(5) = c(5)
            c(6) = c(6)
            c(7) = c(7)
            c(8) = c(8)
            c(9) = c(9)
            c(MnCol) = c(MnCol)
            c(MgCol) = c(MgCol)
            c(CaCol) = c(CaCol)
            c(NaCol) = c(NaCol)
            c(KCol) = c(KCol)
            c(PCol) = c(PCol)
            c(H2O1Col) = c(H2O1Col)
            c(H2O2Col) = c(H2O2Col)
            c(CO2Col) = c(CO2Col)
            c(OtherCol) = c(OtherCol)
            c(ZRCol) = c(ZRCol)
            c(CR2O3Col) = c(CR2O3Col)

            ' m is the sum of c(1) to c(20), rounded to three decimals by passing it through
            ' Format. It is the total that the iron rescaling below preserves.
            m = Val(0)

            For II = 1 To 20
                m = c(II) + m
            Next
            m = Format(m, "###.000")
            OxTotal = 0

            ' OxTotal is the same sum without rounding. NetTotal removes the entries at OtherCol
            ' and ZRCol and is the base for the WT = 3 scaling.
            For II = 1 To 20
                OxTotal = OxTotal + c(II)
            Next
            NetTotal = OxTotal - c(OtherCol) - c(ZRCol)
            ' A-M-F coordinates; the F term converts c(4) with 1.1113 and adds c(5). Example: c(9)
            ' 3, c(MnCol) 2, c(7) 5, c(4) 2.2226, c(5) 8 give A 5, M 5, F 10, so the coordinates
            ' are 25, 25 and 50.
            AfmA = c(9) + c(MnCol)
            AfmM = c(7)
            AfmF = c(4) / 1.1113 + c(5)
            AfmSum = AfmA + AfmM + AfmF
            bz(I, 41) = 100 * AfmA / AfmSum
            bz(I, 42) = 100 * AfmM / AfmSum
            bz(I, 43) = 100 * AfmF / AfmSum

            ReDim Preserve Alk(I), FeOtT(I), FelsicIdx(I), MaficIdx(I), MgNum(I), SIdx(I)
            ReDim Preserve SilicaGrade(I)
            Alk(I) = c(9) + c(MnCol)
            FeOtT(I) = c(4) / 1.1113 + c(5)
            ' Example: c(7) 4.0304, c(4) 0 and c(5) 7.18444 give 0.1 / (0.1 + 0.1) = 50.
            MgNum(I) = 100 * (c(7) / 40.304) / (c(7) / 40.304 + (c(4) / 159.6882) * 2 + c(5) / 71.8444)
            FelsicIdx(I) = Alk(I) / (Alk(I) + c(8)) * 100
            MaficIdx(I) = 100 * (c(4) + c(5)) / (c(4) + c(5) + c(7))
            SIdx(I) = 100 * c(7) / (c(7) + c(4) + c(5) + Alk(I))
            bz(I, 57) = SIdx(I)
            bz(I, 58) = Alk(I)
            bz(I, 59) = FeOtT(I)
            bz(I, 60) = MgNum(I)
            bz(I, 61) = FelsicIdx(I)
            bz(I, 62) = MaficIdx(I)
            ' Example: c(1) 48 gives "Basic". Below 35 none of the tests match and no grade is
            ' assigned.
            If (c(1) >= 35 And c(1) < 45) Then SilicaGrade(I) = "Ultrabasic"
            If (c(1) >= 45 And c(1) < 52) Then SilicaGrade(I) = "Basic"
            If (c(1) >= 52 And c(1) < 63) Then SilicaGrade(I) = "Intermediate"
            If (c(1) >= 63) Then SilicaGrade(I) = "Acid"

            ' When c(1) is above 50 and c(MnCol)/c(9) lies strictly between 1 and 2.5, twice c(9)
            ' replaces c(9) + c(MnCol) in both the sum and the difference.
            If ((c(1) > 50) And (c(MnCol) / c(9) > 1) And (c(MnCol) / c(9) < 2.5)) Then
                ARatio = ((c(3) + c(8) + (2 * c(9))) / ((c(3) + c(8) - (2 * c(9)))))
            Else
                ARatio = ((c(3) + c(8) + c(9) + c(MnCol)) / ((c(3) + c(8) - c(9) - c(MnCol))))
            End If
            bz(I, 55) = ARatio
            ' Example: c(1) 60, c(MnCol) 4, c(7) 3, c(8) 5 and AfmF 6 give 20 + 4 − 14 = 10.
            Larsen = (1 / 3) * c(1) + (c(MnCol) - c(7) - c(8) - AfmF)
            bz(I, 56) = Larsen

            ' Only when CalcFr is −1 is total iron re-split by FR and the analysis rescaled;
            ' otherwise the values read from DataB are used as they are.
            If CalcFr = -1 Then
                ' With UseFeR, FR comes per sample from FE2O3Ratio1(I); the other branch uses
                ' whatever FR already holds.
                If UseFeR = True Then
                    FR = FE2O3Ratio1(I)
                    c(0) = 0

                    ' Total iron is expressed on the c(5) basis and then split. Example: FeOtCalc
                    ' 10 and FR 0.2 give c(4) = 2.2226 and c(5) = 8.
                    FeOtCalc = c(4) / 1.1113 + c(5)
                    ' With FR at or below 0.0001, both iron entries keep their read values.
                    If FR > 0.0001 Then
                        c(4) = FeOtCalc * FR * 1.1113
                        If FR > 0.0001 Then c(5) = FeOtCalc * (1 - FR)
                    End If
                Else
                    c(0) = 0
                    FeOtCalc = c(4) / 1.1113 + c(5)
                    If FR > 0.0001 Then
                        c(4) = FeOtCalc * FR * 1.1113
                        If FR > 0.0001 Then c(5) = FeOtCalc * (1 - FR)
                    End If
                End If
                ' Rescales so that the total goes back to m after the iron entries change.
                ' Example: m 100, original iron 10, new iron 10.2226 give Factor ≈ 0.99778. Only
                ' entries up to c(CO2Col) are multiplied.
                Factor = m / (m - (Val(DataB(8, I)) + Val(DataB(9, I))) + (c(4) + c(5)))
                c(1) = (c(1)) * Factor
                c(2) = (c(2)) * Factor
                c(3) = (c(3)) * Factor
                c(4) = (c(4)) * Factor
                c(5) = (c(5)) * Factor
                c(6) = (c(6)) * Factor
                c(7) = (c(7)) * Factor
                c(8) = (c(8)) * Factor
                c(9) = (c(9)) * Factor
                c(MnCol) = (c(MnCol)) * Factor
                c(MgCol) = (c(MgCol)) * Factor
                c(CaCol) = (c(CaCol)) * Factor
                c(NaCol) = (c(NaCol)) * Factor
                c(KCol) = (c(KCol)) * Factor
                c(PCol) = (c(PCol)) * Factor
                c(H2O1Col) = (c(H2O1Col)) * Factor
                c(H2O2Col) = (c(H2O2Col)) * Factor
                c(CO2Col) = (c(CO2Col)) * Factor

            End If

            ' The Ox* molecular proportions feed only the C-M-A-S coordinates; mineral allocation
            ' uses D1.
            OxSi = c(1) / 60.0843
            OxTi = c(2) / 79.8988
            OxAl = c(3) / 101.9613
            OxFe3 = c(4) / 159.688
            OxFe2 = c(5) / 71.8464
            OxMn = c(6) / 70.9374
            OxMg = c(7) / 40.3044
            OxCa = c(8) / 56.0794
            OxNa = c(9) / 61.978
            OxK = c(MnCol) / 94.196
            OxP = c(MgCol) / 141.945
            OxCr = c(H2O2Col) / 151.99
            OxZr = c(CO2Col) / 123.228
            OxNi = 1.2725928298582125 * c(CR2O3Col) * 0.0001 / 74.6928
            For II = 1 To 18
                CNorm(II) = (c(II) * 100) / NetTotal
            Next
            ' Several divisors here are half of the matching Ox divisor (for example c(3) /
            ' 50.9806 against 101.9613), so those entries count each of the oxide's two cations.
            ' This is why the mineral amounts below carry factors such as 5 for orthoclase.
            D1(1) = c(1) / 60.0843
            D1(2) = c(2) / 79.8988
            D1(3) = c(3) / 50.9806
            D1(4) = c(4) / 79.8461
            D1(5) = c(5) / 71.8464
            D1(6) = c(6) / 70.9374
            D1(7) = c(7) / 40.3044
            D1(8) = c(8) / 56.0794
            D1(9) = c(9) / 30.9895
            D1(MnCol) = c(MnCol) / 47.098
            D1(MgCol) = c(MgCol) / 70.9723
            D1(CaCol) = c(CaCol) / 44.0098
            D1(NaCol) = c(NaCol) / 35.45
            D1(KCol) = c(KCol) / 18.9984
            D1(PCol) = c(PCol) / 32.06
            D1(H2O1Col) = c(H2O1Col) / 80.06
            D1(H2O2Col) = c(H2O2Col) / 151.992
            D1(CO2Col) = c(CO2Col) / 123.22
            D1(CR2O3Col) = 1.2725928298582125 * c(CR2O3Col) * 0.0001 / 74.6928

            ' Entries 1–18 are summed and rescaled to total 100, and all later allocation works in
            ' these units. If entries 1–18 are all zero, MolSum is 0 and the Single divisions give
            ' NaN.
            MolSum = 0
            For II = 1 To 18
                MolSum = MolSum + (D1(II))
            Next
            For II = 1 To 18
                D1(II) = 100 * D1(II) / MolSum
            Next
            MolSi = D1(1)
            MolTi = D1(2)
            MolAl = D1(3)
            MolFe3 = D1(4)
            ' MolFe2 pools D1(5) and D1(6), so both are allocated together as one quantity.
            MolFe2 = D1(5) + D1(6)
            MolMn = D1(6)
            MolMg = D1(7)
            MolCa = D1(8)
            MolNa = D1(9)
            MolK = D1(MnCol)
            MolP = D1(MgCol)
            MolCO2 = D1(CaCol)
            MolCl = D1(NaCol)
            MolF = D1(KCol)
            MolS = D1(PCol)
            MolSO3 = D1(H2O1Col)
            MolCr = D1(H2O2Col)
            MolZr = D1(CO2Col)

            ' The C, M, A and S terms combine Ox values and are then normalised to 100 into bz
            ' 50–53. Twice OxNa and twice OxK are added to C and subtracted from S.
            CmasC = ((OxCa - (3.33 * OxP) + (2 * OxNa) + (2 * OxK)) * 56.08)
            CmasM = ((OxFe2 + OxMn + OxNi + OxMg - OxTi) * 40.31)
            CmasA = ((OxAl + OxCr + OxFe3 + OxNa + OxK + OxTi) * 101.96)
            CmasS = ((OxSi - (2 * OxNa) - (2 * OxK)) * 60.09)
            bz(I, 50) = 100 * (CmasC / (CmasC + CmasM + CmasA + CmasS))
            bz(I, 51) = 100 * (CmasM / (CmasC + CmasM + CmasA + CmasS))
            bz(I, 52) = 100 * (CmasA / (CmasC + CmasM + CmasA + CmasS))
            bz(I, 53) = 100 * (CmasS / (CmasC + CmasM + CmasA + CmasS))

            ' Order matters from here on: each step takes what it needs from the Mol* pools,
            ' lowers or zeroes them, and later phases get only what is left. Example: MolP 0.5
            ' gives Apat 1.3335 and takes 0.8335 from MolCa.
            Apat = 2.667 * MolP
            MolCa = MolCa - (1.667 * MolP)
            MolP = 0

            ' Halite takes one Na per Cl.
            Hal = 2 * MolCl
            MolNa = MolNa - MolCl
            MolCl = 0

            ' Fluorite takes half a Ca per F.
            Fluo = 1.5 * MolF
            MolCa = MolCa - MolF / 2
            MolF = 0

            ' Thenardite takes two Na per SO3.
            Thenard = 3 * MolSO3
            MolNa = MolNa - (2 * MolSO3)
            MolSO3 = 0

            ' Example: MolS 1 gives Pyr 1.5 and lowers MolFe2 by 0.5.
            Pyr = 1.5 * MolS
            MolFe2 = MolFe2 - Pyr / 3
            MolS = 0

            Chrom = 1.5 * MolCr
            MolFe2 = MolFe2 - 0.5 * MolCr
            MolCr = 0

            ' Zircon takes one Si per Zr.
            Zirc = 2 * MolZr
            MolSi = MolSi - MolZr
            MolZr = 0

            ' Calcite takes one Ca per CO2.
            Calc = 2 * MolCO2
            MolCa = MolCa - MolCO2
            MolCO2 = 0
            ' Ilmenite is limited by the smaller of Fe2 and Ti. Leftover Ti is carried on to
            ' sphene or rutile.
            If MolFe2 >= MolTi Then
                Ilm = 2 * MolTi
                MolFe2 = MolFe2 - MolTi
                MolTi = 0
            Else
                Ilm = 2 * MolFe2
                MolTi = MolTi - MolFe2
                MolFe2 = 0
            End If

            ' Orthoclase takes one Al per K. Example: MolK 3 and MolAl 2 leave MolAl at −1, so
            ' Orth becomes 15 − 5 = 10, KMs = 1.5 × (3 − 2) = 1.5, and MolSi drops by 0.5.
            Orth = 5 * MolK
            MolAl = MolAl - MolK
            If MolAl < 0 Then
                Orth = Orth + (5 * MolAl)
                MolAl = 0
                KMs = 1.5 * (MolK - Orth / 5)
                MolSi = MolSi - KMs / 3
                MolK = 0
            End If
            ' If Na covers the Al that is left, all that Al becomes albite and spare Na goes to
            ' acmite. Otherwise Na limits albite and Al stays over for anorthite.
            If Not (MolNa < MolAl) Then
                Alb = 5 * MolAl
                MolNa = MolNa - MolAl
                ' If Fe3 exceeds the spare Na, Na limits acmite at 4 per Na. Otherwise all Fe3
                ' becomes acmite and the Na still left forms NaMs, using one Si per 1.5 NaMs.
                If MolFe3 > MolNa And Acm = 0 Then
                    Acm = 4 * MolNa
                Else
                    Acm = 4 * MolFe3
                    MolNa = MolNa - MolFe3
                    NaMs = 1.5 * MolNa
                    MolSi = MolSi - NaMs / 3
                    MolNa = MolNa - 2 * NaMs / 3
                End If
                ' Alb/5 equals the Al albite used, so MolAl ends at 0 in this branch; Acm/4
                ' removes the Fe3 used.
                MolAl = MolAl - Alb / 5
                MolFe3 = MolFe3 - Acm / 4
            Else
                Alb = 5 * MolNa
                MolAl = MolAl - MolNa
            End If
            ' Anorthite needs two Al per Ca. If Al suffices, all Ca is used and the surplus Al
            ' goes into MolCr, which is output in the slot titled corundum. Example: MolAl 10 and
            ' MolCa 3 give Anor 15 and MolCr 4.
            If MolAl >= 2 * MolCa Then
                Anor = 5 * MolCa
                MolCa = 0
                MolCr = MolAl - 2 * Anor / 5
                MolAl = 0
            Else
                Anor = 2.5 * MolAl
                MolCa = MolCa - MolAl / 2
                MolAl = 0
            End If
            ' If the Ti that is left fits within the Ca that is left, it all becomes sphene, using
            ' one Ca and one Si per Ti. Otherwise Ca limits sphene and the leftover Ti becomes
            ' rutile.
            If MolTi <= MolCa And MolSi <> 0 Then
                Sph = 3 * MolTi
                MolCa = MolCa - MolTi
                MolSi = MolSi - MolTi
                MolTi = 0
            Else
                Sph = 3 * MolCa
                MolTi = MolTi - MolCa
                Rut = MolTi
                MolSi = MolSi - Sph / 3
                MolCa = 0
                MolTi = 0
            End If
            ' Silica for the feldspars and acmite is taken in one step. MolSi may go negative, and
            ' the deficit chain below depends on that.
            MolSi = MolSi - 0.6 * (Alb + Orth) - 0.4 * Anor - 0.5 * Acm
            ' Magnetite needs one Fe2 per two Fe3; if Fe2 is short, the leftover Fe3 becomes
            ' hematite. Example: MolFe3 4 and MolFe2 1 give Magt 3 and Hem 2.
            If MolFe2 >= 0.5 * MolFe3 Then
                Magt = 1.5 * MolFe3
            Else
                Magt = 3 * MolFe2
                Hem = MolFe3 - 2 * Magt / 3
            End If
            MolFe2 = MolFe2 - Magt / 3
            MolFe3 = 0
            ' Fe2 and Mg are pooled for the remaining silicates. MgFrac keeps the Mg share for the
            ' WT = 3 weight factors.
            FeMg = MolFe2 + MolMg
            MgFrac = MolMg / (MolFe2 + MolFe3 + MolMg)
            ' If FeMg exceeds Ca and Al is used up, Ca limits diopside. Otherwise all FeMg becomes
            ' diopside and excess Ca becomes wollastonite at 2 per Ca.
            If FeMg > MolCa And MolAl = 0 Then
                Diop = 4 * MolCa
                FeMg = FeMg - Diop / 4
            Else
                Diop = 4 * FeMg
                Woll = 2 * (MolCa - FeMg)
                FeMg = 0
            End If
            MolSi = MolSi - (Diop + Woll) / 2
            MolCa = 0

            ' All remaining FeMg first becomes hypersthene and leftover Si becomes quartz. Each
            ' unit of Si shortfall removes 4 Hyp, and the freed FeMg becomes olivine. Example:
            ' FeMg 2 and MolSi 1.5 give Hyp 2 and Oliv 1.5.
            Hyp = 2 * FeMg
            Qtz = MolSi - FeMg
            If Qtz < 0 Then
                Hyp = Hyp + (Qtz * 4)
                Qtz = 0
            End If
            If Hyp < 0 Then Hyp = 0
            FeMg = FeMg - (Hyp / 2)
            Oliv = 3 * (FeMg / 2)
            FeMg = 0

            ' The silica-deficit chain runs only when no hypersthene remains. Each step turns part
            ' of a silica-richer phase into a poorer one, capped by how much of that phase exists,
            ' and adds the freed Si back. A step continues only if the phase before it was used
            ' up.
            If Not (Hyp > 0) Then
                MolSi = MolSi - Oliv / 3
                ' Example: a deficit of 0.3 with Sph 3 gives Perov 0.6, Sph 2.1 and MolSi 0. Perov
                ' is capped at two thirds of Sph.
                If Sph > 0 And MolSi < 0 Then
                    Perov = 2 * -MolSi
                    If Perov > 2 * Sph / 3 Then
                        Perov = 2 * Sph / 3
                    End If
                End If
                Sph = Sph - 3 * Perov / 2
                MolSi = MolSi + Perov / 2
                If Sph < 0 Then Sph = 0
                ' Nepheline is 1.5 per unit of deficit, capped at three fifths of Alb.
                If MolSi < 0 Then
                    Neph = 3 * -MolSi / 2
                    If Neph > 3 * Alb / 5 Then Neph = 3 * Alb / 5
                End If
                Alb = Alb - 5 * Neph / 3
                ' Only if albite is exhausted is the Si freed by nepheline added back and leucite
                ' formed from orthoclase: 4 per unit of deficit, capped at four fifths of Orth.
                If Not (Alb > 0.0001) Then
                    MolSi = MolSi + 2 * Neph / 3
                    If Alb < 0 Then Alb = 0
                    Leuc = 4 * -MolSi
                    If Leuc > 4 * Orth / 5 Then Leuc = 4 * Orth / 5
                    Orth = Orth - 5 * Leuc / 4
                    ' With orthoclase also exhausted, dicalcium silicate forms first from
                    ' wollastonite (Dcs1), then from diopside (Dcs2) once wollastonite is gone;
                    ' Dcs2 also adds to olivine.
                    If Not (Orth > 0.0001) Then
                        MolSi = MolSi + Leuc / 4
                        If Woll > 0 And MolSi < 0 Then
                            Dcs1 = 3 * -MolSi
                            If Dcs1 > 3 * Woll / 4 Then Dcs1 = 3 * Woll / 4
                        End If
                        Woll = Woll - 4 * Dcs1 / 3
                        If Not (Woll > 0) Then
                            MolSi = MolSi + Dcs1 / 3
                            If Diop > 0 And MolSi < 0 Then
                                Dcs2 = 3 * (-MolSi / 2)
                                If Dcs2 > 3 * Diop / 8 Then Dcs2 = 3 * Diop / 8
                            End If
                            Diop = Diop - 8 * Dcs2 / 3
                            Oliv = Oliv + Dcs2
                        End If
                        Dicalc = Dcs1 + Dcs2
                        MolSi = MolSi + 2 * Dcs2 / 3
                        ' When neither diopside nor wollastonite is left, kaliophilite forms from
                        ' leucite: 3 per unit of deficit, capped at three quarters of Leuc.
                        If Not (Diop > 0) And Not (Woll > 0) Then
                            Kalio = 3 * -MolSi
                            If Kalio > 3 * Leuc / 4 Then Kalio = 3 * Leuc / 4
                            Leuc = Leuc - 4 * Kalio / 3
                            MolSi = MolSi + Kalio / 3
                        End If
                    End If
                End If
            End If

            MinSum = Qtz + Alb + Anor + Orth + Apat + Hal + Thenard + Pyr + Chrom + Calc + Magn + NaCarb + KCarb + Kalio + Neph
            MinSum = MinSum + Carn + Acm + NaMs + KMs + MolCr + Perov + Magt + Diop + Oliv + Mel + Hem
            MinSum = MinSum + Ilm + Rut + Fluo + Woll + Aker + Zirc + Badd + Sph + Leuc + Hyp + MolCO2 + Dicalc

            ' Any amount below 0.01 or above 100 is set to 0, which also clears negative leftovers
            ' before they reach totals and output.
            If (Qtz < 0.01) Or (Qtz > 100) Then Qtz = 0
            If (Anor < 0.01) Or (Anor > 100) Then Anor = 0
            If (Alb < 0.01) Or (Alb > 100) Then Alb = 0
            If (Apat < 0.01) Or (Apat > 100) Then Apat = 0
            If (Hal < 0.01) Or (Hal > 100) Then Hal = 0
            If (Pyr < 0.01) Or (Pyr > 100) Then Pyr = 0
            If (Spare2 < 0.01) Or (Spare2 > 100) Then Spare2 = 0
            If (Thenard < 0.01) Or (Thenard > 100) Then Thenard = 0
            If (Chrom < 0.01) Or (Chrom > 100) Then Chrom = 0
            If (Calc < 0.01) Or (Calc > 100) Then Calc = 0
            If (Magn < 0.01) Or (Magn > 100) Then Magn = 0
            If (NaCarb < 0.01) Or (NaCarb > 100) Then NaCarb = 0
            If (KCarb < 0.01) Or (KCarb > 100) Then KCarb = 0
            If (Neph < 0.01) Or (Neph > 100) Then Neph = 0
            If (Kals < 0.01) Or (Kals > 100) Then Kals = 0
            If (Carn < 0.01) Or (Carn > 100) Then Carn = 0
            If (Acm < 0.01) Or (Acm > 100) Then Acm = 0
            If (NaMs < 0.01) Or (NaMs > 100) Then NaMs = 0
            If (KMs < 0.01) Or (KMs > 100) Then KMs = 0
            If (MolCr < 0.01) Or (MolCr > 100) Then MolCr = 0
            If (Perov < 0.01) Or (Perov > 100) Then Perov = 0
            If (Magt < 0.01) Or (Magt > 100) Then Magt = 0
            If (Ilm < 0.01) Or (Ilm > 100) Then Ilm = 0
            If (Diop < 0.01) Or (Diop > 100) Then Diop = 0
            If (Oliv < 0.01) Or (Oliv > 100) Then Oliv = 0
            If (Mel < 0.01) Or (Mel > 100) Then Mel = 0
            If (Hem < 0.01) Or (Hem > 100) Then Hem = 0
            If (Woll < 0.01) Or (Woll > 100) Then Woll = 0
            If (Fluo < 0.01) Or (Fluo > 100) Then Fluo = 0
            If (Rut < 0.01) Or (Rut > 100) Then Rut = 0
            If (Aker < 0.01) Or (Aker > 100) Then Aker = 0
            If (Spare1 < 0.01) Or (Spare1 > 100) Then Spare1 = 0
            If (Zirc < 0.01) Or (Zirc > 100) Then Zirc = 0
            If (Badd < 0.01) Or (Badd > 100) Then Badd = 0
            If (Sph < 0.01) Or (Sph > 100) Then Sph = 0
            If (Leuc < 0.01) Or (Leuc > 100) Then Leuc = 0
            If (Orth < 0.01) Or (Orth > 100) Then Orth = 0
            If (Hyp < 0.01) Or (Hyp > 100) Then Hyp = 0
            If (MolCO2 < 0.01) Or (MolCO2 > 100) Then MolCO2 = 0
            If (Dicalc < 0.01) Or (Dicalc > 100) Then Dicalc = 0
            If (Kalio < 0.01) Or (Kalio > 100) Then Kalio = 0
            ' MinSum/100 becomes the divisor. Example: amounts summing to 80 are each multiplied
            ' by 1.25.
            If WT = 2 Then  'minerals normalized to 100 %
                MinSum = Qtz + Alb + Anor + Orth + Apat + Hal + Thenard + Pyr + Chrom + Calc + Magn + NaCarb + KCarb + Kalio + Neph
                MinSum = MinSum + Carn + Acm + NaMs + KMs + MolCr + Perov + Magt + Diop + Oliv + Mel + Hem
                MinSum = MinSum + Ilm + Rut + Fluo + Woll + Aker + Zirc + Badd + Sph + Leuc + Hyp + MolCO2 + Dicalc
                MinSum = MinSum / 100
                Qtz = Qtz / MinSum
                MolCr = MolCr / MinSum
                Chrom = Chrom / MinSum
                Zirc = Zirc / MinSum
                Apat = Apat / MinSum
                Orth = Orth / MinSum
                Alb = Alb / MinSum
                Anor = Anor / MinSum
                Neph = Neph / MinSum
                Leuc = Leuc / MinSum
                Kalio = Kalio / MinSum
                Hal = Hal / MinSum
                Thenard = Thenard / MinSum
                Acm = Acm / MinSum
                Ilm = Ilm / MinSum
                Magt = Magt / MinSum
                Hem = Hem / MinSum
                Sph = Sph / MinSum
                Rut = Rut / MinSum
                Calc = Calc / MinSum
                Pyr = Pyr / MinSum
                Fluo = Fluo / MinSum
                Perov = Perov / MinSum
                NaMs = NaMs / MinSum
                KMs = KMs / MinSum
                Dicalc = Dicalc / MinSum
                Woll = Woll / MinSum
                Oliv = Oliv / MinSum
                Diop = Diop / MinSum
                Hyp = Hyp / MinSum
            End If

            ' Each amount is multiplied by a per-mineral factor. The factors for olivine, diopside
            ' and hypersthene fall linearly with MgFrac.
            If WT = 3 Then 'Oxide to Mineral Molecular Weights
                Qtz = Qtz * 60.0843
                MolCr = MolCr * 50.9806
                Chrom = Chrom * 74.7
                Zirc = Zirc * 91.5
                Apat = Apat * 62
                Orth = Orth * 55.6663
                Alb = Alb * 52.4446
                Anor = Anor * 55.64184
                Neph = Neph * 47.3514
                Leuc = Leuc * 54.5618
                Kalio = Kalio * 52.72097
                Hal = Hal * 58.4
                Thenard = Thenard * 47.3457
                Acm = Acm * 57.75105
                Ilm = Ilm * 76
                Magt = Magt * 77.1795
                Hem = Hem * 79.8461
                Sph = Sph * 65.3475
                Rut = Rut * 79.8788
                Calc = Calc * 50.0446
                Pyr = Pyr * 60
                Fluo = Fluo * 39
                Perov = Perov * 67.9791
                NaMs = NaMs * 40.6878
                KMs = KMs * 51.4267
                Dicalc = Dicalc * 57.3
                Woll = Woll * 58.08
                Oliv = Oliv * (67.9257 - MgFrac * 21.028)
                Diop = Diop * (61.8715 - MgFrac * 7.75)
                Hyp = Hyp * (65.96535 - MgFrac * 15.771)
                MinSum = Qtz + Alb + Anor + Orth + Apat + Hal + Thenard + Pyr + Chrom + Calc + Magn + NaCarb + KCarb + Kalio + Neph
                MinSum = MinSum + Carn + Acm + NaMs + KMs + MolCr + Perov + Magt + Diop + Oliv + Mel + Hem
                MinSum = MinSum + Ilm + Rut + Fluo + Woll + Aker + Zirc + Badd + Sph + Leuc + Hyp + MolCO2 + Dicalc
                ' The amounts are then scaled to sum to NetTotal. Example: a sum of 200 with
                ' NetTotal 99 divides each amount by about 2.0202.
                MinSum = MinSum / NetTotal
                Qtz = Qtz / MinSum
                MolCr = MolCr / MinSum
                Chrom = Chrom / MinSum
                Zirc = Zirc / MinSum
                Apat = Apat / MinSum
                Orth = Orth / MinSum
                Alb = Alb / MinSum
                Anor = Anor / MinSum
                Neph = Neph / MinSum
                Leuc = Leuc / MinSum
                Kalio = Kalio / MinSum
                Hal = Hal / MinSum
                Thenard = Thenard / MinSum
                Acm = Acm / MinSum
                Ilm = Ilm / MinSum
                Magt = Magt / MinSum
                Hem = Hem / MinSum
                Sph = Sph / MinSum
                Rut = Rut / MinSum
                Calc = Calc / MinSum
                Pyr = Pyr / MinSum
                Fluo = Fluo / MinSum
                Perov = Perov / MinSum
                NaMs = NaMs / MinSum
                KMs = KMs / MinSum
                Dicalc = Dicalc / MinSum
                Woll = Woll / MinSum
                Oliv = Oliv / MinSum
                Diop = Diop / MinSum
                Hyp = Hyp / MinSum
            End If

            ' Sum taken after any WT scaling; it is stored as column 40 unless the volume branch
            ' replaces it.
            MinTotal = Qtz + Alb + Anor + Orth + Apat + Hal + Thenard + Pyr + Chrom + Calc + Magn + NaCarb + KCarb + Kalio + Neph
            MinTotal = MinTotal + Carn + Acm + NaMs + KMs + MolCr + Perov + Magt + Diop + Oliv + Mel + Hem
            MinTotal = MinTotal + Ilm + Rut + Fluo + Woll + Aker + Zirc + Badd + Sph + Leuc + Hyp + MolCO2 + Dicalc
            ' Each amount is divided by a per-mineral constant, then columns 1–39 are renormalised
            ' to 100, and column 40 gets their new total. Aker and Badd are copied without
            ' division.
            If ConvtoVolume = True Then
                bz(I, 1) = Qtz / 2.65
                bz(I, 2) = Alb / 2.62
                bz(I, 3) = Anor / 2.76
                bz(I, 4) = Orth / 2.56
                bz(I, 5) = Apat / 3.2
                bz(I, 6) = Hal / 2.17
                bz(I, 7) = Thenard / 2.68
                bz(I, 8) = Pyr / 4.99
                bz(I, 9) = Chrom / 5.09
                bz(I, MnCol) = Calc / 2.71
                bz(I, MgCol) = Magn / 3.01
                bz(I, CaCol) = Ilm / 4.75
                bz(I, NaCol) = NaCarb / 2.54
                bz(I, KCol) = KCarb / 2.5
                bz(I, PCol) = Kalio / 2.58
                bz(I, H2O1Col) = Neph / 2.56
                bz(I, H2O2Col) = Kals / 2.6
                bz(I, CO2Col) = Carn / 2.598
                bz(I, OtherCol) = Acm / 3.6
                bz(I, ZRCol) = NaMs / 2.4
                bz(I, CR2O3Col) = KMs / 2.5
                bz(I, V2O3Col) = MolCr / 3.98
                bz(I, NiOCol) = Perov / 4
                bz(I, CoOCol) = Magt / 5.2
                bz(I, BaOCol) = Diop / 3.22
                bz(I, SrOCol) = Oliv / 3.22
                bz(I, Rb2OCol) = Mel / 3.9
                bz(I, FCol) = Hem / 5.29
                bz(I, CLCol) = Rut / 4.2
                bz(I, SCol) = Fluo / 3.18
                bz(I, (TotalCol)) = Woll / 2.86
                bz(I, 32) = Aker
                bz(I, 33) = Dicalc / 3.27
                bz(I, 34) = Zirc / 4.56
                bz(I, 35) = Badd
                bz(I, 36) = Sph / 3.5
                bz(I, 37) = Leuc / 2.49
                bz(I, 38) = Hyp / 3.21
                bz(I, 39) = 0
                MinTotal = 0
                For II = 1 To 39
                    MinTotal = MinTotal + bz(I, II)
                Next
                For II = 1 To 39
                    bz(I, II) = (bz(I, II) / MinTotal) * 100
                Next
                MinTotal = 0
                For II = 1 To 39
                    MinTotal = MinTotal + bz(I, II)
                Next
                bz(I, 40) = MinTotal

            Else
                ' Without conversion, the amounts go straight into the slots whose titles were set
                ' above.
                bz(I, 1) = Qtz
                bz(I, 2) = Alb
                bz(I, 3) = Anor
                bz(I, 4) = Orth
                bz(I, 5) = Apat
                bz(I, 6) = Hal
                bz(I, 7) = Thenard
                bz(I, 8) = Pyr
                bz(I, 9) = Chrom
                bz(I, MnCol) = Calc
                bz(I, MgCol) = Magn
                bz(I, CaCol) = Ilm
                bz(I, NaCol) = NaCarb
                bz(I, KCol) = KCarb
                bz(I, PCol) = Kalio
                bz(I, H2O1Col) = Neph
                bz(I, H2O2Col) = Kals
                bz(I, CO2Col) = Carn
                bz(I, OtherCol) = Acm
                bz(I, ZRCol) = NaMs
                bz(I, CR2O3Col) = KMs
                bz(I, V2O3Col) = MolCr
                bz(I, NiOCol) = Perov
                bz(I, CoOCol) = Magt
                bz(I, BaOCol) = Diop
                bz(I, SrOCol) = Oliv
                bz(I, Rb2OCol) = Mel
                bz(I, FCol) = Hem
                bz(I, CLCol) = Rut
                bz(I, SCol) = Fluo
                bz(I, TotalCol) = Woll
                bz(I, 32) = Aker
                bz(I, 33) = Dicalc
                bz(I, 34) = Zirc
                bz(I, 35) = Badd
                bz(I, 36) = Sph
                bz(I, 37) = Leuc
                bz(I, 38) = Hyp
                bz(I, 39) = MolCO2
                bz(I, 40) = MinTotal
            End If
            ReDim Preserve VolQtz(I), VolKf(I), VolAn(I), VolMafics(I), VolOl(I)
            ReDim Preserve VolSio2(I), VolAb(I), VolNeph(I), VolLeuc(I), VolPlag(I)
            ReDim Preserve VolHbl(I), VolCPx(I), VolOPx(I), VolMafics(I), VolOl(I)
            ReDim Preserve VolCs(I), VolKal(I), VolPyroxenes(I), VolMaficsPlag(I)

            ' Min1–Min4 group the slots titled quartz, orthoclase, albite plus anorthite, and
            ' nepheline plus leucite.
            ReDim Preserve Min1(I), Min2(I), Min3(I), Min4(I)
            Min1(I) = bz(I, 1)
            Min2(I) = bz(I, 4)
            Min3(I) = bz(I, 2) + bz(I, 3)
            Min4(I) = bz(I, (H2O1Col)) + bz(I, 37)
            VolAn(I) = bz(I, 3)
            VolAb(I) = bz(I, 2)
            VolNeph(I) = bz(I, (H2O1Col))
            VolLeuc(I) = bz(I, 37)
            VolCs(I) = bz(I, 33)
            VolKal(I) = bz(I, (H2O2Col))


            ' Sums the slots titled acmite, hypersthene, wollastonite, olivine, diopside, sphene,
            ' rutile, hematite, magnetite, ilmenite, chromite, apatite, corundum and calcite.
            VolMafics(I) = bz(I, (OtherCol)) + bz(I, 38) + bz(I, (TotalCol)) +
                bz(I, (SrOCol)) + bz(I, (BaOCol)) + bz(I, 36) + bz(I, (CLCol)) + bz(I, (FCol)) +
                bz(I, (CoOCol)) + bz(I, CaCol) + bz(I, 9) + bz(I, 5) + bz(I, V2O3Col) + bz(I, MnCol)
            VolOl(I) = bz(I, (SrOCol))
            ' VolSio2 takes c(1) after any iron rescaling.
            VolSio2(I) = c(1)
            VolPlag(I) = bz(I, 2) + bz(I, 3)
            VolMaficsPlag(I) = VolMafics(I) + bz(I, 2) + bz(I, 3)
            ' Sums the slots titled diopside, wollastonite, acmite and hypersthene.
            VolPyroxenes(I) = bz(I, (BaOCol)) + bz(I, (TotalCol)) + bz(I, (OtherCol)) + bz(I, 38)

            VolOl(I) = bz(I, (SrOCol))
            VolHbl(I) = 0
            VolCPx(I) = bz(I, (OtherCol)) + bz(I, (BaOCol)) + bz(I, (TotalCol))
            VolOPx(I) = bz(I, 38)
            VolQtz(I) = bz(I, 1)
            VolKf(I) = bz(I, 4)

            ' Q-M-L coordinates from the final amounts. Example: Qtz 20, Orth 20, Alb 30, Anor 10,
            ' Diop 10, everything else 0 give kW 20, jW 10 and IW 60, ending at about 54.55, 6.49
            ' and 38.96.
            kW = Qtz + Oliv / 3 - (Magt + Ilm + Hem) - 2 * ((Neph + Kalio) / 3) - Leuc / 4
            jW = Diop + Hyp + (4 * Oliv) / 3 + (2 * (Magt + Ilm + Hem)) + Woll + Acm
            IW = Orth + Alb + Anor + (5 * (Neph + Kalio)) / 3 + (5 * (Leuc / 4))

            ' kW gets an offset of 100 before normalising, while IW and jW are first scaled
            ' against their own sum.
            kW = 100 + kW
            mW = IW + jW + 0.0001
            IW = IW / mW * 100
            ' Both lines divide by the raw sum held in mW. The 0.0001 avoids dividing by zero.
            jW = jW / mW * 100
            ' Final normalisation so that the three coordinates sum to 100.
            mW = kW + jW + IW
            kW = kW * 100 / mW
            jW = jW * 100 / mW
            IW = IW * 100 / mW

            bz(I, 44) = kW
            bz(I, 45) = jW
            bz(I, 46) = IW
            ' Quartz, the alkali feldspars and the feldspathoids are summed into column 54, titled
            ' DIndex.
            HC = Qtz + Orth + Alb + Neph + Kalio + Leuc
            bz(I, 54) = HC

            ' Q-Ab-Or is filled only under this condition; otherwise columns 47–49 stay empty for
            ' the sample. Example: Qtz 30, Alb 25, Orth 10 give Q ≈ 46.15.
            If Qtz < 0 Or Qtz + Alb + Orth > 60 Then
                NC = Qtz + Alb + Orth + 0.0001
                bz(I, 47) = 100 * Qtz / NC
                bz(I, 48) = 100 * Alb / NC
                bz(I, 49) = 100 * Orth / NC
            End If
        Next
        ' Row 0 of bz becomes a list of the source columns whose sum over all samples is nonzero;
        ' NewCol ends one past the count kept.
        NewCol = 1
        For jCol = 1 To ColCount
            ColSum = 0
            bz(0, jCol) = 0
            For k = 1 To Num
                ColSum = ColSum + bz(k, jCol)
            Next
            If (ColSum <> 0) Then
                bz(0, NewCol) = jCol
                NewCol = NewCol + 1
            End If
            ' Once every column has been kept, the shifting loop is skipped, since it would change
            ' nothing.
            If (NewCol > ColCount) Then GoTo 111
        Next
        ' Kept columns and their titles move left in order from source bz(0, jCol) to jCol. Each
        ' source is at or right of its destination, so no column is overwritten before it is read.
        For jCol = 1 To NewCol
            If Not (bz(0, jCol) = 0) Then
                For k = 1 To Num
                    bz(k, jCol) = bz(k, bz(0, jCol))
                Next
            End If
            ColTitle(jCol + StartCol) = ColTitle(bz(0, jCol) + StartCol)
        Next

        ' Clears the titles past the last kept column.
        For I = NewCol + StartCol To 100
            ColTitle(I) = ""
        Next
111:
        ' ColCount becomes the number of kept columns, and the Silica Grade title goes right after
        ' them (StartCol + 1 offset).
        ColCount = NewCol - 1
        ColTitle(ColCount + 5) = "Silica Grade"
        For I = 1 To Num
            For II = 1 To ColCount
                ' Results overwrite DataB from column 5 onward, formatted to three decimals,
                ' replacing the oxide inputs read earlier.
                DataB(II + 4, I) = Format(bz(I, II), "##0.000")
            Next
            ' Silica grade follows the last mineral or index column, and every later DataB column
            ' up to 100 is blanked.
            DataB(ColCount + 5, I) = SilicaGrade(I)
            For II = ColCount + 6 To 100
                DataB(II, I) = ""
            Next
        Next
        ' Resetting CalcFr means the next call skips the iron split unless a caller sets CalcFr to
        ' −1 again.
        CalcFr = 0
        c = Nothing
        CNorm = Nothing
        D1 = Nothing
    End Sub

End Module
