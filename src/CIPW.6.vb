' Computes a normative mineral assemblage and a set of chemical indices for every sample row in
' DataB, then writes the results back into DataB and relabels ColTitle to match. For each record
' it reads oxide values into Min, optionally re-splits iron between Min(4) and Min(5) and
' rescales, converts to mole proportions normalised to 100, and allocates them mineral by mineral.
' Later steps consume what earlier ones leave, and a silica-deficiency cascade trades silica-rich
' minerals for poorer ones. The WT argument picks raw proportions, percentages summing to 100 (2),
' or weight amounts scaled to the anhydrous total (3). Results collect in the local Norm grid,
' whose row 0 then serves as a map for dropping all-zero columns before formatting, and any
' runtime error sets Cancel1 to -1.
Partial Module CIPW
    Public Sub CalcCIPW(ByVal WT)
        Dim Pl(), Pl2(), Fe(), Fe3(), Al(), Alk() As Single
        Dim Temp1() As String
        ' Only exceptions reach Error2; Single division by zero gives NaN or Infinity rather than
        ' an error, so empty samples pass through with non-numeric results instead of stopping the
        ' run.
        On Error GoTo Error2
        Dim Min() As Single
        Dim Rec, K As Long
        Dim S1, Ab, Ac, An, Ap, As1, By, Cc, Cm, Cs, Di, Do1, Gr, Hl, Hm, Hy, If1, Il, [In], Is1, Kp, Ks, Lc, Lp, Mt, Nc, Ne, Ns, Ol, [On], [Or], Pf, Pr, Rc, Ru, Tn, Wo, Wp, Add1, And1 As Single
        Dim Sp, CsWo, CsDi, Dcs, ClMol, Zrc, Qz, FeOTot, MgFrac, NormSum, SiMol, TiMol, AlMol, Fe3Mol, Fe2Mol, MgMol, CaMol, NaMol, KMol, PMol, CO2Mol, FMol, SMol, SO3Mol, Crn, ZrMol, NormTotal, QIdx, DIdx, NewCol, ColSum As Single
        Dim MnMol, NiMol As Single
        Dim WtPct(), Mol() As Single
        Dim Factor, SiO2Mol, TiO2Mol, Al2O3Mol, Fe2O3Mol, FeOMol, MnOMol, MgOMol, CaOMol, Na2OMol, K2OMol, P2O5Mol, Cr2O3Mol, ZrO2Mol, NiOMol, Agpaitic, Larsen As Single
        Dim OxSum, SumA, SumM, SumF, SumAMF, LIdx, MIdx, QmlSum, QAbOr, Wt2, Wt3 As Single
        Dim Row As Integer
        ' Rows 1 to Num hold one sample each and columns 1 to 100 hold one result each; row 0 is
        ' left free for the column map built after the main loop.
        Dim Norm(Num, 100) As Single

        ' Num1 is the number of result columns scanned when empty columns are removed, and it ends
        ' as the count of columns kept.
        Num1 = 100
        NumRecords = Num
        If ColTitle IsNot Nothing Then Array.Clear(ColTitle, 0, ColTitle.Length)
        ' Result column i is later written to DataB column i + 4, so its title sits at
        ' ColTitle(StartCol + i), after the four identifying columns.
        StartCol = 4

        ColTitle(1) = "Sample #"
        ColTitle(2) = "Rockname"
        ColTitle(3) = "Symbol"
        ColTitle(4) = "Color"
        ' The variable holding each mineral does not share its title's name; the link is only the
        ' Norm column index, so Norm(Rec, 1) = Qz is quartz, Norm(Rec, 2) = Tn is albite,
        ' Norm(Rec, PCol) = Ap is kaliophilite, and so on. Changing a title order here requires
        ' matching changes to the Norm assignments below.
        ColTitle(StartCol + 1) = "quartz"
        ColTitle(StartCol + 2) = "albite"
        ColTitle(StartCol + 3) = "anorthite"
        ColTitle(StartCol + 4) = "orthoclase"
        ColTitle(StartCol + 5) = "apatite"
        ColTitle(StartCol + 6) = "halite"
        ColTitle(StartCol + 7) = "thenardite"
        ColTitle(StartCol + 8) = "pyrite"
        ColTitle(StartCol + 9) = "chromite"
        ColTitle(StartCol + MnCol) = "calcite"
        ColTitle(StartCol + MgCol) = "magnesite"
        ColTitle(StartCol + CaCol) = "ilmenite"
        ColTitle(StartCol + NaCol) = "na carbonate"
        ColTitle(StartCol + KCol) = "k carbonate"
        ColTitle(StartCol + PCol) = "kaliophilite"
        ColTitle(StartCol + H2O1Col) = "nepheline"
        ColTitle(StartCol + H2O2Col) = "kalsilite"
        ColTitle(StartCol + CO2Col) = "carnegiete"
        ColTitle(StartCol + OtherCol) = "acmite"
        ColTitle(StartCol + ZRCol) = "na metasilicate"
        ColTitle(StartCol + CR2O3Col) = "k metasilicate"
        ColTitle(StartCol + V2O3Col) = "corundum"
        ColTitle(StartCol + NiOCol) = "perovskite"
        ColTitle(StartCol + CoOCol) = "magnetite"
        ColTitle(StartCol + BaOCol) = "diopside"
        ColTitle(StartCol + SrOCol) = "olivine"
        ColTitle(StartCol + Rb2OCol) = "melanite"
        ColTitle(StartCol + FCol) = "hematite"
        ColTitle(StartCol + CLCol) = "rutile"
        ColTitle(StartCol + SCol) = "fluorite"
        ColTitle(StartCol + TotalCol) = "wollastonite"
        ColTitle(StartCol + 32) = "akermanite"
        ColTitle(StartCol + 33) = "dicalcsilicate"
        ColTitle(StartCol + 34) = "zircon"
        ColTitle(StartCol + 35) = "badylleite"
        ColTitle(StartCol + 36) = "sphene"
        ColTitle(StartCol + 37) = "leucite"
        ColTitle(StartCol + 38) = "hypersthene"
        ColTitle(StartCol + 39) = "Excess CO2"
        ColTitle(StartCol + 40) = "Total"
        ColTitle(StartCol + 41) = "A"
        ColTitle(StartCol + 42) = "M"
        ColTitle(StartCol + 43) = "F"
        ColTitle(StartCol + 44) = "Q"
        ColTitle(StartCol + 45) = "M"
        ColTitle(StartCol + 46) = "L"
        ColTitle(StartCol + 47) = "Q"
        ColTitle(StartCol + 48) = "Ab"
        ColTitle(StartCol + 49) = "Or"
        'Irvine Baragar
        ColTitle(StartCol + 50) = "C"
        ColTitle(StartCol + 51) = "M"
        ColTitle(StartCol + 52) = "A"
        ColTitle(StartCol + 53) = "S"
        ColTitle(StartCol + 54) = "DIndex"
        ColTitle(StartCol + 55) = "ARatio"
        ColTitle(StartCol + 56) = "Larsen Index"
        ColTitle(StartCol + 57) = "SIndex"
        ColTitle(StartCol + 58) = "K2O+Na2O"
        ColTitle(StartCol + 59) = "FeOt"
        ColTitle(StartCol + 60) = "MgRatio"
        ColTitle(StartCol + 61) = "Felsic Index"
        ColTitle(StartCol + 62) = "Mafic Index"
        ColTitle(StartCol + 63) = "Silica Grade"

        ' Each pass handles one sample, fills row Rec of Norm, and extends the per-record arrays
        ' with ReDim Preserve.
        For Rec = 1 To Num
            ' ReDim without Preserve gives fresh zeroed arrays, so no oxide or mole value carries
            ' over from the previous sample.
            ReDim Min(SrOCol - 1), WtPct(SrOCol - 1), Mol(SrOCol - 1)

            Num1 = 100
            NumRecords = Num
            ' Every mineral amount is cleared here because the allocation below adds to and tests
            ' several of them (for example Ab = 0 and Ol += CsDi), which would otherwise use the
            ' previous sample's values.
            S1 = 0
            Ab = 0
            Ac = 0
            An = 0
            Ap = 0
            As1 = 0
            By = 0
            Cc = 0
            Cm = 0
            Cs = 0
            Di = 0
            Do1 = 0
            Gr = 0
            Hl = 0
            Hm = 0
            Hy = 0
            If1 = 0
            CO2Mol = 0
            Il = 0
            [In] = 0
            Is1 = 0
            Kp = 0
            Ks = 0
            Lc = 0
            [In] = 0
            Lp = 0
            Mt = 0
            Nc = 0
            Crn = 0
            Ne = 0
            Ns = 0
            Ol = 0
            [On] = 0
            [Or] = 0
            Pf = 0
            Pr = 0
            Rc = 0
            Ru = 0
            Tn = 0
            Qz = 0
            ZrMol = 0
            Ap = 0
            KMol = 0
            Il = 0
            Wo = 0
            Ol = 0
            Kp = 0
            Wp = 0
            Ne = 0
            S1 = 0
            Tn = 0
            Add1 = 0
            [On] = 0
            And1 = 0
            Ol = 0
            Ac = 0
            Ab = 0
            Crn = 0
            Qz = 0
            An = 0
            Ap = 0
            Sp = 0
            CsWo = 0
            CsDi = 0
            As1 = 0
            Ru = 0
            By = 0
            Cc = 0
            Cm = 0
            Pf = 0
            Dcs = 0
            Lc = 0
            Ol = 0
            [On] = 0
            And1 = 0

            ' Min is filled in the order the allocation expects, not in DataB's column order:
            ' Min(4) comes from column 9 and Min(5) from column 8, and Wt2 and Wt3 below read
            ' those same two columns back. Val returns 0 for blank or non-numeric cells.
            Min(1) = CSng(Val(DataB(5, Rec)))      'SiO2
            Min(2) = CSng(Val(DataB(6, Rec)))      'TiO2
            Min(3) = CSng(Val(DataB(7, Rec)))      'Al2O3
            Min(4) = CSng(Val(DataB(9, Rec)))
            Min(5) = CSng(Val(DataB(8, Rec)))
            Min(6) = CSng(Val(DataB(MnCol, Rec)))
            Min(7) = CSng(Val(DataB(MgCol, Rec)))
            Min(8) = CSng(Val(DataB(CaCol, Rec)))
            Min(9) = CSng(Val(DataB(NaCol, Rec)))
            Min(MnCol) = CSng(Val(DataB(KCol, Rec)))
            Min(MgCol) = CSng(Val(DataB(PCol, Rec)))
            Min(CaCol) = CSng(Val(DataB(CO2Col, Rec)))
            Min(NaCol) = CSng(Val(DataB(CLCol, Rec)))
            Min(KCol) = CSng(Val(DataB(FCol, Rec)))
            Min(PCol) = CSng(Val(DataB(SCol, Rec)))
            ' This slot is always 0, so it adds nothing to the sums and its mole value is 0.
            Min(H2O1Col) = 0
            Min(H2O2Col) = CSng(Val(DataB(CR2O3Col, Rec)))    'Cr2O3
            Min(CO2Col) = CSng(Val(DataB(ZRCol, Rec)))        'ZrO2
            Min(OtherCol) = CSng(Val(DataB(H2O1Col, Rec)))
            Min(ZRCol) = CSng(Val(DataB(H2O2Col, Rec)))
            Min(CR2O3Col) = CSng(Val(DataB(52, Rec)))
            Min(1) = CSng(Min(1))
            Min(2) = CSng(Min(2))
            Min(3) = CSng(Min(3))
            Min(4) = CSng(Min(4))
            Min(5) = CSng(Min(5))
            Min(6) = CSng(Min(6))
            Min(7) = CSng(Min(7))
            Min(8) = CSng(Min(8))
            Min(9) = CSng(Min(9))
            Min(MnCol) = CSng(Min(MnCol))
            Min(MgCol) = CSng(Min(MgCol))
            Min(CaCol) = CSng(Min(CaCol))
            Min(NaCol) = CSng(Min(NaCol))
            Min(KCol) = CSng(Min(KCol))
            Min(PCol) = CSng(Min(PCol))
            Min(H2O1Col) = CSng(Min(H2O1Col))
            Min(H2O2Col) = CSng(Min(H2O2Col))
            Min(CO2Col) = CSng(Min(CO2Col))
            Min(OtherCol) = CSng(Min(OtherCol))
            Min(ZRCol) = CSng(Min(ZRCol))
            Min(CR2O3Col) = CSng(Min(CR2O3Col))
            ' OxSum is the total of slots 1 to 20 and becomes the target total that the iron
            ' re-split rescales back to.
            OxSum = 0
            For K = 1 To 20
                OxSum = Min(K) + OxSum
            Next K
            ' Format followed by the implicit conversion back to Single rounds the total to three
            ' decimals through a string.
            OxSum = CSng(Format(OxSum, "###.000"))
320:
            ' Hm repeats the same sum without rounding and is only an intermediate for Hy.
            Hm = 0
            For K = 1 To 20
                Hm = Hm + Min(K)
            Next K
330:
            ' Hy leaves out the two slots read from DataB's H2O1Col and H2O2Col columns; it is the
            ' divisor for WtPct and the target total for the WT = 3 weight norm.
            Hy = Hm - Min(OtherCol) - Min(ZRCol)
            'Sums for proportions of A,M,F
            SumA = Min(9) + Min(MnCol)
            SumM = Min(7)
            SumF = Min(4) / 1.1113 + Min(5)
            SumAMF = SumA + SumM + SumF
            Norm(Rec, 41) = 100 * SumA / SumAMF           'A
            Norm(Rec, 42) = 100 * SumM / SumAMF           'M
            Norm(Rec, 43) = 100 * SumF / SumAMF           'F
            ' These arrays grow by one slot per record and keep their earlier entries; only Temp1
            ' is read after the loop, for the silica grade column.
            ReDim Preserve Pl(Rec), Pl2(Rec), Al(Rec), Alk(Rec), Fe(Rec), Fe3(Rec), Temp1(Rec)
            Pl(Rec) = Min(9) + Min(MnCol)             'K2O+Na2O
            Pl2(Rec) = Min(4) / 1.1113 + Min(5)       'FeOt
            ' Molar Mg over molar Mg plus Fe, with the Fe2O3 term doubled; all of these indices
            ' use Min as read, before any iron re-split.
            Fe(Rec) = 100 * (Min(7) / 40.304) / (Min(7) / 40.304 + Min(4) / 159.6882 * 2 + Min(5) / 71.8444)     'Mg ratio
            Al(Rec) = Pl(Rec) / (Pl(Rec) + Min(8)) * 100      'Felsic index
            Alk(Rec) = 100 * (Min(4) + Min(5)) / (Min(4) + Min(5) + Min(7))       'Mafic index
            Fe3(Rec) = 100 * Min(7) / (Min(7) + Min(4) + Min(5) + Pl(Rec))       'Solidification index
            Norm(Rec, 57) = Fe3(Rec)
            Norm(Rec, 58) = Pl(Rec)
            Norm(Rec, 59) = Pl2(Rec)
            Norm(Rec, 60) = Fe(Rec)
            Norm(Rec, 61) = Al(Rec)
            Norm(Rec, 62) = Alk(Rec)

            ' The bands are half-open, so 52 gives Basic at most once and Intermediate; SiO2 below
            ' 35 matches no band and leaves Temp1(Rec) as Nothing, which ends up as an empty
            ' silica grade cell.
            If Min(1) >= 35 And Min(1) < 45 Then Temp1(Rec) = "Ultrabasic"
            If Min(1) >= 45 And Min(1) < 52 Then Temp1(Rec) = "Basic"
            If Min(1) >= 52 And Min(1) < 63 Then Temp1(Rec) = "Intermediate"
            If Min(1) >= 63 Then Temp1(Rec) = "Acid"

            'Agpaitic Index
            If Min(1) > 50 And Min(MnCol) / Min(9) > 1 And Min(MnCol) / Min(9) < 2.5 Then
                Agpaitic = (Min(3) + Min(8) + 2 * Min(9)) / (Min(3) + Min(8) - 2 * Min(9))
            Else
                Agpaitic = (Min(3) + Min(8) + Min(9) + Min(MnCol)) / (Min(3) + Min(8) - Min(9) - Min(MnCol))
            End If
            Norm(Rec, 55) = Agpaitic 'Agpaitic Index

            'Larsen Index = SiO2 / 3 + K2O - MgO - CaO - FeOt
            Larsen = (1 / 3) * Min(1) + (Min(MnCol) - Min(7) - Min(8) - SumF)
            Norm(Rec, 56) = Larsen       'Larsen Index
            ' The re-split and rescale run only when CalcFr is -1, and CalcFr is set back to 0
            ' after a successful run, so each request applies to one call.
            If CalcFr = -1 Then
                ' Example: SiO2 = 50 and Na2O + K2O = 5 give FR = 0.93 - 0.21 - 0.11 = 0.61. A
                ' ratio from FE2O3Ratio1 replaces this when UseFeR is set.
                If CalcLeBas Then FR = 0.93 - (0.0042 * Min(1)) - (0.022 * (Min(9) + Min(MnCol)))
                If UseFeR Then
                    FR = FE2O3Ratio1(Rec)
                    Min(0) = 0
                    ' Total iron is first expressed as the FeOt quantity, then split so FR of it
                    ' becomes Min(4) (scaled back by 1.1113) and the rest becomes Min(5). An FR of
                    ' 0.0001 or less leaves both values unchanged.
                    FeOTot = Min(4) / 1.1113 + Min(5)
                    If FR > 0.0001 Then
                        Min(4) = FeOTot * FR * 1.1113
                        If FR > 0.0001 Then Min(5) = FeOTot * (1 - FR)
                    End If
                Else
                    Min(0) = 0
                    FeOTot = Min(4) / 1.1113 + Min(5)
                    If FR > 0.0001 Then
                        Min(4) = FeOTot * FR * 1.1113
                        If FR > 0.0001 Then Min(5) = FeOTot * (1 - FR)
                    End If
                End If
                ' Wt2 and Wt3 are the iron values as read from DataB, before the split.
                Wt2 = CSng(Val(DataB(8, Rec)))
                Wt3 = CSng(Val(DataB(9, Rec)))
                ' Factor removes the change in total caused by the split; for example OxSum = 100
                ' with iron going from 10 to 10.5 gives 100 / 100.5, about 0.995, so the scaled
                ' slots again sum near 100.
                Factor = OxSum / (OxSum - (Wt2 + Wt3) + (Min(4) + Min(5)))
                'Recalculated percentages
                Min(1) = Min(1) * Factor
                Min(2) = Min(2) * Factor
                Min(3) = Min(3) * Factor
                Min(4) = Min(4) * Factor
                Min(5) = Min(5) * Factor
                Min(6) = Min(6) * Factor
                Min(7) = Min(7) * Factor
                Min(8) = Min(8) * Factor
                Min(9) = Min(9) * Factor
                Min(MnCol) = Min(MnCol) * Factor
                Min(MgCol) = Min(MgCol) * Factor
                Min(CaCol) = Min(CaCol) * Factor
                Min(NaCol) = Min(NaCol) * Factor
                Min(KCol) = Min(KCol) * Factor
                Min(PCol) = Min(PCol) * Factor
                Min(H2O1Col) = Min(H2O1Col) * Factor
                Min(H2O2Col) = Min(H2O2Col) * Factor
                Min(CO2Col) = Min(CO2Col) * Factor
            End If
            SiO2Mol = Min(1) / 60.0843
            TiO2Mol = Min(2) / 79.8988
            Al2O3Mol = Min(3) / 101.9613
            Fe2O3Mol = Min(4) / 159.688
            FeOMol = Min(5) / 71.8464
            MnOMol = Min(6) / 70.9374
            MgOMol = Min(7) / 40.3044
            CaOMol = Min(8) / 56.0794
            Na2OMol = Min(9) / 61.978
            K2OMol = Min(MnCol) / 94.196
            P2O5Mol = Min(MgCol) / 141.945
            Cr2O3Mol = Min(H2O2Col) / 151.99
            ZrO2Mol = Min(CO2Col) / 123.228
            NiOMol = 1.2725928298582125 * Min(CR2O3Col) * 0.0001 / 74.6928

            ' WtPct expresses slots 1 to 18 as percentages of the anhydrous total Hy.
            For K = 1 To 18
                WtPct(K) = Min(K) * 100 / Hy
            Next K

            ' The mole array uses its own divisors, some different from the oxide molar masses
            ' used just above (Mol(3) uses 50.9806 where Al2O3Mol uses 101.9613), and only this
            ' array feeds the allocation.
            Mol(1) = Min(1) / 60.0843
            Mol(2) = Min(2) / 79.8988
            Mol(3) = Min(3) / 50.9806
            Mol(4) = Min(4) / 79.8461
            Mol(5) = Min(5) / 71.8464
            Mol(6) = Min(6) / 70.9374
            Mol(7) = Min(7) / 40.3044
            Mol(8) = Min(8) / 56.0794
            Mol(9) = Min(9) / 30.9895
            Mol(MnCol) = Min(MnCol) / 47.098
            Mol(MgCol) = Min(MgCol) / 70.9723
            Mol(CaCol) = Min(CaCol) / 44.0098
            Mol(NaCol) = Min(NaCol) / 35.45
            Mol(KCol) = Min(KCol) / 18.9984
            Mol(PCol) = Min(PCol) / 32.06
            Mol(H2O1Col) = Min(H2O1Col) / 80.06
            Mol(H2O2Col) = Min(H2O2Col) / 151.992
            Mol(CO2Col) = Min(CO2Col) / 123.22
            'Convert to mole proportions
            If1 = 0
            For K = 1 To 18
                If1 = If1 + Mol(K)
            Next K
            For K = 1 To 18
                Mol(K) = 100 * Mol(K) / If1
            Next K
            SiMol = Mol(1)
            TiMol = Mol(2)
            AlMol = Mol(3)
            Fe3Mol = Mol(4)
            ' The Mol(6) slot is added into the ferrous pool, so it is allocated together with
            ' ferrous iron.
            Fe2Mol = Mol(5) + Mol(6)
            MnMol = Mol(6)
            MgMol = Mol(7)
            CaMol = Mol(8)
            NaMol = Mol(9)
            KMol = Mol(MnCol)
            PMol = Mol(MgCol)
            CO2Mol = Mol(CaCol)
            ClMol = Mol(NaCol)
            FMol = Mol(KCol)
            SMol = Mol(PCol)
            SO3Mol = Mol(H2O1Col)
            Crn = Mol(H2O2Col)
            ZrMol = Mol(CO2Col)
            NiMol = Mol(CR2O3Col)

            Norm(Rec, 50) = 0
            Norm(Rec, 51) = 0
            Norm(Rec, 52) = 0
            Norm(Rec, 53) = 0
            ' Each step below converts one component into a mineral amount and subtracts what that
            ' mineral consumes, then zeroes the component. Example: PMol = 0.3 gives Kp = 0.8
            ' (stored as apatite) and takes 0.5 from CaMol.
            Kp = 2.667 * PMol
            CaMol = CaMol - 1.667 * PMol
            PMol = 0
            Di = 2 * ClMol
            NaMol = NaMol - ClMol
            ClMol = 0
            Do1 = 1.5 * FMol
            CaMol = CaMol - FMol / 2
            FMol = 0
            Ks = 3 * SO3Mol
            NaMol = NaMol - 2 * SO3Mol
            SO3Mol = 0
            Gr = 1.5 * SMol
            Fe2Mol = Fe2Mol - Gr / 3
            SMol = 0
            Lc = 1.5 * Crn
            Fe2Mol = Fe2Mol - 0.5 * Crn
            Crn = 0
            Zrc = 2 * ZrMol
            SiMol = SiMol - ZrMol
            ZrMol = 0
            Cs = 2 * CO2Mol
            CaMol = CaMol - CO2Mol
            CO2Mol = 0
            ' Ti is paired with ferrous iron for ilmenite (Wp) up to the smaller of the two;
            ' whichever runs out becomes 0 and the other keeps the remainder.
            If Fe2Mol >= TiMol Then
                Wp = 2 * TiMol
                Fe2Mol = Fe2Mol - TiMol
                TiMol = 0
            Else
                Wp = 2 * Fe2Mol
                TiMol = TiMol - Fe2Mol
                Fe2Mol = 0
            End If
630:
            ' Orthoclase takes five units per unit of KMol and uses Al. If Al runs short the
            ' shortfall is taken off S1 and Cm (k metasilicate) takes the remaining K; for example
            ' KMol = 3 and AlMol = 2 give S1 = 10 and Cm = 1.5.
            S1 = 5 * KMol
            AlMol = AlMol - KMol
            If AlMol < 0 Then
                S1 = S1 + 5 * AlMol
                AlMol = 0
                Cm = 1.5 * (KMol - S1 / 5)
                SiMol = SiMol - Cm / 3
                KMol = 0
            End If
            ' With enough Na for the remaining Al, albite (Tn) takes all the Al and the leftover
            ' Na goes to Ab (acmite) with Fe3, then to Cc (na metasilicate). Otherwise albite is
            ' limited by Na and Al remains for anorthite.
            If Not (NaMol < AlMol) Then
                Tn = 5 * AlMol
                NaMol = NaMol - AlMol
                If Fe3Mol > NaMol And Ab = 0 Then
                    Ab = 4 * NaMol
                Else
                    Ab = 4 * Fe3Mol
                    NaMol = NaMol - Fe3Mol
                    Cc = 1.5 * NaMol
                    SiMol = SiMol - Cc / 3
                    NaMol = NaMol - 2 * Cc / 3
                End If
655:
                ' The Al and Fe3 used by albite and acmite are removed here; the Else branch
                ' subtracts the same way inline.
                AlMol = AlMol - Tn / 5
                Fe3Mol = Fe3Mol - Ab / 4
            Else
660:
                Tn = 5 * NaMol
                AlMol = AlMol - NaMol
            End If
670:
            ' Anorthite takes Ca at two Al per Ca, and any Al left over becomes corundum (Crn);
            ' for example AlMol = 5 and CaMol = 2 give Add1 = 10 and Crn = 1.
            If AlMol >= 2 * CaMol Then
                Add1 = 5 * CaMol
                CaMol = 0
                Crn = AlMol - 2 * Add1 / 5
                AlMol = 0
            Else
                Add1 = 2.5 * AlMol
                CaMol = CaMol - AlMol / 2
                AlMol = 0
            End If
680:
            ' Ti and Ca form sphene (Ru) up to the smaller amount; in the Else branch the Ti left
            ' after using all Ca becomes rutile (By). This branch is also taken whenever SiMol is
            ' exactly 0.
            If TiMol <= CaMol And SiMol <> 0 Then
                Ru = 3 * TiMol
                CaMol = CaMol - TiMol
                TiMol = 0
                SiMol = SiMol - Ru / 3
            Else
                Ru = 3 * CaMol
                TiMol = TiMol - CaMol
                By = TiMol
                SiMol = SiMol - Ru / 3
                CaMol = 0
                TiMol = 0
            End If
700:
            ' The silica locked in the feldspars and acmite is removed here in one step, using
            ' fixed shares of each stored mineral amount.
            SiMol = SiMol - 0.6 * (Tn + S1) - 0.4 * Add1 - 0.5 * Ab
            ' Fe3 left after acmite goes to magnetite (Ne) with Fe2 at one Fe2 per two Fe3; if Fe2
            ' is short, the unmatched Fe3 becomes hematite (As1).
            If Fe2Mol >= 0.5 * Fe3Mol Then
                Ne = 1.5 * Fe3Mol
            Else
                Ne = 3 * Fe2Mol
                As1 = Fe3Mol - 2 * Ne / 3
            End If
720:
            Fe2Mol = Fe2Mol - Ne / 3
            Fe3Mol = 0
            ' Il pools the remaining Fe2 and Mg for the ferromagnesian minerals. MgFrac is their
            ' Mg share, read later by the WT = 3 weight factors; it is NaN if both are zero.
            Il = Fe2Mol + MgMol
            MgFrac = MgMol / (Fe2Mol + Fe3Mol + MgMol)
            ' Diopside ([On]) uses Ca with an equal amount of the Fe-Mg pool. If the pool is
            ' smaller, or any Al remains, diopside is limited by the pool and the spare Ca becomes
            ' wollastonite (Pf).
            If Il > CaMol And AlMol = 0 Then
                [On] = 4 * CaMol
750:
                Il = Il - [On] / 4
            Else
                [On] = 4 * Il
                Pf = 2 * (CaMol - Il)
                Il = 0
            End If
760:
            SiMol = SiMol - ([On] + Pf) / 2
            CaMol = 0
            ' Hypersthene (And1) first takes the whole Fe-Mg pool, and any silica left is quartz.
            ' A negative Qz means silica is short, so four times the deficit is taken off
            ' hypersthene and the removed part becomes olivine (Ol).
            And1 = 2 * Il
            Qz = SiMol - Il
            If Qz < 0 Then
                And1 = And1 + Qz * 4
                Qz = 0
            End If
            If And1 < 0 Then And1 = 0
            Il = Il - And1 / 2
            Ol = 3 * (Il / 2)
            Il = 0
            ' The deficiency cascade runs only when no hypersthene remains. Each stage converts
            ' part of a silica-richer mineral into a poorer one, capped by the parent amount, and
            ' the next stage runs only if the parent was used up. The order is sphene to
            ' perovskite, albite to nepheline, orthoclase to leucite, wollastonite and diopside to
            ' dicalcsilicate, then leucite to kaliophilite.
            If Not (And1 > 0) Then
                SiMol = SiMol - Ol / 3
                If Ru > 0 And SiMol < 0 Then
                    ' Example: SiMol = -2 and Ru = 3 give [Or] = 4, capped at 2. Then Ru becomes 0
                    ' and SiMol becomes -1, which passes to the next stage.
                    [Or] = 2 * -SiMol
                    If [Or] > 2 * Ru / 3 Then [Or] = 2 * Ru / 3
                End If
                Ru = Ru - 3 * [Or] / 2
                SiMol = SiMol + [Or] / 2
                If Ru < 0 Then Ru = 0
                If SiMol < 0 Then
                    Ac = 3 * -SiMol / 2
                    If Ac > 3 * Tn / 5 Then Ac = 3 * Tn / 5
                End If
                Tn = Tn - 5 * Ac / 3
                ' Tn is compared with a small tolerance so rounding leftovers still let the
                ' cascade continue; a slightly negative Tn is then set to 0.
                If Not (Tn > 0.0001) Then
                    SiMol = SiMol + 2 * Ac / 3
                    If Tn < 0 Then Tn = 0
                    An = 4 * -SiMol
                    If An > 4 * S1 / 5 Then An = 4 * S1 / 5
                    S1 = S1 - 5 * An / 4
                    If Not (S1 > 0.0001) Then
                        SiMol = SiMol + An / 4
                        If Pf > 0 And SiMol < 0 Then
                            CsWo = 3 * -SiMol
                            If CsWo > 3 * Pf / 4 Then CsWo = 3 * Pf / 4
                        End If
                        Pf = Pf - 4 * CsWo / 3
                        If Not (Pf > 0) Then
                            SiMol = SiMol + CsWo / 3
                            If [On] > 0 And SiMol < 0 Then
                                CsDi = 3 * (-SiMol / 2)
                                If CsDi > 3 * [On] / 8 Then CsDi = 3 * [On] / 8
                            End If
                            [On] = [On] - 8 * CsDi / 3
                            Ol = Ol + CsDi
                        End If
895:
                        ' Dicalcsilicate records the combined wollastonite and diopside
                        ' conversions. Olivine already received CsDi above.
                        Dcs = CsWo + CsDi
                        SiMol = SiMol + 2 * CsDi / 3
                        ' The last stage runs only when both diopside and wollastonite are used
                        ' up; kaliophilite (Ap) takes silica from leucite, capped at three
                        ' quarters of An.
                        If Not ([On] > 0) And Not (Pf > 0) Then
                            Ap = 3 * -SiMol
                            If Ap > 3 * An / 4 Then Ap = 3 * An / 4
                            An = An - 4 * Ap / 3
                            SiMol = SiMol + Ap / 3
                        End If
                    End If
                End If
            End If
899:
            ' This total is replaced in both WT branches before it is used, after the cutoffs
            ' below have been applied.
            NormSum = Qz + Tn + Add1 + S1 + Kp + Di + Ks + Gr + Lc + Cs + [In] + Lp + Wo + Ap + Ac
            NormSum = NormSum + Mt + Ab + Cc + Cm + Crn + [Or] + Ne + [On] + Ol + Ns + As1
            NormSum = NormSum + Wp + By + Do1 + Pf + Pr + Zrc + Rc + Ru + An + And1 + CO2Mol + Dcs
            ' Any amount below 0.001, including every negative amount, or above 100 is set to 0
            ' before scaling. Because this happens before WT = 2 and WT = 3 recompute their sums,
            ' a dropped mineral is left out of their totals too.
            If Qz < 0.001 Or Qz > 100 Then Qz = 0
            If Add1 < 0.001 Or Add1 > 100 Then Add1 = 0
            If Tn < 0.001 Or Tn > 100 Then Tn = 0
            If Kp < 0.001 Or Kp > 100 Then Kp = 0
            If Di < 0.001 Or Di > 100 Then Di = 0
            If Gr < 0.001 Or Gr > 100 Then Gr = 0
            If Sp < 0.001 Or Sp > 100 Then Sp = 0
            If Ks < 0.001 Or Ks > 100 Then Ks = 0
            If Lc < 0.001 Or Lc > 100 Then Lc = 0
            If Cs < 0.001 Or Cs > 100 Then Cs = 0
            If [In] < 0.001 Or [In] > 100 Then [In] = 0
            If Lp < 0.001 Or Lp > 100 Then Lp = 0
            If Wo < 0.001 Or Wo > 100 Then Wo = 0
            If Ac < 0.001 Or Ac > 100 Then Ac = 0
            If Is1 < 0.001 Or Is1 > 100 Then Is1 = 0
            If Mt < 0.001 Or Mt > 100 Then Mt = 0
            If Ab < 0.001 Or Ab > 100 Then Ab = 0
            If Cc < 0.001 Or Cc > 100 Then Cc = 0
            If Cm < 0.001 Or Cm > 100 Then Cm = 0
            If Crn < 0.001 Or Crn > 100 Then Crn = 0
            If [Or] < 0.001 Or [Or] > 100 Then [Or] = 0
            If Ne < 0.001 Or Ne > 100 Then Ne = 0
            If Wp < 0.001 Or Wp > 100 Then Wp = 0
            If [On] < 0.001 Or [On] > 100 Then [On] = 0
            If Ol < 0.001 Or Ol > 100 Then Ol = 0
            If Ns < 0.001 Or Ns > 100 Then Ns = 0
            If As1 < 0.001 Or As1 > 100 Then As1 = 0
            If Pf < 0.001 Or Pf > 100 Then Pf = 0
            If Do1 < 0.001 Or Do1 > 100 Then Do1 = 0
            If By < 0.001 Or By > 100 Then By = 0
            If Pr < 0.001 Or Pr > 100 Then Pr = 0
            If Nc < 0.001 Or Nc > 100 Then Nc = 0
            If Zrc < 0.001 Or Zrc > 100 Then Zrc = 0
            If Rc < 0.001 Or Rc > 100 Then Rc = 0
            If Ru < 0.001 Or Ru > 100 Then Ru = 0
            If An < 0.001 Or An > 100 Then An = 0
            If S1 < 0.001 Or S1 > 100 Then S1 = 0
            If And1 < 0.001 Or And1 > 100 Then And1 = 0
            If CO2Mol < 0.001 Or CO2Mol > 100 Then CO2Mol = 0
            If Dcs < 0.001 Or Dcs > 100 Then Dcs = 0
            If Ap < 0.001 Or Ap > 100 Then Ap = 0

            ' Mode 2 rescales the molecular proportions so the listed minerals total 100; for
            ' example a raw sum of 80 gives NormSum = 0.8, and each amount is divided by it.
            If WT = 2 Then
                NormSum = Qz + Tn + Add1 + S1 + Kp + Di + Ks + Gr + Lc + Cs + [In] + Lp + Wo + Ap + Ac
                NormSum = NormSum + Mt + Ab + Cc + Cm + Crn + [Or] + Ne + [On] + Ol + Ns + As1
                NormSum = NormSum + Wp + By + Do1 + Pf + Pr + Zrc + Rc + Ru + An + And1 + CO2Mol + Dcs
                NormSum = NormSum / 100
                Qz = Qz / NormSum
                Crn = Crn / NormSum
                Lc = Lc / NormSum
                Zrc = Zrc / NormSum
                Kp = Kp / NormSum
                S1 = S1 / NormSum
                Tn = Tn / NormSum
                Add1 = Add1 / NormSum
                Ac = Ac / NormSum
                An = An / NormSum
                Ap = Ap / NormSum
                Di = Di / NormSum
                Ks = Ks / NormSum
                Ab = Ab / NormSum
                Wp = Wp / NormSum
                Ne = Ne / NormSum
                As1 = As1 / NormSum
                Ru = Ru / NormSum
                By = By / NormSum
                Cs = Cs / NormSum
                Gr = Gr / NormSum
                Do1 = Do1 / NormSum
                [Or] = [Or] / NormSum
                Cc = Cc / NormSum
                Cm = Cm / NormSum
                Dcs = Dcs / NormSum
                Pf = Pf / NormSum
                Ol = Ol / NormSum
                [On] = [On] / NormSum
                And1 = And1 / NormSum
            End If
            ' Mode 3 multiplies each amount by a per-mineral factor to get weights, then rescales
            ' so they total Hy rather than 100. Olivine, diopside and hypersthene factors fall
            ' with MgFrac; at MgFrac = 1 the olivine factor is 67.9257 - 21.028 = 46.8977.
            If WT = 3 Then
                Qz = Qz * 60.0843
                Crn = Crn * 50.9806
                Lc = Lc * 74.7
                Zrc = Zrc * 91.5
                Kp = Kp * 62
                S1 = S1 * 55.6663
                Tn = Tn * 52.4446
                Add1 = Add1 * 55.64184
                Ac = Ac * 47.3514
                An = An * 54.5618
                Ap = Ap * 52.72097
                Di = Di * 58.4
                Ks = Ks * 47.3457
                Ab = Ab * 57.75105
                Wp = Wp * 76
                Ne = Ne * 77.1795
                As1 = As1 * 79.8461
                Ru = Ru * 65.3475
                By = By * 79.8788
                Cs = Cs * 50.0446
                Gr = Gr * 60
                Do1 = Do1 * 39
                [Or] = [Or] * 67.9791
                Cc = Cc * 40.6878
                Cm = Cm * 51.4267
                Dcs = Dcs * 57.3
                Pf = Pf * 58.08
                Ol = Ol * (67.9257 - MgFrac * 21.028)
                [On] = [On] * (61.8715 - MgFrac * 7.75)
                And1 = And1 * (65.96535 - MgFrac * 15.771)
                NormSum = Qz + Tn + Add1 + S1 + Kp + Di + Ks + Gr + Lc + Cs + [In] + Lp + Wo + Ap + Ac
                NormSum = NormSum + Mt + Ab + Cc + Cm + Crn + [Or] + Ne + [On] + Ol + Ns + As1
                NormSum = NormSum + Wp + By + Do1 + Pf + Pr + Zrc + Rc + Ru + An + And1 + CO2Mol + Dcs
                NormSum = NormSum / Hy
                Qz = Qz / NormSum
                Crn = Crn / NormSum
                Lc = Lc / NormSum
                Zrc = Zrc / NormSum
                Kp = Kp / NormSum
                S1 = S1 / NormSum
                Tn = Tn / NormSum
                Add1 = Add1 / NormSum
                Ac = Ac / NormSum
                An = An / NormSum
                Ap = Ap / NormSum
                Di = Di / NormSum
                Ks = Ks / NormSum
                Ab = Ab / NormSum
                Wp = Wp / NormSum
                Ne = Ne / NormSum
                As1 = As1 / NormSum
                Ru = Ru / NormSum
                By = By / NormSum
                Cs = Cs / NormSum
                Gr = Gr / NormSum
                Do1 = Do1 / NormSum
                [Or] = [Or] / NormSum
                Cc = Cc / NormSum
                Cm = Cm / NormSum
                Dcs = Dcs / NormSum
                Pf = Pf / NormSum
                Ol = Ol / NormSum
                [On] = [On] / NormSum
                And1 = And1 / NormSum
            End If
            ' Any other WT value leaves the unscaled molecular proportions in place; NormTotal is
            ' stored as the Total column in every mode.
            NormTotal = Qz + Tn + Add1 + S1 + Kp + Di + Ks + Gr + Lc + Cs + [In] + Lp + Wo + Ap + Ac
            NormTotal = NormTotal + Mt + Ab + Cc + Cm + Crn + [Or] + Ne + [On] + Ol + Ns + As1
            NormTotal = NormTotal + Wp + By + Do1 + Pf + Pr + Zrc + Rc + Ru + An + And1 + CO2Mol + Dcs
            ' Column k of Norm gets the mineral whose title was set at ColTitle(StartCol + k)
            ' above.
            Norm(Rec, 1) = Qz
            Norm(Rec, 2) = Tn
            Norm(Rec, 3) = Add1
            Norm(Rec, 4) = S1
            Norm(Rec, 5) = Kp
            Norm(Rec, 6) = Di
            Norm(Rec, 7) = Ks
            Norm(Rec, 8) = Gr
            Norm(Rec, 9) = Lc
            Norm(Rec, MnCol) = Cs
            Norm(Rec, MgCol) = [In]
            Norm(Rec, CaCol) = Wp
            Norm(Rec, NaCol) = Lp
            Norm(Rec, KCol) = Wo
            Norm(Rec, PCol) = Ap
            Norm(Rec, H2O1Col) = Ac
            Norm(Rec, H2O2Col) = Is1
            Norm(Rec, CO2Col) = Mt
            Norm(Rec, OtherCol) = Ab
            Norm(Rec, ZRCol) = Cc
            Norm(Rec, CR2O3Col) = Cm
            Norm(Rec, V2O3Col) = Crn
            Norm(Rec, NiOCol) = [Or]
            Norm(Rec, CoOCol) = Ne
            Norm(Rec, BaOCol) = [On]
            Norm(Rec, SrOCol) = Ol
            Norm(Rec, Rb2OCol) = Ns
            Norm(Rec, FCol) = As1
            Norm(Rec, CLCol) = By
            Norm(Rec, SCol) = Do1
            Norm(Rec, TotalCol) = Pf
            Norm(Rec, 32) = Pr
            Norm(Rec, 33) = Dcs
            Norm(Rec, 34) = Zrc
            Norm(Rec, 35) = Rc
            Norm(Rec, 36) = Ru
            Norm(Rec, 37) = An
            Norm(Rec, 38) = And1
            Norm(Rec, 39) = CO2Mol
            Norm(Rec, 40) = NormTotal        'Sum

            'Calculate Volume
            ReDim Preserve VolQtz(Rec), VolKf(Rec), VolAn(Rec), VolMafics(Rec), VolOl(Rec), VolSio2(Rec), VolAb(Rec), VolNeph(Rec), VolLeuc(Rec), VolPlag(Rec), VolHbl(Rec), VolCPx(Rec), VolOPx(Rec), VolMafics(Rec), VolOl(Rec)
            ReDim Preserve VolCs(Rec), VolKal(Rec), VolPyroxenes(Rec), VolMaficsPlag(Rec)
            Min1(Rec) = Norm(Rec, 1)
            Min2(Rec) = Norm(Rec, 4)
            Min3(Rec) = Norm(Rec, 2) + Norm(Rec, 3)
            Min4(Rec) = Norm(Rec, H2O1Col) + Norm(Rec, 37)
            VolAn(Rec) = Norm(Rec, 3)
            VolAb(Rec) = Norm(Rec, 2)
            VolNeph(Rec) = Norm(Rec, H2O1Col)
            VolLeuc(Rec) = Norm(Rec, 37)
            VolCs(Rec) = Norm(Rec, 33)
            VolKal(Rec) = Norm(Rec, H2O2Col)
            ' The mafic total adds acmite, hypersthene, wollastonite, olivine, diopside, sphene,
            ' rutile, hematite, magnetite, ilmenite, chromite, apatite, corundum and calcite,
            ' using the column-to-title mapping set at the top.
            VolMafics(Rec) = Norm(Rec, OtherCol) + Norm(Rec, 38) + Norm(Rec, TotalCol) + Norm(Rec, SrOCol) + Norm(Rec, BaOCol) + Norm(Rec, 36) + Norm(Rec, CLCol) + Norm(Rec, FCol) + Norm(Rec, CoOCol) + Norm(Rec, CaCol) + Norm(Rec, 9) + Norm(Rec, 5) + Norm(Rec, V2O3Col) + Norm(Rec, MnCol)
            VolOl(Rec) = Norm(Rec, SrOCol)
            VolSio2(Rec) = Min(1)
            VolPlag(Rec) = Norm(Rec, 2) + Norm(Rec, 3)
            VolMaficsPlag(Rec) = VolMafics(Rec) + Norm(Rec, 2) + Norm(Rec, 3)
            VolPyroxenes(Rec) = Norm(Rec, BaOCol) + Norm(Rec, TotalCol) + Norm(Rec, OtherCol) + Norm(Rec, 38)
            VolOl(Rec) = Norm(Rec, SrOCol)
            VolHbl(Rec) = 0
            VolCPx(Rec) = Norm(Rec, OtherCol) + Norm(Rec, BaOCol) + Norm(Rec, TotalCol)
            VolOPx(Rec) = Norm(Rec, 38)
            VolQtz(Rec) = Norm(Rec, 1)
            VolKf(Rec) = Norm(Rec, 4)

            'Q, M, L proportions
            QIdx = Qz + Ol / 3 - (Ne + Wp + As1) - 2 * ((Ac + Ap) / 3) - An / 4
            MIdx = [On] + And1 + 4 * Ol / 3 + 2 * (Ne + Wp + As1) + Pf + Ab
            LIdx = S1 + Tn + Add1 + 5 * (Ac + Ap) / 3 + 5 * (An / 4)
            QIdx = 100 + QIdx
            ' The 0.0001 keeps the division finite when both M and L are zero.
            QmlSum = LIdx + MIdx + 0.0001
            LIdx = LIdx / QmlSum * 100
            MIdx = MIdx / QmlSum * 100
            QmlSum = QIdx + MIdx + LIdx
            QIdx = QIdx * 100 / QmlSum
            MIdx = MIdx * 100 / QmlSum
            LIdx = LIdx * 100 / QmlSum
            Norm(Rec, 44) = QIdx 'Q
            Norm(Rec, 45) = MIdx 'M
            Norm(Rec, 46) = LIdx 'L
            'Differentiation Index
            DIdx = Qz + S1 + Tn + Ac + Ap + An
            Norm(Rec, 54) = DIdx
            ' The Q-Ab-Or proportions are filled only when this condition holds; for other records
            ' columns 47 to 49 stay 0.
            If Qz < 0 Or Qz + Tn + S1 > 60 Then
                QAbOr = Qz + Tn + S1 + 0.0001
                Norm(Rec, 47) = 100 * Qz / QAbOr
                Norm(Rec, 48) = 100 * Tn / QAbOr
                Norm(Rec, 49) = 100 * S1 / QAbOr
            End If
        Next Rec

        'Remove columns without any data
        NewCol = 1
        ' Row 0 becomes a map: Norm(0, n) holds the source column of the n-th column whose values
        ' sum to something other than zero over all samples. For example, if only columns 1, 2 and
        ' 4 have data, the map reads 1, 2, 4.
        For Hl = 1 To Num1
            ColSum = 0
            Norm(0, Hl) = 0
            For Row = 1 To Num
                ColSum = ColSum + Norm(Row, Hl)
            Next Row
            If ColSum <> 0 Then
                Norm(0, NewCol) = Hl
                NewCol = NewCol + 1
            End If
            ' The early exit is reached only when all Num1 columns are kept, and then nothing
            ' needs moving.
            If NewCol > Num1 Then GoTo 1960
        Next Hl

        ' Copying in place works because the map never points backward: the n-th kept column comes
        ' from column n or later, so no source is overwritten before it is read.
        For Hl = 1 To NewCol
            If Norm(0, Hl) <> 0 Then
                For Row = 1 To Num
                    ' The Single in row 0 is converted implicitly to the Integer column index.
                    Norm(Row, Hl) = Norm(Row, Norm(0, Hl))
                Next Row
            End If
1950:
            ' At Hl = NewCol the map entry is 0, so this copies ColTitle(StartCol) into the slot
            ' just past the kept columns; the Silica Grade assignment below overwrites that slot.
            ColTitle(Hl + StartCol) = ColTitle(Norm(0, Hl) + StartCol)
        Next Hl

1960:
        ' Num1 now counts the kept result columns, and the silica grade text goes in the DataB
        ' column right after them.
        Num1 = NewCol - 1
        ColTitle(Num1 + 5) = "Silica Grade"
        For Rec = 1 To Num
            For K = 1 To Num1
                ' The three-decimal formatting happens only here; values in Norm stay at full
                ' Single precision until written.
                DataB(K + 4, Rec) = Format(Norm(Rec, K), "##0.000")
            Next K
            DataB(Num1 + 5, Rec) = Temp1(Rec) 'Silica grade
        Next Rec
        ' Resetting CalcFr limits the iron re-split to one call. The error path below skips this
        ' line, so CalcFr keeps its value there.
        CalcFr = 0
        Erase Min, WtPct, Mol
        Exit Sub
Error2:
        ' After a runtime error the rest of the samples are not processed, and Cancel1 = -1 tells
        ' the caller the norm failed.
        MsgBox("Error Calculating Norm, Check Data", MsgBoxStyle.Exclamation, "Error Calculating Norm")
        Cancel1 = -1

    End Sub
End Module
