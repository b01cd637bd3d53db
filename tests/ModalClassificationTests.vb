Imports ZaldeTo

' Modal > Calc Modal Classification: each scheme names the samples of the active sheet on a new
' sheet; the batch dialog names the samples of every file in a folder into <folder>\class.
Public Class ModalClassificationTests
    Implements IDisposable

    Const IdHeads As String = "Sample #" & vbTab & "Rockname" & vbTab & "Symbol" & vbTab & "Color" & vbTab
    Const H As String = IdHeads & "Q" & vbTab & "A" & vbTab & "P" & vbTab & "F"

    Public Sub New()
        ' The column settings live in the shared registry; the schemes read X/Y/Z from 5, 6, 7 (8).
        SampleCol = 1 : NameCol = 2 : SymbolCol = 3 : ColorCol = 4
        XCol = 5 : YCol = 6 : ZCol = 7 : Z2Col = 8
        AutoSymbol = False : AutoColor = False
        Calcfromfile1 = False : Usebatchfiles = False : CalcModalClass = False : NormCalc1 = False
    End Sub

    Private ReadOnly folders As New List(Of String)

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In folders
            Directory.Delete(f, True)
        Next
    End Sub

    ' Classifies a sheet of "x y z" rows with the menu item; returns the new result sheet.
    Private Function Classify(item As ToolStripMenuItem, heads As String, ParamArray rows() As String) As FlexCell.Grid
        Dim lines As New List(Of String) From {IdHeads & heads}
        For Each r As String In rows
            lines.Add("S" & lines.Count & vbTab & "-" & vbTab & "1" & vbTab & "1" & vbTab & r)
        Next
        Dim source As FlexCell.Grid = SheetWith(lines.ToArray())
        item.PerformClick()
        Dim result As FlexCell.Grid = ActiveGrid()
        Assert.NotSame(source, result)
        Return result
    End Function

    Private Function Row(a As Double, b As Double, c As Double, Optional d As Double = 0) As String
        Return a & vbTab & b & vbTab & c & vbTab & d
    End Function

    <Fact>
    Public Sub QAPAndFAPPlutonicNameTheSamplesOnANewSheet()
        ' Q 30 A 35 P 35: P/(A+P) = 50 → monzogranite; Q 25 A 15 P 60: 80 → granodiorite.
        ' The Mafics dialog asks for Q 2 A 20 P 78: with the plagioclase An 60 it is a monzogabbro (An
        ' above 50), and Q 2 A 3 P 95 with 5% mafic minerals an anorthosite.
        Dim g As FlexCell.Grid = Nothing
        Answering("OK", Sub() g = Classify(MainWindow.QAPPlutonicToolStripMenuItem, "Q" & vbTab & "A" & vbTab & "P" & vbTab & "F",
                                            Row(30, 35, 35), Row(25, 15, 60), Row(2, 20, 78)),
                  Sub(d) CType(d, Mafics).TextBox2.Text = "60")
        Assert.Equal("Monzogranite", g.Cell(2, 2).Text)
        Assert.Equal("Granodiorite", g.Cell(3, 2).Text)
        Assert.Equal("Monzogabbro", g.Cell(4, 2).Text)
        Assert.Equal({"Q", "A", "P"}, {g.Cell(1, 5).Text, g.Cell(1, 6).Text, g.Cell(1, 7).Text})
        Assert.Equal({"30", "35", "35"}, {g.Cell(2, 5).Text, g.Cell(2, 6).Text, g.Cell(2, 7).Text})
        Assert.Equal("QAP Plutonic", MainWindow.ToolStripStatusLabel1.Text)
        Answering("OK", Sub() g = Classify(MainWindow.QAPPlutonicToolStripMenuItem, "Q" & vbTab & "A" & vbTab & "P", Row(2, 3, 95)),
                  Sub(d) CType(d, Mafics).TextBox1.Text = "5")
        Assert.Equal("Anorthosite", g.Cell(2, 2).Text)
        ' F 30 A 65 P 5 on the FAP headings: F 10-60, P/(A+P) 7 → foid syenite.
        g = Classify(MainWindow.FAPPLutonicToolStripMenuItem, "F" & vbTab & "A" & vbTab & "P", Row(30, 65, 5))
        Assert.Equal("Foid Syenite", g.Cell(2, 2).Text)
        Assert.Equal("F", g.Cell(1, 5).Text)
        Assert.Equal("FAP Plutonic", MainWindow.ToolStripStatusLabel1.Text)
    End Sub

    <Fact>
    Public Sub QAPAndFAPVolcanicNameTheSamplesOnANewSheet()
        ' Q 30 A 68 P 2: P/(A+P) below 10 → alkali feldspar rhyolite. Q 2 A 10 P 88 with 50% mafic
        ' minerals, given in the Mafics dialog → basalt.
        Dim g As FlexCell.Grid = Nothing
        Answering("OK", Sub() g = Classify(MainWindow.QAPVolcanicToolStripMenuItem, "Q" & vbTab & "A" & vbTab & "P" & vbTab & "F",
                                            Row(30, 35, 35), Row(25, 15, 60), Row(30, 68, 2), Row(2, 10, 88)),
                  Sub(d) CType(d, Mafics).TextBox1.Text = "50")
        Assert.Equal("Rhyolite", g.Cell(2, 2).Text)
        Assert.Equal("Dacite", g.Cell(3, 2).Text)
        Assert.Equal("Alkali Feldspar Rhyolite", g.Cell(4, 2).Text)
        Assert.Equal("Basalt", g.Cell(5, 2).Text)
        Assert.Equal("QAP Volcanic", MainWindow.ToolStripStatusLabel1.Text)
        g = Classify(MainWindow.FAPVolcanicToolStripMenuItem, "F" & vbTab & "A" & vbTab & "P", Row(30, 65, 5))
        Assert.Equal("Phonolite", g.Cell(2, 2).Text)
        Assert.Equal({"F", "A", "P"}, {g.Cell(1, 5).Text, g.Cell(1, 6).Text, g.Cell(1, 7).Text})
        Assert.Equal("FAP Volcanic", MainWindow.ToolStripStatusLabel1.Text)
    End Sub

    <Fact>
    Public Sub MaficSchemesNameGabbroicRocks()
        Dim g = Classify(MainWindow.PlagPxOlToolStripMenuItem1, "Plag" & vbTab & "Px" & vbTab & "Ol", Row(70, 20, 10))
        Assert.Equal("Olivine Gabbro", g.Cell(2, 2).Text)
        Assert.Equal({"Plag", "Px", "Ol"}, {g.Cell(1, 5).Text, g.Cell(1, 6).Text, g.Cell(1, 7).Text})
        g = Classify(MainWindow.PlagOPxCPxToolStripMenuItem1, "Plag" & vbTab & "OPx" & vbTab & "CPx", Row(60, 30, 10), Row(95, 3, 2))
        Assert.Equal("Clinopyroxene Norite", g.Cell(2, 2).Text)
        Assert.Equal("Anorthosite", g.Cell(3, 2).Text)           ' plagioclase above 90
        ZaldeTo.My.MyProject.Forms.FileProcOpt.PlagOpxCpxGabbroic()
        Assert.Equal("Anorthosite", ActiveGrid().Cell(3, 2).Text)
        g = Classify(MainWindow.PlagPxHblToolStripMenuItem1, "Plag" & vbTab & "Px" & vbTab & "Hbl", Row(70, 20, 10))
        Assert.Equal("Pyroxene Hornblende Gabbro", g.Cell(2, 2).Text)
        Assert.Equal("PlagPxHbl-Gabbroic", MainWindow.ToolStripStatusLabel1.Text)
    End Sub

    <Fact>
    Public Sub UltramaficSchemesNameUltramaficRocks()
        ' Ol 95 Opx 3 Cpx 2 → dunite; numbers given as parts (19:0.6:0.4) are normalised first.
        Dim g = Classify(MainWindow.OlOpxCpxToolStripMenuItem1, "Ol" & vbTab & "OPx" & vbTab & "CPx", Row(19, 0.6, 0.4))
        Assert.Equal("Dunite", g.Cell(2, 2).Text)
        Assert.Equal({"95", "3", "2"}, {g.Cell(2, 5).Text, g.Cell(2, 6).Text, g.Cell(2, 7).Text})
        g = Classify(MainWindow.OlPxHblToolStripMenuItem1, "Ol" & vbTab & "Px" & vbTab & "Hbl", Row(20, 70, 10))
        Assert.Equal("Olivine Hornblende Pyroxenite", g.Cell(2, 2).Text)
        Assert.Equal("OlPxHbl-UMafic", MainWindow.ToolStripStatusLabel1.Text)
        ' The batch dialog's OlPxHbl scheme (FileProcOpt): olivine-poor, pyroxene over hornblende is a
        ' hornblende pyroxenite, hornblende over pyroxene a pyroxene hornblendite.
        SheetWith(IdHeads & "Ol" & vbTab & "Px" & vbTab & "Hbl", "S1" & vbTab & "-" & vbTab & "1" & vbTab & "1" & vbTab & Row(2, 68, 30),
                  "S2" & vbTab & "-" & vbTab & "1" & vbTab & "1" & vbTab & Row(2, 30, 68))
        ZaldeTo.My.MyProject.Forms.FileProcOpt.OlPxHblUMafic()
        Assert.Equal({"Hornblende Pyroxenite", "Pyroxene Hornblendite"}, {ActiveGrid().Cell(2, 2).Text, ActiveGrid().Cell(3, 2).Text})
    End Sub

    <Fact>
    Public Sub SandstoneSchemesNameSandstonesAndWackes()
        Dim g = Classify(MainWindow.QtzClayFeldsToolStripMenuItem, "Qtz" & vbTab & "Clay" & vbTab & "Felds", Row(97, 2, 1))
        Assert.Equal("Quartz Arenite", g.Cell(2, 2).Text)
        Assert.Equal({"Qtz", "Clay", "Felds"}, {g.Cell(1, 5).Text, g.Cell(1, 6).Text, g.Cell(1, 7).Text})
        ' Wackes split on the feldspar : rock-fragment ratio: F > RF feldspathic, RF > F lithic.
        g = Classify(MainWindow.WackesToolStripMenuItem1, "Qtz" & vbTab & "Felds" & vbTab & "RF", Row(50, 40, 10), Row(50, 10, 40))
        Assert.Equal("Feldspathic Wacke", g.Cell(2, 2).Text)
        Assert.Equal("Lithic Wacke", g.Cell(3, 2).Text)
        ' The RF column keeps the sample's own share, not the ratio that named it (80).
        Assert.Equal(40, Val(g.Cell(3, 7).Text))
        Assert.Equal("Wackes", MainWindow.ToolStripStatusLabel1.Text)
        ' The batch dialog's wacke scheme (FileProcOpt) on the sheet puts its names on a sheet too.
        SheetWith(IdHeads & "Qtz" & vbTab & "Felds" & vbTab & "RF", "S1" & vbTab & "-" & vbTab & "1" & vbTab & "1" & vbTab & Row(50, 10, 40))
        ZaldeTo.My.MyProject.Forms.FileProcOpt.Wackes()
        Assert.Equal("Lithic Wacke", ActiveGrid().Cell(2, 2).Text)
        ' From a file (Calcfromfile1), the sandstone names go to <folder>\class\<name>-class.csv.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "sandfile-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        folders.Add(folder)
        File.WriteAllLines(Path.Combine(folder, "s.CSV"), {"Sample,Rockname,Symbol,Color,Qtz,Clay,Felds", "S1,-,1,1,97,2,1"})
        Dim cwd As String = Environment.CurrentDirectory
        Try
            Calcfromfile1 = True : CalcModalClass = True : Delimiter1 = ","
            Filename1 = Path.Combine(folder, "s.CSV") : CalcFilename1 = Filename1
            ReDim Preserve ColTitle(100)
            Answering("OK", Sub() MainWindow.Sandstones())
            Assert.Equal({"Quartz Arenite"}, NamesIn(Path.Combine(folder, "class", "s-class.csv")))
        Finally
            Environment.CurrentDirectory = cwd
            Calcfromfile1 = False : CalcModalClass = False
        End Try
    End Sub

    ' The batch over a temporary folder holding the given files (name, lines). Select Files (FileCalcg)
    ' and the scheme (ModalFileProc) are shown modeless and confirmed with OK; FileProcOpt's
    ' Button4 would open ModalFileProc with ShowDialog, so its per-file loop is done here with
    ' FileProcOpt's own classification routine. NumFilesDir = 0 keeps Writetofile's closing
    ' "n Processed Files" message from showing. Returns the folder's "class" subfolder.
    Private Function Batch(type As String, delimiter As String, ParamArray files As String()()) As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "modalbatch-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        folders.Add(folder)
        For Each f In files
            File.WriteAllLines(Path.Combine(folder, f(0)), f.Skip(1).Select(Function(l) l.Replace(vbTab, delimiter)))
        Next
        Dim cwd As String = Environment.CurrentDirectory
        Try
            Dim pick As FileCalcg = ZaldeTo.My.MyProject.Forms.FileCalcg
            pick.Show()
            pick.RadioButton2.Checked = True
            pick.TextBox1.Text = folder
            pick.RadioButton3.Checked = (type = "CSV")
            pick.RadioButton4.Checked = (type = "ROK")
            pick.OK_Button.PerformClick()
            Assert.True(Usebatchfiles)
            Assert.Equal(folder, CalcFolder1)
            Assert.Equal(type, FileType1)

            Dim scheme As ModalFileProc = ZaldeTo.My.MyProject.Forms.ModalFileProc
            scheme.Show()
            scheme.ComboBox1.SelectedItem = "QAPF-Plutonic, IUGS"
            scheme.Button2.PerformClick()
            Assert.Equal("QAPF-Plutonic, IUGS", ModalCalcType)
            Assert.True(Calcfromfile1)

            ' As Button4 sets them after the scheme is chosen.
            NormCalc1 = False : CalcModalClass = True : NumProcFiles = 0 : NumFilesDir = 0
            ReDim Preserve ColTitle(100)
            For Each found As String In Directory.GetFiles(CalcFolder1, "*." & FileType1, SearchOption.TopDirectoryOnly)
                Filename1 = found
                CalcFilename1 = Filename1
                If FileType1 = "ROK" Then Delimiter1 = vbTab
                IgnoreMafics = False
                ZaldeTo.My.MyProject.Forms.FileProcOpt.QAPFPlutonic()
            Next
            Assert.Equal(files.Length, CInt(NumProcFiles))
        Finally
            Environment.CurrentDirectory = cwd
            Calcfromfile1 = False : Usebatchfiles = False : CalcModalClass = False
        End Try
        Return Path.Combine(folder, "class")
    End Function

    ' Column 2 (Rockname) of each data line of a written -class.csv.
    Private Function NamesIn(file As String) As String()
        Return IO.File.ReadAllLines(file).Skip(1).Select(Function(l) l.Split(","c)(1)).ToArray()
    End Function

    <Fact>
    Public Sub BatchClassifiesEveryCsvFileOfAFolder()
        ' A3 is in a mafic-dependent field: the Mafics dialog is given the plagioclase An 60.
        Dim classDir As String = Nothing
        Answering("OK", Sub() classDir = Batch("CSV", ",",
            {"a.CSV", H, "A1" & vbTab & vbTab & "1" & vbTab & "1" & vbTab & Row(30, 35, 35), "A2" & vbTab & vbTab & "1" & vbTab & "1" & vbTab & Row(25, 15, 60), "A3" & vbTab & vbTab & "1" & vbTab & "1" & vbTab & Row(2, 20, 78)},
            {"b.CSV", H, "B1" & vbTab & vbTab & "1" & vbTab & "1" & vbTab & Row(0, 65, 5, 30), "B2" & vbTab & vbTab & "1" & vbTab & "1" & vbTab & Row(30, 5, 65)}),
            Sub(d) CType(d, Mafics).TextBox2.Text = "60")
        Dim a As String = Path.Combine(classDir, "a-class.csv")
        Dim b As String = Path.Combine(classDir, "b-class.csv")
        Assert.Equal({"a-class.csv", "b-class.csv"}, Directory.GetFiles(classDir).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f).ToArray())
        Assert.StartsWith("Sample#,Rockname,Symbol,Color,Q,A,P,F", File.ReadAllLines(a)(0))
        Assert.Equal({"Monzogranite", "Granodiorite", "Monzogabbro"}, NamesIn(a))
        ' B1: Q 0 with F 30 and P/(A+P) = 7 is a foid syenite; B2: P/(A+P) = 93 → tonalite.
        Assert.Equal({"Foid Syenite", "Tonalite"}, NamesIn(b))
    End Sub

    <Fact>
    Public Sub BatchWithoutAFolderStopsBeforeTheSchemeAndDoneClearsTheFlags()
        Dim dialog As FileProcOpt = ZaldeTo.My.MyProject.Forms.FileProcOpt
        dialog.Show()
        Usebatchfiles = True
        dialog.TextBox2.Text = ""
        dialog.Button4.PerformClick()
        Assert.False(CalcModalClass)
        Assert.True(Calcfromfile1)
        dialog.Button1.PerformClick()
        Assert.False(Calcfromfile1)
        Assert.False(dialog.Visible)
        Usebatchfiles = False
    End Sub

    <Fact>
    Public Sub BatchReadsEveryRokFileWithTabsNotJustTheFirst()
        Dim classDir As String = Batch("ROK", vbTab,
            {"c.ROK", H, "C1" & vbTab & vbTab & "1" & vbTab & "1" & vbTab & Row(35, 50, 15)},
            {"d.ROK", H, "D1" & vbTab & vbTab & "1" & vbTab & "1" & vbTab & Row(30, 35, 35)})
        ' Q 35, P/(A+P) = 23 → syenogranite; Q 30, P/(A+P) = 50 → monzogranite.
        Assert.Equal({"Syenogranite"}, NamesIn(Path.Combine(classDir, "c-class.csv")))
        Assert.Equal({"Monzogranite"}, NamesIn(Path.Combine(classDir, "d-class.csv")))
    End Sub
End Class
