' Menu handlers for the main MDI window that recalculate rows of the active data grid, open tool
' windows, switch automatic color and symbol assignment, reset global settings and show reference
' images. Both calculation handlers take the same path. They relabel header cells on the active
' Grid and call ReadGrid, then read the shared DataB table and Num row count. Each row is copied
' into a local Single array, derived values are computed, and formatted text is written back into
' DataB before GenNew and PlaceText run. The result type is then recorded in the FState entry that
' the active child's Tag selects. The assign handlers raise the shared AutoColor and AutoSymbol
' flags only around ReadGrid and PlaceText, while the Auto Symbols item leaves both set until it
' is clicked again.
Option Strict Off
Option Explicit On
Imports FlexCell
Imports System.Drawing
Imports LogicNP.CryptoLicensing
Imports Microsoft.Win32
Imports VB = Microsoft.VisualBasic

Partial Public Class MDIForm1
    Inherits System.Windows.Forms.Form

    Private ExtraToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Private ExtraToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Writes a row total over 25 copied slots into DataB column 31 and six ratios into columns 32
    ''' to 37, leaving the source columns unchanged.
    ''' </summary>
    Private Sub mnuConvCoord_Click(ByVal eventSender As System.Object,
                                     ByVal eventArgs As System.EventArgs) Handles TotalExcH2oToolStripMenuItem.Click
        ''total without H2O

        Dim Data(,) As Single
        Dim sumdata(), sumfe(), s(), mafic(), mgr(), sum3(), fel() As Single
        Dim j As Short
        ' Any runtime error, including a null active child or a failed Grid conversion, jumps to
        ' errorhandle, which only restores the cursor and shows no message.
        On Error GoTo errorhandle
        If Not Main Is Nothing Then
            Dim Gridd As Grid
            ' Option Strict Off lets the active control be assigned to a Grid without a cast; a
            ' control of another type raises an error that goes to errorhandle.
            Gridd = ActiveMdiChild.ActiveControl
            If Not Gridd Is Nothing Then
                ' Only header row 1, columns 32 to 37, is relabeled here; column 31, which
                ' receives the total, keeps its existing caption.
                Gridd.Cell(1, 32).Text = "K2O+Na2O"
                Gridd.Cell(1, 33).Text = "FeOt"
                Gridd.Cell(1, 34).Text = "MgRatio"
                Gridd.Cell(1, 35).Text = "Felsic Index"
                Gridd.Cell(1, 36).Text = "Mafic Index"
                Gridd.Cell(1, 37).Text = "SIndex"
            End If


        End If
        ' Must run before the Num test, because Num and DataB are read immediately afterwards.
        ReadGrid()
        ' With no rows, the handler stops before any DataB column or window state is touched.
        If Num <= 0 Then
            MsgBox("Insufficient Data", MsgBoxStyle.Exclamation, "Calculation Error")
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        Dim i As Long
        For i = 1 To Num
            ' ReDim Preserve can only grow the last dimension, so rows are the second index and
            ' each pass adds one row; index 0 is never filled.
            ReDim Preserve Data(100, i)
            ReDim Preserve sumdata(i)
            ReDim Preserve sumfe(i)
            ReDim Preserve s(i)
            ReDim Preserve sum3(i)
            ReDim Preserve fel(i)
            ReDim Preserve mafic(i)
            ReDim Preserve mgr(i)
            ' Slots 1 to 14 take DataB columns 5 to 18 in order.
            Data(1, i) = Val(DataB(5, i))
            Data(2, i) = Val(DataB(6, i))
            Data(3, i) = Val(DataB(7, i))
            Data(4, i) = Val(DataB(8, i))
            Data(5, i) = Val(DataB(9, i))
            Data(6, i) = Val(DataB(10, i))
            Data(7, i) = Val(DataB(11, i))
            Data(8, i) = Val(DataB(12, i))
            Data(9, i) = Val(DataB(13, i))
            Data(10, i) = Val(DataB(14, i))
            Data(11, i) = Val(DataB(15, i))
            Data(12, i) = Val(DataB(16, i))
            Data(13, i) = Val(DataB(17, i))
            Data(14, i) = Val(DataB(18, i))
            ' Slots 15 to 25 take columns 29, 28, 30, 21, 20 and 22 to 27 in that order, so column
            ' 19 is never read.
            Data(15, i) = Val(DataB(29, i))
            Data(16, i) = Val(DataB(28, i))
            Data(17, i) = Val(DataB(30, i))
            Data(18, i) = Val(DataB(21, i))
            Data(19, i) = Val(DataB(20, i))
            Data(20, i) = Val(DataB(22, i))
            Data(21, i) = Val(DataB(23, i))
            Data(22, i) = Val(DataB(24, i))
            Data(23, i) = Val(DataB(25, i))
            Data(24, i) = Val(DataB(26, i))
            Data(25, i) = Val(DataB(27, i))
            ' Slot 26 is cleared but falls outside the 1 to 25 total loop.
            Data(26, i) = 0
            ' Sum of slots 9 and 10, for example 3 and 1 give 4; it is written to column 32.
            sumfe(i) = Data(9, i) + Data(10, i)
            ' Column 33 value: slot 4 divided by 1.1134 plus slot 5, so slot 4 = 1.1134 and slot 5
            ' = 1 give 2.
            s(i) = Data(4, i) / 1.1134 + Data(5, i)
            ' Column 34 value: slot 7 = 40.3, slot 4 = 159.69 and slot 5 = 71.85 give 100 * 1 / (1
            ' + 2 + 1) = 25.
            mafic(i) = 100 * (Data(7, i) / 40.3) / (Data(7, i) / 40.3 + Data(4, i) / 159.69 * 2 + Data(5, i) / 71.85)
            ' Column 35 value: sumfe 4 with slot 8 = 4 gives 4 / 8 * 100 = 50; a zero denominator
            ' yields infinity or NaN in floating point rather than an error.
            sum3(i) = sumfe(i) / (sumfe(i) + Data(8, i)) * 100
            ' Column 36 value: slots 4 = 3, 5 = 1 and 7 = 4 give 100 * 4 / 8 = 50.
            fel(i) = 100 * (Data(4, i) + Data(5, i)) / (Data(4, i) + Data(5, i) + Data(7, i))
            ' Column 37 value: slot 7 as a percentage of slots 4, 5 and 7 plus sumfe.
            mgr(i) = 100 * Data(7, i) / (Data(7, i) + Data(4, i) + Data(5, i) + sumfe(i))
            sumdata(i) = 0
            ' The total covers every copied slot, 1 to 25.
            For j = 1 To 25
                sumdata(i) = Data(j, i) + sumdata(i)
            Next j
            sumdata(i) = sumdata(i)
            ' "##0.00" keeps two decimals, so 98.456 is stored as text "98.46".
            DataB(31, i) = Format(sumdata(i), "##0.00")

            DataB(32, i) = Format(sumfe(i), "##0.00")
            DataB(33, i) = Format(s(i), "##0.00")
            DataB(34, i) = Format(mafic(i), "##0.00")
            DataB(35, i) = Format(sum3(i), "##0.00")
            DataB(36, i) = Format(fel(i), "##0.00")
            DataB(37, i) = Format(mgr(i), "##0.00")


        Next i

        ' GenNew and PlaceText run only after every row in DataB has been updated.
        GenNew()
        PlaceText()
        ' The active child's Tag, read with Val, indexes its FState entry; Edit1 marks that
        ' window's data as changed.
        FState(Val(ActiveMdiChild.Tag)).Edit1 = True
        ' The label is appended directly with no separator, and each further click appends it
        ' again.
        ActiveMdiChild.Text = ActiveMdiChild.Text & "Total w/o H2O"
        FState(Val(ActiveMdiChild.Tag)).GraphType = "Total w/o H2O"
        ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType
        Exit Sub
errorhandle:
        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Rescales slots 1 to 11 of every row to sum to 100, clears slots 12 and 13, and writes the
    ''' results back over DataB columns 5 to 18 before computing the same ratios as the total
    ''' handler.
    ''' </summary>
    Private Sub Recalc100VolatileFreeToolStripMenuItem_Click(ByVal sender As System.Object,
                                                             ByVal e As System.EventArgs) Handles Recalc100VolatileFreeToolStripMenuItem.Click
        ''******** volatile free ********
        Dim Data(,) As Single
        Dim sumdata(), sumfe(), s(), mafic(), mgr(), sum3(), fel() As Single
        Dim j As Short
        ' Errors are handled as in the total handler: the cursor is restored and nothing is
        ' reported.
        On Error GoTo errorhandle
        If Not Main Is Nothing Then
            Dim Gridd As Grid
            Gridd = ActiveMdiChild.ActiveControl
            If Not Gridd Is Nothing Then
                ' Unlike the total handler, this one also relabels column 31.
                Gridd.Cell(1, 31).Text = "Total"
                Gridd.Cell(1, 32).Text = "K2O+Na2O"
                Gridd.Cell(1, 33).Text = "FeOt"
                Gridd.Cell(1, 34).Text = "MgRatio"
                Gridd.Cell(1, 35).Text = "Felsic Index"
                Gridd.Cell(1, 36).Text = "Mafic Index"
                Gridd.Cell(1, 37).Text = "SIndex"
            End If
        End If
        ReadGrid()
        If Num <= 0 Then
            MsgBox("Insufficient Data", MsgBoxStyle.Exclamation, "Calculation Error")
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        Dim i As Long
        For i = 1 To Num
            ReDim Preserve Data(100, i)
            ReDim Preserve sumdata(i)
            ReDim Preserve sumfe(i)
            ReDim Preserve s(i)
            ReDim Preserve sum3(i)
            ReDim Preserve fel(i)
            ReDim Preserve mafic(i)
            ReDim Preserve mgr(i)
            Data(1, i) = Val(DataB(5, i))
            Data(2, i) = Val(DataB(6, i))
            Data(3, i) = Val(DataB(7, i))
            Data(4, i) = Val(DataB(8, i))
            Data(5, i) = Val(DataB(9, i))
            Data(6, i) = Val(DataB(10, i))
            Data(7, i) = Val(DataB(11, i))
            Data(8, i) = Val(DataB(12, i))
            Data(9, i) = Val(DataB(13, i))
            Data(10, i) = Val(DataB(14, i))
            Data(11, i) = Val(DataB(15, i))
            Data(12, i) = Val(DataB(16, i))
            Data(13, i) = Val(DataB(17, i))
            Data(14, i) = Val(DataB(18, i))
            Data(15, i) = Val(DataB(29, i))
            Data(16, i) = Val(DataB(28, i))
            Data(17, i) = Val(DataB(30, i))
            Data(18, i) = Val(DataB(21, i))
            Data(19, i) = Val(DataB(20, i))
            Data(20, i) = Val(DataB(22, i))
            Data(21, i) = Val(DataB(23, i))
            Data(22, i) = Val(DataB(24, i))
            Data(23, i) = Val(DataB(25, i))
            Data(24, i) = Val(DataB(26, i))
            Data(25, i) = Val(DataB(27, i))
            Data(26, i) = 0
            sumdata(i) = 0
            ' Only slots 1 to 11 (DataB columns 5 to 15) form the base for rescaling; later slots
            ' do not affect the factor.
            For j = 1 To 11

                sumdata(i) = Data(j, i) + sumdata(i)

            Next j
            ' Each slot becomes its share of 100; a base of 95 turns 47.5 into 50. A zero base
            ' gives infinity or NaN in every scaled slot.
            Data(1, i) = Data(1, i) * 100 / sumdata(i)
            Data(2, i) = Data(2, i) * 100 / sumdata(i)
            Data(3, i) = Data(3, i) * 100 / sumdata(i)
            Data(5, i) = Data(5, i) * 100 / sumdata(i)
            Data(4, i) = Data(4, i) * 100 / sumdata(i)
            Data(6, i) = Data(6, i) * 100 / sumdata(i)
            Data(7, i) = Data(7, i) * 100 / sumdata(i)
            Data(8, i) = Data(8, i) * 100 / sumdata(i)
            Data(9, i) = Data(9, i) * 100 / sumdata(i)
            Data(10, i) = Data(10, i) * 100 / sumdata(i)
            Data(11, i) = Data(11, i) * 100 / sumdata(i)
            ' Slots 12 and 13 are cleared, so the write-back below stores "0.00" in DataB columns
            ' 16 and 17.
            Data(12, i) = 0
            Data(13, i) = 0
            ' The ratios use the rescaled values, so they generally differ from those of the total
            ' handler for the same row.
            sumfe(i) = Data(9, i) + Data(10, i)
            s(i) = Data(4, i) / 1.1134 + Data(5, i)
            mafic(i) = 100 * (Data(7, i) / 40.3) / (Data(7, i) / 40.3 + Data(4, i) / 159.69 * 2 + Data(5, i) / 71.85)
            sum3(i) = sumfe(i) / (sumfe(i) + Data(8, i)) * 100
            fel(i) = 100 * (Data(4, i) + Data(5, i)) / (Data(4, i) + Data(5, i) + Data(7, i))
            mgr(i) = 100 * Data(7, i) / (Data(7, i) + Data(4, i) + Data(5, i) + sumfe(i))
            sumdata(i) = 0

            'Poll data table with updated Data()
            For j = 1 To 11
                ' Slots 12 and 13 are zero here, so the subtraction has no effect and the total is
                ' the rescaled sum, 100 apart from Single rounding.
                sumdata(i) = Data(j, i) + sumdata(i) - Data(12, i) - Data(13, i)
            Next
            ' This writes slots 1 to 14 back to DataB 5 to 18 in order.
            For j = 1 To 14
                DataB(j + 4, i) = Format(Data(j, i), "##0.00")
            Next

            ' Column 31 receives that rescaled total, not the original one.
            DataB(31, i) = Format(sumdata(i), "##0.00")

            DataB(32, i) = Format(sumfe(i), "##0.00")
            DataB(33, i) = Format(s(i), "##0.00")
            DataB(34, i) = Format(mafic(i), "##0.00")
            DataB(35, i) = Format(sum3(i), "##0.00")
            DataB(36, i) = Format(fel(i), "##0.00")
            DataB(37, i) = Format(mgr(i), "##0.00")

        Next i


        ' As in the total handler, these calls follow the DataB update and precede the window
        ' state changes.
        GenNew()
        PlaceText()
        FState(Val(ActiveMdiChild.Tag)).Edit1 = True

        ActiveMdiChild.Text = ActiveMdiChild.Text & "Volatile Free"
        FState(Val(ActiveMdiChild.Tag)).GraphType = "Volatile Free"
        ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType
        Exit Sub
errorhandle:
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuDefineData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DefineColumnsToolStripMenuItem.Click
        ' Shows the DefCols form's default instance; the three handlers below do the same for
        ' their forms.
        DefCols.Show()
    End Sub

    Private Sub mnuFormatChart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FormatToolStripMenuItem.Click
        Format1.Show()
    End Sub

    Private Sub mnuGridStats_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles StatisticsToolStripMenuItem.Click
        Stats1.Show()
    End Sub

    Private Sub mnuImportData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuImport.Click
        Import1.Show()
    End Sub

    Private Sub mnuPresetColors_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ColorsToolStripMenuItem.Click


    End Sub

    Private Sub mnuColors_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ColorsToolStripMenuItem1.Click
        Colors1.Show()
    End Sub

    Private Sub mnuSetColors_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AssignColorsToolStripMenuItem.Click
        ' Both flags are raised only for the ReadGrid and PlaceText calls and are cleared
        ' afterwards, even when Auto Symbols is checked.
        AutoColor = True
        AutoSymbol = False
        ReadGrid()
        PlaceText()
        AutoColor = False
        AutoSymbol = False
    End Sub


    Private Sub mnuSymbols_Click(eventSender As Object, eventArgs As EventArgs) Handles SymbolsToolStripMenuItem1.Click
        Symbols1.Show()
    End Sub

    Private Sub AssignSymbolsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AssignSymbolsToolStripMenuItem.Click
        ' Mirror of the colors handler with only AutoSymbol raised; both flags end False
        ' afterwards.
        AutoColor = False
        AutoSymbol = True
        ReadGrid()
        PlaceText()
        AutoColor = False
        AutoSymbol = False
    End Sub

    Private Sub AutoSymbolsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AutoSymbolsToolStripMenuItem.Click
        ' Flips the check mark and sets AutoSymbol and AutoColor together to its new state.
        If AutoSymbolsToolStripMenuItem.Checked = True Then
            AutoSymbolsToolStripMenuItem.Checked = False
            AutoSymbol = False
            AutoColor = False
        Else
            AutoSymbolsToolStripMenuItem.Checked = True
            AutoSymbol = True
            AutoColor = True
        End If
    End Sub

    Private Sub mnuDataBaseNormalize_Click(ByVal eventSender As System.Object,
                                             ByVal eventArgs As System.EventArgs) Handles ConvertToCoordsToolStripMenuItem.Click
        ' The wait cursor covers the read, conversion and placement steps, which run in this fixed
        ' order.
        Cursor.Current = Cursors.WaitCursor
        ReadGrid()
        ConvertXYZ()
        PlaceConvertText()
        Cursor.Current = Cursors.Default
    End Sub


    Private Sub mnuRestoreAllSettings_Click(ByVal eventSender As System.Object,
                                               ByVal eventArgs As System.EventArgs) Handles RestoreAllSettingsToolStripMenuItem.Click
        Dim Message As String = "Restore Settings?"
        ' The first argument is the message text and the second the caption; any result other than
        ' Cancel, which here means OK, applies the defaults.
        If MessageBox.Show("Restore Settings", Message, MessageBoxButtons.OKCancel,
                           MessageBoxIcon.Question) <> DialogResult.Cancel Then
            ConvtoVolume = False
            BordSize1 = 1.0
            SymbSize1 = 30
            SymbolSolid = True
            ' Default column assignments: sample, name, symbol and color in 1 to 4, then X, Y, Z
            ' and Z2 in 5 to 8.
            SampleCol = 1
            NameCol = 2
            SymbolCol = 3
            ColorCol = 4
            XCol = 5
            YCol = 6
            ZCol = 7
            Z2Col = 8
            XColBar = 5
            YColBar = 6
            ZColBar = 7
            ValueFormat1 = "#,##0.00"
            AxesTitle(0) = "A"
            AxesTitle(1) = "B"
            AxesTitle(2) = "C"
            Prec1 = 3
            MRight = False
            DTables = True
            ' QBColor(0) yields 0, which is black.
            DefaultColor = QBColor(0)
            FontColor1 = QBColor(0)
            FR = 0.1
            View = False
            Fieldlines1 = True
            NamedFile = 0
            NewFile = 0
            NoLabels = True
            Tickmarks1 = True
            DisplayLabels1 = True
            GraphSize1 = "Medium"
            AxesFont1 = "Microsoft Sans Serif"
            AxesFontSize1 = 6
            AxesFontBold1 = False
            AxesFontItalic1 = False
            AxesFontColor1 = QBColor(0)
            AxesTFontColor1 = QBColor(0)
            AxesTFont1 = "Arial"
            AxesTFontSize1 = 10.0#
            AxesTFontBold1 = True
            AxesTFontItalic1 = False
            TitleFont1 = "Arial"
            TitleFontSize1 = 16
            TitleFontBold1 = True
            TitleFontItalic1 = False
            TitleColor1 = QBColor(0)
            SpreadFont1 = "Arial"
            SpreadFontSize = 6
            SpreadFontBold = True
            SpreadFontItalic = False
            ' The four file slots are emptied, yet their menu items stay visible with empty
            ' captions.
            Filen(1) = ""
            Filen(2) = ""
            Filen(3) = ""
            Filen(4) = ""
            ToolStripMenuItem7.Text = Filen(1)
            ToolStripMenuItem7.Visible = True
            ToolStripMenuItem8.Text = Filen(2)
            ToolStripMenuItem8.Visible = True
            ToolStripMenuItem9.Text = Filen(3)
            ToolStripMenuItem9.Visible = True
            ToolStripMenuItem10.Text = Filen(4)
            ToolStripMenuItem10.Visible = True
            ' Palette entries 1 to 14 hold packed color integers in the form RGB returns, red +
            ' 256 * green + 65536 * blue; RGB(0, 0, 128) equals 8388608.
            ColSet1(1) = 0
            ColSet1(8) = RGB(0, 0, 128)
            ColSet1(3) = 16711680
            ColSet1(6) = 16777088
            ColSet1(5) = 8421376
            ColSet1(2) = 4227072
            ColSet1(4) = 8388736
            ColSet1(9) = 65535
            ColSet1(10) = 12632256
            ColSet1(11) = 16711935
            ColSet1(12) = 65280
            ColSet1(13) = 128
            ColSet1(14) = RGB(128, 128, 128)
            ColSet1(7) = 4227200
        End If
    End Sub

    Private Sub mnuTASDiagram_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GrainSizeIgneousAndMetamorphicToolStripMenuItem.Click
        'View Grain Sizes
        Grainsize1 = True
        ' All four image handlers set Grainsize1, show the viewer, load a JPEG from the diagrams
        ' folder under the application directory, pass the Bitmap to ReplacePicture and set
        ' AutoSize so the picture box matches the image size.
        ShowPicture1.Show()
        GraphicsFile1 = My.Application.Info.DirectoryPath & "\diagrams\Grainsize1.jpg"
        ' The Bitmap constructor throws if the file is missing or unreadable, and this handler has
        ' no error trap.
        Dim bm As New Bitmap(GraphicsFile1)
        ReplacePicture(bm)
        ShowPicture1.PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
    End Sub

    Private Sub mnuTH2Diagram_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GrainSizeSedimentaryToolStripMenuItem.Click
        'View Grain Sizes
        Grainsize1 = True
        ShowPicture1.Show()
        GraphicsFile1 = My.Application.Info.DirectoryPath & "\diagrams\Grainsize2.jpg"
        Dim bm As New Bitmap(GraphicsFile1)
        ReplacePicture(bm)
        ShowPicture1.PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
    End Sub

    Private Sub mnuTHF_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RoundnessToolStripMenuItem.Click
        'View Roundness
        Grainsize1 = True
        ShowPicture1.Show()
        GraphicsFile1 = My.Application.Info.DirectoryPath & "\diagrams\Roundness.jpg"
        Dim bm As New Bitmap(GraphicsFile1)
        ReplacePicture(bm)
        ShowPicture1.PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
    End Sub

    Private Sub mnuThPbDiagram_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles VolumeToolStripMenuItem.Click
        'View Volume
        Grainsize1 = True
        ShowPicture1.Show()
        GraphicsFile1 = My.Application.Info.DirectoryPath & "\diagrams\Volume.jpg"
        Dim bm As New Bitmap(GraphicsFile1)
        ReplacePicture(bm)
        ShowPicture1.PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
    End Sub
End Class
