' Menu and toolbar handlers of the MDI parent form. Most of them show a reference diagram: each
' sets the shared Grainsize1 flag, shows the ShowPicture1 window, and builds a path under the
' program folder's diagrams subfolder. It then loads that file into a Bitmap and hands it to
' ReplacePicture, which swaps it into PictureBox1 and disposes the image it replaces. Other
' handlers open the plot option windows, save the active child's grid through SaveAs1 with a
' dialog filter index, set page layout for report grids before a print preview, and launch the
' manual, an external program or a web page through the shell. Shared state between them sits in
' Grainsize1, GraphicsFile1, Filename1 and Filter1.
Imports System.IO
Imports FlexCell

Partial Public Class MDIForm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every diagram handler follows this same order. The window is shown first, so PictureBox1
    ''' exists when the image is swapped in. The path is then stored in GraphicsFile1, the file is
    ''' loaded, and the new bitmap goes through ReplacePicture.
    ''' </summary>
    Private Sub BirefringenceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BirefringenceToolStripMenuItem.Click
        Grainsize1 = True
        ShowPicture1.Show()
        ' With program folder P, the path becomes P\diagrams\Birefringence.jpg. The name is
        ' case-insensitive on Windows, but the file must sit in that exact subfolder.
        GraphicsFile1 = My.Application.Info.DirectoryPath & "\diagrams\" & "Birefringence" & ".jpg"
        ' If the file is missing or is not a readable image, the Bitmap constructor throws before
        ' ReplacePicture runs, so the picture box keeps its previous image. A Bitmap loaded from a
        ' file keeps that file locked until it is disposed.
        Dim bmp As New Bitmap(GraphicsFile1)
        ReplacePicture(bmp)
        ' AutoSize is set after the image is assigned, so the picture box resizes to the new
        ' bitmap's pixel dimensions.
        ShowPicture1.PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
    End Sub

    ''' <summary>
    ''' Same sequence as the birefringence handler; only the file name under diagrams differs, here
    ''' PeriodicTable.jpg.
    ''' </summary>
    Private Sub PeriodicTableToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PeriodicTableToolStripMenuItem.Click
        Grainsize1 = True
        ShowPicture1.Show()
        GraphicsFile1 = My.Application.Info.DirectoryPath & "\diagrams\" & "PeriodicTable" & ".jpg"
        Dim bmp As New Bitmap(GraphicsFile1)
        ReplacePicture(bmp)
        ShowPicture1.PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
    End Sub

    Private Sub RockColorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RockColorToolStripMenuItem.Click
        Grainsize1 = True
        ShowPicture1.Show()
        GraphicsFile1 = My.Application.Info.DirectoryPath & "\diagrams\" & "Colorchart" & ".jpg"
        Dim bmp As New Bitmap(GraphicsFile1)
        ReplacePicture(bmp)
        ShowPicture1.PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
    End Sub

    Private Sub AgeSymbolsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AgeSymbolsToolStripMenuItem.Click
        Grainsize1 = True
        ShowPicture1.Show()
        GraphicsFile1 = My.Application.Info.DirectoryPath & "\diagrams\" & "Geoage" & ".jpg"
        Dim bmp As New Bitmap(GraphicsFile1)
        ReplacePicture(bmp)
        ShowPicture1.PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
    End Sub

    Private Sub MapSymbols1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MapSymbols1ToolStripMenuItem.Click
        Grainsize1 = True
        ShowPicture1.Show()
        GraphicsFile1 = My.Application.Info.DirectoryPath & "\diagrams\" & "Mapsymbols1" & ".jpg"
        Dim bmp As New Bitmap(GraphicsFile1)
        ReplacePicture(bmp)
        ShowPicture1.PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
    End Sub

    Private Sub MapSymbols2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MapSymbols2ToolStripMenuItem.Click
        Grainsize1 = True
        ShowPicture1.Show()
        GraphicsFile1 = My.Application.Info.DirectoryPath & "\diagrams\" & "Mapsymbols2" & ".jpg"
        Dim bmp As New Bitmap(GraphicsFile1)
        ReplacePicture(bmp)
        ShowPicture1.PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
    End Sub

    Private Sub PaleontologyMapSymbolsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PaleontologyMapSymbolsToolStripMenuItem.Click
        Grainsize1 = True
        ShowPicture1.Show()
        GraphicsFile1 = My.Application.Info.DirectoryPath & "\diagrams\" & "Paleosymbols" & ".jpg"
        Dim bmp As New Bitmap(GraphicsFile1)
        ReplacePicture(bmp)
        ShowPicture1.PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
    End Sub

    Private Sub SedimentarySymbolsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SedimentarySymbolsToolStripMenuItem.Click
        Grainsize1 = True
        ShowPicture1.Show()
        GraphicsFile1 = My.Application.Info.DirectoryPath & "\diagrams\" & "Sedsymbol" & ".jpg"
        Dim bmp As New Bitmap(GraphicsFile1)
        ReplacePicture(bmp)
        ShowPicture1.PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
    End Sub

    ''' <summary>
    ''' The four time scale handlers map Cenozoic, Mesozoic, Paleozoic and Precambrian to Timescale1
    ''' through Timescale4 in that order. Renaming a file means changing only the matching handler.
    ''' </summary>
    Private Sub CenozoicToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CenozoicToolStripMenuItem.Click
        Grainsize1 = True
        ShowPicture1.Show()
        GraphicsFile1 = My.Application.Info.DirectoryPath & "\diagrams\" & "Timescale1" & ".jpg"
        Dim bmp As New Bitmap(GraphicsFile1)
        ReplacePicture(bmp)
        ShowPicture1.PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
    End Sub

    Private Sub MesozoicToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MesozoicToolStripMenuItem.Click
        Grainsize1 = True
        ShowPicture1.Show()
        GraphicsFile1 = My.Application.Info.DirectoryPath & "\diagrams\" & "Timescale2" & ".jpg"
        Dim bmp As New Bitmap(GraphicsFile1)
        ReplacePicture(bmp)
        ShowPicture1.PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
    End Sub

    Private Sub PaleozoicToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PaleozoicToolStripMenuItem.Click
        Grainsize1 = True
        ShowPicture1.Show()
        GraphicsFile1 = My.Application.Info.DirectoryPath & "\diagrams\" & "Timescale3" & ".jpg"
        Dim bmp As New Bitmap(GraphicsFile1)
        ReplacePicture(bmp)
        ShowPicture1.PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
    End Sub

    Private Sub PrecambrianToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrecambrianToolStripMenuItem.Click
        Grainsize1 = True
        ShowPicture1.Show()
        GraphicsFile1 = My.Application.Info.DirectoryPath & "\diagrams\" & "Timescale4" & ".jpg"
        Dim bmp As New Bitmap(GraphicsFile1)
        ReplacePicture(bmp)
        ShowPicture1.PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
    End Sub

    ''' <summary>
    ''' This handler and the rock group handlers after it do not set SizeMode. The picture box keeps
    ''' whatever mode was last set, for example AutoSize left by one of the chart handlers above.
    ''' </summary>
    Private Sub ConglomeratesToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConglomeratesToolStripMenuItem1.Click
        Grainsize1 = True
        ShowPicture1.Show()
        GraphicsFile1 = My.Application.Info.DirectoryPath & "\diagrams\" & "Conglomerates" & ".jpg"
        Dim bmp As New Bitmap(GraphicsFile1)
        ReplacePicture(bmp)
    End Sub

    Private Sub DynamometamorphicToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DynamometamorphicToolStripMenuItem1.Click
        Grainsize1 = True
        ShowPicture1.Show()
        GraphicsFile1 = My.Application.Info.DirectoryPath & "\diagrams\" & "Dyno" & ".jpg"
        Dim bmp As New Bitmap(GraphicsFile1)
        ReplacePicture(bmp)
    End Sub

    Private Sub LamprophyresToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LamprophyresToolStripMenuItem1.Click
        Grainsize1 = True
        ShowPicture1.Show()
        GraphicsFile1 = My.Application.Info.DirectoryPath & "\diagrams\" & "Lamprophyres" & ".jpg"
        Dim bmp As New Bitmap(GraphicsFile1)
        ReplacePicture(bmp)
    End Sub

    Private Sub LimestonesToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LimestonesToolStripMenuItem3.Click
        Grainsize1 = True
        ShowPicture1.Show()
        GraphicsFile1 = My.Application.Info.DirectoryPath & "\diagrams\" & "Limestones" & ".jpg"
        Dim bmp As New Bitmap(GraphicsFile1)
        ReplacePicture(bmp)
    End Sub

    Private Sub MeteoritesToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MeteoritesToolStripMenuItem1.Click
        Grainsize1 = True
        ShowPicture1.Show()
        GraphicsFile1 = My.Application.Info.DirectoryPath & "\diagrams\" & "Meteorites" & ".jpg"
        Dim bmp As New Bitmap(GraphicsFile1)
        ReplacePicture(bmp)
    End Sub

    Private Sub MudstonesToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MudstonesToolStripMenuItem1.Click
        Grainsize1 = True
        ShowPicture1.Show()
        GraphicsFile1 = My.Application.Info.DirectoryPath & "\diagrams\" & "Mudstones" & ".jpg"
        Dim bmp As New Bitmap(GraphicsFile1)
        ReplacePicture(bmp)
    End Sub

    Private Sub PhosphoritesToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PhosphoritesToolStripMenuItem1.Click
        Grainsize1 = True
        ShowPicture1.Show()
        GraphicsFile1 = My.Application.Info.DirectoryPath & "\diagrams\" & "Phosphorites" & ".jpg"
        Dim bmp As New Bitmap(GraphicsFile1)
        ReplacePicture(bmp)
    End Sub

    Private Sub PyroclasticsToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PyroclasticsToolStripMenuItem2.Click
        Grainsize1 = True
        ShowPicture1.Show()
        GraphicsFile1 = My.Application.Info.DirectoryPath & "\diagrams\" & "Pyro2" & ".jpg"
        Dim bmp As New Bitmap(GraphicsFile1)
        ReplacePicture(bmp)
    End Sub

    Private Sub SubdivisionsToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubdivisionsToolStripMenuItem1.Click
        Grainsize1 = True
        ShowPicture1.Show()
        GraphicsFile1 = My.Application.Info.DirectoryPath & "\diagrams\" & "Subdivisions" & ".jpg"
        Dim bmp As New Bitmap(GraphicsFile1)
        ReplacePicture(bmp)
    End Sub

    Private Sub VolcaniclasticsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VolcaniclasticsToolStripMenuItem.Click
        Grainsize1 = True
        ShowPicture1.Show()
        GraphicsFile1 = My.Application.Info.DirectoryPath & "\diagrams\" & "Volcaniclastics" & ".jpg"
        Dim bmp As New Bitmap(GraphicsFile1)
        ReplacePicture(bmp)
    End Sub

    ''' <summary>
    ''' Takes ownership of bmp. PictureBox1 holds it until the next call disposes it.
    ''' </summary>
    Private Sub ReplacePicture(ByVal bmp As Bitmap)
        ' The old image is captured before the assignment, so the picture box never points at a
        ' disposed image while it repaints.
        Dim oldImage As System.Drawing.Image = ShowPicture1.PictureBox1.Image
        ShowPicture1.PictureBox1.Image = bmp
        ' The reference check keeps the bitmap just assigned from being disposed if the same
        ' object is passed twice. Disposing the old image releases its memory and the file lock it
        ' holds.
        If oldImage IsNot Nothing AndAlso oldImage IsNot bmp Then oldImage.Dispose()
    End Sub

    ''' <summary>
    ''' Like the rock group handlers, this one leaves SizeMode unchanged.
    ''' </summary>
    Private Sub GeneralRockClassificationGSLToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GeneralRockClassificationGSLToolStripMenuItem.Click
        Grainsize1 = True
        ShowPicture1.Show()
        GraphicsFile1 = My.Application.Info.DirectoryPath & "\diagrams\" & "RockClassGSL" & ".jpg"
        Dim bmp As New Bitmap(GraphicsFile1)
        ReplacePicture(bmp)
    End Sub

    ''' <summary>
    ''' Shows ColorchartGSL.jpg and switches to AutoSize, like the chart handlers near the top.
    ''' </summary>
    Private Sub ToolStripMenuItem35_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem35.Click
        Grainsize1 = True
        ShowPicture1.Show()
        GraphicsFile1 = My.Application.Info.DirectoryPath & "\diagrams\" & "ColorchartGSL" & ".jpg"
        Dim bmp As New Bitmap(GraphicsFile1)
        ReplacePicture(bmp)
        ShowPicture1.PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
    End Sub

    Private Sub ToolStripMenuItem36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem36.Click
        Grainsize1 = True
        ShowPicture1.Show()
        GraphicsFile1 = My.Application.Info.DirectoryPath & "\diagrams\" & "RockHardness" & ".jpg"
        Dim bmp As New Bitmap(GraphicsFile1)
        ReplacePicture(bmp)
        ShowPicture1.PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
    End Sub

    Private Sub ToolStripMenuItem37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem37.Click
        Grainsize1 = True
        ShowPicture1.Show()
        GraphicsFile1 = My.Application.Info.DirectoryPath & "\diagrams\" & "Weathering" & ".jpg"
        Dim bmp As New Bitmap(GraphicsFile1)
        ReplacePicture(bmp)
        ShowPicture1.PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
    End Sub

    Private Sub ToolStripMenuItem38_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem38.Click
        Grainsize1 = True
        ShowPicture1.Show()
        GraphicsFile1 = My.Application.Info.DirectoryPath & "\diagrams\" & "OreDeposits" & ".jpg"
        Dim bmp As New Bitmap(GraphicsFile1)
        ReplacePicture(bmp)
        ShowPicture1.PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
    End Sub

    Private Sub ToolStripMenuItem39_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem39.Click
        Grainsize1 = True
        ShowPicture1.Show()
        GraphicsFile1 = My.Application.Info.DirectoryPath & "\diagrams\" & "MohsHardness" & ".jpg"
        Dim bmp As New Bitmap(GraphicsFile1)
        ReplacePicture(bmp)
        ShowPicture1.PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
    End Sub

    Private Sub DiscriminationPlotToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DiscrimOpt.Show()
    End Sub
    Private Sub LogPlotToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        LogOpt.Show()
    End Sub
    Private Sub SpiderPlotToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SpiderOpt.Show()
    End Sub
    Private Sub TernaryDiamondPlotToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        TernaryOpt.Show()
    End Sub
    Private Sub XYPlotToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        XYOpt.Show()
    End Sub
    ''' <summary>
    ''' Each of these handlers opens its option window with Show. Show is modeless, so control
    ''' returns at once and the main form stays usable while the window is open.
    ''' </summary>
    Private Sub ClassificationPlotToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClassificationPlotToolStripMenuItem.Click
        ClassOpt.Show()
    End Sub
    ''' <summary>
    ''' Despite its name, this handler is wired to DiscriminationPlotToolStripMenuItem.
    ''' </summary>
    Private Sub DiscriminatePlotToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DiscriminationPlotToolStripMenuItem.Click
        DiscrimOpt.Show()
    End Sub
    Private Sub LogPlotToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogPlotToolStripMenuItem.Click
        LogOpt.Show()
    End Sub
    Private Sub SpiderPlotToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpiderPlotToolStripMenuItem.Click
        SpiderOpt.Show()
    End Sub
    Private Sub TernaryDiamondPlotToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TernaryDiamondPlotToolStripMenuItem.Click
        TernaryOpt.Show()
    End Sub
    Private Sub XYPlotToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XYPlotToolStripMenuItem.Click
        XYOpt.Show()
    End Sub

    ''' <summary>
    ''' Saves the grid in the active child window. Titles ending in rok go straight to SaveAs1;
    ''' every other title goes through a save dialog. An active child must exist, since its Text is
    ''' read directly.
    ''' </summary>
    Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave.Click
        Filename1 = ActiveMdiChild.Text
        ' comma ends up holding the count of characters after the first dash.
        Dim p As Short, comma As Short

        ' Only the first 20 characters are searched for a dash. Mid counts from 1 and returns an
        ' empty string past the end of a short title, so the loop just runs out. With no dash in
        ' that range, Filename1 keeps the whole title.
        For p = 1 To 20
            If Mid(Filename1, p, 1) = "-" Then
                comma = Len(Filename1)
                comma = comma - p
                ' Example: the title "Grid - rocks.rok" has 16 characters and its dash at p = 6.
                ' So comma = 16 - 6 = 10, and Right returns " rocks.rok", leading space included.
                ' That still ends in ROK, so it takes the direct save path.
                Filename1 = Strings.Right(Filename1, comma)
                Exit For
            End If
        Next
        ' Titles ending in "rok", in any case, are saved at once without a dialog. Filter1 = 2 is
        ' the position of the ZaldeTo entry in the dialog filter below, because FilterIndex counts
        ' from 1. Both paths therefore hand SaveAs1 the same index for the .rok format.
        If UCase(Strings.Right(Filename1, 3)) = "ROK" Then
            Filter1 = 2
            SaveAs1(Filename1, Filter1)
        Else
            Dim sfd As New SaveFileDialog
            ' The order of these entries sets the FilterIndex passed to SaveAs1: 1 is FlexCell, 2
            ' is ZaldeTo, 3 is tab delimited, and so on up to 9 for all files. Reordering them
            ' changes the index sent for each format, here and in butSave_Click, and breaks the
            ' fixed 2 used above.
            sfd.Filter = "Flexcell Files (*.flx)|*.flx|ZaldeTo File (*.rok)|*.rok|Tab Delimited File (*.txt,*.dat)|*.txt;*.dat|Comma Delimited File (*.csv)|*.csv|Excel File (*.xls)|*.xls|XML File (*.xml)|*.xml|Adobe PDF File (*.pdf)|*.pdf|HTML File (*.html)|*.html|All Files (*.*)|*.*"
            ' On Cancel nothing is saved and Filter1 keeps its previous value. Filename1 still
            ' holds the trimmed title.
            If sfd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Filename1 = sfd.FileName
                ' FilterIndex is the 1-based position of the filter the user left selected, not a
                ' value taken from the typed extension. Typing a .csv name while FlexCell is
                ' selected still sends 1.
                Filter1 = sfd.FilterIndex
                SaveAs1(Filename1, Filter1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The filter list matches mnuSave except that the tab delimited entry lists only *.txt, so the
    ''' indexes are the same. Any error from the dialog or from SaveAs1 jumps to the end label and
    ''' is shown in a message box.
    ''' </summary>
    Private Sub butSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSave.Click
7:      On Error GoTo 30
10:     Dim sfd As New SaveFileDialog
15:     sfd.Filter = "Flexcell Files (*.flx)|*.flx|ZaldeTo File (*.rok)|*.rok|Tab Delimited File (*.txt)|*.txt|Comma Delimited File (*.csv)|*.csv|Excel File (*.xls)|*.xls|XML File (*.xml)|*.xml|Adobe PDF File (*.pdf)|*.pdf|HTML File (*.html)|*.html|All Files (*.*)|*.*"
20:     If sfd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
25:         Filename1 = sfd.FileName
26:         Filter1 = sfd.FilterIndex
27:         SaveAs1(Filename1, Filter1)
        End If
        ' Ends the normal path here, so the error message at label 30 runs only after a jump from
        ' On Error.
        Exit Sub
30:     MsgBox(Err.Description, MsgBoxStyle.Critical)
    End Sub

    ''' <summary>
    ''' Sets page layout for report grids, then opens the grid's print preview. Any exception is
    ''' caught and shown in a message box.
    ''' </summary>
    Private Sub butPrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPrintPreview.Click
        Dim grd As Grid
        Try
            ' Nothing happens unless Main is set.
            If Not Main Is Nothing Then
                ' The active control of the child window is assigned to a Grid variable. If that
                ' control is some other kind, the conversion throws and the Catch below shows the
                ' message. If there is no active control, grd is Nothing and no preview opens.
                grd = ActiveMdiChild.ActiveControl
                If Not grd Is Nothing Then
                    ' The child's Tag selects its FState entry through Val. A Tag of "3" reads
                    ' FState(3), and a non-numeric Tag such as "x" gives 0 and reads FState(0). An
                    ' index outside the FState array throws and is reported by the Catch.
                    Select Case FState(Val(ActiveMdiChild.Tag)).GraphType

                        ' All six report cases apply the same settings: 0.5 on every margin,
                        ' printed grid lines, centering both ways, landscape, and 100 percent
                        ' zoom. A new report type needs its own case here to get them.
                        Case "Report-Igneous"
                            grd.PageSetup.BottomMargin = 0.5
                            grd.PageSetup.TopMargin = 0.5
                            grd.PageSetup.LeftMargin = 0.5
                            grd.PageSetup.RightMargin = 0.5
                            grd.PageSetup.PrintGridLines = True
                            grd.PageSetup.CenterHorizontally = True
                            grd.PageSetup.CenterVertically = True
                            grd.PageSetup.Landscape = True
                            grd.PageSetup.Zoom = 100

                        Case "Report-Pyro/Epi"
                            grd.PageSetup.BottomMargin = 0.5
                            grd.PageSetup.TopMargin = 0.5
                            grd.PageSetup.LeftMargin = 0.5
                            grd.PageSetup.RightMargin = 0.5
                            grd.PageSetup.PrintGridLines = True
                            grd.PageSetup.CenterHorizontally = True
                            grd.PageSetup.CenterVertically = True
                            grd.PageSetup.Landscape = True
                            grd.PageSetup.Zoom = 100

                        Case "Report-Metamorphic"
                            grd.PageSetup.BottomMargin = 0.5
                            grd.PageSetup.TopMargin = 0.5
                            grd.PageSetup.LeftMargin = 0.5
                            grd.PageSetup.RightMargin = 0.5
                            grd.PageSetup.PrintGridLines = True
                            grd.PageSetup.CenterHorizontally = True
                            grd.PageSetup.CenterVertically = True
                            grd.PageSetup.Landscape = True
                            grd.PageSetup.Zoom = 100

                        Case "Report-Sedimentary"
                            grd.PageSetup.BottomMargin = 0.5
                            grd.PageSetup.TopMargin = 0.5
                            grd.PageSetup.LeftMargin = 0.5
                            grd.PageSetup.RightMargin = 0.5
                            grd.PageSetup.PrintGridLines = True
                            grd.PageSetup.CenterHorizontally = True
                            grd.PageSetup.CenterVertically = True
                            grd.PageSetup.Landscape = True
                            grd.PageSetup.Zoom = 100

                        Case "Report-Limestones"
                            grd.PageSetup.BottomMargin = 0.5
                            grd.PageSetup.TopMargin = 0.5
                            grd.PageSetup.LeftMargin = 0.5
                            grd.PageSetup.RightMargin = 0.5
                            grd.PageSetup.PrintGridLines = True
                            grd.PageSetup.CenterHorizontally = True
                            grd.PageSetup.CenterVertically = True
                            grd.PageSetup.Landscape = True
                            grd.PageSetup.Zoom = 100

                        Case "Report-Ore"
                            grd.PageSetup.BottomMargin = 0.5
                            grd.PageSetup.TopMargin = 0.5
                            grd.PageSetup.LeftMargin = 0.5
                            grd.PageSetup.RightMargin = 0.5
                            grd.PageSetup.PrintGridLines = True
                            grd.PageSetup.CenterHorizontally = True
                            grd.PageSetup.CenterVertically = True
                            grd.PageSetup.Landscape = True
                            grd.PageSetup.Zoom = 100

                    End Select

                    ' The preview opens for every grid, matched or not. A GraphType with no case
                    ' keeps whatever page setup the grid already had.
                    grd.PrintPreview()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub btnToggleLayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' The manual is looked up in the program folder. Shell execute opens it with the default PDF
    ''' viewer. On failure the cursor is reset and the error is shown; GoTo 100 skips both on success.
    ''' </summary>
    Private Sub ContentsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContentsToolStripMenuItem.Click
        On Error GoTo 30
        Dim proc As New Process()
        proc.StartInfo.UseShellExecute = True
        proc.StartInfo.FileName = Path.Combine(My.Application.Info.DirectoryPath, "zaldetoman.pdf")
        ' Start returns as soon as the viewer process is launched. A missing file or a missing PDF
        ' association raises an error here, which jumps to label 30.
        proc.Start()
        GoTo 100
30:     Cursor.Current = Cursors.Default
        MsgBox(Err.Description, MsgBoxStyle.Exclamation)
100:
    End Sub

    ''' <summary>
    ''' Launches an external program from the windows subfolder under AppPath. Shell starts it with
    ''' normal focus and returns without waiting for it to finish.
    ''' </summary>
    Private Sub UsersToolStripMenuItem_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem14.Click
        On Error GoTo 30
        Dim wrwizardfilename As String = AppPath & "/windows/wrwizard.exe"
        ' If the program cannot be started, the error path only resets the cursor. Unlike the
        ' manual handler, no message is shown.
        Call Shell(wrwizardfilename, vbNormalFocus)
        GoTo lab200
30:     Cursor.Current = Cursors.Default
lab200:
    End Sub

    ''' <summary>
    ''' Opens the site in the default browser through shell execute. Start returns once the browser
    ''' is launched.
    ''' </summary>
    Private Sub WebsiteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem15.Click
        On Error GoTo 30
        Dim proc As New Process()
        proc.StartInfo.UseShellExecute = True
        proc.StartInfo.FileName = "https://www.mineralpages.example"
        proc.Start()
        ' Skips label 30 on success. On failure the cursor is reset and, as with the program
        ' launcher, no message is shown.
        GoTo 100
30:     Cursor.Current = Cursors.Default
100:
    End Sub

End Class
