Imports ZaldeTo

' The data-sheet jobs of the main window (files, editing, layout, windows), driven through the
' menu handlers, the dialogs' own buttons, or the Module1 routine a file dialog hands its choice to.
Public Class DataSheetTests

    ' The program's default form instances.
    Private Shared ReadOnly Property Forms As ZaldeTo.My.MyProject.MyForms
        Get
            ' My.Forms creates each form on first use and keeps it until it is disposed, so text
            ' or choices set in a dialog by one test can still be there when another test shows
            ' it.
            Return ZaldeTo.My.MyProject.Forms
        End Get
    End Property

    ' A temporary file holding the given lines.
    Private Shared Function TempFile(ext As String, ParamArray lines() As String) As String
        ' A new GUID in each name keeps files apart, even between the iterations of one loop, and
        ' the extension goes last so the caller chooses it.
        Dim path As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "sheet-" & Guid.NewGuid().ToString("N") & ext)
        ' WriteAllLines ends every line with a line break, the last one included.
        System.IO.File.WriteAllLines(path, lines)
        Return path
    End Function

    ' Nothing left to save, so closing sheets asks nothing.
    Private Shared Sub MarkAllSaved()
        ' FState starts at index 0. Clearing Edit1 on every entry lets a later Exit or Close All
        ' close the sheets without a save prompt.
        For i As Integer = 0 To UBound(FState)
            FState(i).Edit1 = False
        Next
    End Sub

    <Fact>
    Public Sub OpenReadsTextFilesWithTheDelimiterOfTheirFilter()
        ' What File > Open hands to Open1: .rok (2) and .txt (4) with a tab, .csv (3) with a comma.
        Dim cases = {New With {.Filter = 2, .Delim = vbTab, .Ext = ".rok"},
                     New With {.Filter = 3, .Delim = ",", .Ext = ".csv"},
                     New With {.Filter = 4, .Delim = vbTab, .Ext = ".txt"}}
        For Each c In cases
            ' Each case joins a header row and one data row with its own delimiter. Reading with
            ' the wrong delimiter would leave a whole row in column 1, and the cell checks would
            ' fail.
            Dim path As String = TempFile(c.Ext, "Sample #" & c.Delim & "Rockname" & c.Delim & "SiO2", "B1" & c.Delim & "basalt" & c.Delim & "49.2")
            ' The last argument is the File > Open filter index, passed the way the dialog would
            ' pass its choice.
            Open1(path, c.Delim, 0, c.Filter)
            Dim grid As FlexCell.Grid = ActiveGrid()
            Assert.Equal("Rockname", grid.Cell(1, 2).Text)
            Assert.Equal("49.2", grid.Cell(2, 3).Text)
            ' The sheet's caption is expected to end in a dash followed by the full path of the
            ' file that was read.
            Assert.EndsWith("-" & path, MainWindow.ActiveMdiChild.Text)
        Next
    End Sub

    <Fact>
    Public Sub SaveAsWritesEachFormatOfTheDialogAndOpenReadsItBack()
        ' Save As index → file, then File > Open's index for the same format.
        Dim formats = {New With {.Ext = ".flx", .Save = 1, .Open = 1, .Delim = ""},
                       New With {.Ext = ".rok", .Save = 2, .Open = 2, .Delim = vbTab},
                       New With {.Ext = ".txt", .Save = 3, .Open = 4, .Delim = vbTab},
                       New With {.Ext = ".csv", .Save = 4, .Open = 3, .Delim = ","},
                       New With {.Ext = ".xls", .Save = 5, .Open = 5, .Delim = ""},
                       New With {.Ext = ".xml", .Save = 6, .Open = 6, .Delim = ""}}
        ' The Save and Open indexes differ only for .txt and .csv: Save As has text at 3 and CSV
        ' at 4, while Open has CSV at 3 and text at 4. The formats with an empty delimiter are
        ' read without one.
        For Each f In formats
            ' A fresh sheet each time, so every format is written from the same cells and not from
            ' the previous read-back.
            SheetWith("Sample #" & vbTab & "Rockname" & vbTab & "SiO2", "B1" & vbTab & "basalt" & vbTab & "49.2")
            Dim path As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "sheet-" & Guid.NewGuid().ToString("N") & f.Ext)
            SaveAs1(path, f.Save)
            ' Everything from the caption's first dash on must be the separator plus the path. The
            ' dash inside "sheet-" comes later in the path, so it does not move the match.
            Assert.Equal("-" & path, MainWindow.ActiveMdiChild.Text.Substring(MainWindow.ActiveMdiChild.Text.IndexOf("-")))
            Open1(path, f.Delim, 0, f.Open)
            Dim grid As FlexCell.Grid = ActiveGrid()
            Assert.Equal("Rockname", grid.Cell(1, 2).Text)
            Assert.Equal("basalt", grid.Cell(2, 2).Text)
            Assert.Equal("49.2", grid.Cell(2, 3).Text)
        Next
        ' .pdf and .html are written only.
        For Each f In {New With {.Ext = ".pdf", .Save = 7, .Starts = "%PDF"}, New With {.Ext = ".html", .Save = 8, .Starts = "<!DOCTYPE html>"}}
            SheetWith("Sample #" & vbTab & "Rockname", "B1" & vbTab & "basalt")
            Dim path As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "sheet-" & Guid.NewGuid().ToString("N") & f.Ext)
            SaveAs1(path, f.Save)
            ' Every PDF file starts with %PDF. Reading the file as text is enough for this check,
            ' because those first bytes are plain ASCII.
            Assert.StartsWith(f.Starts, System.IO.File.ReadAllText(path))
            If f.Save = 8 Then Assert.Contains("basalt", System.IO.File.ReadAllText(path))
        Next
    End Sub

    <Fact>
    Public Sub ImportReadsTheChosenDelimiterAndSkipsLines()
        ' The first line is a note before the headings, and the rest use semicolons, a delimiter
        ' none of the File > Open cases above use.
        Dim path As String = TempFile(".txt", "exported by the lab", "Sample #;Rockname;SiO2", "B1;basalt;49.2")
        Forms.Import1.Show()
        Forms.Import1.TextBox1.Text = path
        Forms.Import1.ComboBox1.SelectedIndex = 2          ' Tab Delimited (*.txt,*.dat)
        Forms.Import1.RadioButton3.Checked = True          ' Semicolon
        Forms.Import1.NumericUpDown1.Value = 1
        ' PerformClick runs the OK handler, so the import takes the same path as a user's click.
        Forms.Import1.OK_Button.PerformClick()
        Dim grid As FlexCell.Grid = ActiveGrid()
        ' The skipped line keeps its row, empty; the rest follow in their own rows.
        Assert.Equal("", grid.Cell(1, 1).Text)
        ' The headings therefore land on row 2 and the sample on row 3, one row lower than in a
        ' file read by File > Open.
        Assert.Equal("Rockname", grid.Cell(2, 2).Text)
        Assert.Equal("49.2", grid.Cell(3, 3).Text)
        Assert.EndsWith("-" & path, MainWindow.ActiveMdiChild.Text)
    End Sub

    <Fact>
    Public Sub ChoosingCommaFilesInImportPicksTheCommaDelimiter()
        Forms.Import1.Show()
        ' Changing the file type is expected to move the delimiter choice with it. Index 1 checks
        ' RadioButton2 (comma), and index 0 checks RadioButton1 again.
        Forms.Import1.ComboBox1.SelectedIndex = 1
        Assert.True(Forms.Import1.RadioButton2.Checked)
        Forms.Import1.ComboBox1.SelectedIndex = 0
        Assert.True(Forms.Import1.RadioButton1.Checked)
        Forms.Import1.Cancel_Button.PerformClick()
    End Sub

    <Fact>
    Public Sub RecentFileItemsReopenTheRokFilesLastOpened()
        ' The two .rok files have different sample names and values, so the sheet reopened from
        ' the list can be told apart.
        Dim first As String = TempFile(".rok", "Sample #" & vbTab & "SiO2", "first" & vbTab & "49.2")
        Dim second As String = TempFile(".rok", "Sample #" & vbTab & "SiO2", "second" & vbTab & "72.1")
        ' Both files are opened through the .rok filter (2). The later one is expected at the top
        ' of the recent list (item 7), with the earlier one below it (item 8).
        Open1(first, vbTab, 0, 2)
        Open1(second, vbTab, 0, 2)
        Assert.Equal(second, MainWindow.ToolStripMenuItem7.Text)
        Assert.Equal(first, MainWindow.ToolStripMenuItem8.Text)
        MainWindow.ToolStripMenuItem8.PerformClick()
        Assert.Equal("first", ActiveGrid().Cell(2, 1).Text)
        Assert.Equal("49.2", ActiveGrid().Cell(2, 2).Text)
        ' Reopening does not reorder the list; saving as .rok puts the file first.
        Assert.Equal(second, MainWindow.ToolStripMenuItem7.Text)
        ' Save As index 2 writes .rok. Saving the first file over itself moves it back to item 7
        ' and pushes the second down to item 8.
        SaveAs1(first, 2)
        Assert.Equal(first, MainWindow.ToolStripMenuItem7.Text)
        Assert.Equal(second, MainWindow.ToolStripMenuItem8.Text)
    End Sub

    <Fact>
    Public Sub ExitKeepsThePreferencesForTheNextStart()
        Dim oldSolid As Boolean = SymbolSolid, oldPrec As Integer = Prec1
        ' KeepingSettings puts the stored settings back afterwards, even if an assertion fails
        ' inside.
        KeepingSettings(
            Sub()
                Dim rok As String = TempFile(".rok", "Sample #" & vbTab & "SiO2", "B1" & vbTab & "49.2")
                Open1(rok, vbTab, 0, 2)
                MainWindow.MoveRightToolStripMenuItem.PerformClick()
                SymbolSolid = Not oldSolid
                Prec1 = 5
                ' No sheet counts as edited, so Exit closes without asking to save.
                MarkAllSaved()
                MainWindow.ExitToolStripMenuItem.PerformClick()      ' File > Exit: FormClosing saves them
                ' The values in memory are reset first, so the checks below can only pass if the
                ' next start reads them back from the stored settings.
                MRight = False : SymbolSolid = oldSolid : Prec1 = 3
                Dim main As MDIForm1 = MainWindow                    ' the next start: Load reads them
                Assert.True(main.MoveRightToolStripMenuItem.Checked)
                Assert.False(main.MoveDownToolStripMenuItem.Checked)
                Assert.True(MRight)
                Assert.Equal(Not oldSolid, SymbolSolid)
                Assert.Equal(5, Prec1)
                Assert.Equal(rok, main.ToolStripMenuItem7.Text)
                Assert.NotNull(main.ActiveMdiChild)
            End Sub)
        ' After KeepingSettings has restored the stored settings, the menu and the options in
        ' memory go back to Move Down and the old values, so later tests see them as before.
        MainWindow.MoveDownToolStripMenuItem.PerformClick()
        SymbolSolid = oldSolid : Prec1 = oldPrec
    End Sub

    <Fact>
    Public Sub TheFirstStartWithNoSavedSettingsLoadsTheDefaultsAndOpensSheet1()
        KeepingSettings(
            Sub()
                MarkAllSaved()
                MainWindow.ExitToolStripMenuItem.PerformClick()
                ' DeleteSetting with only the application name removes every section, so the next
                ' start finds no stored settings at all.
                DeleteSetting("ZaldeTodotNet")
                Dim main As MDIForm1 = MainWindow
                Assert.NotNull(main.ActiveMdiChild)
                ' With nothing stored, the status reads Not Defined, Move Down is checked, and the
                ' defaults listed below are in place.
                Assert.StartsWith("Not Defined", main.ToolStripStatusLabel1.Text)
                Assert.True(main.MoveDownToolStripMenuItem.Checked)
                Assert.Equal(0.8998F, CIPW.FR)
                Assert.Equal(16, CInt(SymbSize1))
            End Sub)
    End Sub

    ' Runs the steps and then puts every stored setting back as it was.
    Private Shared Sub KeepingSettings(steps As Action)
        ' Only these five sections are recorded and restored. A setting the steps write into any
        ' other section would stay.
        Dim sections = {"Files", "Options", "Paths", "Fonts", "Colors"}
        ' GetAllSettings returns a two-column array of keys and values for each section, or
        ' Nothing for a section with nothing stored.
        Dim stored = sections.Select(Function(sec) GetAllSettings("ZaldeTodotNet", sec)).ToArray()
        ' Try and Finally make the restore run even when the steps throw.
        Try
            steps()
        Finally
            For i As Integer = 0 To sections.Length - 1
                ' Deleting the section first removes keys the steps added. DeleteSetting raises an
                ' error for a section that does not exist, which is why the check comes first.
                If GetAllSettings("ZaldeTodotNet", sections(i)) IsNot Nothing Then DeleteSetting("ZaldeTodotNet", sections(i))
                If stored(i) IsNot Nothing Then
                    For k As Integer = 0 To stored(i).GetUpperBound(0)
                        SaveSetting("ZaldeTodotNet", sections(i), stored(i)(k, 0), stored(i)(k, 1))
                    Next
                End If
            Next
        End Try
    End Sub

    <Fact>
    Public Sub CopyAndPasteCarryACellToAnotherSheetAndCutEmptiesIt()
        Dim source As FlexCell.Grid = SheetWith("Sample #" & vbTab & "SiO2", "B1" & vbTab & "49.2")
        ' Copy and Cut work on the cell that has the focus, here the sample's SiO2.
        source.Cell(2, 2).SetFocus()
        MainWindow.CopyToolStripMenuItem.PerformClick()
        Dim target As FlexCell.Grid = NewSheet().Grid1
        target.Cell(5, 3).SetFocus()
        MainWindow.PasteToolStripMenuItem.PerformClick()
        Assert.Equal("49.2", target.Cell(5, 3).Text)
        ' Cut on the pasted cell copies it again and empties it. The paste at (7, 1) then shows
        ' the cut text was kept.
        MainWindow.CutToolStripMenuItem.PerformClick()
        Assert.Equal("", target.Cell(5, 3).Text)
        target.Cell(7, 1).SetFocus()
        MainWindow.PasteToolStripMenuItem.PerformClick()
        Assert.Equal("49.2", target.Cell(7, 1).Text)
    End Sub

    <Fact>
    Public Sub InsertAndDeleteRowAtTheActiveCell()
        ' One column and three rows of text. The sheet is expected to start with 101 rows.
        Dim grid As FlexCell.Grid = SheetWith("Sample #", "B1", "B2")
        grid.Cell(2, 1).SetFocus()
        ' The new row goes in at the active row 2, which pushes B1 to row 3 and the total to 102.
        MainWindow.InsertRowToolStripMenuItem.PerformClick()
        Assert.Equal(102, grid.Rows)
        Assert.Equal("", grid.Cell(2, 1).Text)
        Assert.Equal("B1", grid.Cell(3, 1).Text)
        grid.Cell(3, 1).SetFocus()
        ' Deleting the active row 3 (B1) lifts B2 from row 4 to row 3 and brings the total back to
        ' 101.
        MainWindow.DeleteRowToolStripMenuItem.PerformClick()
        Assert.Equal(101, grid.Rows)
        Assert.Equal("B2", grid.Cell(3, 1).Text)
    End Sub

    <Fact>
    Public Sub SearchFindsTheNextCellAndReplacesIt()
        ' basalt appears in rows 3 and 4, and the dolerite in row 2 must be passed over.
        Dim grid As FlexCell.Grid = SheetWith("Sample #" & vbTab & "Rockname", "B1" & vbTab & "dolerite", "B2" & vbTab & "basalt", "B3" & vbTab & "basalt")
        grid.Cell(1, 1).SetFocus()
        Forms.SearchFor.Show()
        Forms.SearchFor.TextBox1.Text = "basalt"
        Forms.SearchFor.TextBox2.Text = "Basalt"
        Forms.SearchFor.OK_Button.PerformClick()                      ' Find Next
        Assert.Equal(3, grid.ActiveCell.Row)
        Assert.Equal(2, grid.ActiveCell.Col)
        Forms.SearchFor.Button1.PerformClick()                        ' Replace: the found cell only
        Assert.Equal(Cursors.Default, Cursor.Current)
        Assert.Equal("Basalt", grid.Cell(3, 2).Text)
        ' Row 4 still reads basalt and the heading is untouched, so Replace changed one cell only.
        Assert.Equal("basalt", grid.Cell(4, 2).Text)
        Assert.Equal("Sample #", grid.Cell(1, 1).Text)
        Forms.SearchFor.Cancel_Button.PerformClick()
    End Sub

    <Fact>
    Public Sub ReplaceAllChangesEveryMatchFromTheActiveCellOn()
        Dim grid As FlexCell.Grid = SheetWith("basalt" & vbTab & "x" & vbTab & "basalt" & vbTab & "basalt")
        ' The active cell is in column 2, so the basalt in column 1 lies before it and must stay.
        grid.Cell(1, 2).SetFocus()
        Forms.SearchFor.Show()
        CancelSearch = True                                     ' stop after the active row (no closing message)
        Forms.SearchFor.TextBox1.Text = "basalt"
        Forms.SearchFor.TextBox2.Text = "Basalt"
        ' Button2 is Replace All. It changes columns 3 and 4 and leaves column 1 alone.
        Forms.SearchFor.Button2.PerformClick()
        Assert.Equal("basalt", grid.Cell(1, 1).Text)
        Assert.Equal("Basalt", grid.Cell(1, 3).Text)
        Assert.Equal("Basalt", grid.Cell(1, 4).Text)
        Forms.SearchFor.Cancel_Button.PerformClick()
    End Sub

    <Fact>
    Public Sub SortOrdersTheRowsOnTheChosenColumnInANewSheet()
        ' As text, 49.2 sorts before 72.1 and 72.1 before 9.5, so only a numeric sort gives B2,
        ' B3, B1.
        SheetWith("Sample #" & vbTab & "SiO2", "B1" & vbTab & "72.1", "B2" & vbTab & "9.5", "B3" & vbTab & "49.2")
        Forms.Sort1.Show()
        ' Index 2 selects the sort column, which is column 2 in both sheets of this test.
        Forms.Sort1.ComboBox1.SelectedIndex = 2
        Forms.Sort1.OK_Button.PerformClick()
        Dim sorted As FlexCell.Grid = ActiveGrid()
        ' Numbers sort by value (9.5 before 49.2), not as text.
        Assert.Equal({"B2", "B3", "B1"}, {sorted.Cell(2, 1).Text, sorted.Cell(3, 1).Text, sorted.Cell(4, 1).Text})
        Assert.Equal("SiO2", sorted.Cell(1, 2).Text)
        ' A text column sorts alphabetically.
        SheetWith("Sample #" & vbTab & "Rockname", "B1" & vbTab & "granite", "B2" & vbTab & "andesite", "B3" & vbTab & "basalt")
        Forms.Sort1.Show()
        Forms.Sort1.ComboBox1.SelectedIndex = 2
        Forms.Sort1.OK_Button.PerformClick()
        sorted = ActiveGrid()
        Assert.Equal({"andesite", "basalt", "granite"}, {sorted.Cell(2, 2).Text, sorted.Cell(3, 2).Text, sorted.Cell(4, 2).Text})
    End Sub

    <Fact>
    Public Sub ViewTextFileShowsTheFileNamed()
        Dim path As String = TempFile(".txt", "line one", "line two")
        MainWindow.ViewTextFileToolStripMenuItem.PerformClick()
        Forms.FileViewer1.TextBox2.Text = path
        Forms.FileViewer1.Button2.PerformClick()
        ' Each line ends with a line break, the last one included, because TempFile writes them
        ' that way.
        Assert.Equal("line one" & Environment.NewLine & "line two" & Environment.NewLine, Forms.FileViewer1.TextBox1.Text)
        Assert.True(Forms.FileViewer1.TextBox1.ReadOnly)
        Forms.FileViewer1.Cancel_Button.PerformClick()
    End Sub

    <Fact>
    Public Sub MoveRightAndMoveDownSetTheEnterKeyDirection()
        Dim grid As FlexCell.Grid = NewSheet().Grid1
        ' Try and Finally restore Move Down even if a check fails, so later tests keep the default
        ' direction.
        Try
            MainWindow.MoveRightToolStripMenuItem.PerformClick()
            Assert.Equal(FlexCell.MoveToEnum.ColumnRight, grid.EnterKeyMoveTo)
            Assert.True(MainWindow.MoveRightToolStripMenuItem.Checked)
            Assert.False(MainWindow.MoveDownToolStripMenuItem.Checked)
            ' A sheet opened later starts with the same direction.
            Assert.Equal(FlexCell.MoveToEnum.ColumnRight, NewSheet().Grid1.EnterKeyMoveTo)
        Finally
            MainWindow.MoveDownToolStripMenuItem.PerformClick()
        End Try
        ' The active grid is the sheet opened last, so Move Down also reaches a sheet that is
        ' already open.
        Assert.Equal(FlexCell.MoveToEnum.RowDown, ActiveGrid().EnterKeyMoveTo)
        Assert.True(MainWindow.MoveDownToolStripMenuItem.Checked)
        Assert.False(MRight)
    End Sub

    <Fact>
    Public Sub FormatSetsTheDecimalsOfTheResults()
        Dim oldPrec As Integer = Prec1, oldFormat As String = ValueFormat1
        Try
            MainWindow.FormatToolStripMenuItem.PerformClick()
            Forms.Format1.NumericUpDown1.Value = 2
            Forms.Format1.ComboBox1.Text = "0.0"
            Forms.Format1.OK_Button.PerformClick()
            Assert.Equal(2, Prec1)
            Assert.Equal("0.0", ValueFormat1)
            ' FormatData, which the calculations run before showing a result, then gives 2 decimals
            ' from column 5 on.
            ReDim DataB(100, 1)
            ' DataB takes the column first and the row second. Column 1 holds 7, and columns 5 and
            ' 6 hold the numbers.
            DataB(1, 1) = "7" : DataB(5, 1) = "49.204" : DataB(6, 1) = "3"
            ' FormatData reads these counts, so they are set to the one filled row and six
            ' columns.
            Num = 1 : NumCols = 6
            FormatData()
            ' Column 1 stays 7, 49.204 becomes 49.20 and 3 becomes 3.00. The two decimals come
            ' from Prec1, not from the one-decimal 0.0 format.
            Assert.Equal({"7", "49.20", "3.00"}, {DataB(1, 1), DataB(5, 1), DataB(6, 1)})
        Finally
            Prec1 = oldPrec : ValueFormat1 = oldFormat
        End Try
    End Sub

    <Fact>
    Public Sub StatisticsShowsTheColumnFigures()
        ' The values 3, 1, 4, 2 are out of order, so the minimum, maximum and median need them
        ' sorted.
        SheetWith("Sample #" & vbTab & "SiO2", "B1" & vbTab & "3", "B2" & vbTab & "1", "B3" & vbTab & "4", "B4" & vbTab & "2")
        MainWindow.StatisticsToolStripMenuItem.PerformClick()
        Forms.Stats1.ComboBox1.SelectedIndex = 2
        Forms.Stats1.OK_Button.PerformClick()
        ' 1, 2, 3, 4: mean 2.5, median (2 + 3) / 2, std dev sqrt(5 / 3) = 1.29099, sum 10.
        Assert.Equal("1", Forms.Stats1.TextBox1.Text)
        Assert.Equal("4", Forms.Stats1.TextBox2.Text)
        Assert.Equal("2.5", Forms.Stats1.TextBox3.Text)
        Assert.Equal("2.5", Forms.Stats1.TextBox4.Text)
        ' The squared deviations, 2.25 + 0.25 + 0.25 + 2.25 = 5, are divided by n − 1 = 3. The
        ' comparison rounds both sides to 4 decimals.
        Assert.Equal(1.29099, CDbl(Forms.Stats1.TextBox5.Text), 4)
        Assert.Equal("10", Forms.Stats1.TextBox6.Text)
        Forms.Stats1.Cancel_Button.PerformClick()
    End Sub

    <Fact>
    Public Sub TheMedianOfAnOddCountIsTheMiddleValue()
        ' 9, 1, 5 sort to 1, 5, 9, so the median is 5, and the mean, 15 / 3, is 5 as well.
        SheetWith("Sample #" & vbTab & "SiO2", "B1" & vbTab & "9", "B2" & vbTab & "1", "B3" & vbTab & "5")
        Forms.Stats1.Show()
        Forms.Stats1.ComboBox1.SelectedIndex = 2
        Forms.Stats1.OK_Button.PerformClick()
        Assert.Equal("5", Forms.Stats1.TextBox4.Text)
        Assert.Equal("5", Forms.Stats1.TextBox3.Text)
        Forms.Stats1.Cancel_Button.PerformClick()
    End Sub

    <Fact>
    Public Sub NormalizeDialogSetsTheColumnOrCancels()
        SheetWith("Sample #" & vbTab & "Rockname" & vbTab & "Symbol" & vbTab & "Color" & vbTab & "Qtz", "B1" & vbTab & "x" & vbTab & "1" & vbTab & "1" & vbTab & "10")
        Forms.Normalize1.Show()
        ' The list numbers its items by column, so item 5 reads 5 - Qtz.
        Assert.Equal("5 - Qtz", Forms.Normalize1.ComboBox1.Items(5))
        Forms.Normalize1.ComboBox1.SelectedIndex = 5
        Forms.Normalize1.OK_Button.PerformClick()
        ' OK stores the chosen column and puts 0 in Cancel1. Cancel stores -1, which is reset
        ' afterwards so later tests do not start from a cancel.
        Assert.Equal(5, NormalizeCol)
        Assert.Equal(0, Cancel1)
        Forms.Normalize1.Show()
        Forms.Normalize1.Cancel_Button.PerformClick()
        Assert.Equal(-1, Cancel1)
        Cancel1 = 0
    End Sub

    <Fact>
    Public Sub WindowsMenuArrangesListsAndClosesTheSheets()
        MarkAllSaved()
        ' Nothing is marked edited, so Close All closes every sheet without a prompt.
        MainWindow.CloseAllToolStripMenuItem.PerformClick()
        Assert.Empty(MainWindow.MdiChildren)
        Dim a As Main1 = NewSheet(), b As Main1 = NewSheet()
        ' Tile Vertical puts the two sheets side by side (same top, different left). Tile
        ' Horizontal stacks them (same left, different top).
        MainWindow.TileVerticalToolStripMenuItem.PerformClick()
        Assert.Equal(a.Top, b.Top)
        Assert.NotEqual(a.Left, b.Left)
        MainWindow.TileHorizontalToolStripMenuItem.PerformClick()
        Assert.Equal(a.Left, b.Left)
        Assert.NotEqual(a.Top, b.Top)
        ' More Windows lists the open windows that are not sheets; choosing one brings it forward.
        Forms.FileViewer1.Show()
        MainWindow.PlotWindowsToolStripMenuItem.ShowDropDown()
        ' The item is found by the viewer's caption, and FirstOrDefault gives Nothing when no item
        ' matches.
        Dim item As ToolStripItem = MainWindow.PlotWindowsToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem)().FirstOrDefault(Function(i) i.Text = Forms.FileViewer1.Text)
        Assert.NotNull(item)
        MainWindow.PlotWindowsToolStripMenuItem.HideDropDown()
        Forms.FileViewer1.Close()
        MainWindow.CloseAllToolStripMenuItem.PerformClick()
        Assert.Empty(MainWindow.MdiChildren)
    End Sub
End Class
