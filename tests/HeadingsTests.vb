Imports ZaldeTo

' Heading layouts, report templates, demo data and Convert, driven through the main window's own
' menu handlers on a sheet made by File > New.
Public Class HeadingsTests

    ' A menu item of the main window by its field name.
    Private Shared Function Item(name As String) As ToolStripMenuItem
        ' The item is looked up as an instance property, public or not, so a test row can name any
        ' menu item as text. A wrong name leaves p as Nothing, and the next line fails.
        Dim p = GetType(MDIForm1).GetProperty(name, System.Reflection.BindingFlags.Instance Or
                                              System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
        Return CType(p.GetValue(MainWindow), ToolStripMenuItem)
    End Function

    ' Row 1 of the grid from column 1 up to (not including) the first blank heading.
    Private Shared Function Headings(grid As FlexCell.Grid) As String
        Dim names As New List(Of String)
        Dim c As Integer = 1
        ' The loop stops at column 100, the last column of a 101-column grid, or at the first
        ' blank heading. A gap therefore hides every heading after it.
        While c <= 100 AndAlso grid.Cell(1, c).Text <> ""
            names.Add(grid.Cell(1, c).Text)
            c += 1
        End While
        ' The headings are joined with | so a whole layout compares as one string.
        Return String.Join("|", names)
    End Function

    Private Shared ReadOnly Property Status As String
        Get
            ' The status label is where the sheet type is shown.
            Return MainWindow.ToolStripStatusLabel1.Text
        End Get
    End Property

    <Theory>
    <InlineData("CharnockitesToolStripMenuItem", "Charnockites", "Q|A|P")>
    <InlineData("PlutonicToolStripMenuItem", "Melilite-Plutonic", "Mel|Ol|CPx")>
    <InlineData("VolcanicToolStripMenuItem", "Melilite-Volcanic", "Mel|Ol|CPx")>
    <InlineData("QAPPlutonicToolStripMenuItem1", "QAPF-Plutonic", "Q|A|P|F")>
    <InlineData("FAPPlutonicToolStripMenuItem1", "QAP-Plutonic", "Q|A|P")>
    <InlineData("FAPPlutonicToolStripMenuItem2", "FAP-Plutonic", "F|A|P")>
    <InlineData("PlagPxOlToolStripMenuItem", "PlagPxOl-Gabbroic", "Plag|Px|Ol")>
    <InlineData("PlagPxHblToolStripMenuItem", "PlagPxHbl-Gabbroic", "Plag|Px|Hbl")>
    <InlineData("PlagOpxCpxToolStripMenuItem", "PlagOPxCPx-Gabbroic", "Plag|OPx|CPx")>
    <InlineData("OlOpxCpxToolStripMenuItem", "OlOPxCPx-UMafic", "Ol|OPx|CPx")>
    <InlineData("OlPxHblToolStripMenuItem", "OlPxHbl-UMafic", "Ol|Px|Hbl")>
    <InlineData("QAPFToolStripMenuItem", "QAPF-Volcanic", "Q|A|P|F")>
    <InlineData("QAPToolStripMenuItem", "QAP-Volcanic", "Q|A|P")>
    <InlineData("FAPToolStripMenuItem", "FAP-Volcanic", "F|A|P")>
    <InlineData("SandstonesQtzClayFeldsToolStripMenuItem", "QtzClayFelds-Sandstones", "Quartz|Clay|Feldspar")>
    <InlineData("SandstonesToolStripMenuItem1", "QtzFeldsLithic-Sandstones2", "Quartz|Feldspar|Lithic Fragments")>
    <InlineData("ArenitesQtzFEldsRFToolStripMenuItem", "QtzFeldsRF-Arenites", "Quartz|Feldspar|RF")>
    <InlineData("WackesToolStripMenuItem", "Wackes", "Quartz|Feldspar|RF")>
    Public Sub ModalAddHeadingsWriteTheDiagramLayoutAndSheetType(menu As String, sheetType As String, components As String)
        ' A new sheet, so no headings from an earlier layout remain.
        Dim grid = NewSheet().Grid1
        Item(menu).PerformClick()
        ' Every layout starts with the same four identity columns and then lists the diagram's
        ' components from column 5.
        Assert.Equal("Sample #|Rockname|Symbol|Color|" & components, Headings(grid))
        Assert.Equal(sheetType, Status)
    End Sub

    <Theory>
    <InlineData("IgneousToolStripMenuItem", "Modal-Igneous", 67, "Quartz", "Total")>
    <InlineData("PyroclasticsToolStripMenuItem", "Modal-Pyroclastics", 13, "Bomb/Block", "Total")>
    <InlineData("MixedPyroEpiclasticsToolStripMenuItem", "Modal-MixedPyroEpi", 18, "Bomb/Block", "Total")>
    <InlineData("MetamorphicToolStripMenuItem", "Modal-Metamorphic", 62, "Quartz", "Total")>
    <InlineData("SedimentaryToolStripMenuItem", "Modal-Sandstones", 47, "Quartz", "Total")>
    <InlineData("LimestonesToolStripMenuItem", "Modal-Limestones", 39, "Quartz", "Total")>
    Public Sub ModalHeadingsWriteTheMineralCountLayout(menu As String, sheetType As String, lastCol As Integer, first As String, last As String)
        Dim grid = NewSheet().Grid1
        Item(menu).PerformClick()
        Assert.Equal(sheetType, Status)
        Assert.Equal("Sample #", grid.Cell(1, 1).Text)
        Assert.Equal(first, grid.Cell(1, 5).Text)
        Assert.Equal(last, grid.Cell(1, lastCol).Text)
        ' A count equal to lastCol means columns 1 to lastCol are all filled and the next column
        ' is blank.
        Assert.Equal(lastCol, Headings(grid).Split("|"c).Length)
    End Sub

    <Fact>
    Public Sub PyroclasticsHeadingsReplaceALongerLayout()
        Dim grid = NewSheet().Grid1
        ' Igneous writes 67 columns first, so Pyroclastics has to clear the tail of that longer
        ' layout.
        MainWindow.IgneousToolStripMenuItem.PerformClick()
        MainWindow.PyroclasticsToolStripMenuItem.PerformClick()
        Assert.Equal("Sample #|Rockname|Symbol|Color|Bomb/Block|Lapillus|Coarse Ash|Fine Ash|Total Ash|Access.1|Access.2|Access.3|Total",
                     Headings(grid))
        ' Column 67 held Igneous's Total and must now be blank.
        Assert.Equal("", grid.Cell(1, 67).Text)
    End Sub

    <Theory>
    <InlineData("InsertWholeRockHeadingsToolStripMenuItem", "Whole Rock", 93, "SiO2", "Trace5")>
    <InlineData("InsertMultiElementHeadingsToolStripMenuItem", "Multi Element", 25, "Au", "LOI")>
    <InlineData("InsertXYHeadingsToolStripMenuItem", "XY Plot", 6, "X", "Y")>
    <InlineData("ToolStripMenuItem20", "BarChart", 7, "Bar1", "Bar3")>
    <InlineData("InsertDiamindHeadingsToolStripMenuItem", "Diamond", 8, "Top", "Bottom")>
    <InlineData("ToolStripMenuItem28", "Pie Chart", 5, "Percentage", "Percentage")>
    <InlineData("InsertTernaryHeadingsToolStripMenuItem", "Ternary Plot", 7, "Top", "Right")>
    Public Sub GeochemAndPlotHeadingsWriteTheirLayout(menu As String, sheetType As String, lastCol As Integer, first As String, last As String)
        Dim grid = NewSheet().Grid1
        Item(menu).PerformClick()
        Assert.Equal(sheetType, Status)
        ' For the pie chart lastCol is 5, so first and last name the same cell.
        Assert.Equal(first, grid.Cell(1, 5).Text)
        Assert.Equal(last, grid.Cell(1, lastCol).Text)
        Assert.Equal(lastCol, Headings(grid).Split("|"c).Length)
    End Sub

    <Fact>
    Public Sub WholeRockHeadingsSitAtTheColumnsTheCalculationsRead()
        Dim grid = NewSheet().Grid1
        MainWindow.InsertWholeRockHeadingsToolStripMenuItem.PerformClick()
        Dim expected = {"SiO2", "TiO2", "Al2O3", "Fe2O3", "FeO", "MnO", "MgO", "CaO", "Na2O", "K2O", "P2O5", "H2O+", "H2O-", "CO2"}
        For i As Integer = 0 To expected.Length - 1
            ' The major oxides sit in columns 5 to 18, one per column, in this order.
            Assert.Equal(expected(i), grid.Cell(1, 5 + i).Text)
        Next
        ' Columns 19 to 30 are not checked here. Total, the alkali sum, Rb and the rare-earth ends
        ' sit at fixed columns further on.
        Assert.Equal("Total", grid.Cell(1, 31).Text)
        Assert.Equal("K2O+Na2O", grid.Cell(1, 32).Text)
        Assert.Equal("Rb", grid.Cell(1, 38).Text)
        Assert.Equal("La", grid.Cell(1, 71).Text)
        Assert.Equal("Yb", grid.Cell(1, 87).Text)
    End Sub

    <Theory>
    <InlineData("1171Ig.wrr", "NewToolStripMenuItem1", "FormatToolStripMenuItem1", "Report-Igneous", 44, "Igneous Rock Report")>
    <InlineData("1175pyro.wrr", "NewToolStripMenuItem3", "FormatToolStripMenuItem3", "Report-Pyro/Epi", 26, "Pyroclastic/Epiclastic Rock Report")>
    <InlineData("1172met.wrr", "NewToolStripMenuItem6", "FormatToolStripMenuItem6", "Report-Metamorphic", 44, "Metamorphic Rock Report")>
    <InlineData("1173sed.wrr", "NewToolStripMenuItem2", "FormatToolStripMenuItem2", "Report-Sedimentary", 44, "Sedimentary Rock Report")>
    <InlineData("1174lime.wrr", "NewToolStripMenuItem5", "FormatToolStripMenuItem5", "Report-Limestones", 41, "Limestone Report")>
    <InlineData("1176ore.wrr", "NewToolStripMenuItem4", "FormatToolStripMenuItem4", "Report-Ore", 44, "Ore Mineral Report")>
    Public Sub ReportNewLoadsTheTemplateWithLabelsInEveryBoldCell(template As String, newItem As String, formatItem As String, sheetType As String, rows As Integer, title As String)
        BesideTheProgram("templates", template)
        ' Counted before the click, to show that New opens exactly one more sheet.
        Dim before = MainWindow.MdiChildren.Length
        Item(newItem).PerformClick()
        Assert.Equal(before + 1, MainWindow.MdiChildren.Length)
        Dim grid = ActiveGrid()
        Assert.Equal(sheetType, Status)
        ' The row count comes from the template, so it differs between reports.
        Assert.Equal(rows, grid.Rows)
        Assert.Equal(101, grid.Cols)
        Assert.Equal(title, grid.Cell(1, 1).Text)
        Assert.Equal(8.0F, grid.DefaultFont.SizeInPoints)
        Dim bold = 0
        ' Every row below the fixed one is scanned in columns 1 to 10. Each bold cell must hold a
        ' label, and there must be at least 12 of them.
        For r As Integer = 1 To grid.Rows - 1
            For c As Integer = 1 To 10
                If grid.Cell(r, c).FontBold Then
                    bold += 1
                    Assert.True(grid.Cell(r, c).Text <> "", $"bold cell ({r},{c}) holds no label")
                End If
            Next
        Next
        Assert.True(bold >= 12)

        ' Format restyles a report saved as plain text, without reloading or resizing it.
        Dim plain = SheetWith(title, "Sample #")
        Item(formatItem).PerformClick()
        Assert.Equal(sheetType, Status)
        Assert.True(plain.Cell(1, 1).FontBold)
        Assert.True(plain.Cell(2, 1).FontBold)
        ' 101 rows is the size SheetWith gave, not the template's count, so Format did not reload
        ' the template.
        Assert.Equal(101, plain.Rows)
        Assert.Equal(title, plain.Cell(1, 1).Text)
    End Sub

    ' The program reads <its folder>\folder\name and answers a missing file with a message box, so
    ' the shipped file must be there before the click.
    Private Shared Sub BesideTheProgram(folder As String, name As String)
        ' DirectoryPath is the folder of the running program, and the file is looked for in the
        ' named folder inside it.
        Dim file = Path.Combine(ZaldeTo.My.MyProject.Application.Info.DirectoryPath, folder, name)
        ' The path is the failure message, so a missing file shows where it was looked for.
        Assert.True(IO.File.Exists(file), file)
    End Sub

    <Fact>
    Public Sub DemoDataGeochemOpensTraceInTheWholeRockLayout()
        BesideTheProgram("data", "trace.rok")
        MainWindow.ToolStripMenuItem2.PerformClick()
        Dim grid = ActiveGrid()
        Assert.EndsWith("trace.rok", MainWindow.ActiveMdiChild.Text)
        ' ReadGrid fills NumCols, Num and ColTitle from the active sheet for the checks below.
        ReadGrid()
        Assert.Equal(93, NumCols)
        ' Six samples, in rows 2 to 7.
        Assert.Equal(6, Num)
        Assert.Equal("SiO2", ColTitle(5))
        Assert.Equal("Total", ColTitle(31))
        Assert.Equal("Rb", ColTitle(38))
        Assert.Equal("Yb", ColTitle(87))
        ' Basalt to rhyolite: silica rises down the sheet, and each oxide total is about 100.
        Assert.Equal("Basalt", grid.Cell(2, 2).Text)
        Assert.Equal("Rhyolite", grid.Cell(6, 2).Text)
        ' Columns 5 to 30 hold the oxides before the Total in column 31, and Val reads a blank
        ' cell as 0.
        For r As Integer = 2 To 7
            Dim sum As Double = 0
            For c As Integer = 5 To 30
                sum += Val(grid.Cell(r, c).Text)
            Next
            Assert.InRange(sum, 99.0, 101.0)
            ' The file's Total must match the rounded sum to within 1 decimal.
            Assert.Equal(Math.Round(sum, 2), Val(grid.Cell(r, 31).Text), 1)
        Next
        ' The classic CIPW norm finds the oxides: the basalt has no quartz and albite =
        ' Na2O x 524.45 / 61.98 = 2.9 x 8.4615 = 24.54, the alkali basalt is nepheline-normative
        ' and the rhyolite quartz-rich.
        CIPWFull(3)
        PlaceNorm()
        Dim norm = ActiveGrid()
        ' Finds a column by its heading in columns 1 to 100. First throws if the heading is
        ' missing.
        Dim col = Function(title As String) Enumerable.Range(1, 100).First(Function(c) norm.Cell(1, c).Text = title)
        Assert.Equal(0.0, Val(norm.Cell(2, col("quartz")).Text))
        ' The comparison rounds to 1 decimal, so the sheet's albite must round to 24.5.
        Assert.Equal(24.54, Val(norm.Cell(2, col("albite")).Text), 1)
        Assert.True(Val(norm.Cell(3, col("nepheline")).Text) > 0)
        Assert.True(Val(norm.Cell(6, col("quartz")).Text) > 25)
    End Sub

    <Fact>
    Public Sub DemoDataModalOpensComrieInTheQapfLayoutAndClassifies()
        BesideTheProgram("data", "comrie.rok")
        MainWindow.ToolStripMenuItem26.PerformClick()
        Dim grid = ActiveGrid()
        Assert.Equal("Sample #|Rockname|Symbol|Color|Q|A|P|F", Headings(grid))
        Assert.Equal("Granodiorite", grid.Cell(2, 2).Text)
        ' Q + A + P (+ F) of each sample is 100.
        For r As Integer = 2 To 8
            ' Val of a blank F cell is 0, so samples with only Q, A and P still sum to 100.
            Assert.Equal(100.0, Val(grid.Cell(r, 5).Text) + Val(grid.Cell(r, 6).Text) + Val(grid.Cell(r, 7).Text) + Val(grid.Cell(r, 8).Text))
        Next
        ' Modal > Calc Modal Classification > QAP Plutonic names each sample as the file does; for
        ' CM-4 the Mafics dialog is given 20% mafic minerals and the plagioclase An 40.
        Answering("OK", Sub() MainWindow.QAPPlutonicToolStripMenuItem.PerformClick(),
                  Sub(d)
                      CType(d, Mafics).TextBox1.Text = "20"
                      CType(d, Mafics).TextBox2.Text = "40"
                  End Sub)
        Dim named = ActiveGrid()
        ' Naming writes a different sheet from the one it read.
        Assert.NotSame(grid, named)
        For r As Integer = 2 To 8
            ' Each name on the new sheet must equal the name stored in the file, for rows 2 to 8.
            Assert.Equal(grid.Cell(r, 2).Text, named.Cell(r, 2).Text)
        Next
    End Sub

    <Fact>
    Public Sub ConvertMovesColumnsByHeadingAndKeepsK2OPlusNa2O()
        ' MgO comes before SiO2 and the alkali sum before Rb, an order unlike the whole-rock
        ' layout.
        SheetWith("Sample" & vbTab & "MgO" & vbTab & "SiO2" & vbTab & "K2O+Na2O" & vbTab & "Rb",
                  "S1" & vbTab & "7.0" & vbTab & "49.2" & vbTab & "3.4" & vbTab & "8")
        Dim before = MainWindow.MdiChildren.Length
        ' ConvertChem1 is expected to open exactly one new sheet.
        ConvertChem1()
        Assert.Equal(before + 1, MainWindow.MdiChildren.Length)
        Dim grid = ActiveGrid()
        Assert.Equal("S1", grid.Cell(2, 1).Text)
        ' SiO2 goes to column 5, MgO to 11, K2O+Na2O to 32 and Rb to 38, the whole-rock positions
        ' checked above. The sample name stays in column 1.
        Assert.Equal("SiO2", grid.Cell(1, 5).Text)
        Assert.Equal("49.2", grid.Cell(2, 5).Text)
        Assert.Equal("MgO", grid.Cell(1, 11).Text)
        Assert.Equal("7.0", grid.Cell(2, 11).Text)
        Assert.Equal("K2O+Na2O", grid.Cell(1, 32).Text)
        Assert.Equal("3.4", grid.Cell(2, 32).Text)
        Assert.Equal("Rb", grid.Cell(1, 38).Text)
        Assert.Equal("8", grid.Cell(2, 38).Text)
    End Sub
End Class
