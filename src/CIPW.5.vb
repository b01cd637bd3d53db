' Builds a normative mineral assemblage for each sample in DataB. For each sample it reads input
' cells into the Oxide slots and may split the two iron slots by FR. It then turns the weights
' into molar proportions that sum to 100 and hands those proportions out to minerals in a fixed
' order, each step using only what earlier steps left. The mineral amounts are filtered,
' optionally rescaled according to WT, and stored in the local grid Mins together with several
' per-sample indices and the arrays Min1–Min4 and VolAn, VolMafics, VolOl and VolSio2. Columns
' whose totals over all samples are not positive are dropped, and the remaining columns and their
' ColTitle entries are packed leftward and written back into DataB from column 5. CalcFr is
' cleared on success, and a runtime error shows a message and sets Cancel1.
Imports VB = Microsoft.VisualBasic
Partial Module CIPW
    ''' <summary>
    ''' WT picks the final scaling. With 2, the listed minerals are rescaled to sum 100. With 3,
    ''' each mineral is multiplied by its own constant and the set is rescaled to the sample's
    ''' DryTotal. Any other value leaves the allocation amounts as computed. Samples are read as
    ''' DataB(column, X) for X = 1 to Num.
    ''' </summary>
    Public Sub AlkaliNorm(ByVal WT)
        ' Any runtime error, such as an index beyond the bounds of Mins, Oxide or DataB, jumps to
        ' ErrorX. Single division by zero raises nothing and instead yields Infinity or NaN, which
        ' flows on into the results.
        On Error GoTo ErrorX
        Dim Zircon, OlRest, Sphene, Adjust As Single
        Dim Bases(), K1(), QO1(), SIG1(), ALK(), QO2() As Single
        Dim SilicaGrade() As String
        Dim Oxide() As Single
        Dim OxPct() As Single
        Dim MolPct() As Single
        ' Row 0 is scratch space for the column map built during compaction. Rows 1 to Num each
        ' hold one sample: columns 1–40 hold the minerals in the order titled below, and columns
        ' 50–62 hold per-sample indices.
        Dim Mins(Num, 100) As Single
        Dim X As Long
        Dim Y As Long
        Dim Row As Long
        Dim NewCount As Long
        Dim ColNum As Single
        Dim ColSum As Single
        Dim OxideSum, Sum20, DryTotal, MolSum As Single
        Dim Quartz, Albite, Anorthite, Orthoclase, Apatite, Halite, Thenardite, Pyrite, Chromite As Single
        Dim Calcite, Magnesite, Ilmenite, NaCarbonate, KCarbonate, Kaliophilite, Nepheline, Kalsilite As Single
        Dim Carnegieite, Acmite, NaMetasil, KMetasil, Perovskite, Magnetite, Diopside, Olivine As Single
        Dim Melanite, Hematite, Rutile, Fluorite, Wollastonite, Akermanite, Gehlenite, Badylleite As Single
        Dim Leucite, Hypersthene, ZrSilicate As Single
        Dim Spare1, Spare2, Spare3 As Single
        Dim DiRatio, OlRatio, MgRatio As Single
        Dim MolSi, MolTi, MolAl, MolFe3, MolFe2, MolMg, MolCa, MolNa, MolK, MolP As Single
        Dim MolCO2, MolCl, MolF, MolS, MolSO3, MolCr, MolZr As Single
        Dim KTotal As Single
        Dim Kro As Single
        Dim PropSi, PropTi, PropAl, PropFe3, PropFe2, PropMn, PropMg, PropCa, PropNa, PropK, PropP As Single
        Dim PropCr, PropZr, PropCrTrace As Single
        Dim OxideRatio As Single
        Dim SilicaIndex As Single
        Dim Factor As Single
        Dim Total As Single

        ' ColCount is cut down to the number of kept columns once compaction has run.
        ColCount = 40
        RowCount = Num

        ' Titles are cleared first, so any slot not named below reads as empty, including
        ' ColTitle(StartCol). The compaction at the end depends on that.
        For X = 0 To 100
            ColTitle(X) = ""
        Next
        ' Mineral column k is titled at ColTitle(k + StartCol) and written to DataB(k + 4, X).
        ' Each title here must therefore use the same index constant as the matching Mins(X, …)
        ' assignment further down; calcite, for example, uses MnCol in both places.
        StartCol = 4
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
        ColTitle(33 + StartCol) = "gehrelite"
        ColTitle(34 + StartCol) = "zircon"
        ColTitle(35 + StartCol) = "badylleite"

        ColTitle(36 + StartCol) = "sphene"
        ColTitle(37 + StartCol) = "leucite"
        ColTitle(38 + StartCol) = "hypersthene"
        ColTitle(39 + StartCol) = "Excess CO2"
        ColTitle(40 + StartCol) = "Total"

        ' All per-sample variables are declared outside this loop, so they are reset here on every
        ' pass before they are used.
        For X = 1 To Num

            ' ReDim without Preserve zero-fills these arrays for each sample. Every index constant
            ' used on Oxide and MolPct below, including CR2O3Col and V2O3Col, must be at most
            ' SrOCol - 1, or the loop jumps to ErrorX.
            ReDim Oxide(SrOCol - 1)
            ReDim OxPct(SrOCol - 1)
            ReDim MolPct(SrOCol - 1)
            ColCount = 40
            RowCount = Num
            Orthoclase = 0
            Acmite = 0
            Nepheline = 0
            Leucite = 0
            Kaliophilite = 0
            Hematite = 0
            Rutile = 0
            NaMetasil = 0
            KMetasil = 0
            Calcite = 0
            Halite = 0
            Fluorite = 0
            Pyrite = 0
            ColNum = 0
            Sum20 = 0
            DryTotal = 0
            MolSum = 0
            MolCO2 = 0
            DiRatio = 0
            OlRatio = 0
            Magnesite = 0
            Kalsilite = 0
            Apatite = 0
            Thenardite = 0
            Chromite = 0
            Magnesite = 0
            NaCarbonate = 0
            Carnegieite = 0
            Gehlenite = 0
            MolCr = 0
            Magnetite = 0
            Melanite = 0
            Olivine = 0
            Diopside = 0
            Perovskite = 0
            Wollastonite = 0
            Akermanite = 0
            Badylleite = 0
            Spare1 = 0
            Albite = 0
            Quartz = 0
            ZrSilicate = 0
            Kaliophilite = 0
            MolK = 0
            DiRatio = 0
            KCarbonate = 0
            Olivine = 0
            Apatite = 0
            Ilmenite = 0
            Magnetite = 0
            Orthoclase = 0
            Albite = 0
            Anorthite = 0
            Diopside = 0
            Hypersthene = 0
            Olivine = 0
            Nepheline = 0
            Acmite = 0
            MolCr = 0
            Quartz = 0
            Leucite = 0
            Kaliophilite = 0
            Spare2 = 0
            Hematite = 0
            Spare1 = 0
            Rutile = 0
            NaMetasil = 0
            KMetasil = 0
            Wollastonite = 0
            Spare3 = 0
            Chromite = 0
            Sphene = 0

            ' Val turns blank or non-numeric cells into 0. The slots are not filled column for
            ' column: several Oxide slots take differently named DataB columns, for example
            ' Oxide(MnCol) from DataB(KCol, X). The slot order set here is the order every later
            ' step reads.
            Oxide(1) = Val(DataB(5, X))
            Oxide(2) = Val(DataB(6, X))
            Oxide(3) = Val(DataB(7, X))
            Oxide(4) = Val(DataB(8, X))
            Oxide(5) = Val(DataB(9, X))
            Oxide(6) = Val(DataB(MnCol, X))
            Oxide(7) = Val(DataB(MgCol, X))
            Oxide(8) = Val(DataB(CaCol, X))
            Oxide(9) = Val(DataB(NaCol, X))
            Oxide(MnCol) = Val(DataB(KCol, X))
            Oxide(MgCol) = Val(DataB(PCol, X))
            Oxide(CaCol) = Val(DataB(CO2Col, X))
            Oxide(NaCol) = Val(DataB(CLCol, X))
            Oxide(KCol) = Val(DataB(FCol, X))
            Oxide(PCol) = Val(DataB(SCol, X))
            ' This slot takes no input, so it stays 0, and so does MolSO3, which is read from it
            ' later.
            Oxide(H2O1Col) = 0
            Oxide(H2O2Col) = Val(DataB(CR2O3Col, X))
            Oxide(CO2Col) = Val(DataB(ZRCol, X))
            Oxide(OtherCol) = Val(DataB(H2O1Col, X))
            Oxide(ZRCol) = Val(DataB(H2O2Col, X))

            Oxide(1) = CSng(Oxide(1))
            Oxide(2) = CSng(Oxide(2))
            Oxide(3) = CSng(Oxide(3))
            Oxide(4) = CSng(Oxide(4))
            Oxide(5) = CSng(Oxide(5))
            Oxide(6) = CSng(Oxide(6))
            Oxide(7) = CSng(Oxide(7))
            Oxide(8) = CSng(Oxide(8))
            Oxide(9) = CSng(Oxide(9))
            Oxide(MnCol) = CSng(Oxide(MnCol))
            Oxide(MgCol) = CSng(Oxide(MgCol))
            Oxide(CaCol) = CSng(Oxide(CaCol))
            Oxide(NaCol) = CSng(Oxide(NaCol))
            Oxide(KCol) = CSng(Oxide(KCol))
            Oxide(PCol) = CSng(Oxide(PCol))
            Oxide(H2O1Col) = CSng(Oxide(H2O1Col))
            Oxide(H2O2Col) = CSng(Oxide(H2O2Col))
            Oxide(CO2Col) = CSng(Oxide(CO2Col))
            Oxide(OtherCol) = CSng(Oxide(OtherCol))
            Oxide(ZRCol) = CSng(Oxide(ZRCol))

            ' OxideSum covers the first 18 slots and is the total that the iron rescaling below
            ' restores.
            OxideSum = 0
            For Y = 1 To 18
                OxideSum = Oxide(Y) + OxideSum
            Next
            ' Formatting to a string and assigning the result back to the Single rounds the sum to
            ' three decimals, so 99.87654 becomes 99.877.
            OxideSum = VB.Format(OxideSum, "###.000")
320:
            Sum20 = 0
            For Y = 1 To 20
                Sum20 = Sum20 + Oxide(Y)
            Next
330:
            ' DryTotal removes the two slots OtherCol and ZRCol, which were loaded from input
            ' columns H2O1Col and H2O2Col. It is the divisor for OxPct and the target total when
            ' WT = 3, so a zero DryTotal gives Infinity or NaN there rather than an error.
            DryTotal = Sum20 - Oxide(OtherCol) - Oxide(ZRCol)

            ' These per-sample arrays grow by one element on each pass, and Preserve keeps the
            ' values of earlier samples.
            ReDim Preserve Bases(X)
            ReDim Preserve K1(X)
            ReDim Preserve ALK(X)
            ReDim Preserve QO2(X)
            ReDim Preserve QO1(X)
            ReDim Preserve SIG1(X)
            ReDim Preserve SilicaGrade(X)

            ' These indices use the values as read, before any iron redistribution. They divide by
            ' sums of slots, so an all-zero sum gives NaN instead of an error; ALK(X), for
            ' example, is NaN when Bases(X) and Oxide(8) are both 0.
            Bases(X) = Oxide(9) + Oxide(MnCol)
            K1(X) = Oxide(4) / 1.1113 + Oxide(5)
            QO1(X) = 100 * (Oxide(7) / 40.304) / (Oxide(7) / 40.304 + Oxide(4) / 159.6882 * 2 + Oxide(5) / 71.8444)
            ALK(X) = Bases(X) / (Bases(X) + Oxide(8)) * 100
            QO2(X) = 100 * (Oxide(4) + Oxide(5)) / (Oxide(4) + Oxide(5) + Oxide(7))
            SIG1(X) = 100 * Oxide(7) / (Oxide(7) + Oxide(4) + Oxide(5) + Bases(X))
            ' The indices are kept in Mins columns 55–62, outside the 1–40 range that is compacted
            ' and written to DataB.
            Mins(X, 57) = SIG1(X)
            Mins(X, 58) = Bases(X)
            Mins(X, 59) = K1(X)
            Mins(X, 60) = QO1(X)
            Mins(X, 61) = ALK(X)
            Mins(X, 62) = QO2(X)

            ' If Oxide(9) is 0, the ratio is Infinity, or NaN when Oxide(MnCol) is also 0; the
            ' range test then fails and the second formula is used. Example: Oxide(1) = 55,
            ' Oxide(9) = 3 and Oxide(MnCol) = 4.5 give a ratio of 1.5, so the first formula
            ' applies.
            If Oxide(1) > 50 And Oxide(MnCol) / Oxide(9) > 1 And Oxide(MnCol) / Oxide(9) < 2.5 Then
                OxideRatio = (Oxide(3) + Oxide(8) + 2 * Oxide(9)) / (Oxide(3) + Oxide(8) - 2 * Oxide(9))
            Else
                OxideRatio = (Oxide(3) + Oxide(8) + Oxide(9) + Oxide(MnCol)) / (Oxide(3) + Oxide(8) - Oxide(9) - Oxide(MnCol))
            End If
            Mins(X, 55) = OxideRatio
            SilicaIndex = 1 / 3 * Oxide(1) + Oxide(MnCol) - Oxide(7) - Oxide(8) - Adjust
            Mins(X, 56) = SilicaIndex

            ' This block runs only when the caller has set CalcFr to -1, and CalcFr is reset to 0
            ' after all samples. With CalcLeBas true, FR is recomputed for each sample: Oxide(1) =
            ' 50 and Oxide(9) + Oxide(MnCol) = 5 give FR = 0.93 - 0.21 - 0.11 = 0.61. Otherwise
            ' the current FR value is used.
            If CalcFr = -1 Then
                If CalcLeBas = True Then FR = 0.93 - 0.0042 * Oxide(1) - 0.022 * (Oxide(9) + Oxide(MnCol))
                Oxide(0) = 0
                ' Slots 4 and 5 are pooled as Oxide(4) / 1.1113 + Oxide(5) and split again by FR.
                ' Slot 4 gets FR of the pool times 1.1113 and slot 5 gets the rest. When FR is at
                ' or below 0.0001, both slots stay as read.
                KTotal = Oxide(4) / 1.1113 + Oxide(5)
                If FR > 0.0001 Then
                    Oxide(4) = KTotal * FR * 1.1113
                    If FR > 0.0001 Then
                        Oxide(5) = KTotal * (1 - FR)
                    End If
                End If
                ' Kro rescales the slots so the 18-slot total returns to OxideSum after the split
                ' changed slots 4 and 5; DataB(8) and DataB(9) are the original inputs of those
                ' two slots. Example: OxideSum 100, inputs 5 and 5, FR 0.5. The pool is 9.4992,
                ' the new slots are 5.2782 and 4.7496, and Kro = 100 / 100.0278 ≈ 0.99722. When
                ' the slots are unchanged, Kro is 1.
                Kro = OxideSum / (OxideSum - (Val(DataB(8, X)) + Val(DataB(9, X))) + (Oxide(4) + Oxide(5)))
                ' The slots OtherCol and ZRCol are left out of this scaling and keep their read
                ' values.
                Oxide(1) = Oxide(1) * Kro
                Oxide(2) = Oxide(2) * Kro
                Oxide(3) = Oxide(3) * Kro
                Oxide(4) = Oxide(4) * Kro
                Oxide(5) = Oxide(5) * Kro
                Oxide(6) = Oxide(6) * Kro
                Oxide(7) = Oxide(7) * Kro
                Oxide(8) = Oxide(8) * Kro
                Oxide(9) = Oxide(9) * Kro
                Oxide(MnCol) = Oxide(MnCol) * Kro
                Oxide(MgCol) = Oxide(MgCol) * Kro
                Oxide(CaCol) = Oxide(CaCol) * Kro
                Oxide(NaCol) = Oxide(NaCol) * Kro
                Oxide(KCol) = Oxide(KCol) * Kro
                Oxide(PCol) = Oxide(PCol) * Kro
                Oxide(H2O1Col) = Oxide(H2O1Col) * Kro
                Oxide(H2O2Col) = Oxide(H2O2Col) * Kro
                Oxide(CO2Col) = Oxide(CO2Col) * Kro
            End If

            PropSi = Oxide(1) / 60.0843
            PropTi = Oxide(2) / 79.8988
            PropAl = Oxide(3) / 101.9613
            PropFe3 = Oxide(4) / 159.688
            PropFe2 = Oxide(5) / 71.8464
            PropMn = Oxide(6) / 70.9374
            PropMg = Oxide(7) / 40.3044
            PropCa = Oxide(8) / 56.0794
            PropNa = Oxide(9) / 61.978
            PropK = Oxide(MnCol) / 94.196
            PropP = Oxide(MgCol) / 141.945
            PropCr = Oxide(H2O2Col) / 151.99
            PropZr = Oxide(CO2Col) / 123.228
            PropCrTrace = 1.2725928298582125 * Oxide(CR2O3Col) * 0.0001 / 74.6928

            For Y = 1 To 18
                OxPct(Y) = Oxide(Y) * 100 / DryTotal
            Next

            ' Each slot is divided by its own fixed constant to get a molar proportion, and the
            ' allocation below reads only these MolPct values.
            MolPct(1) = Oxide(1) / 60.0843
            MolPct(2) = Oxide(2) / 79.8988
            MolPct(3) = Oxide(3) / 50.9806
            MolPct(4) = Oxide(4) / 79.8461
            MolPct(5) = Oxide(5) / 71.8464
            MolPct(6) = Oxide(6) / 70.9374
            MolPct(7) = Oxide(7) / 40.3044
            MolPct(8) = Oxide(8) / 56.0794
            MolPct(9) = Oxide(9) / 30.9895
            MolPct(MnCol) = Oxide(MnCol) / 47.098
            MolPct(MgCol) = Oxide(MgCol) / 70.9723
            MolPct(CaCol) = Oxide(CaCol) / 44.0098
            MolPct(NaCol) = Oxide(NaCol) / 35.45
            MolPct(KCol) = Oxide(KCol) / 18.9984
            MolPct(PCol) = Oxide(PCol) / 32.06
            MolPct(H2O1Col) = Oxide(H2O1Col) / 80.06
            MolPct(H2O2Col) = Oxide(H2O2Col) / 151.992
            MolPct(CO2Col) = Oxide(CO2Col) / 123.22
            MolPct(OtherCol) = Oxide(OtherCol) / 103.6
            MolPct(ZRCol) = Oxide(ZRCol) / 153.3
            MolPct(CR2O3Col) = Oxide(CR2O3Col) / 18.0152
            MolPct(V2O3Col) = Oxide(V2O3Col) / 18.0152

            ' Only the first 18 slots are summed and rescaled to total 100; raw proportions of 0.8
            ' and 0.2, for example, become 80 and 20. Slots above 18 keep their raw quotients. An
            ' all-zero sample makes MolSum 0 and every rescaled value NaN.
            MolSum = 0
            For Y = 1 To 18
                MolSum = MolSum + MolPct(Y)
            Next
            For Y = 1 To 18
                MolPct(Y) = 100 * MolPct(Y) / MolSum
            Next

            MolSi = MolPct(1)
            MolTi = MolPct(2)
            MolAl = MolPct(3)
            MolFe3 = MolPct(4)
            ' MolFe2 merges slots 5 and 6, so slot 6 is allocated wherever Fe2 is.
            MolFe2 = MolPct(5) + MolPct(6)
            MolMg = MolPct(7)
            MolCa = MolPct(8)
            MolNa = MolPct(9)
            MolK = MolPct(MnCol)
            MolP = MolPct(MgCol)
            MolCO2 = MolPct(CaCol)
            MolCl = MolPct(NaCol)
            MolF = MolPct(KCol)
            MolS = MolPct(PCol)
            MolSO3 = MolPct(H2O1Col)
            MolCr = MolPct(H2O2Col)
            MolZr = MolPct(CO2Col)
            ' Columns 50–53 are cleared for each sample.
            Mins(X, 50) = 0
            Mins(X, 51) = 0
            Mins(X, 52) = 0
            Mins(X, 53) = 0
550:
            ' Y, otherwise a loop counter, serves here as a flag. It is set to 1 when silica
            ' exceeds the listed sum, and that skips the gehlenite step. Example: MolSi 50 against
            ' Fe2 5 + Mg 8 + Ca 10 + 3 × (4 + 2) = 41 sets Y = 1.
            Y = 0
            If MolSi > MolFe2 + MolMg + MolCa + 3 * (MolNa + MolK) Then Y = 1

            ' From here on, each mineral takes only what earlier ones left. Example: MolP = 0.3
            ' gives Apatite 0.8, takes 0.5 from MolCa and takes 0.1 from MolF.
            Apatite = 8 / 3 * MolP
            MolCa = MolCa - 1.66667 * MolP
            MolF = MolF - Apatite / 8
            MolP = 0
            ' Clamping a negative remainder to 0 does not shrink the mineral already formed; the
            ' shortfall is simply dropped. The same pattern follows after each of the next steps.
            If MolF < 0 Then MolF = 0

            ' Example: MolCl = 0.2 gives Halite 0.4 and takes 0.2 from MolNa.
            Halite = 2 * MolCl
            MolNa = MolNa - MolCl
            MolCl = 0
            If MolNa < 0 Then MolNa = 0

            ' Example: MolF = 0.1 left after apatite gives Fluorite 0.15 and takes 0.05 from
            ' MolCa.
            Fluorite = 3 / 2 * MolF
            MolCa = MolCa - Fluorite / 3
            MolF = 0
            If MolCa < 0 Then MolCa = 0

            Thenardite = 3 * MolSO3
            MolNa = MolNa - 2 * MolSO3
            MolSO3 = 0
            If MolNa < 0 Then MolNa = 0

            ' Example: MolS = 0.1 gives Pyrite 0.3 and takes 0.1 from MolFe2.
            Pyrite = 3 * MolS
            MolFe2 = MolFe2 - Pyrite / 3
            MolS = 0
            If MolFe2 < 0 Then MolFe2 = 0

            ' Chromite takes half of MolCr from Fe2. For instance, MolCr 0.2 gives Chromite 0.3
            ' and takes 0.1 from Fe2.
            Chromite = 3 / 2 * MolCr
            MolFe2 = MolFe2 - 1 / 2 * MolCr
            MolCr = 0
            If MolFe2 < 0 Then MolFe2 = 0

            ' MgRatio is computed before the carbonates take any Mg, and it is NaN when Fe2, Fe3
            ' and Mg are all 0.
            MgRatio = MolMg / (MolFe2 + MolFe3 + MolMg)

            ' CO2 is bound to Ca, then Mg, then Na, then K, each used up in full before the next.
            ' Whatever CO2 survives stays in MolCO2 and becomes the Excess CO2 column. Example:
            ' MolCa 1, MolCO2 3, MolMg 1.5 and MolNa 2 give Calcite 2, Magnesite 3 and NaCarbonate
            ' 1.5, leaving MolNa 1 and no CO2.
            If MolCa > MolCO2 Then
                Calcite = 2 * MolCO2
                MolCa = MolCa - MolCO2
                MolCO2 = 0
            Else
                Calcite = 2 * MolCa
                MolCO2 = MolCO2 - MolCa
                MolCa = 0
                If MolMg > MolCO2 Then
                    Magnesite = 2 * MolCO2
                    MolMg = MolMg - MolCO2
                    MolCO2 = 0
                Else
                    Magnesite = 2 * MolMg
                    MolCO2 = MolCO2 - MolMg
                    MolMg = 0
                    If MolNa > 2 * MolCO2 Then
                        NaCarbonate = 3 * MolCO2
                        MolNa = MolNa - 2 * MolCO2
                        MolCO2 = 0
                    Else
                        NaCarbonate = 3 / 2 * MolNa
                        MolCO2 = MolCO2 - MolNa / 2
                        MolNa = 0
                        If MolK > 2 * MolCO2 Then
                            KCarbonate = 3 * MolCO2
                            MolK = MolK - 2 * MolCO2
                            MolCO2 = 0
                        Else
                            KCarbonate = 3 / 2 * MolK
                            MolCO2 = MolCO2 - MolK / 2
                            MolK = 0
                        End If
                    End If
                End If
            End If
670:
            ' Nepheline is limited by Al, K or Na, as the tests choose. Example: MolAl 2, MolK 1
            ' and MolNa 3 pass the first test and give Nepheline 6. That then removes 0.5 K, 1.5
            ' Na, 2 Al and 2 Si.
            If MolAl <= 4 * MolK And MolAl <= 1.333 * MolNa Then
                Nepheline = 3 * MolAl
            ElseIf MolK <= 0.3333 * MolNa Then
                Nepheline = 12 * MolK
            Else
                Nepheline = 4 * MolNa
            End If
700:
            MolK = MolK - Nepheline / 12
            MolNa = MolNa - Nepheline / 4
            MolAl = MolAl - Nepheline / 3
            MolSi = MolSi - Nepheline / 3

            ' Kalsilite is three times the smaller of the leftover Al and K. In the example Al is
            ' now 0, so Kalsilite is 0 and K 0.5 remains.
            If MolAl <= MolK Then
                Kalsilite = 3 * MolAl
            Else
                Kalsilite = 3 * MolK
            End If
730:
            MolAl = MolAl - Kalsilite / 3
            MolK = MolK - Kalsilite / 3
            MolSi = MolSi - Kalsilite / 3
            ' Leftover K is traded against nepheline, replacing Na mole for mole and moving 4 × K
            ' of nepheline into kalsilite. Continuing the example gives Kalsilite 2, Nepheline 4,
            ' MolNa 2 and MolK 0. If Nepheline equals 4 × K exactly, neither branch runs and K is
            ' left for the metasilicate step.
            If MolK > 0 And Nepheline > 4 * MolK Then
                Kalsilite = Kalsilite + 4 * MolK
                Nepheline = Nepheline - 4 * MolK
                MolNa = MolNa + MolK
                MolK = 0
            ElseIf MolK > 0 And Nepheline < 4 * MolK Then
                Kalsilite = Kalsilite + Nepheline
                MolNa = MolNa + 1 / 4 * Nepheline
                MolK = MolK - 1 / 4 * Nepheline
                Nepheline = 0
            End If
760:
            ' Carnegieite is three times the smaller of Na and Al, and it takes a third of itself
            ' from each of Al, Na and Si.
            If MolNa <= MolAl Then
                Carnegieite = 3 * MolNa
            Else
                Carnegieite = 3 * MolAl
            End If
780:
            MolAl = MolAl - Carnegieite / 3
            MolNa = MolNa - Carnegieite / 3
            MolSi = MolSi - Carnegieite / 3

            ' Acmite uses Na when silica covers 2 × Na and Fe3 is at least Na. Otherwise it uses
            ' Fe3, provided Fe3 exceeds 0.01 and silica covers 2 × Fe3. If neither holds, Acmite
            ' stays 0. The subtractions take a quarter of acmite from Na and from Fe3, and half of
            ' it from Si.
            If MolSi >= 2 * MolNa And MolNa <= MolFe3 Then
                Acmite = 4 * MolNa
            ElseIf MolFe3 > 0.01 And MolSi >= 2 * MolFe3 Then
                Acmite = 4 * MolFe3
            End If
810:
            MolNa = MolNa - Acmite / 4
            MolFe3 = MolFe3 - Acmite / 4
            MolSi = MolSi - Acmite / 2

            ' This step is skipped for silica-rich samples (Y = 1). Gehlenite is 2.5 × the smaller
            ' of Ca and Al and takes 0.4, 0.4 and 0.2 of itself from Al, Ca and Si. Example: Ca 3
            ' and Al 1 give Gehlenite 2.5, leaving Ca 2 and taking 0.5 Si.
            If Y <> 1 Then
                If MolCa <= MolAl Then
                    Gehlenite = 2.5 * MolCa
                Else
                    Gehlenite = 2.5 * MolAl
                End If
850:
                MolAl = MolAl - 0.4 * Gehlenite
                MolCa = MolCa - 0.4 * Gehlenite
                MolSi = MolSi - 0.2 * Gehlenite
            End If
860:
            ' All remaining Al, Na and K are used up here. Al, doubled, goes into MolCr, which is
            ' output under the column titled corundum. Na and K each form a metasilicate that
            ' takes half their amount from Si.
            MolCr = 2 * MolAl
            MolAl = 0
            NaMetasil = 3 / 2 * MolNa
            MolNa = 0
            MolSi = MolSi - NaMetasil / 3
            KMetasil = 3 / 2 * MolK
            MolK = 0
            MolSi = MolSi - KMetasil / 3

            ' Perovskite is twice the smaller of Ca and Ti, and any Ti still left becomes Rutile.
            If MolCa <= MolTi Then
                Perovskite = 2 * MolCa
            Else
                Perovskite = 2 * MolTi
            End If
900:
            MolTi = MolTi - 1 / 2 * Perovskite
            MolCa = MolCa - 1 / 2 * Perovskite
            Rutile = MolTi
            MolTi = 0

            ' DiRatio stays 0 when Fe2 and Mg are both 0, which avoids 0/0. It splits what
            ' diopside draws from Fe2 and Mg, and it later weights diopside's WT = 3 constant.
            If MolFe2 + MolMg > 0 Then
                DiRatio = MolFe2 / (MolFe2 + MolMg)
            End If

            ' Diopside is 4 × Ca when Ca does not exceed either Fe2 + Mg or Si. Otherwise it is 4
            ' × (Fe2 + Mg) if silica covers that sum, and 0 if not. Example: Ca 1, Fe2 0.5, Mg 1.5
            ' and Si 5 give DiRatio 0.25 and Diopside 4, leaving Ca 0, Fe2 0.25, Mg 0.75 and Si 3.
            If MolCa <= MolFe2 + MolMg And MolCa <= MolSi Then
                Diopside = 4 * MolCa
            ElseIf MolFe2 + MolMg <= MolSi Then
                Diopside = 4 * (MolFe2 + MolMg)
            End If
950:
            MolCa = MolCa - 1 / 4 * Diopside
            MolFe2 = MolFe2 - 1 / 4 * Diopside * DiRatio
            MolMg = MolMg - 1 / 4 * (1 - DiRatio) * Diopside
            MolSi = MolSi - 1 / 2 * Diopside

            ' Example: Fe3 2 and Fe2 0.25 give Magnetite 0.75, which removes 0.5 Fe3 and 0.25 Fe2.
            If MolFe2 < 1 / 2 * MolFe3 Then
                Magnetite = 3 * MolFe2
            Else
                Magnetite = 3 / 2 * MolFe3
            End If
980:
            MolFe3 = MolFe3 - Magnetite * 0.66667
            MolFe2 = MolFe2 - Magnetite * 0.33333

            ' When silica is at or below 0.01, leftover Fe2 is moved to Fe3, so it ends up in
            ' melanite or hematite instead of olivine.
            If MolFe2 > 0 And MolSi <= 0.01 Then
                MolFe3 = MolFe3 + MolFe2
                MolFe2 = 0
            End If

            ' Olivine takes all remaining Fe2 and Mg as 1.5 × their sum and takes half that sum
            ' from Si. OlRatio records the Fe2 share for the WT = 3 weighting of olivine and
            ' hypersthene. With no silica left the block is skipped and OlRatio stays 0.
            If MolFe2 + MolMg > 0 And MolSi > 0 Then
                OlRatio = MolFe2 / (MolFe2 + MolMg)
                Olivine = 3 / 2 * (MolFe2 + MolMg)
                MolFe2 = 0
                MolMg = 0
                If Olivine > 0 Then
                    MolSi = MolSi - 0.3333 * Olivine
                End If
            End If
            If Olivine < 0 Then Olivine = 0

            ' Example: Ca 2 and Fe3 1 exceed the limit, so Melanite is 4, taking 1.5 Ca, 1 Fe3 and
            ' 1.5 Si. Hematite then gets the Fe3 that is left and Wollastonite twice the Ca that
            ' is left, each unit of wollastonite taking half a unit of Si.
            If MolCa <= 3 / 2 * MolFe3 Then
                Melanite = 1.6667 * MolCa
            Else
                Melanite = 4 * MolFe3
            End If
1030:
            MolCa = MolCa - 3 * Melanite / 8
            MolFe3 = MolFe3 - 1 / 4 * Melanite
            MolSi = MolSi - 3 * Melanite / 8
            Hematite = MolFe3
            MolFe3 = 0
            Wollastonite = 2 * MolCa
            MolCa = 0
            MolSi = MolSi - 1 / 2 * Wollastonite

            ' Not (MolSi >= 0) is true for both negative and NaN silica. A small deficit is repaid
            ' by turning part of diopside into akermanite and olivine; a larger one converts all
            ' diopside, which returns 0.1875 × Diopside to silica. Example: Diopside 4, MolSi -0.5
            ' and Olivine above 0 give Olivine +0.5, Akermanite 1.6665, Diopside 1.3335 and MolSi
            ' 0.
            If Not (MolSi >= 0) Then
                If Not (Math.Abs(MolSi) >= 0.1875 * Diopside) AndAlso Olivine > 0 Then
                    Olivine = Math.Abs(MolSi) + Olivine
                    Akermanite = 3.333 * Math.Abs(MolSi)
                    Diopside = Diopside - 5.333 * Math.Abs(MolSi)
                    MolSi = 0
                Else
1090:
                    Akermanite = 0.625 * Diopside
                    Olivine = Olivine + 0.1875 * Diopside
                    MolSi = MolSi + 0.1875 * Diopside
                    Diopside = 0
                End If
            End If
1100:
            ' A remaining deficit skips the whole cascade; Quartz is reassigned from MolSi further
            ' down, so a negative value ends as 0 there. Otherwise Zr is served first. When there
            ' is less silica than Zr, all the silica forms ZrSilicate at 2 × MolSi and the
            ' unmatched Zr goes to Badylleite.
            If MolSi < 0 Then
                Quartz = MolSi
            ElseIf MolZr > MolSi Then
                ZrSilicate = 2 * MolSi
                Badylleite = MolZr - ZrSilicate / 2
                MolSi = 0
            Else
                ' Each later step converts a silica-poor mineral into a richer one. If silica runs
                ' out midway, it converts only part and stops; if not, it converts all of it and
                ' passes the leftover silica on. Example: Perovskite 1 and MolSi 0.2 (below 0.5)
                ' give Sphene 0.6 and leave Perovskite 0.6 and MolSi 0.
                ZrSilicate = 2 * MolZr
                MolSi = MolSi - 1 / 2 * ZrSilicate
                If MolSi < 1 / 2 * Perovskite Then
                    Sphene = 3 * MolSi
                    Perovskite = Perovskite - 0.6667 * Sphene
                    MolSi = 0
                Else
                    Sphene = 3 / 2 * Perovskite
                    MolSi = MolSi - 0.3333 * Sphene
                    Perovskite = 0
                    ' Example: Kalsilite 3 and MolSi 0.5 (below 1) give Leucite 2 and leave
                    ' Kalsilite 1.5.
                    If MolSi < 0.3333 * Kalsilite Then
                        Leucite = 4 * MolSi
                        Kalsilite = Kalsilite - 0.75 * Leucite
                        MolSi = 0
                    Else
                        Leucite = 1.3333 * Kalsilite
                        MolSi = MolSi - 1 / 4 * Leucite
                        Kalsilite = 0
                        ' Each unit of silica turns 0.8 units of leucite into 1 unit of
                        ' orthoclase, so Leucite 2 and MolSi 0.2 give Orthoclase 1 and leave
                        ' Leucite 1.2.
                        If MolSi < 1 / 4 * Leucite Then
                            Orthoclase = 5 * MolSi
                            MolSi = 0
                            Leucite = Leucite - 0.8 * Orthoclase
                        Else
                            Orthoclase = 1.25 * Leucite
                            MolSi = MolSi - 0.25 * Leucite
                            Leucite = 0
                            ' Each unit of silica turns 1.5 units of carnegieite into 2.5 units of
                            ' albite.
                            If MolSi <= 0.66667 * Carnegieite Then
                                Albite = 2.5 * MolSi
                                MolSi = 0
                                Carnegieite = Carnegieite - 0.6 * Albite
                            Else
                                Albite = 1.6667 * Carnegieite
                                Carnegieite = 0
                                MolSi = MolSi - 0.4 * Albite
                                ' Each unit of silica turns 1.5 units of nepheline into 1.875
                                ' units of albite and 0.625 units of orthoclase.
                                If MolSi < 0.66667 * Nepheline Then
                                    Albite = Albite + 1.875 * MolSi
                                    Orthoclase = Orthoclase + 0.625 * MolSi
                                    Nepheline = Nepheline - 1.5 * MolSi
                                    MolSi = 0
                                Else
                                    Albite = Albite + 1.25 * Nepheline
                                    Orthoclase = Orthoclase + 0.4167 * Nepheline
                                    MolSi = MolSi - 0.66667 * Nepheline
                                    Nepheline = 0
                                    ' OlRest is the olivine left after silica turns olivine into
                                    ' hypersthene at 3 units of olivine per unit of silica,
                                    ' floored at 0. Example: Olivine 3 and MolSi 0.5 give OlRest
                                    ' 1.5, Hypersthene 2, MolSi 0 and Olivine 1.5. With Olivine 1,
                                    ' OlRest is 0, Hypersthene is 1.333 and 0.1667 silica is left
                                    ' for quartz.
                                    If MolSi > 0 And Olivine > 0 Then
                                        OlRest = Olivine - 3 * MolSi
                                        If OlRest < 0 Then OlRest = 0
                                    End If
                                    If MolSi > 0 And Olivine > 0 Then
                                        Hypersthene = 4 * (Olivine - OlRest) / 3
                                        MolSi = MolSi - (Olivine - OlRest) / 3
                                        Olivine = OlRest
                                        OlRest = 0
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
1230:
            ' Quartz is whatever silica remains. Every amount below 0.01 or above 100 is then set
            ' to 0, which also removes negatives. NaN fails both comparisons and is kept.
            Quartz = MolSi
            If Quartz < 0.01 Or Quartz > 100 Then Quartz = 0
            If Anorthite < 0.01 Or Anorthite > 100 Then Anorthite = 0
            If Albite < 0.01 Or Albite > 100 Then Albite = 0
            If Apatite < 0.01 Or Apatite > 100 Then Apatite = 0
            If Halite < 0.01 Or Halite > 100 Then Halite = 0
            If Pyrite < 0.01 Or Pyrite > 100 Then Pyrite = 0
            If Spare2 < 0.01 Or Spare2 > 100 Then Spare2 = 0
            If Thenardite < 0.01 Or Thenardite > 100 Then Thenardite = 0
            If Chromite < 0.01 Or Chromite > 100 Then Chromite = 0
            If Calcite < 0.01 Or Calcite > 100 Then Calcite = 0
            If Magnesite < 0.01 Or Magnesite > 100 Then Magnesite = 0
            If NaCarbonate < 0.01 Or NaCarbonate > 100 Then NaCarbonate = 0
            If KCarbonate < 0.01 Or KCarbonate > 100 Then KCarbonate = 0
            If Nepheline < 0.01 Or Nepheline > 100 Then Nepheline = 0
            If Kalsilite < 0.01 Or Kalsilite > 100 Then Kalsilite = 0
            If Carnegieite < 0.01 Or Carnegieite > 100 Then Carnegieite = 0
            If Acmite < 0.01 Or Acmite > 100 Then Acmite = 0
            If NaMetasil < 0.01 Or NaMetasil > 100 Then NaMetasil = 0
            If KMetasil < 0.01 Or KMetasil > 100 Then KMetasil = 0
            If MolCr < 0.01 Or MolCr > 100 Then MolCr = 0
            If Perovskite < 0.01 Or Perovskite > 100 Then Perovskite = 0
            If Magnetite < 0.01 Or Magnetite > 100 Then Magnetite = 0
            If Ilmenite < 0.01 Or Ilmenite > 100 Then Ilmenite = 0
            If Diopside < 0.01 Or Diopside > 100 Then Diopside = 0
            If Olivine < 0.01 Or Olivine > 100 Then Olivine = 0
            If Melanite < 0.01 Or Melanite > 100 Then Melanite = 0
            If Hematite < 0.01 Or Hematite > 100 Then Hematite = 0
            If Wollastonite < 0.01 Or Wollastonite > 100 Then Wollastonite = 0
            If Fluorite < 0.01 Or Fluorite > 100 Then Fluorite = 0
            If Rutile < 0.01 Or Rutile > 100 Then Rutile = 0
            If Akermanite < 0.01 Or Akermanite > 100 Then Akermanite = 0
            If Gehlenite < 0.01 Or Gehlenite > 100 Then Gehlenite = 0
            If Zircon < 0.01 Or Zircon > 100 Then Zircon = 0
            If Badylleite < 0.01 Or Badylleite > 100 Then Badylleite = 0
            If Spare1 < 0.01 Or Spare1 > 100 Then Spare1 = 0
            If Sphene < 0.01 Or Sphene > 100 Then Sphene = 0
            If Leucite < 0.01 Or Leucite > 100 Then Leucite = 0
            If Orthoclase < 0.01 Or Orthoclase > 100 Then Orthoclase = 0
            If Hypersthene < 0.01 Or Hypersthene > 100 Then Hypersthene = 0
            If MolCO2 < 0.01 Or MolCO2 > 100 Then MolCO2 = 0
            If Spare3 < 0.01 Or Spare3 > 100 Then Spare3 = 0
            If Kaliophilite < 0.01 Or Kaliophilite > 100 Then Kaliophilite = 0

            ' The listed minerals are summed, without MolCO2, and each is scaled so they total
            ' 100; a sum of 80, for example, gives Factor 1.25. A zero sum makes Factor Infinity,
            ' and 0 × Infinity is NaN.
            If WT = 2 Then
                Factor = Quartz + MolCr + Orthoclase + Albite + Leucite + Kalsilite + Nepheline + Carnegieite + NaMetasil + Acmite + Gehlenite + Akermanite + Wollastonite
                Factor = Factor + Olivine + Melanite + Hematite + Magnetite + Sphene + Perovskite + Rutile
                Factor = Factor + Diopside + KMetasil + Apatite + Calcite + Magnesite + Hypersthene + Fluorite + ZrSilicate + Badylleite + Halite + Thenardite + Pyrite
                Factor = Factor + Chromite + NaCarbonate + KCarbonate
                Factor = 100 / Factor
                Quartz = Quartz * Factor
                MolCr = MolCr * Factor
                Orthoclase = Orthoclase * Factor
                Albite = Albite * Factor
                Leucite = Leucite * Factor
                Kalsilite = Kalsilite * Factor
                Nepheline = Nepheline * Factor
                Carnegieite = Carnegieite * Factor
                NaMetasil = NaMetasil * Factor
                Hypersthene = Hypersthene * Factor
                Acmite = Acmite * Factor
                Thenardite = Thenardite * Factor
                Gehlenite = Gehlenite * Factor
                Akermanite = Akermanite * Factor
                Wollastonite = Wollastonite * Factor
                Olivine = Olivine * Factor
                Melanite = Factor * Melanite
                Hematite = Hematite * Factor
                Magnetite = Magnetite * Factor
                Sphene = Sphene * Factor
                Perovskite = Perovskite * Factor
                Rutile = Rutile * Factor
                Apatite = Apatite * Factor
                Calcite = Calcite * Factor
                Magnesite = Magnesite * Factor
                Fluorite = Fluorite * Factor
                ZrSilicate = ZrSilicate * Factor
                Badylleite = Badylleite * Factor
                Halite = Halite * Factor
                KMetasil = KMetasil * Factor
                Pyrite = Pyrite * Factor
                Chromite = Chromite * Factor
                NaCarbonate = NaCarbonate * Factor
                Diopside = Diopside * Factor
                KCarbonate = KCarbonate * Factor
            End If

            ' Each amount is multiplied by its constant. Diopside, akermanite, olivine and
            ' hypersthene blend two constants by DiRatio or OlRatio: DiRatio 0.25 multiplies
            ' Diopside by 0.25 × 248 + 0.75 × 216 = 224. The sum is then scaled to DryTotal.
            If WT = 3 Then
                Quartz = Quartz * 60.0843
                MolCr = MolCr * 51
                Orthoclase = Orthoclase * 278
                Albite = Albite * 262
                Leucite = Leucite * 218
                Kalsilite = Kalsilite * 158
                Nepheline = Nepheline * 142
                Carnegieite = Carnegieite * 51
                NaMetasil = NaMetasil * 61
                Acmite = Acmite * 231
                Thenardite = Thenardite * 71
                Gehlenite = Gehlenite * 274
                Akermanite = DiRatio * Akermanite * 304 + (1 - DiRatio) * Akermanite * 273
                Wollastonite = Wollastonite * 116
                Olivine = OlRatio * Olivine * 204 + (1 - OlRatio) * Olivine * 140
                Melanite = Melanite * 508
                Hematite = Hematite * 80
                Magnetite = Magnetite * 232
                Sphene = Sphene * 196
                Perovskite = Perovskite * 136
                Rutile = Rutile * 80
                Apatite = Apatite * 58.5
                Calcite = Calcite * 100
                Magnesite = Magnesite * 84
                Fluorite = Fluorite * 78
                ZrSilicate = ZrSilicate * 183
                Badylleite = Badylleite * 123
                Halite = Halite * 58
                KMetasil = KMetasil * 77
                Pyrite = 120 * Pyrite
                Chromite = Chromite * 112
                NaCarbonate = NaCarbonate * 106
                KCarbonate = KCarbonate * 138
                Diopside = Diopside * DiRatio * 248 + (1 - DiRatio) * Diopside * 216
                Hypersthene = OlRatio * Hypersthene * 264 + (1 - OlRatio) * Hypersthene * 200
                Factor = Quartz + MolCr + Orthoclase + Albite + Leucite + Kalsilite + Nepheline + Carnegieite + NaMetasil + Acmite + Gehlenite + Akermanite + Wollastonite
                Factor = Factor + Olivine + Melanite + Hematite + Magnetite + Sphene + Perovskite + Rutile
                Factor = Factor + Diopside + KMetasil + Apatite + Calcite + Magnesite + Hypersthene + Fluorite + ZrSilicate + Badylleite + Halite + Thenardite + Pyrite
                Factor = Factor + Chromite + NaCarbonate + KCarbonate
                Factor = DryTotal / Factor
                Quartz = Quartz * Factor
                MolCr = MolCr * Factor
                Orthoclase = Orthoclase * Factor
                Albite = Albite * Factor
                Leucite = Leucite * Factor
                Kalsilite = Kalsilite * Factor
                Nepheline = Nepheline * Factor
                Carnegieite = Carnegieite * Factor
                NaMetasil = NaMetasil * Factor
                Hypersthene = Hypersthene * Factor
                Acmite = Acmite * Factor
                Thenardite = Thenardite * Factor
                Gehlenite = Gehlenite * Factor
                Akermanite = Akermanite * Factor
                Wollastonite = Wollastonite * Factor
                Olivine = Olivine * Factor
                Melanite = Factor * Melanite
                Hematite = Hematite * Factor
                Magnetite = Magnetite * Factor
                Sphene = Sphene * Factor
                Perovskite = Perovskite * Factor
                Rutile = Rutile * Factor
                Apatite = Apatite * Factor
                Calcite = Calcite * Factor
                Magnesite = Magnesite * Factor
                Fluorite = Fluorite * Factor
                ZrSilicate = ZrSilicate * Factor
                Badylleite = Badylleite * Factor
                Halite = Halite * Factor
                KMetasil = KMetasil * Factor
                Pyrite = Pyrite * Factor
                Chromite = Chromite * Factor
                NaCarbonate = NaCarbonate * Factor
                Diopside = Diopside * Factor
                KCarbonate = KCarbonate * Factor
            End If

            ' Total repeats the same sum after any WT scaling and adds the unscaled excess CO2.
            ' For WT = 2 it is therefore 100 plus MolCO2, and for WT = 3 it is DryTotal plus
            ' MolCO2.
            Factor = Quartz + MolCr + Orthoclase + Albite + Leucite + Kalsilite + Nepheline + Carnegieite + NaMetasil + Acmite + Gehlenite + Akermanite + Wollastonite
            Factor = Factor + Olivine + Melanite + Hematite + Magnetite + Sphene + Perovskite + Rutile
            Factor = Factor + Diopside + KMetasil + Apatite + Calcite + Magnesite + Hypersthene + Fluorite + ZrSilicate + Badylleite + Halite + Thenardite + Pyrite
            Total = Factor + Chromite + NaCarbonate + KCarbonate + MolCO2

            ' Each mineral goes to the Mins column whose title was set at the top of the sub.
            Mins(X, 1) = Quartz
            Mins(X, 2) = Albite
            Mins(X, 3) = Anorthite
            Mins(X, 4) = Orthoclase
            Mins(X, 5) = Apatite
            Mins(X, 6) = Halite
            Mins(X, 7) = Thenardite
            Mins(X, 8) = Pyrite
            Mins(X, 9) = Chromite
            Mins(X, MnCol) = Calcite
            Mins(X, MgCol) = Magnesite
            Mins(X, CaCol) = Ilmenite
            Mins(X, NaCol) = NaCarbonate
            Mins(X, KCol) = KCarbonate
            Mins(X, PCol) = Kaliophilite
            Mins(X, H2O1Col) = Nepheline
            Mins(X, H2O2Col) = Kalsilite
            Mins(X, CO2Col) = Carnegieite
            Mins(X, OtherCol) = Acmite
            Mins(X, ZRCol) = NaMetasil
            Mins(X, CR2O3Col) = KMetasil
            Mins(X, V2O3Col) = MolCr
            Mins(X, NiOCol) = Perovskite
            Mins(X, CoOCol) = Magnetite
            Mins(X, BaOCol) = Diopside
            Mins(X, SrOCol) = Olivine
            Mins(X, Rb2OCol) = Melanite
            Mins(X, FCol) = Hematite
            Mins(X, CLCol) = Rutile
            Mins(X, SCol) = Fluorite
            Mins(X, TotalCol) = Wollastonite
            Mins(X, 32) = Akermanite
            Mins(X, 33) = Gehlenite
            Mins(X, 34) = ZrSilicate
            Mins(X, 35) = Badylleite
            Mins(X, 36) = Sphene
            Mins(X, 37) = Leucite
            Mins(X, 38) = Hypersthene
            Mins(X, 39) = MolCO2
            Mins(X, 40) = Total

            ' These assignments read Mins before compaction, so their fixed column numbers refer
            ' to the original layout. Min1–Min4 are not resized here and must already hold index
            ' X, or ErrorX runs. VolSio2 stores Oxide(1) after any Kro rescaling.
            ReDim Preserve VolAn(X)
            ReDim Preserve VolMafics(X)
            ReDim Preserve VolOl(X)
            ReDim Preserve VolSio2(X)
            Min1(X) = Mins(X, 1)
            Min2(X) = Mins(X, 4)
            Min3(X) = Mins(X, 2) + Mins(X, 3)
            Min4(X) = Mins(X, H2O1Col) + Mins(X, 37)
            VolAn(X) = Mins(X, 3)
            VolMafics(X) = Mins(X, 37) + Mins(X, 35) + Mins(X, SCol) + Mins(X, FCol) + Mins(X, Rb2OCol) + Mins(X, CoOCol) + Mins(X, CR2O3Col) + Mins(X, NiOCol) + Mins(X, CO2Col) + Mins(X, CaCol) + Mins(X, MnCol)
            VolOl(X) = Mins(X, SrOCol)
            VolSio2(X) = Oxide(1)
        Next

        ' Compaction starts by having row 0 collect, in ascending order, the numbers of the
        ' columns whose sum over all samples is positive. Example: if only columns 1, 4 and 37
        ' qualify, Mins(0, 1..3) become 1, 4 and 37 and NewCount ends at 4.
        NewCount = 1
        For ColNum = 1 To ColCount
            ColSum = 0
            Mins(0, ColNum) = 0
            For Row = 1 To Num
                ColSum = ColSum + Mins(Row, ColNum)
            Next
            If ColSum > 0 Then
                Mins(0, NewCount) = ColNum
                NewCount = NewCount + 1
            End If
        Next

        ' Copying in ascending order is safe to do in place, because the k-th kept column number
        ' is never below k. The last pass, ColNum = NewCount, finds Mins(0, NewCount) = 0 and so
        ' copies column 0 and the blank ColTitle(StartCol). The Silica Grade title then takes that
        ' slot.
        For ColNum = 1 To NewCount
            For Row = 1 To Num
                Mins(Row, ColNum) = Mins(Row, Mins(0, ColNum))
            Next
            ColTitle(ColNum + StartCol) = ColTitle(Mins(0, ColNum) + StartCol)
        Next
        ColCount = NewCount - 1
        ColTitle(ColCount + 5) = "Silica Grade"

        ' The compacted columns overwrite DataB from column 5 onward as three-decimal text, and
        ' SilicaGrade(X) fills the column after the last mineral.
        For X = 1 To Num
            For Y = 1 To ColCount
                DataB(Y + 4, X) = VB.Format(Mins(X, Y), "##0.000")
            Next
            DataB(ColCount + 5, X) = SilicaGrade(X)
        Next

        ' CalcFr is cleared only on the success path, so the iron redistribution has to be
        ' requested again for the next call. After an error, CalcFr keeps its value.
        CalcFr = 0

        Erase Oxide

        Erase OxPct

        Erase MolPct

        Exit Sub

ErrorX:
        ' An error inside the sample loop leaves DataB unchanged, because results are written only
        ' after all samples. ColTitle has already been rewritten by then. Cancel1 signals the
        ' failure.
        MsgBox("Error Calculating Norm, Check Data", MsgBoxStyle.Exclamation, "Error Calculating Norm")
        Cancel1 = True
    End Sub
End Module
