' Computes a normative mineral assemblage and a set of rock-chemistry indices for every sample row
' in the shared DataB grid, then writes the results back into that grid as text. The oxide cells
' are first copied into the working matrix i and totalled. The main loop then works one sample at
' a time. It computes weight-based ratios and the A-M-F, silica-grade, alumina and Larsen figures.
' It can optionally repartition iron using FR, then converts oxides to cation moles. Cations are
' handed to minerals in a fixed order, with silica-shortage fallbacks, and the result is scaled
' according to WT. Norm and index values go into fixed i columns and into module-level arrays such
' as Min1 and the Vol series. A final pass keeps only the i columns that hold data, shifts them
' and their ColTitle labels to the left, and overwrites DataB from column 5 onward.
Partial Module CIPW
    ''' <summary>
    ''' WT chooses the units of the norm. A value of 2 rescales cation amounts so they sum to 100. A
    ''' value of 3 converts them to weights that sum to the anhydrous oxide total. Any other value
    ''' leaves them as cation moles per 100 units of oxide weight.
    ''' </summary>
    Public Sub CIPWStandard2(ByVal WT As Object)
        Dim OxideSum, Extra3, Halite, Extra11, Extra1, NormTotal, Extra4, Extra7, Thenardite, Extra5, Extra8, Extra13, Extra10, Extra9, Extra12, Extra15, Extra6, TypeOfStandard, Extra14, MgFraction, Extra16 As Single
        Dim AlkaliRatio(), IronRatio() As Single
        Dim SilicaGrade() As String
        ' Run-time errors such as an index past an array bound jump to errhand. Dividing a Single
        ' by zero yields Infinity or NaN instead of raising an error, so an all-zero sample does
        ' not reach the handler.
        On Error GoTo errhand
        Dim i(,) As Single
        Dim YA, B As Long
        Dim Orthoclase, Acmite, Nepheline, Leucite, Kaliophilite, Hematite, Rutile, NaMetasilicate, KMetasilicate, ColIndex, MaficOxides, Apatite, Extra2, Magnetite, Olivine, Diopside, Wollastonite, Sphene, Albite, Ilmenite, Anorthite, Hypersthene, Perovskite, DicalSilicate, FrTotalIron, NormSum, Quartz, Silica, Titania, Alumina, FerricIron, FerrousIron, Magnesia, Lime, Soda, Potash, Phosphate, FrSample, Corundum, SemiQ, DiffIndex As Single
        Dim NormTitles(100) As String
        Dim Cr2O3Values(Num) As Single
        Dim ColumnSum, Rescale, AlkaliTotal, MgoTotal, IronTotal, AfmTotal, QAbOrSum, SemiL, SemiM, SemiTotal, molTiO2, molFe2O3, molMnO, molMgO, molNa2O, molK2O, molP2O5, molCr2O3, molNiO As Single
        Dim ZrValues(Num) As Single
        Dim NiPpm(Num) As Single
        ' Row 0 is left free for the column map that is built when empty columns are removed at
        ' the end. Rows 1 to Num hold samples, and columns hold oxides, indices and norm minerals.
        ReDim i(Num, 100)
        q = Num
        RangeOfData = 100
        StartCol = 4
        Dim AluminaRatio, LarsenIndex As Single
        Dim Job As Long
        Dim NewCol As Single
        For YA = 1 To Num
            Orthoclase = 0 : Acmite = 0 : Nepheline = 0 : Leucite = 0 : Kaliophilite = 0 : Hematite = 0 : Rutile = 0 : NaMetasilicate = 0 : KMetasilicate = 0 : Extra3 = 0
            Halite = 0 : Extra11 = 0 : Extra1 = 0 : ColIndex = 0 : NormTotal = 0 : Extra16 = 0 : MaficOxides = 0 : Extra4 = 0 : Extra7 = 0 : Apatite = 0
            Thenardite = 0 : Extra2 = 0 : Extra4 = 0 : Extra5 = 0 : Extra8 = 0 : Extra13 = 0 : Corundum = 0 : Magnetite = 0 : Extra10 = 0 : Olivine = 0
            Diopside = 0 : Extra9 = 0 : Wollastonite = 0 : Extra12 = 0 : Extra15 = 0 : Sphene = 0 : Albite = 0 : Quartz = 0 : Potash = 0 : MaficOxides = 0
            Extra6 = 0 : Olivine = 0 : Apatite = 0 : Ilmenite = 0 : Magnetite = 0 : Orthoclase = 0 : Albite = 0 : Anorthite = 0 : Diopside = 0 : Hypersthene = 0
            Olivine = 0 : Nepheline = 0 : Acmite = 0 : Corundum = 0 : Quartz = 0 : Leucite = 0 : Kaliophilite = 0 : Perovskite = 0 : Hematite = 0 : Sphene = 0
            Rutile = 0 : NaMetasilicate = 0 : KMetasilicate = 0 : Wollastonite = 0 : DicalSilicate = 0 : Extra2 = 0 : TypeOfStandard = 0

            'reading values from the data base, at the correct numbers:
            DataB(NameCol, YA) = ""
            ' Columns 1 to 9 read DataB columns 5 to 9 and then the MnCol, MgCol, CaCol and NaCol
            ' cells. The i slots named MnCol, MgCol, CaCol and NaCol receive the KCol, H2O1Col,
            ' H2O2Col and PCol cells, which the comments below treat as K2O, the two water values
            ' and P2O5. Val returns 0 for blank or non-numeric cells.
            i(YA, 1) = Val(DataB(5, YA))
            i(YA, 2) = Val(DataB(6, YA))
            i(YA, 3) = Val(DataB(7, YA))
            i(YA, 4) = Val(DataB(8, YA))
            i(YA, 5) = Val(DataB(9, YA))
            i(YA, 6) = Val(DataB(MnCol, YA))
            i(YA, 7) = Val(DataB(MgCol, YA))
            i(YA, 8) = Val(DataB(CaCol, YA))
            i(YA, 9) = Val(DataB(NaCol, YA))
            i(YA, MnCol) = Val(DataB(KCol, YA))
            i(YA, MgCol) = Val(DataB(H2O1Col, YA))
            i(YA, CaCol) = Val(DataB(H2O2Col, YA))
            i(YA, NaCol) = Val(DataB(PCol, YA))
            ' Cr2O3 and the ppm value from DataB column 52 are kept outside i. Both enter only the
            ' C-M-A-S mole figures.
            Cr2O3Values(YA) = Val(DataB(CR2O3Col, YA))
            ZrValues(YA) = Val(DataB(ZRCol, YA))
            NiPpm(YA) = Val(DataB(52, YA))
            OxideSum = 0
            For B = 1 To 13
                OxideSum = i(YA, B) + OxideSum
            Next B
        Next YA

        OxideSum = Format(OxideSum, "###.000")
1115:
        ' The KCol slot of each row gets the sum of columns 1 to 13, water included. The next loop
        ' subtracts the two water slots to leave the anhydrous total, which both the iron rescale
        ' and the WT=3 scaling divide by.
        For Job = 1 To q
            'make a total of the oxides
            i(Job, KCol) = 0
            For ColIndex = 1 To 13
                i(Job, KCol) = i(Job, KCol) + i(Job, ColIndex)
            Next ColIndex
        Next Job

        Dim cmasC, cmasM, cmasA, cmasS As Single
        For Job = 1 To q
            i(Job, KCol) = i(Job, KCol) - i(Job, MgCol) - i(Job, CaCol)
            ' A-M-F calculations
            AlkaliTotal = i(Job, 9) + i(Job, MnCol)
            MgoTotal = i(Job, 7)
            ' The factor 1.1113 converts Fe2O3 weight to its FeO equivalent, so all iron is
            ' counted as FeO. For example, 2 wt% Fe2O3 and 8 wt% FeO give 2/1.1113 + 8 = 9.80.
            IronTotal = i(Job, 4) / 1.1113 + i(Job, 5)
            AfmTotal = AlkaliTotal + MgoTotal + IronTotal
            ' The A-M-F percentages go to columns 41 to 43. Like the ratios below, they use the
            ' analysis as read, before any iron repartition or cation conversion, so moving this
            ' block later would change them.
            i(Job, 41) = 100 * AlkaliTotal / AfmTotal
            i(Job, 42) = 100 * MgoTotal / AfmTotal
            i(Job, 43) = 100 * IronTotal / AfmTotal

            ReDim Preserve TotalKNa(YA)
            ' These module-level arrays are regrown with Preserve on every pass, so index Job
            ' exists and the values of earlier samples survive.
            ReDim Preserve TotalFe(Job)
            ReDim Preserve AlkaliRatio(Job)
            ReDim Preserve IronRatio(Job)
            ReDim Preserve MGRatio(Job)
            ReDim Preserve SIIndex(Job)
            ReDim Preserve SilicaGrade(Job)

            TotalKNa(Job) = i(Job, 9) + i(Job, MnCol)
            TotalFe(Job) = i(Job, 4) / 1.1113 + i(Job, 5)
            ' This is a molar Mg ratio in which each Fe2O3 supplies two Fe. For example, MgO 8 and
            ' FeO 8 with no Fe2O3 give 0.1985 and 0.1114 moles, so the ratio is 100 × 0.1985 /
            ' 0.3099 = 64.1.
            MGRatio(Job) = 100 * (i(Job, 7) / 40.304) / (i(Job, 7) / 40.304 + i(Job, 4) / 159.6882 * 2 + i(Job, 5) / 71.8444)

            ' AlkaliRatio is a weight ratio. For example, Na2O 3, K2O 1 and CaO 6 give 100 × 4 /
            ' 10 = 40. IronRatio and SIIndex are also weight-based and use Fe2O3 unconverted.
            AlkaliRatio(Job) = TotalKNa(Job) / (TotalKNa(Job) + i(Job, 8)) * 100
            IronRatio(Job) = 100 * (i(Job, 4) + i(Job, 5)) / (i(Job, 4) + i(Job, 5) + i(Job, 7))
            SIIndex(Job) = 100 * i(Job, 7) / (i(Job, 7) + i(Job, 4) + i(Job, 5) + TotalKNa(Job))

            ' Columns 56 to 62 lie beyond the 55 columns scanned at the end. These values stay in
            ' i but are never written to DataB.
            i(Job, 57) = SIIndex(Job)
            i(Job, 58) = TotalKNa(Job)
            i(Job, 59) = TotalFe(Job)
            i(Job, 60) = MGRatio(Job)
            i(Job, 61) = AlkaliRatio(Job)
            i(Job, 62) = IronRatio(Job)

            ' SiO2 is banded in wt%, so 50 gives "Basic" and 63 or more gives "Acid". A value
            ' below 35 gets no label.
            If i(Job, 1) >= 35 And i(Job, 1) < 45 Then SilicaGrade(Job) = "Ultrabasic"
            If i(Job, 1) >= 45 And i(Job, 1) < 52 Then SilicaGrade(Job) = "Basic"
            If i(Job, 1) >= 52 And i(Job, 1) < 63 Then SilicaGrade(Job) = "Intermediate"
            If i(Job, 1) >= 63 Then SilicaGrade(Job) = "Acid"

            ' The first formula applies only when SiO2 exceeds 50 and K2O/Na2O lies strictly
            ' between 1 and 2.5. With Na2O at zero, the ratio is Infinity or NaN, both tests fail,
            ' and the second formula is used.
            If i(Job, 1) > 50 And i(Job, MnCol) / i(Job, 9) > 1 And i(Job, MnCol) / i(Job, 9) < 2.5 Then
                AluminaRatio = (i(Job, 3) + i(Job, 8) + 2 * i(Job, 9)) / (i(Job, 3) + i(Job, 8) - 2 * i(Job, 9))
            Else
                AluminaRatio = (i(Job, 3) + i(Job, 8) + i(Job, 9) + i(Job, MnCol)) / (i(Job, 3) + i(Job, 8) - i(Job, 9) - i(Job, MnCol))
            End If
            i(Job, 55) = AluminaRatio
            ' For example, SiO2 60, K2O 3, MgO 2, CaO 5 and total iron 6 give 20 + 3 − 2 − 5 − 6 =
            ' 10.
            LarsenIndex = 1 / 3 * i(Job, 1) + (i(Job, MnCol) - i(Job, 7) - i(Job, 8) - IronTotal)
            i(Job, 56) = LarsenIndex

            ' A CalcFr of −1 (the VB True value) redistributes total iron so that FR is the Fe2O3
            ' share, counted as FeO equivalent.
            If CalcFr = -1 Then
                ' fraction figs if necessary
                For FrSample = Job To Job
                    i(FrSample, 0) = 0
                    FrTotalIron = i(FrSample, 4) / 1.1113 + i(FrSample, 5)
                    ' If FR is at or below 0.0001, both iron values are left as they are and
                    ' Rescale works out to 1. For example, Fe2O3 2 and FeO 8 with FR 0.2 give a
                    ' total of 9.80 as FeO, then Fe2O3 = 9.80 × 0.2 × 1.1113 = 2.178 and FeO =
                    ' 9.80 × 0.8 = 7.84.
                    If FR > 0.0001 Then
                        i(FrSample, 4) = FrTotalIron * FR * 1.1113
                        If FR > 0.0001 Then
                            i(FrSample, 5) = FrTotalIron * (1 - FR)
                        End If
                    End If

                    ' Rescale keeps the anhydrous total unchanged after the iron sum shifts, using
                    ' the original Fe2O3 and FeO cells from DataB. For example, a total of 100
                    ' with iron moving from 10.000 to 10.018 gives 100 / 100.018 = 0.99982.
                    Rescale = i(FrSample, KCol) / (i(FrSample, KCol) - (Val(DataB(8, FrSample)) + Val(DataB(9, FrSample))) + (i(FrSample, 4) + i(FrSample, 5)))
                    i(FrSample, 1) = i(FrSample, 1) * Rescale
                    i(FrSample, 2) = i(FrSample, 2) * Rescale
                    i(FrSample, 3) = i(FrSample, 3) * Rescale
                    i(FrSample, 4) = i(FrSample, 4) * Rescale
                    i(FrSample, 5) = i(FrSample, 5) * Rescale
                    i(FrSample, 6) = i(FrSample, 6) * Rescale
                    i(FrSample, 7) = i(FrSample, 7) * Rescale
                    i(FrSample, 8) = i(FrSample, 8) * Rescale
                    i(FrSample, 9) = i(FrSample, 9) * Rescale
                    i(FrSample, MnCol) = i(FrSample, MnCol) * Rescale
                    ' Only the oxides are scaled. The water slots and the stored total are left as
                    ' they were.
                    i(FrSample, NaCol) = i(FrSample, NaCol) * Rescale
                Next FrSample
            End If

            ' oxide moles for the C-M-A-S proportions
            Dim molSiO2 As Single = i(Job, 1) / 60.0843
            ' These divisors are whole-oxide molar masses, because the C-M-A-S projection counts
            ' oxide moles, not cations. They use the iron values after any repartition.
            molTiO2 = i(Job, 2) / 79.8988
            Dim molAl2O3 As Single = i(Job, 3) / 101.9613
            molFe2O3 = i(Job, 4) / 159.688
            Dim molFeO As Single = i(Job, 5) / 71.8464
            molMnO = i(Job, 6) / 70.9374
            molMgO = i(Job, 7) / 40.3044
            Dim molCaO As Single = i(Job, 8) / 56.0794
            molNa2O = i(Job, 9) / 61.978
            molK2O = i(Job, MnCol) / 94.196
            molP2O5 = i(Job, NaCol) / 141.945
            molCr2O3 = Cr2O3Values(Job) / 151.99
            ' The constant equals the NiO molar mass 74.6928 divided by Ni's 58.6934, and ppm ×
            ' 0.0001 gives wt%. The result is therefore moles of Ni per 100 weight units.
            molNiO = 1.2725928298582125 * NiPpm(Job) * 0.0001 / 74.6928

            ' convert from wt% to cation moles
            i(Job, 1) = i(Job, 1) / 60.0843     ' sio2
            ' Each divisor is molar mass per cation; for example, Al2O3 101.96 / 2 = 50.98 and
            ' Na2O 61.98 / 2 = 30.99. Values become cation moles, and the water slots are zeroed
            ' so they play no part in the norm.
            i(Job, 2) = i(Job, 2) / 79.89881    ' tio2
            i(Job, 3) = i(Job, 3) / 50.9806     ' Al2o3
            i(Job, 4) = i(Job, 4) / 79.8461     ' Fe2o3
            i(Job, 5) = i(Job, 5) / 71.8464     ' feo
            i(Job, 6) = i(Job, 6) / 70.9474     ' Mno
            i(Job, 7) = i(Job, 7) / 40.3044     ' Mgo
            i(Job, 8) = i(Job, 8) / 56.0794     ' Cao
            i(Job, 9) = i(Job, 9) / 30.9895     ' Na2o
            i(Job, MnCol) = i(Job, MnCol) / 47.098 ' K2O
            i(Job, MgCol) = 0
            i(Job, CaCol) = 0
            i(Job, NaCol) = i(Job, NaCol) / 70.9723 ' p2o5
            Cr2O3Values(Job) = Cr2O3Values(Job) / 151.992     ' cr2o3

            Silica = i(Job, 1)
            Titania = i(Job, 2)
            Alumina = i(Job, 3)
            FerricIron = i(Job, 4)
            ' MnO joins FeO here, so Mn follows ferrous iron into ilmenite, magnetite and the
            ' ferromagnesian minerals.
            FerrousIron = i(Job, 5) + i(Job, 6)
            Magnesia = i(Job, 7)
            Lime = i(Job, 8)
            Soda = i(Job, 9)
            Potash = i(Job, MnCol)
            Phosphate = i(Job, NaCol)

            ' Each component is summed in oxide moles and turned back into weight with the molar
            ' mass of CaO, MgO, Al2O3 or SiO2. Apatite's CaO is removed at 3.33 per P2O5, TiO2
            ' leaves M, and each alkali oxide adds to C and A and removes 2 SiO2. Columns 51 to 54
            ' sum to 100.
            cmasC = (molCaO - 3.33 * molP2O5 + 2 * molNa2O + 2 * molK2O) * 56.08
            cmasM = (molFeO + molMnO + molNiO + molMgO - molTiO2) * 40.31
            cmasA = (molAl2O3 + molCr2O3 + molFe2O3 + molNa2O + molK2O + molTiO2) * 101.96
            cmasS = (molSiO2 - 2 * molNa2O - 2 * molK2O) * 60.09
            i(Job, 51) = 100 * (cmasC / (cmasC + cmasM + cmasA + cmasS))
            i(Job, 52) = 100 * (cmasM / (cmasC + cmasM + cmasA + cmasS))
            i(Job, 53) = 100 * (cmasA / (cmasC + cmasM + cmasA + cmasS))
            i(Job, 54) = 100 * (cmasS / (cmasC + cmasM + cmasA + cmasS))

            ' The norm below builds amounts by subtraction and addition, so every mineral must
            ' start at zero for each sample.
            Apatite = 0 : Ilmenite = 0 : Magnetite = 0 : Orthoclase = 0 : Albite = 0 : Anorthite = 0 : Diopside = 0 : Hypersthene = 0 : Perovskite = 0 : Corundum = 0
            Olivine = 0 : Nepheline = 0 : Acmite = 0 : Corundum = 0 : Quartz = 0 : Leucite = 0 : Kaliophilite = 0 : Perovskite = 0 : Hematite = 0 : Sphene = 0
            Rutile = 0 : NaMetasilicate = 0 : KMetasilicate = 0 : Wollastonite = 0 : DicalSilicate = 0 : Extra2 = 0 : TypeOfStandard = 0

            ' calculate norm
            Apatite = 2.667 * Phosphate
            Lime = Lime - 1.667 * Phosphate
            ' Ti and Fe2+ (plus Mn) pair 1:1 as ilmenite, and whichever is larger keeps the
            ' excess.
            If FerrousIron >= Titania Then
                Ilmenite = 2 * Titania
                FerrousIron -= Titania
                Titania = 0
            Else
                Ilmenite = 2 * FerrousIron
                Titania -= FerrousIron
                FerrousIron = 0
            End If
1280:
            ' Each K takes one Al. For example, K 0.10 and Al 0.08 leave Alumina −0.02, which
            ' reduces Orthoclase to 0.40; KMetasilicate becomes 1.5 × 0.02 = 0.03 and silica drops
            ' by 0.01.
            Orthoclase = 5 * Potash
            Alumina -= Potash
            Potash = 0
            If Alumina < 0 Then
                Orthoclase += 5 * Alumina
                Alumina = 0
                ' The MnCol slot still holds all K cations, so this is 1.5 times the K that
                ' orthoclase could not take.
                KMetasilicate = 1.5 * (i(Job, MnCol) - Orthoclase / 5)
                Silica -= KMetasilicate / 3
            End If
            ' Soda is compared with the alumina left after orthoclase. If they are equal, the
            ' albite branch is taken and all of that alumina goes to albite.
            If Not (Soda < Alumina) Then
                Albite = 5 * Alumina
                Soda -= Alumina
                ' Acmite was reset to 0 above, so only the iron test decides the branch. If ferric
                ' iron exceeds leftover Na, all of that Na goes to acmite. Otherwise all ferric
                ' iron goes to acmite and the rest of the Na forms Na2SiO3, with 3 cations per 2
                ' Na.
                If FerricIron > Soda And Acmite = 0 Then
                    Acmite = 4 * Soda
                    Alumina -= Albite / 5
                    FerricIron -= Acmite / 4
                Else
                    Acmite = 4 * FerricIron
                    Soda -= FerricIron
                    NaMetasilicate = 1.5 * Soda
                    Silica -= NaMetasilicate / 3
                    Soda -= 2 * NaMetasilicate / 3
                    Alumina -= Albite / 5
                    FerricIron -= Acmite / 4
                End If
            Else
1340:
                ' If alumina is short, all Na goes to albite and the rest of the alumina stays for
                ' anorthite.
                Albite = 5 * Soda
                Alumina -= Soda
                Soda = 0
            End If
1350:
            ' Lime has already lost apatite's share. For example, Al 0.30 and Ca 0.10 give
            ' Anorthite 0.5 and Corundum 0.10. Both branches set Alumina to 0, which the diopside
            ' test relies on.
            If Alumina >= 2 * Lime Then
                Anorthite = 5 * Lime
                Lime = 0
                Corundum = Alumina - 2 * Anorthite / 5
                Alumina = 0
            Else
                Anorthite = 2.5 * Alumina
                Lime -= Alumina / 2
                Alumina = 0
            End If
1370:
            ' Sphene takes Ti and Ca 1:1 with one Si. If Ti exceeds the lime left, the extra Ti
            ' becomes rutile.
            If Titania <= Lime Then
                Sphene = 3 * Titania
                Lime -= Titania
                Titania = 0
                Silica -= Sphene / 3
            Else
                Sphene = 3 * Lime
                Titania -= Lime
                Rutile = Titania
                Silica -= Sphene / 3
                Lime = 0
                Titania = 0
            End If
1400:
            ' Magnetite needs one Fe2+ per two Fe3+. If Fe2+ is short, all of it goes to magnetite
            ' and the leftover Fe3+ becomes hematite.
            If FerrousIron >= 0.5 * FerricIron Then
                Magnetite = 1.5 * FerricIron
            Else
                Magnetite = 3 * FerrousIron
                Hematite = FerricIron - 2 * Magnetite / 3
            End If
1420:
            ' Silica for the feldspars and acmite is taken here: 3 of 5 cations for albite and
            ' orthoclase, 2 of 5 for anorthite, and 2 of 4 for acmite. The magnetite block that
            ' follows repeats the same calculation on unchanged inputs.
            Silica = Silica - 0.6 * (Albite + Orthoclase) - 0.4 * Anorthite - 0.5 * Acmite
            If FerrousIron >= 0.5 * FerricIron Then
                Magnetite = 1.5 * FerricIron
            Else
                Magnetite = 3 * FerrousIron
                Hematite = FerricIron - 2 * Magnetite / 3
            End If
1450:
            ' Magnetite used one Fe2+ for every three of its cations.
            FerrousIron -= Magnetite / 3
            FerricIron = 0
            MaficOxides = FerrousIron + Magnesia
            If MaficOxides > 0 Then
                ' MgFraction is Mg/(Mg + Fe2+ + Mn) after the oxides have taken their iron. Only
                ' the WT=3 weights use it.
                MgFraction = Magnesia / MaficOxides
            End If
            ' Alumina is always 0 at this point, so the test reduces to comparing MaficOxides with
            ' Lime. For example, MaficOxides 0.3 and Lime 0.1 give Diopside 0.4. If lime exceeds
            ' the mafics instead, the extra lime becomes wollastonite.
            If MaficOxides > Lime And Alumina = 0 Then
                Diopside = 4 * Lime
            Else
                Diopside = 4 * MaficOxides
                Wollastonite = 2 * (Lime - MaficOxides)
                MaficOxides = 0
                GoTo 1500
            End If
1490:
            MaficOxides -= Diopside / 4
1500:
            ' Both paths meet here. Diopside uses 2 Si per 4 cations and wollastonite 1 Si per 2
            ' cations.
            Silica -= (Diopside + Wollastonite) / 2
            Lime = 0
            ' Hypersthene first takes all remaining Mg and Fe with one Si each, and Quartz is the
            ' silica left over.
            Hypersthene = 2 * MaficOxides
            Quartz = Silica - MaficOxides
            If Quartz < 0 Then
                ' Moving one Mg/Fe from hypersthene to olivine frees half an Si, so a shortage d
                ' removes 4d hypersthene cations. For example, mafics 0.2 and silica 0.15 give Hy
                ' 0.4, Q −0.05, then Hy 0.2 and Olivine 0.15.
                Hypersthene += Quartz * 4
                Quartz = 0
            End If
            ' If the shortage is larger than hypersthene can absorb, all Mg and Fe go to olivine.
            If Hypersthene < 0 Then
                Hypersthene = 0
            End If
            MaficOxides -= Hypersthene / 2
            Olivine = 3 * (MaficOxides / 2)
            MaficOxides = 0
            ' Further silica balancing happens only when no hypersthene remains. Silica then holds
            ' what is left after olivine, and a negative value is the shortage in cation moles.
            If Not (Hypersthene > 0) Then
                Silica -= Olivine / 3
                If Sphene > 0 And Silica < 0 Then
                    ' Converting sphene to perovskite frees one Si per Ti, giving 2 perovskite
                    ' cations per Si freed. The cap stops more sphene being converted than exists.
                    Perovskite = 2 * -Silica
                    If Perovskite > 2 * Sphene / 3 Then
                        Perovskite = 2 * Sphene / 3
                    End If
                End If
                Sphene -= 3 * Perovskite / 2
                Silica += Perovskite / 2
                If Sphene < 0 Then
                    Sphene = 0
                End If
                If Silica < 0 Then
                    ' Albite becoming nepheline frees 2 Si per Na. For example, a shortage of 0.06
                    ' gives Nepheline 0.09 and removes 0.15 from albite.
                    Nepheline = 3 * -Silica / 2
                    If Nepheline > 3 * Albite / 5 Then
                        Nepheline = 3 * Albite / 5
                    End If
                End If
                Albite -= 5 * Nepheline / 3
                ' The 0.0001 threshold absorbs Single rounding. Silica is credited with
                ' nepheline's freed Si only when albite is used up; otherwise the steps below are
                ' skipped.
                If Not (Albite > 0.0001) Then
                    Silica += 2 * Nepheline / 3
                    If Albite < 0 Then
                        Albite = 0
                    End If
                    ' Orthoclase becoming leucite frees one Si per K, giving 4 leucite cations per
                    ' Si freed, capped by the orthoclase available.
                    Leucite = 4 * -Silica
                    If Leucite > 4 * Orthoclase / 5 Then
                        Leucite = 4 * Orthoclase / 5
                    End If
                    Orthoclase -= 5 * Leucite / 4
                    If Not (Orthoclase > 0.0001) Then
                        Silica += Leucite / 4
                        ' Wollastonite is converted to dicalcium silicate next. If half the
                        ' wollastonite exactly equals the shortage, neither test matches and
                        ' control passes to the diopside step.
                        If Wollastonite <> 0 Then
                            If Wollastonite / 2 > -Silica Then
                                DicalSilicate = -Silica
                                Wollastonite += 2 * Silica
                                GoTo 1730
                            End If
                            If Wollastonite / 2 < -Silica Then
                                DicalSilicate = Wollastonite / 2
                                Silica += Wollastonite / 2
                                Wollastonite = 0
                            End If
                        End If
1680:
                        ' Diopside is split into dicalcium silicate and olivine, half the shortage
                        ' to each.
                        If Diopside > -Silica Then
                            DicalSilicate -= Silica / 2
                            Olivine -= Silica / 2
                            Diopside += Silica
                        Else
                            If Diopside > 0 And Diopside < -Silica Then
                                DicalSilicate += Diopside / 2
                                Olivine += Diopside / 2
                                Silica += Diopside
                                Diopside = 0
                            End If
                            ' The last step turns leucite into kaliophilite, 3 cations per Si
                            ' freed, capped by the leucite available.
                            Kaliophilite = 3 * -Silica
                            If Kaliophilite > 3 * Leucite / 4 Then
                                Kaliophilite = 3 * Leucite / 4
                            End If
                            Leucite -= 4 * Kaliophilite / 3
                            Silica += Kaliophilite / 3
                        End If
                    End If
                End If
            End If
1730:
            ' These filters act on cation moles, before WT scaling, so 0.01 is a cation-mole
            ' threshold. They also zero any negative amounts left by the shortage arithmetic.
            If Quartz < 0.01 Or Quartz > 100 Then Quartz = 0
            If Anorthite < 0.01 Or Anorthite > 100 Then Anorthite = 0
            If Albite < 0.01 Or Albite > 100 Then Albite = 0
            If Apatite < 0.01 Or Apatite > 100 Then Apatite = 0
            If Halite < 0.01 Or Halite > 100 Then Halite = 0
            If Extra1 < 0.01 Or Extra1 > 100 Then Extra1 = 0
            If Perovskite < 0.01 Or Perovskite > 100 Then Perovskite = 0
            If Thenardite < 0.01 Or Thenardite > 100 Then Thenardite = 0
            If Extra2 < 0.01 Or Extra2 > 100 Then Extra2 = 0
            If Extra3 < 0.01 Or Extra3 > 100 Then Extra3 = 0
            If Extra4 < 0.01 Or Extra4 > 100 Then Extra4 = 0
            If Extra5 < 0.01 Or Extra5 > 100 Then Extra5 = 0
            If Extra6 < 0.01 Or Extra6 > 100 Then Extra6 = 0
            If Nepheline < 0.01 Or Nepheline > 100 Then Nepheline = 0
            If Extra7 < 0.01 Or Extra7 > 100 Then Extra7 = 0
            If Extra8 < 0.01 Or Extra8 > 100 Then Extra8 = 0
            If Acmite < 0.01 Or Acmite > 100 Then Acmite = 0
            If NaMetasilicate < 0.01 Or NaMetasilicate > 100 Then NaMetasilicate = 0
            If KMetasilicate < 0.01 Or KMetasilicate > 100 Then KMetasilicate = 0
            If Corundum < 0.01 Or Corundum > 100 Then Corundum = 0
            If Extra9 < 0.01 Or Extra9 > 100 Then Extra9 = 0
            If Magnetite < 0.01 Or Magnetite > 100 Then Magnetite = 0
            If Ilmenite < 0.01 Or Ilmenite > 100 Then Ilmenite = 0
            If Diopside < 0.01 Or Diopside > 100 Then Diopside = 0
            If Olivine < 0.01 Or Olivine > 100 Then Olivine = 0
            If Extra10 < 0.01 Or Extra10 > 100 Then Extra10 = 0
            If Hematite < 0.01 Or Hematite > 100 Then Hematite = 0
            If Wollastonite < 0.01 Or Wollastonite > 100 Then Wollastonite = 0
            If Extra11 < 0.01 Or Extra11 > 100 Then Extra11 = 0
            If Rutile < 0.01 Or Rutile > 100 Then Rutile = 0
            If Extra12 < 0.01 Or Extra12 > 100 Then Extra12 = 0
            If Extra13 < 0.01 Or Extra13 > 100 Then Extra13 = 0
            If Extra14 < 0.01 Or Extra14 > 100 Then Extra14 = 0
            If Extra15 < 0.01 Or Extra15 > 100 Then Extra15 = 0
            If Sphene < 0.01 Or Sphene > 100 Then Sphene = 0
            If Leucite < 0.01 Or Leucite > 100 Then Leucite = 0
            If Orthoclase < 0.01 Or Orthoclase > 100 Then Orthoclase = 0
            If Hypersthene < 0.01 Or Hypersthene > 100 Then Hypersthene = 0
            If Extra16 < 0.01 Or Extra16 > 100 Then Extra16 = 0
            If DicalSilicate < 0.01 Or DicalSilicate > 100 Then DicalSilicate = 0
            If Kaliophilite < 0.01 Or Kaliophilite > 100 Then Kaliophilite = 0

            If WT = 2 Then
                ' With WT=2, dividing by one hundredth of the sum makes the minerals a cation
                ' percentage. If every mineral is zero, the divisions give NaN.
                NormSum = Quartz + Albite + Anorthite + Orthoclase + Apatite + Halite + Thenardite + Extra1 + Extra2 + Extra3 + Extra4 + Extra5 + Extra6 + Kaliophilite + Nepheline
                NormSum = NormSum + Extra8 + Acmite + NaMetasilicate + KMetasilicate + Corundum + Extra9 + Magnetite + Diopside + Olivine + Extra10 + Hematite
                NormSum = NormSum + Ilmenite + Rutile + Extra11 + Wollastonite + Extra12 + Extra14 + Extra15 + Sphene + Leucite + Hypersthene + Extra16 + DicalSilicate + Perovskite
                NormSum = NormSum / 100
                Perovskite = Perovskite / NormSum
                Quartz = Quartz / NormSum
                Corundum = Corundum / NormSum
                Extra2 = Extra2 / NormSum
                Extra14 = Extra14 / NormSum
                Apatite = Apatite / NormSum
                Orthoclase = Orthoclase / NormSum
                Albite = Albite / NormSum
                Anorthite = Anorthite / NormSum
                Nepheline = Nepheline / NormSum
                Leucite = Leucite / NormSum
                Kaliophilite = Kaliophilite / NormSum
                Halite = Halite / NormSum
                Thenardite = Thenardite / NormSum
                Acmite = Acmite / NormSum
                Ilmenite = Ilmenite / NormSum
                Magnetite = Magnetite / NormSum
                Hematite = Hematite / NormSum
                Sphene = Sphene / NormSum
                Rutile = Rutile / NormSum
                Extra3 = Extra3 / NormSum
                Extra1 = Extra1 / NormSum
                Extra11 = Extra11 / NormSum
                Extra9 = Extra9 / NormSum
                NaMetasilicate = NaMetasilicate / NormSum
                KMetasilicate = KMetasilicate / NormSum
                DicalSilicate = DicalSilicate / NormSum
                Wollastonite = Wollastonite / NormSum
                Olivine = Olivine / NormSum
                Diopside = Diopside / NormSum
                Hypersthene = Hypersthene / NormSum
            End If

            If WT = 3 Then
                ' Each factor is the formula mass per cation. For example, quartz is 60.08 and
                ' albite NaAlSi3O8 is 262.2 / 5 = 52.44.
                Quartz = Quartz * 60.0843
                Corundum = Corundum * 50.9806
                Extra2 = Extra2 * 74.7
                Extra14 = Extra14 * 91.5
                Apatite = Apatite * 62
                Orthoclase = Orthoclase * 55.6663
                Albite = Albite * 52.4446
                Anorthite = Anorthite * 55.64184
                Nepheline = Nepheline * 47.3514
                Leucite = Leucite * 54.5618
                Kaliophilite = Kaliophilite * 52.72097
                Halite = Halite * 58.4
                Thenardite = Thenardite * 47.3457
                Acmite = Acmite * 57.75105
                Ilmenite = Ilmenite * 76
                Magnetite = Magnetite * 77.1795
                Hematite = Hematite * 79.8461
                Sphene = Sphene * 65.3475
                Rutile = Rutile * 79.8788
                Extra3 = Extra3 * 50.0446
                Extra1 = Extra1 * 60
                Extra11 = Extra11 * 39
                Extra9 = Extra9 * 67.9791
                NaMetasilicate = NaMetasilicate * 40.6878
                KMetasilicate = KMetasilicate * 51.4267
                DicalSilicate = DicalSilicate * 57.3
                Wollastonite = Wollastonite * 58.08
                ' The olivine factor runs linearly from 67.93 (Fe end, MgFraction 0) to 46.90 (Mg
                ' end, MgFraction 1). Diopside and hypersthene use the same interpolation.
                Olivine = Olivine * (67.9257 - MgFraction * 21.028)
                Diopside = Diopside * (61.8715 - MgFraction * 7.75)
                Hypersthene = Hypersthene * (65.96535 - MgFraction * 15.771)
                Perovskite = Perovskite * 67.9791
                ' For example, weights summing to 98.0 with an anhydrous total of 99.5 give
                ' NormSum 0.985, and the minerals then sum to 99.5.
                NormSum = Quartz + Albite + Anorthite + Orthoclase + Apatite + Halite + Thenardite + Extra1 + Extra2 + Extra3 + Extra4 + Extra5 + Extra6 + Kaliophilite + Nepheline
                NormSum = NormSum + Extra8 + Acmite + NaMetasilicate + KMetasilicate + Corundum + Extra9 + Magnetite + Diopside + Olivine + Extra10 + Hematite
                NormSum = NormSum + Ilmenite + Rutile + Extra11 + Wollastonite + Extra12 + Extra14 + Extra15 + Sphene + Leucite + Hypersthene + Extra16 + DicalSilicate + Perovskite
                NormSum = NormSum / i(Job, KCol)   ' rescaled to the anhydrous oxide total
                Perovskite = Perovskite / NormSum
                Quartz = Quartz / NormSum
                Corundum = Corundum / NormSum
                Extra2 = Extra2 / NormSum
                Extra14 = Extra14 / NormSum
                Apatite = Apatite / NormSum
                Orthoclase = Orthoclase / NormSum
                Albite = Albite / NormSum
                Anorthite = Anorthite / NormSum
                Nepheline = Nepheline / NormSum
                Leucite = Leucite / NormSum
                Kaliophilite = Kaliophilite / NormSum
                Halite = Halite / NormSum
                Thenardite = Thenardite / NormSum
                Acmite = Acmite / NormSum
                Ilmenite = Ilmenite / NormSum
                Magnetite = Magnetite / NormSum
                Hematite = Hematite / NormSum
                Sphene = Sphene / NormSum
                Rutile = Rutile / NormSum
                Extra3 = Extra3 / NormSum
                Extra1 = Extra1 / NormSum
                Extra11 = Extra11 / NormSum
                Extra9 = Extra9 / NormSum
                NaMetasilicate = NaMetasilicate / NormSum
                KMetasilicate = KMetasilicate / NormSum
                DicalSilicate = DicalSilicate / NormSum
                Wollastonite = Wollastonite / NormSum
                Olivine = Olivine / NormSum
                Diopside = Diopside / NormSum
                Hypersthene = Hypersthene / NormSum
            End If

            ' NormTotal is 100 for WT=2 and the anhydrous total for WT=3; otherwise it is the raw
            ' cation sum. It is stored as column 40, "Total".
            NormTotal = Quartz + Albite + Anorthite + Orthoclase + Apatite + Halite + Thenardite + Extra1 + Extra2 + Extra3 + Extra4 + Extra5 + Extra6 + Kaliophilite + Nepheline
            NormTotal = NormTotal + Extra8 + Acmite + NaMetasilicate + KMetasilicate + Corundum + Extra9 + Magnetite + Diopside + Olivine + Extra10 + Hematite
            NormTotal = NormTotal + Ilmenite + Rutile + Extra11 + Wollastonite + Extra12 + Extra14 + Extra15 + Sphene + Leucite + Hypersthene + Extra16 + DicalSilicate + Perovskite

            ' The slots named after the oxide constants are reused here as mineral columns.
            ' NormTitles below labels the same indexes, so a change in one must be matched in the
            ' other.
            i(Job, PCol) = Quartz
            i(Job, H2O1Col) = Albite
            i(Job, H2O2Col) = Anorthite
            i(Job, CO2Col) = Orthoclase
            i(Job, OtherCol) = Apatite
            i(Job, ZRCol) = Nepheline
            i(Job, CR2O3Col) = Leucite
            i(Job, V2O3Col) = Kaliophilite
            i(Job, NiOCol) = Halite
            i(Job, CoOCol) = Thenardite
            i(Job, BaOCol) = Acmite
            i(Job, SrOCol) = Ilmenite
            i(Job, Rb2OCol) = Magnetite
            i(Job, FCol) = Hematite
            i(Job, CLCol) = Sphene
            i(Job, SCol) = Rutile
            i(Job, TotalCol) = NaMetasilicate
            i(Job, 32) = KMetasilicate
            i(Job, 33) = DicalSilicate
            i(Job, 34) = Wollastonite
            i(Job, 35) = Olivine
            i(Job, 36) = Diopside
            i(Job, 37) = Hypersthene
            i(Job, 38) = Corundum
            i(Job, 39) = Perovskite
            i(Job, 40) = NormTotal

            ReDim Preserve VolAn(Job)
            ReDim Preserve VolPlag(Job)
            ReDim Preserve VolHbl(Job)
            ReDim Preserve VolCPx(Job)
            ReDim Preserve VolOPx(Job)
            ReDim Preserve VolMafics(Job)
            ReDim Preserve VolOl(Job)
            ReDim Preserve VolSio2(Job)
            ReDim Preserve VolPyroxenes(Job)
            ReDim Preserve VolMaficsPlag(Job)

            ' save modal compositions.
            Min1(Job) = i(Job, PCol)
            Min2(Job) = i(Job, H2O2Col)
            Min3(Job) = i(Job, OtherCol) + i(Job, CO2Col)
            Min4(Job) = i(Job, ZRCol) + i(Job, CR2O3Col)

            ' Calculate volume per analysis
            VolAn(Job) = i(Job, H2O2Col)
            ' Plagioclase is the albite slot plus the anorthite slot.
            VolPlag(Job) = i(Job, H2O1Col) + i(Job, H2O2Col)
            VolMafics(Job) = i(Job, 37) + i(Job, 36) + i(Job, 35) + i(Job, 34) + _
                             i(Job, SCol) + i(Job, CLCol) + i(Job, FCol) + i(Job, Rb2OCol) + _
                             i(Job, SrOCol) + i(Job, BaOCol) + i(Job, H2O1Col)
            VolMaficsPlag(Job) = i(Job, 37) + i(Job, 36) + i(Job, 35) + i(Job, 34) + _
                                 i(Job, SCol) + i(Job, CLCol) + i(Job, FCol) + i(Job, Rb2OCol) + _
                                 i(Job, SrOCol) + i(Job, BaOCol) + i(Job, H2O1Col) + _
                                 i(Job, OtherCol) + i(Job, CO2Col)
            VolPyroxenes(Job) = i(Job, BaOCol) + i(Job, 34) + i(Job, 36) + i(Job, 37)
            VolOl(Job) = i(Job, 35)
            ' Column 1 now holds SiO2 in cation moles, after any FR rescale, not in wt%.
            VolSio2(Job) = i(Job, 1)
            VolHbl(Job) = 0
            VolCPx(Job) = i(Job, BaOCol) + i(Job, 34) + i(Job, 36)
            VolOPx(Job) = i(Job, 37)

            ' calculate semi-geologic norm
            SemiQ = Quartz - Olivine / 3 - (Magnetite + Ilmenite + Hematite) - 2 * (Nepheline + Kaliophilite) / 3 - Leucite / 4
            SemiM = Diopside + Hypersthene + 4 * Olivine / 3 + 2 * (Magnetite + Ilmenite + Hematite) + Wollastonite + Acmite
            SemiL = Orthoclase + Albite + Anorthite + 5 * (Nepheline + Kaliophilite) / 3 + 5 * Leucite / 4 + Apatite

            SemiTotal = SemiQ + SemiM + SemiL

            SemiQ = 100 * SemiQ / SemiTotal
            SemiM = 100 * SemiM / SemiTotal
            SemiL = 100 * SemiL / SemiTotal
            i(Job, 44) = SemiQ
            i(Job, 45) = SemiM
            i(Job, 46) = SemiL
            RangeOfData = 46

            ' DiffIndex replaces AluminaRatio in column 55, which is the column titled "DIndex".
            DiffIndex = Quartz + Orthoclase + Albite + Nepheline + Kaliophilite + Leucite
            i(Job, 55) = DiffIndex

            ' calculate Q-Ab-Or
            If Quartz <= 0 Or Quartz + Albite + Orthoclase > 60 Then
                QAbOrSum = Quartz + Albite + Orthoclase + 0.0001
                i(Job, 48) = 100 * Quartz / QAbOrSum
                i(Job, 49) = 100 * Albite / QAbOrSum
                i(Job, 50) = 100 * Orthoclase / QAbOrSum
                TypeOfStandard = 1
            End If

        Next Job

        ' Only columns 1 to 55 are scanned and written out.
        RangeOfData = 55
        NormTitles(PCol) = "quartz"
        NormTitles(H2O1Col) = "albite"
        NormTitles(H2O2Col) = "anorthite"
        NormTitles(CO2Col) = "orthoclase"
        NormTitles(OtherCol) = "apatite"
        NormTitles(ZRCol) = "nepheline"
        NormTitles(CR2O3Col) = "leucite"
        NormTitles(V2O3Col) = "kaliophilite"
        NormTitles(NiOCol) = "halite"
        NormTitles(CoOCol) = "thenardite"
        NormTitles(BaOCol) = "acmite"
        NormTitles(SrOCol) = "ilmenite"
        NormTitles(Rb2OCol) = "magnetite"
        NormTitles(FCol) = "hematite"
        NormTitles(CLCol) = "sphene"
        NormTitles(SCol) = "rutile"
        NormTitles(TotalCol) = "na metasilicate"
        NormTitles(32) = "k metasilicate"
        NormTitles(33) = "dicalsilicate"
        NormTitles(34) = "wollastonite"
        NormTitles(35) = "olivine"
        NormTitles(36) = "diopside"
        NormTitles(37) = "hypersthene"
        NormTitles(38) = "corundum"
        NormTitles(39) = "perovskite"
        NormTitles(40) = "Total"
        NormTitles(41) = "A"
        NormTitles(42) = "M"
        NormTitles(43) = "F"
        NormTitles(44) = "Q"
        NormTitles(45) = "M"
        NormTitles(46) = "L"
        NormTitles(51) = "C"
        NormTitles(52) = "M"
        NormTitles(53) = "A"
        NormTitles(54) = "S"
        NormTitles(55) = "DIndex"
        NormTitles(48) = "Q"
        NormTitles(49) = "Ab"
        NormTitles(50) = "Or"
        ' ColTitle(c) receives NormTitles(c − 4), matching the output offset where i column B goes
        ' to DataB column B + 4.
        For YA = 0 To 100
            ColTitle(YA) = ""
            If YA >= StartCol Then ColTitle(YA) = NormTitles(YA - StartCol)
        Next YA
        ' Now go through, removing any normative columns that hold no data
        NewCol = 1
        ' Row 0 records which columns have a nonzero sum over all samples. For example, if only
        ' columns 1, 3 and 7 hold data, the map is 1, 3, 7 and NewCol ends at 4. A column whose
        ' values cancel to zero is dropped too.
        For ColIndex = 1 To RangeOfData
            ' test each slot for data:
            ColumnSum = 0
            i(0, ColIndex) = 0

            For Job = 1 To Num
                ColumnSum += i(Job, ColIndex)
            Next Job

            If ColumnSum <> 0 Then
                ' save the number
                i(0, NewCol) = ColIndex
                NewCol += 1
            End If

            ' This is reached only when all 55 columns are kept. The map is then the identity, so
            ' the shift is skipped.
            If NewCol > RangeOfData Then GoTo 1960

        Next ColIndex

        ' Each map entry is at least its position, so copying in ascending order never reads a
        ' column that has already been overwritten. For example, column 7 moves into slot 3.
        For ColIndex = 1 To NewCol
            If i(0, ColIndex) <> 0 Then
                For Job = 1 To Num
                    i(Job, ColIndex) = i(Job, i(0, ColIndex))
                Next Job
            End If
1950:
            ' then shift the column titles
            ColTitle(ColIndex + StartCol) = ColTitle(i(0, ColIndex) + StartCol)
        Next ColIndex

1960:
        ' RangeOfData becomes the number of kept columns.
        RangeOfData = NewCol - 1
        ' The silica-grade label goes in the DataB column just after the last result column.
        ColTitle(RangeOfData + 5) = "Silica Grade"

        For YA = 1 To Num
            For B = 1 To RangeOfData
                ' This overwrites DataB from column 5 onward, including the oxide cells read at
                ' the start.
                DataB(B + 4, YA) = Format(i(YA, B), "##0.000")
            Next B
            DataB(RangeOfData + 5, YA) = SilicaGrade(YA)
        Next YA

        Exit Sub          ' Exit to avoid handler.
errhand:                   ' Error-handling routine.
        ' Cancel1 set to −1 tells the caller that the norm failed. Any DataB cells already written
        ' before the error stay as they are.
        MsgBox("Error Calculating Norm, Check Data", MsgBoxStyle.Exclamation, "Error Calculating Norm")
        Cancel1 = -1

    End Sub
End Module
