Imports ZaldeTo

' Geochem menu: totals, volatile-free recalculation, classic and IUGS CIPW norms, the alkali-carbonatite
' norm, the Fe ratio, chemical classification and metamorphic indices. Expected numbers are hand
' calculations from the analyses below (molecular proportions, classic CIPW order ap-cc-il-or-ab-an-mt-di-hy,
' silica deficit turning hy into ol). The norm handlers ask "Adjust Fe ratio?" or show a dialog first, so
' those tests run what the handler runs after that question.
Public Class GeochemTests

    ' TR-1 and TR-4 of the demo data (src/data/trace.rok), columns 1-18 of the whole-rock layout.
    Private Const Basalt As String = "TR-1	Basalt	1	1	49.2	1.5	15.8	1.8	8.2	0.17	8	11.2	2.9	0.5	0.14	0.45	0.1	0.05"
    Private Const Dacite As String = "TR-4	Dacite	4	4	66.2	0.55	15.6	1.6	2.3	0.08	1.6	3.9	4	2.6	0.15	0.8	0.15	0.02"

    ' A sheet with the Add Whole Rock Headings layout and the given analyses in rows 2, 3, ...
    Private Shared Function Analyses(ParamArray rows() As String) As FlexCell.Grid
        NewSheet()
        MainWindow.InsertWholeRockHeadingsToolStripMenuItem.PerformClick()
        Dim grid As FlexCell.Grid = ActiveGrid()
        For r As Integer = 0 To rows.Length - 1
            Dim fields() As String = rows(r).Split(ControlChars.Tab)
            For c As Integer = 0 To fields.Length - 1
                grid.Cell(r + 2, c + 1).Text = fields(c)
            Next
        Next
        Return grid
    End Function

    ' Norm sheets keep only the columns with a value, so cells are found by their heading.
    Private Shared Function Under(heading As String, Optional row As Integer = 2) As String
        Dim grid As FlexCell.Grid = ActiveGrid()
        For c As Integer = 1 To grid.Cols - 1
            If grid.Cell(1, c).Text = heading Then Return grid.Cell(row, c).Text
        Next
        Return Nothing
    End Function

    Private Shared Sub Near(expected As Double, actual As String, Optional tolerance As Double = 0.05)
        Assert.NotNull(actual)
        Assert.InRange(Val(actual), expected - tolerance, expected + tolerance)
    End Sub

    ' What the classic norm handlers do after the "Adjust Fe ratio?" question.
    Private Shared Sub ClassicNorm(wt As Integer)
        ReadGrid()
        CIPWFull(wt)
        PlaceNorm()
    End Sub

    <Fact>
    Public Sub TotalInclH2OAddsTotalAndIndices()
        Dim grid = Analyses(Basalt)
        MainWindow.TotalInclH2OToolStripMenuItem.PerformClick()
        grid = ActiveGrid()
        Assert.Equal("100.01", grid.Cell(2, 31).Text)        ' 99.41 oxides + 0.45 + 0.10 + 0.05
        Assert.Equal("K2O+Na2O", grid.Cell(1, 32).Text)
        Assert.Equal("3.40", grid.Cell(2, 32).Text)
        Assert.Equal("9.82", grid.Cell(2, 33).Text)          ' 1.8/1.1134 + 8.2
        Assert.Equal("59.22", grid.Cell(2, 34).Text)         ' Mg/(Mg+Fe) molar: 0.1985/0.3352
        Assert.Equal("23.29", grid.Cell(2, 35).Text)         ' 3.4/(3.4+11.2)
        Assert.Equal("55.56", grid.Cell(2, 36).Text)         ' 10/(10+8)
        Assert.Equal("37.38", grid.Cell(2, 37).Text)         ' 8/(8+10+3.4)
        Assert.Equal("Total w/H2O", MainWindow.ToolStripStatusLabel1.Text)
        ' Total Incl. LOI (LOI Whole Rock) counts CoO (column 24) once.
        grid = Analyses(Basalt & "	0	0	0	0	0	0.02")
        MainWindow.TotalIncH2OToolStripMenuItem.PerformClick()
        Assert.Equal("100.03", ActiveGrid().Cell(2, 31).Text)
    End Sub

    <Fact>
    Public Sub TotalExclH2OZeroesVolatilesAndKeepsMinorOxidesInTheirColumns()
        Dim grid = Analyses(Basalt & "	0	0.02	0.05	0	0	0	0	0	0	0.04	0.03")
        MainWindow.TotalExclH2OToolStripMenuItem.PerformClick()
        grid = ActiveGrid()
        Assert.Equal("99.55", grid.Cell(2, 31).Text)         ' 99.41 oxides + ZrO2 0.02 + Cr2O3 0.05 + F 0.04 + Cl 0.03
        Assert.Equal("0", grid.Cell(2, 16).Text)
        Assert.Equal("0", grid.Cell(2, 18).Text)
        Assert.Equal("0", grid.Cell(2, 19).Text)             ' Other
        Assert.Equal("0.02", grid.Cell(2, 20).Text)          ' ZrO2
        Assert.Equal("0.05", grid.Cell(2, 21).Text)          ' Cr2O3
        Assert.Equal("0.04", grid.Cell(2, 28).Text)          ' F
        Assert.Equal("0.03", grid.Cell(2, 29).Text)          ' Cl
        Assert.Equal("Total w/o H2O", MainWindow.ToolStripStatusLabel1.Text)
    End Sub

    <Fact>
    Public Sub VolatileFreeRecalculationsRescaleTheMajorsTo100()
        ' Both hidden items (H2O and LOI Whole Rock): the eleven majors sum to 99.41.
        For Each item In {MainWindow.Recalculate100VolatileeFreeToolStripMenuItem, MainWindow.Recalc100VolatileFreeToolStripMenuItem}
            Analyses(Basalt & "	0	0	0.05	0	0	0	0	0	0	0	0.03")
            item.PerformClick()
            Dim grid = ActiveGrid()
            Assert.Equal("49.49", grid.Cell(2, 5).Text)      ' 49.2 * 100 / 99.41
            Assert.Equal("100.00", grid.Cell(2, 31).Text)
            Assert.Equal("K2O+Na2O", grid.Cell(1, 32).Text)
            Assert.Equal("3.42", grid.Cell(2, 32).Text)      ' 3.4 * 100 / 99.41
            Assert.Equal("SIndex", grid.Cell(1, 37).Text)
            Assert.Equal("0.05", grid.Cell(2, 21).Text)      ' Cr2O3 stays in its column
            Assert.Equal("0.03", grid.Cell(2, 29).Text)      ' Cl stays in its column
            Assert.Equal("Volatile Free", MainWindow.ToolStripStatusLabel1.Text)
        Next
    End Sub

    <Fact>
    Public Sub ClassicCipwWeightNormOfABasaltSumsToTheAnalysis()
        Analyses(Basalt)
        UseFeR = False : CalcFr = 0 : ConvtoVolume = False
        ClassicNorm(3)
        Near(2.955, Under("orthoclase"))     ' all K2O: 0.5/94.196 * 556.66
        Near(2.849, Under("ilmenite"))       ' all TiO2 with FeO: 1.5/79.866 * 151.71
        Near(0.324, Under("apatite"))        ' all P2O5: 0.14/141.94 * (141.94 + 10/3 * 56.08)
        Near(0.114, Under("calcite"))        ' all CO2
        Near(24.539, Under("albite"))
        Near(28.617, Under("anorthite"))
        Near(2.61, Under("magnetite"))       ' all Fe2O3
        Near(20.902, Under("diopside"))
        Near(4.265, Under("hypersthene"))
        Near(12.287, Under("olivine"))       ' silica deficit 0.0542 mol turns hy into ol
        Assert.Null(Under("quartz"))
        Near(99.46, Under("Total"), 0.005)   ' the analysis without H2O+ and H2O-
        Assert.Equal("Basic", Under("Silica Grade"))
        ' Q-M-L: Q = 100 + ol/3 - (mt + il), M = di + hy + 4 ol/3 + 2 (mt + il), L = or + ab + an;
        ' M and L both share the raw M + L, then all three close to 100.
        Near(26.02, Under("L"))
    End Sub

    <Fact>
    Public Sub ClassicCipwMoleNormIsTheCationNorm()
        Analyses(Basalt)
        UseFeR = False : CalcFr = 0 : ConvtoVolume = False
        ClassicNorm(2)
        ' Cation per cent (Si+Ti+Al+Fe3+Fe2+Mn+Mg+Ca+Na+K+P+C = 1.8022 mol): or = 5 K, ab = 5 Na, il = 2 Ti.
        Near(2.962, Under("orthoclase"))
        Near(26.108, Under("albite"))
        Near(2.096, Under("ilmenite"))
        Near(1.887, Under("magnetite"))
        Near(0.294, Under("apatite"))
        Near(100, Under("Total"), 0.005)
    End Sub

    <Fact>
    Public Sub ClassicCipwVolumeNormDividesByDensity()
        Analyses(Basalt)
        UseFeR = False : CalcFr = 0
        ConvtoVolume = True
        ClassicNorm(3)
        ConvtoVolume = False
        ' Hand weight norm / density (or 2.56, ab 2.62, an 2.76, di 3.22, ol 3.22, hy 3.21 ...), closed to 100.
        Near(3.418, Under("orthoclase"))
        Near(27.735, Under("albite"))
        Near(30.704, Under("anorthite"))
        Near(19.222, Under("diopside"))
        Near(11.299, Under("olivine"))
        Near(100, Under("Total"), 0.005)
    End Sub

    <Fact>
    Public Sub QuartzNormativeDaciteHasQuartzAndNoOlivine()
        Analyses(Dacite)
        UseFeR = False : CalcFr = 0 : ConvtoVolume = False
        ClassicNorm(3)
        Near(22.026, Under("quartz"))        ' silica left after or, ab, an, di, hy
        Near(15.365, Under("orthoclase"))
        Near(5.611, Under("hypersthene"))
        Near(1.063, Under("diopside"))
        Assert.Null(Under("olivine"))
        Near(98.6, Under("Total"), 0.005)
        Assert.Equal("Acid", Under("Silica Grade"))
    End Sub

    <Fact>
    Public Sub AdjustFeRatioSplitsTheIronOfTheNextNorm()
        Dim oldRatio As Single = CIPW.FR
        Try
            UseFeR = False
            MainWindow.AdjustFeRatioToolStripMenuItem.PerformClick()
            Dim dialog As FeRatio = ZaldeTo.My.MyProject.Forms.FeRatio
            dialog.TextBox1.Text = "0.15"
            dialog.OK_Button.PerformClick()
            Assert.Equal(0.15!, CIPW.FR)
            Assert.Equal(-1, CalcFr)
            Analyses(Basalt)
            ConvtoVolume = False
            ClassicNorm(3)
            ' FeOt 9.817 split 15:85 gives Fe2O3 1.636 and FeO 8.344, rescaled to the same total.
            Near(2.374, Under("magnetite"))
            Near(3.937, Under("hypersthene"))
            Near(12.816, Under("olivine"))
            Near(20.927, Under("diopside"))
            Near(99.46, Under("Total"), 0.005)
            Assert.Equal(0, CalcFr)          ' the split applies to that one norm only
        Finally
            CIPW.FR = oldRatio
        End Try
    End Sub

    <Fact>
    Public Sub FileNormSplitsTheIronByTheRatioOfTheOptions()
        ' File Processing > CIPW Norm on a folder of .CSV files, "Keep the iron oxides as analysed"
        ' unchecked: the ratio box splits the iron as Adjust Fe Ratio does above (magnetite 2.374 at
        ' 0.15). The samples' lines follow the norm's headings, in the column titled "magnetite".
        Dim folder As String = Path.Combine(Path.GetTempPath(), "filenorm-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        File.WriteAllLines(Path.Combine(folder, "b.CSV"), {"Sample,Rockname,Symbol,Color", Basalt.Replace(vbTab, ","), Basalt.Replace(vbTab, ",")})
        Dim cwd As String = Environment.CurrentDirectory
        Dim dialog As FileProcOpt = ZaldeTo.My.MyProject.Forms.FileProcOpt
        Try
            dialog.Show()
            Usebatchfiles = True : FileType1 = "CSV" : CalcModalClass = False : ConvtoVolume = False : Delimiter1 = ","
            dialog.TextBox2.Text = folder
            dialog.TextBox3.Text = "0.15"
            dialog.CheckBox1.Checked = False
            dialog.RadioButton1.Checked = True
            Answering("OK", Sub() dialog.Button5.PerformClick())
            Dim lines() As String = File.ReadAllLines(Path.Combine(folder, "norm", "b-norm.csv"))
            Dim col As Integer = Array.IndexOf(lines(0).Split(","c), "magnetite")
            Assert.StartsWith("TR-1,Basalt,", lines(1))
            Near(2.374, lines(1).Split(","c)(col))
            Near(2.374, lines(2).Split(","c)(col))
        Finally
            dialog.Button1.PerformClick()
            Usebatchfiles = False
            Environment.CurrentDirectory = cwd
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub NormsReadNiFromTheNiColumn()
        ' 5000 ppm Ni in column 50 and 85 ppm Zn in column 52: the CMAS M coordinate takes the Ni
        ' (O'Hara's M = FeO+MnO+NiO+MgO-TiO2 in moles): 12.450 without Ni, 12.762 with it.
        Dim grid = Analyses(Basalt)
        grid.Cell(2, 50).Text = "5000"
        grid.Cell(2, 52).Text = "85"
        UseFeR = False : CalcFr = 0 : ConvtoVolume = False
        ClassicNorm(3)
        Dim cmasM As Integer = 0
        For c As Integer = 1 To ActiveGrid().Cols - 2
            If ActiveGrid().Cell(1, c).Text = "C" Then cmasM = c + 1
        Next
        Near(12.762, ActiveGrid().Cell(2, cmasM).Text, 0.01)
        Analyses(Basalt).Cell(2, 50).Text = "5000"
        ReadGrid()
        CalcCIPWIUGS1(IUGSNorm.ECO2Usage.kCO2AsCaMgFeCarb)
        PlaceNormIUGS()
        Near(12.762, ActiveGrid().Cell(2, 61).Text, 0.01)     ' IUGS CMAS M
    End Sub

    <Fact>
    Public Sub IugsNormWithCarbonateAllocationPutsCO2InCalcite()
        Analyses(Basalt.Replace("	0.05", "	2"))
        CancelSelect = 0
        Dim dialog As CO2Alloc = ZaldeTo.My.MyProject.Forms.CO2Alloc
        dialog.Show()
        dialog.RadioButton3.Checked = True
        dialog.OK_Button.PerformClick()
        Assert.Equal(CShort(IUGSNorm.ECO2Usage.kCO2AsCaMgFeCarb), CO2Allocation)
        UseFeR = False : CalcFr = 0 : ConvtoVolume = False
        ReadGrid()
        CalcCIPWIUGS1(CO2Allocation)
        PlaceNormIUGS()
        Assert.Equal("Q", ActiveGrid().Cell(1, 5).Text)
        Near(4.548, Under("cc"))             ' 2/44.01 mol CaCO3 = 4.548
        Assert.Equal("0.000", Under("mag"))   ' Ca covers all the CO2
        Near(2.955, Under("or"))
        Near(2.849, Under("il"))
        Near(101.86, Under("Total"), 0.005)  ' the analysis without H2O-: 99.41 + 0.45 + 2
        Near(59.22, Under("MgRatio"), 0.005)
        Assert.Equal("Basic", Under("Silica Grade"))
    End Sub

    <Fact>
    Public Sub IugsNormCO2AsNaCarbonateOrAsOther()
        Analyses(Basalt.Replace("	0.05", "	2"))
        UseFeR = False : CalcFr = 0 : ConvtoVolume = False
        ReadGrid()
        CalcCIPWIUGS1(IUGSNorm.ECO2Usage.kCO2AsNaCarb)
        PlaceNormIUGS()
        Near(4.817, Under("nc"))             ' 0.04545 mol Na2CO3 (Na 0.0468 mol is enough)
        Assert.Equal("0.000", Under("cc"))
        Analyses(Basalt.Replace("	0.05", "	2"))
        ReadGrid()
        CalcCIPWIUGS1(IUGSNorm.ECO2Usage.kCO2AsOthers)
        PlaceNormIUGS()
        Near(2.0, Under("Other"), 0.005)     ' the CO2 weight as it was analysed
        Assert.Equal("0.000", Under("Fsd"))
        Assert.Equal("0.000", Under("cc"))
        Assert.Equal("0.000", Under("nc"))
    End Sub

    <Fact>
    Public Sub IugsNormClosesWithTheChromiteAndSplitsLAndMByOneSum()
        ' Cr2O3 0.5 makes cm 0.736; the minerals with it close to the analysis, so ab stays 24.527.
        ' Q-M-L: M (di + hy + 4 ol/3 + 2 (mt + il)) and L (or + ab + an) keep their ratio 24.35 : 25.98.
        Analyses(Basalt).Cell(2, 21).Text = "0.5"
        UseFeR = False : CalcFr = 0 : ConvtoVolume = False
        ReadGrid()
        CalcCIPWIUGS1(IUGSNorm.ECO2Usage.kCO2AsOthers)
        PlaceNormIUGS()
        Near(0.736, Under("cm"))
        Near(24.527, Under("ab"))
        Near(100.41, Under("Total"), 0.005)
        Analyses(Basalt)
        ReadGrid()
        CalcCIPWIUGS1(IUGSNorm.ECO2Usage.kCO2AsOthers)
        PlaceNormIUGS()
        Near(24.35, ActiveGrid().Cell(2, 55).Text)
        Near(25.98, Under("L"))
    End Sub

    <Fact>
    Public Sub IugsVolumeNormClosesTheMineralsTo100()
        Analyses(Basalt)
        UseFeR = False : CalcFr = 0
        ConvtoVolume = True
        ReadGrid()
        CalcCIPWIUGS1(IUGSNorm.ECO2Usage.kCO2AsOthers)
        ConvtoVolume = False
        PlaceNormIUGS()
        Near(100, Under("Total"), 0.005)
        ' Hand weight norm with the CO2 left out (it counts as other), / density, closed to 100.
        Near(3.42, Under("or"))
        Near(27.753, Under("ab"))
        Near(11.474, Under("ol"))
    End Sub

    <Fact>
    Public Sub AlkaliCarbonatiteNormOfACarbonatiteIsMostlyCarbonate()
        Const carbonatite As String = "C-1	Carbonatite	1	1	5	0	0	0	0	0	2	48	0	0	2	0	0	38"
        Analyses(carbonatite)
        UseFeR = False : CalcFr = 0
        ReadGrid()
        AlkaliNorm(2)
        PlaceNorm()
        ' Cations Si 0.0832, Mg 0.0496, Ca 0.8559, P 0.0282, C 0.8634 (1.8803): apatite 8/3 P, calcite
        ' 2 (Ca - 5/3 P), magnesite 2 Mg, excess C 0.26 %, minerals closed to 100.
        Near(4.007, Under("apatite"), 0.01)
        Near(86.26, Under("calcite"), 0.02)
        Near(5.29, Under("magnesite"), 0.01)
        Near(4.437, Under("quartz"), 0.01)
        Analyses(carbonatite)
        ReadGrid()
        AlkaliNorm(3)
        PlaceNorm()
        Assert.InRange(Val(Under("calcite")) + Val(Under("magnesite")), 0.85 * 95, 95)
        ' ZrO2 with silica to spare goes to zircon.
        Analyses(carbonatite & "	0	0.5")
        ReadGrid()
        AlkaliNorm(3)
        PlaceNorm()
        Near(0.75, Under("zircon"))
    End Sub

    <Fact>
    Public Sub ChemicalClassificationNamesTheTasFieldOfEachSample()
        MainWindow.ToolStripMenuItem2.PerformClick()     ' Help > Demo Data Geochem (trace.rok)
        ActiveGrid().Cell(2, 29).Text = "0.2"            ' Cl in TR-1
        Dim dialog As CalcChemClass = ZaldeTo.My.MyProject.Forms.CalcChemClass
        dialog.Show()
        dialog.RadioButton1.Checked = True
        dialog.CheckBox1.Checked = False
        dialog.CheckBox4.Checked = True
        dialog.RadioButton4.Checked = True
        dialog.OK_Button.PerformClick()
        Assert.True(ClassTAS And ShowNorms1 And Not ClassPlutonic)
        Assert.False(Calcfromfile1)
        SubdivideTAS = False
        ConvtoVolume = True                  ' as the handler does before the classifications
        MainWindow.TASC()
        ConvtoVolume = False
        ' Le Bas et al. (1986): basalt 45-52 % SiO2 below 5 % alkalis; andesite 57-63 below the line
        ' (57, 5.9)-(63, 7); dacite 63-69 below (63, 7)-(69, 8); rhyolite beyond (69, 8)-(77.3, 0);
        ' trachyte above (63, 7) and below the phonolite line.
        Dim expected() As String = {"Basalt", "Basalt", "Andesite", "Dacite", "Rhyolite", "Trachyte"}
        For i As Integer = 0 To 5
            Assert.Equal(expected(i), Under("Rockname", i + 2))
        Next
        Assert.NotNull(Under("halite"))      ' the Cl of TR-1, read from the Cl column
        Assert.Null(Under("fluorite"))
        Assert.Equal("TAS Classification", MainWindow.ToolStripStatusLabel1.Text)
    End Sub

    ' The modal TAS run puts the analysis back in its own columns: F and Cl stay apart, and the
    ' trace elements from column 38 on are kept.
    <Fact>
    Public Sub ModalTasClassificationKeepsTheAnalysisInItsColumns()
        MainWindow.ToolStripMenuItem2.PerformClick()     ' Help > Demo Data Geochem (trace.rok)
        ActiveGrid().Cell(2, 28).Text = "0.1"            ' F in TR-1
        ActiveGrid().Cell(2, 29).Text = "0.2"            ' Cl in TR-1
        Calcfromfile1 = False
        SubdivideTAS = False
        MainWindow.TASCModal()
        Dim grid As FlexCell.Grid = ActiveGrid()
        Assert.Equal({0.1, 0.2}, {Val(grid.Cell(2, 28).Text), Val(grid.Cell(2, 29).Text)})
        Assert.Equal(8, Val(grid.Cell(2, 38).Text))      ' Rb of TR-1
    End Sub

    <Fact>
    Public Sub ChemicalClassificationOfAFolderWritesAClassFile()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "geochem-batch-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        ' The file: the sheet's whole-rock columns 1-93, comma-separated, headings first.
        Dim sheet = Analyses(Basalt, Dacite)
        Dim lines As New List(Of String)
        For r As Integer = 1 To 3
            lines.Add(String.Join(",", Enumerable.Range(1, 93).Select(Function(c) sheet.Cell(r, c).Text)))
        Next
        File.WriteAllLines(Path.Combine(folder, "rocks.CSV"), lines)
        Dim cwd As String = Environment.CurrentDirectory
        Try
            ' Volume norm Q:A:P: TR-1 0:3.4:58.4 with An 52 % of the plagioclase (gabbro, basalt below
            ' 52 % SiO2); TR-4 Q 25 %, P/(A+P) 76 % (granodiorite, dacite).
            Dim expected(,) As String = {{"TR-1,Gabbro,", "TR-4,Granodiorite,"}, {"TR-1,Basalt,", "TR-4,Dacite,"}}
            For choice As Integer = 0 To 1
                Dim dialog As CalcChemClass = ZaldeTo.My.MyProject.Forms.CalcChemClass
                dialog.Show()
                dialog.RadioButton3.Checked = True
                dialog.TextBox1.Text = folder
                dialog.CheckBox1.Checked = (choice = 0)
                dialog.CheckBox2.Checked = (choice = 1)
                dialog.CheckBox4.Checked = False
                dialog.RadioButton4.Checked = True
                dialog.OK_Button.PerformClick()
                Assert.True(Usebatchfiles And Calcfromfile1)
                Assert.Equal(",", Delimiter1)
                ' The handler's loop over the folder's files (its dialog is already answered).
                NumProcFiles = 0 : NumFilesDir = 0 : UseFeR = False : CalcFr = 0
                For Each Filename1 In Directory.GetFiles(CalcFolder1, "*.CSV")
                    CalcFilename1 = Filename1
                    ConvtoVolume = True
                    If ClassPlutonic Then MainWindow.QAPFPlutonicC()
                    If ClassVolc Then MainWindow.QAPFVolcanicC()
                    ConvtoVolume = False
                Next
                Dim rows() As String = File.ReadAllLines(Path.Combine(folder, "class", "rocks-class.csv"))
                Assert.StartsWith(expected(choice, 0), rows(1))
                Assert.StartsWith(expected(choice, 1), rows(2))
            Next
        Finally
            Calcfromfile1 = False : Usebatchfiles = False
            Environment.CurrentDirectory = cwd
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub MetamorphicIndicesHeadEachValue()
        Analyses(Basalt)
        MainWindow.MetamorphicIndicesToolStripMenuItem.PerformClick()
        Dim grid = ActiveGrid()
        ' ACF and AKF from weight %: A = Al2O3+Fe2O3-Na2O-K2O, C = CaO, F = FeO+MnO+MgO, A' = A - CaO, K = K2O.
        Dim expected(,) As String = {{"A", "14.20"}, {"C", "11.20"}, {"F", "16.37"}, {"A'", "3.00"}, {"K", "0.50"}, {"F", "16.37"}}
        For i As Integer = 0 To 5
            Assert.Equal(expected(i, 0), grid.Cell(1, 33 + i).Text)
            Assert.Equal(expected(i, 1), grid.Cell(2, 33 + i).Text)
        Next
        Assert.Equal("100.01", grid.Cell(2, 31).Text)
        Assert.Equal("Metamorphic Indices", MainWindow.ToolStripStatusLabel1.Text)
    End Sub
End Class
