' Menu and toolbar handlers of the main MDI window that run norm calculations, open bundled sample
' files, help, reference pages and picture windows, and set up grid header rows. The norm handlers
' share one sequence: clear UseFeR, CIPW.CalcFr and CancelSelect, show an options dialog, call
' ReadGrid and stop if Num is not positive, run the calculation, stop without writing if
' CancelSelect comes back as -1, and otherwise write the results to the grid and record a result
' label. Each child window's state lives in FState, indexed by the numeric value of that child's
' Tag, and its GraphType is copied to the status bar.
Imports LogicNP.CryptoLicensing
Imports FlexCell


Partial Public Class MDIForm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the alkali norm with mode value 2 and labels the result mol%; a No answer to the Fe
    ''' ratio question skips the FeRatio dialog and keeps the flags cleared above.
    ''' </summary>
    Private Sub DoClassicCIPW() Handles MolToolStripMenuItem2.Click
        UseFeR = False
        CIPW.CalcFr = 0
        CancelSelect = 0
        Const ask As String = "Adjust Fe ratio?"
        Const title As String = "Norm Options"
        If MessageBox.Show(ask, title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            FeRatio.ShowDialog()
        End If
        ' Num is checked as ReadGrid leaves it, so zero or negative means there are no usable rows
        ' and nothing is calculated.
        ReadGrid()
        If Num <= 0 Then
            MsgBox("Insufficient data points", MsgBoxStyle.Exclamation, "Calculation Error")
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        WT = 2
        AlkaliNorm(WT)
        ' The calculation signals a user cancel by setting CancelSelect to -1. It is reset to 0 so
        ' the next run starts clear, and PlaceNorm is skipped, so the grid keeps its old contents.
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If
        PlaceNorm()
        ' FState is indexed by Val of the active child's Tag, so the Edit1 flag and GraphType go
        ' to that window's own state slot.
        FState(Val(ActiveMdiChild.Tag)).Edit1 = True
        FState(Val(ActiveMdiChild.Tag)).GraphType = "Alkali-Carb Norm mol%"
        ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType
    End Sub

    Private Sub OnLine1URL() Handles HelpToolStripButton.Click
        ' Any runtime error, such as a missing help file, jumps to the label, which only restores
        ' the default cursor.
        On Error GoTo onhelp1click
        Help.ShowHelp(Me, AppPath & "\zaldeto.chm")
        Exit Sub
onhelp1click:
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub MetamorphicRocksToolStripMenuItem_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles MetamorphicRocksToolStripMenuItem.Click

    End Sub


    Private Sub SedimentaryRocksToolStripMenuItem_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles SedimentaryRocksToolStripMenuItem.Click

    End Sub

    Private Sub LimestonesToolStripMenuItem1_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles LimestonesToolStripMenuItem1.Click

    End Sub

    Private Sub OreMineralsToolStripMenuItem_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles OreMineralsToolStripMenuItem.Click

    End Sub

    Private Sub VolToolStripMenuItem_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles VolToolStripMenuItem.Click
        ' Runs the classic CIPW norm through CIPWFull with mode value 3 and ConvtoVolume set,
        ' following the same read, cancel and place steps as the other norm handlers.
        On Error GoTo onfullcipwclick
        UseFeR = False
        CIPW.CalcFr = 0
        CancelSelect = 0

        Const ask As String = "Adjust Fe ratio?"
        Const title As String = "Norm Options"
        If MessageBox.Show(ask, title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            FeRatio.ShowDialog()
        End If
        ReadGrid()
        If Num <= 0 Then
            MsgBox("Insufficient data points", MsgBoxStyle.Exclamation, "Calculation Error")
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        ConvtoVolume = True
        WT = 3
        CIPWFull(WT)
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If
        PlaceNorm()
        FState(Val(ActiveMdiChild.Tag)).Edit1 = True
        ' The label follows ConvtoVolume as it stands after CIPWFull returns, so wt% is shown only
        ' if that flag was cleared during the run.
        If ConvtoVolume = True Then
            FState(Val(ActiveMdiChild.Tag)).GraphType = "Classic CIPW Norm vol%"
            ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType
        Else
            FState(Val(ActiveMdiChild.Tag)).GraphType = "Classic CIPW Norm wt%"
            ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType
        End If
        ' The flag is cleared after placing results, so later runs start in weight mode unless
        ' they set it again.
        ConvtoVolume = False
        Exit Sub
onfullcipwclick:
        Cursor.Current = Cursors.Default
    End Sub




    ''' <summary>
    ''' Runs the full CIPW norm in volume mode. A cancelled run leaves the grid untouched.
    ''' </summary>
    Private Sub DoFullCIPW()
        ' Unlike the menu handlers, UseFeR is not cleared here, so it keeps whatever value earlier
        ' code left.
        CIPW.CalcFr = 0
        CancelSelect = 0

        Const ask As String = "Adjust Fe ratio?"
        Const title As String = "Norm Options"
        If MessageBox.Show(ask, title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            FeRatio.ShowDialog()
        End If
        ReadGrid()
        If Num <= 0 Then
            MsgBox("Insufficient data points", MsgBoxStyle.Exclamation, "Calculation Error")
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ConvtoVolume = True
        WT = 3 ' Calculate volumes
        CIPWFull(WT)
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If
        PlaceNorm()
        FState(Val(ActiveMdiChild.Tag)).Edit1 = True
        ' The vol% or wt% label is picked from ConvtoVolume after CIPWFull has run, as in the
        ' classic volume handler.
        If ConvtoVolume = True Then
            FState(Val(ActiveMdiChild.Tag)).GraphType = "Full CIPW vol%"
            ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType
        Else
            FState(Val(ActiveMdiChild.Tag)).GraphType = "Full CIPW wt%"
            ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType
        End If
        ConvtoVolume = False
    End Sub

    Private Sub DoFullCIPWBar()
        ' Both bar chart entries only show the BarChartOpt form; no grid data is read here.
        BarChartOpt.Show()
    End Sub

    Private Sub DoClassicCIPWBar() Handles ToolStripMenuItem19.Click
        BarChartOpt.Show()
    End Sub

    Private Sub ToolStripMenuItem6_Click_1(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles AutoColorsToolStripMenuItem.Click

        Dim bol As Boolean = True
        ' Toggles the menu check mark and AutoColor together, so the flag always matches the mark;
        ' the Case bol branch handles the checked state because bol is True.
        Select Case AutoColorsToolStripMenuItem.Checked
            Case False
                AutoColorsToolStripMenuItem.Checked = True
                AutoColor = True
            Case bol
                AutoColorsToolStripMenuItem.Checked = False
                AutoColor = False
        End Select
    End Sub


    Private Sub ToolStripMenuItem4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WtToolStripMenuItem3.Click
        On Error GoTo oniupuscw1click
        UseFeR = False
        CIPW.CalcFr = 0
        CancelSelect = 0

        ' The CO2Alloc dialog sets CO2Allocation, which is then passed to CalcCIPWIUGS1; there is
        ' no Fe ratio question on the IUGS path.
        CO2Alloc.ShowDialog()
        ReadGrid()
        If Num <= 0 Then
            MsgBox("Insufficient data points", MsgBoxStyle.Exclamation, "Calculation Error")
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        CalcCIPWIUGS1(CO2Allocation)
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If
        ' IUGS results are written with PlaceNormIUGS rather than PlaceNorm.
        PlaceNormIUGS()
        FState(Val(ActiveMdiChild.Tag)).Edit1 = True
        FState(Val(ActiveMdiChild.Tag)).GraphType = "IUGS CIPW wt%"
        ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType
        Exit Sub
oniupuscw1click:
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ToolStripMenuItem5_Click_1(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click

    End Sub

    Private Sub ToolStripMenuItem2_Click_1(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles VolToolStripMenuItem1.Click
        On Error GoTo oncofreq
        UseFeR = False
        CIPW.CalcFr = 0
        CancelSelect = 0

        CO2Alloc.ShowDialog()
        ReadGrid()
        If Num <= 0 Then
            MsgBox("Insufficient data points", MsgBoxStyle.Exclamation, "Calculation Error")
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        ' ConvtoVolume is set only around the call and cleared straight after it, before the
        ' cancel check, so the flag is back to False even when the run is cancelled.
        ConvtoVolume = True
        ' The CO2 usage chosen in the dialog is passed on.
        CalcCIPWIUGS1(CO2Allocation)
        ConvtoVolume = False
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If
        PlaceNormIUGS()
        FState(Val(ActiveMdiChild.Tag)).Edit1 = True
        FState(Val(ActiveMdiChild.Tag)).GraphType = "IUGS CIPW vol%"
        ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType
        Exit Sub
oncofreq:
        Cursor.Current = Cursors.Default
    End Sub


    Private Sub ToolStripMenuItem3_Click_1(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        GetLIcenseInfo()

    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        On Error GoTo onfullioputclick
        ' Opens the bundled sample file from the data folder under the program directory; any
        ' error ends the handler with no message and no cursor reset.
        Filename1 = My.Application.Info.DirectoryPath & "\data\trace.rok"
        Filter1 = 2 'set the filter type
        Delimiter1 = vbTab  ' set the delimiter type
        Skip1 = 0
        Open1(Filename1, Delimiter1, Skip1, Filter1)
        Exit Sub
onfullioputclick:
    End Sub

    Private Sub ToolStripMenuItem7_Click_1(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles ViewTextFileToolStripMenuItem.Click
        FileViewer1.Show()
    End Sub

    Private Sub ToolStripMenuItem8_Click_1(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        ' PassW1 sets Cancel1 to -1 when cancelled; only otherwise is Deactivate1 shown. Cancel1
        ' is reset on both paths.
        PassW1.ShowDialog()
        If Cancel1 = -1 Then
            Cancel1 = 0
            Exit Sub
        End If
        Deactivate1.Show()
        Cancel1 = 0
    End Sub

    Private Sub ToolStripMenuItem13_Click_1(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click

        ' Grainsize1 is set before the picture window is shown. The bitmap is loaded from the
        ' diagrams folder under AppPath and passed to ReplacePicture, and AutoSize then sizes the
        ' picture box to the image.
        Grainsize1 = True
        ShowPicture1.Show()
        GraphicsFile1 = AppPath & "\diagrams\PeriodicTableXRF.jpg"
        Dim objectAsTypeValue As System.Drawing.Bitmap
        objectAsTypeValue = New System.Drawing.Bitmap(GraphicsFile1)
        ReplacePicture(objectAsTypeValue)
        ShowPicture1.PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
    End Sub

    Private Sub ToolStripMenuItem14_Click_1(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click

        ' Same steps as the periodic table view, with a different image file.
        Grainsize1 = True
        ShowPicture1.Show()
        GraphicsFile1 = AppPath & "\diagrams\ElementsList.jpg"
        Dim objectAsTypeValue As System.Drawing.Bitmap
        objectAsTypeValue = New System.Drawing.Bitmap(GraphicsFile1)
        ReplacePicture(objectAsTypeValue)
        ShowPicture1.PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
    End Sub

    Private Sub ToolStripMenuItem18_Click_1(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles ToolStripMenuItem13.Click
        On Error GoTo onshowdata
        ' dbasePathemin is upper-cased, but the document opened is the PDF in the program folder.
        ' If starting it raises an error, the dbases form is shown instead.
        dbasePathemin = UCase(dbasePathemin)
        Dim myProcess As New Process()
        With myProcess
            ' Shell execute is needed to open a document or web page with its associated program.
            ' The file is looked up in the program folder.
            .StartInfo.UseShellExecute = True
            .StartInfo.FileName = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "IMA_Master_List.pdf")
            .Start()
        End With
        Exit Sub
onshowdata:
        dbases.Show()
    End Sub

    Private Sub ToolStripMenuItem19_Click_1(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles ToolStripMenuItem22.Click
        On Error GoTo onwebview
        ' Opens a fixed reference web address in the default browser through shell execute; a
        ' failure only resets the cursor. The next three handlers repeat this with other
        ' addresses.
        Dim myProcess As New Process()
        With myProcess
            .StartInfo.UseShellExecute = True
            .StartInfo.FileName = "http://www.mindat.org"
            .Start()
        End With
        Exit Sub
onwebview:
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ToolStripMenuItem20_Click_1(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles ToolStripMenuItem23.Click
        On Error GoTo onwebview
        Dim myProcess As New Process()
        With myProcess
            .StartInfo.UseShellExecute = True
            .StartInfo.FileName = "http://www.rruff.info"
            .Start()
        End With
        Exit Sub
onwebview:
        Cursor.Current = Cursors.Default
    End Sub


    Private Sub ToolStripMenuItem22_Click_1(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles ToolStripMenuItem24.Click
        On Error GoTo onwebview
        Dim myProcess As New Process()
        With myProcess
            .StartInfo.UseShellExecute = True
            .StartInfo.FileName = "http://www.webmineral.com"
            .Start()
        End With
        Exit Sub
onwebview:
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ToolStripMenuItem23_Click_1(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles ToolStripMenuItem25.Click
        On Error GoTo onwebview
        Dim myProcess As New Process()
        With myProcess
            .StartInfo.UseShellExecute = True
            .StartInfo.FileName = "https://www.geologynet.com/online-geology-databases/"
            .Start()
        End With
        Exit Sub
onwebview:
        Cursor.Current = Cursors.Default
    End Sub


    Private Sub ToolStripMenuItem26_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles ToolStripMenuItem26.Click
        On Error GoTo onviewf76
        ' Opens a second bundled sample file with the same tab-delimited settings as the trace
        ' file, and also ends silently on error.
        Filename1 = My.Application.Info.DirectoryPath & "\data\comrie.rok"
        Filter1 = 2 'set the filter type
        Delimiter1 = vbTab  ' set the delimiter type
        Skip1 = 0
        Open1(Filename1, Delimiter1, Skip1, Filter1)
        Exit Sub
onviewf76:
    End Sub


    Private Sub ToolStripMenuItem27_Click_1(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles ToolStripMenuItem27.Click
        DefColsPie.Show()
    End Sub

    Private Sub ToolStripMenuItem28_Click_1(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles ToolStripMenuItem28.Click
        Dim r As FlexCell.Grid
        ' Runs only when Main exists and there is an active child window.
        If Main Is Nothing = False AndAlso ActiveMdiChild IsNot Nothing Then
            ' TryCast gives Nothing when the active control is not a Grid, and that is caught by
            ' the check below.
            r = TryCast(ActiveMdiChild.ActiveControl, FlexCell.Grid)
            Dim i As Int16
            If r Is Nothing = False Then
                ' All 100 header cells in row 1 are blanked first, so no labels from an earlier
                ' layout are left past column 5.
                For i = 1 To 100
                    r.Cell(1, i).Text = ""
                Next i
                FState(Val(ActiveMdiChild.Tag)).GraphType = "Pie Chart"
                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType
                r.Cell(1, 1).Text = "Sample"
                r.Cell(1, 2).Text = "Name"
                r.Cell(1, 3).Text = "Symbol"
                r.Cell(1, 4).Text = "Color"
                r.Cell(1, 5).Text = "Percentage"
            End If
        End If
    End Sub


    Private Sub ToolStripMenuItem29_Click_1(ByVal sender As System.Object, _
           ByVal e As System.EventArgs) Handles ToolStripMenuItem29.Click
        PieOpt.Show()
    End Sub

    Private Sub DefaultsToolStripMenuItem_Click_1(ByVal sender As System.Object, _
           ByVal e As System.EventArgs)
        PieOpt.Show()
    End Sub


    Private Sub ToolStripMenuItem31_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles ToolStripMenuItem31.Click
        Multiplebars.Show()
    End Sub

    Private Sub ToolStripMenuItem32_Click_1(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles ToolStripMenuItem32.Click
        DefColsTern.Show()
    End Sub

    Private Sub ToolStripMenuItem33_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles ToolStripMenuItem20.Click
        Dim r As FlexCell.Grid
        If Main Is Nothing = False AndAlso ActiveMdiChild IsNot Nothing Then
            r = TryCast(ActiveMdiChild.ActiveControl, FlexCell.Grid)
            Dim i As Int16
            If r Is Nothing = False Then
                ' Same header reset as the pie chart layout, but with three bar value columns, 5
                ' to 7.
                For i = 1 To 100
                    r.Cell(1, i).Text = ""
                Next i
                FState(Val(ActiveMdiChild.Tag)).GraphType = "BarChart"
                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType

                r.Cell(1, 1).Text = "Sample #"
                r.Cell(1, 2).Text = "Rockname"
                r.Cell(1, 3).Text = "Symbol"
                r.Cell(1, 4).Text = "Color"
                r.Cell(1, 5).Text = "Bar1"
                r.Cell(1, 6).Text = "Bar2"
                r.Cell(1, 7).Text = "Bar3"
            End If
        End If
    End Sub

    Private Sub ToolStripMenuItem34_Click(ByVal sender As System.Object, _
           ByVal e As System.EventArgs) Handles ToolStripMenuItem30.Click
        On Error GoTo onnorm1click
        ' TotalNormal is reset so that sums from an earlier run are not carried over.
        TotalNormal = 0
        ReadGrid()
        Dim i As Long
        Dim j As Int16
        Dim EachPart As Single
        ' ReadGrid has already run, so the dialog works on current data. The dialog sets
        ' NormalizeCol, and Cancel1 = -1 means the user backed out.
        Normalize1.ShowDialog()
        If Cancel1 = -1 Then
            Cancel1 = 0
            Exit Sub
        End If
        ' The grid is read again after the dialog, and the rows are rescaled against the total
        ' of the column chosen there.
        ReadGrid()
        If Num <= 0 Then
            MsgBox("Insufficient Data", MsgBoxStyle.Exclamation, "Calculation Error")
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        ' Sums the chosen column over rows 1 to Num; the next loop rescales each row to its
        ' percentage of that sum.
        For j = 1 To Num
            TotalNormal = CSng(DataB(NormalizeCol, j)) + TotalNormal
        Next j
        For i = 1 To Num
            ' For example, values 20, 30 and 50 sum to 100 and stay 20, 30 and 50, while values 1
            ' and 3 sum to 4 and become 25 and 75.
            EachPart = (CSng(DataB(NormalizeCol, i)) / TotalNormal) * 100
            DataB(NormalizeCol, i) = EachPart
        Next i
        ' The rescaled DataB is formatted and rebuilt, then written back to the grid.
        FormatData()
        GenNew()
        PlaceText()
        FState(Val(ActiveMdiChild.Tag)).Edit1 = True
        ' The tag text is added straight onto the window title with no separator, and each run
        ' adds it again.
        ActiveMdiChild.Text = ActiveMdiChild.Text & "Recalc Sum"
        FState(Val(ActiveMdiChild.Tag)).GraphType = "Recalc Sum"
        ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType

        Exit Sub
onnorm1click:
        Cursor.Current = Cursors.Default
    End Sub


    Private Sub ToolStripMenuItem35_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles mnuWindows.Click
    End Sub

    Private Sub PlotWindowsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PlotWindowsToolStripMenuItem.Click

    End Sub

    Private Sub PlotWindowsToolStripMenuItem_DragOver(sender As Object, e As DragEventArgs) Handles PlotWindowsToolStripMenuItem.DragOver

    End Sub

    Private Sub PlotWindowsToolStripMenuItem_DropDownClosed(sender As Object, e As EventArgs) Handles PlotWindowsToolStripMenuItem.DropDownClosed

    End Sub


    Private Sub PlotWindowsToolStripMenuItem_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles PlotWindowsToolStripMenuItem.DropDownItemClicked
        On Error GoTo oninterfacedropclick
        ' Brings to the front every focusable form that is not an MDI child and whose title
        ' matches the clicked item's text; the list is built in DropDownOpened.
        For Each frmTemp As Form In Application.OpenForms
            If frmTemp.IsMdiChild = False Then
                If frmTemp.CanFocus = True Then
                    If e.ClickedItem.Text() = frmTemp.Text Then
                        frmTemp.BringToFront()
                    End If
                End If
            End If
        Next
' Errors during the search are ignored.
oninterfacedropclick:
    End Sub


    Private Sub PlotWindowsToolStripMenuItem_DropDownOpened(sender As Object, e As EventArgs) Handles PlotWindowsToolStripMenuItem.DropDownOpened
        On Error GoTo oninterfacedropreload
        Dim i As Int16 = 0
        ' Removes every item except index 0, starting from the end so removals do not shift items
        ' still to be visited.
        For i = PlotWindowsToolStripMenuItem.DropDownItems.Count - 1 To 1 Step -1
            PlotWindowsToolStripMenuItem.DropDownItems.Remove(PlotWindowsToolStripMenuItem.DropDownItems.Item(i))
        Next
        i = 0
        ' Adds one item per visible form that is not an MDI child, then sets its text to the
        ' form's title. Item 0 is kept, so the i-th added item sits at index i; for example, two
        ' such forms give items 1 and 2.
        For Each frmTemp As Form In Application.OpenForms
            If frmTemp.IsMdiChild = False Then
                If frmTemp.Visible = True Then
                    i = i + 1
                    PlotWindowsToolStripMenuItem.DropDownItems.Add(CStr(i))
                    PlotWindowsToolStripMenuItem.DropDownItems.Item(i).Text = frmTemp.Text
                End If
            End If
        Next
oninterfacedropreload:
    End Sub


    Private Sub PlotWindowsToolStripMenuItem_MouseEnter(sender As Object, e As EventArgs) Handles PlotWindowsToolStripMenuItem.MouseEnter
    End Sub

    Private Sub PlotWindowsToolStripMenuItem_MouseMove(sender As Object, e As MouseEventArgs) Handles PlotWindowsToolStripMenuItem.MouseMove

    End Sub

    Private Sub ListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ListToolStripMenuItem.Click
    End Sub
End Class
