' Runs norm calculations and rock classification from menu items on the MDI parent, then records
' the result on the active child's FState entry and in the status bar. The norm handlers share one
' sequence: an optional Fe-ratio dialog, ReadGrid, a check on Num, a norm routine chosen by the
' shared WT value, and PlaceNorm to write results back. A norm routine reports a user cancel
' through the shared CancelSelect flag. Classification takes its options from the CalcChemClass
' dialog through shared flags, then runs the selected classifiers once or once per CSV file,
' clearing shared volume arrays and DataB after each pass. QAPFPlutonicC names each sample by
' running a long chain of threshold tests over normalised Min values, and the last test that
' matches sets the name.
Option Strict Off
Imports System.IO

Partial Public Class MDIForm1
	Inherits System.Windows.Forms.Form
    Private be As System.Windows.Forms.ToolStripSeparator

    ''' <summary>
    ''' Cancel returns before anything changes. Only OK runs ConvertChem1 and relabels the active
    ''' child, whose FState entry is found from the numeric value of its Tag.
    ''' </summary>
    Private Sub ConvertToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConvertToolStripMenuItem.Click
        Dim Message As String
        Dim Ans As Object
        Dim Title As String

        Message = "This option will convert your current spreadsheet into ZaldeTo format. All whole rock data will be reformatted."
        Title = "Convert to ZaldeTo Format"
        Ans = MessageBox.Show(Message, Title, MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
        If Ans = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
        Call ConvertChem1()
        ' Val turns the child's Tag into the FState index, and a Tag with no leading digits gives
        ' index 0.
        FState(Val(ActiveMdiChild.Tag)).GraphType = "Converted to Zaldeto"
        ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType
    End Sub

    ''' <summary>
    ''' Follows the same steps as the wt% handler below, except that WT is 2, which this handler
    ''' pairs with the label "Full CIPW mole%". On cancel it returns with CancelSelect still set,
    ''' and each norm handler clears it again at its start.
    ''' </summary>
    Private Sub FullCIPWMole_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CalcFr = 0
        ' CancelSelect is cleared first, so only a cancel raised during this run's norm routine
        ' can stop it.
        CancelSelect = 0
        '- cipw
        Dim Ans As Object
        Ans = MessageBox.Show("Adjust Fe ratio?", "Norm Options", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' ShowDialog blocks, so any Fe-ratio change is made before ReadGrid and the norm run read
        ' the data.
        If Ans = System.Windows.Forms.DialogResult.Yes Then FeRatio.ShowDialog()
        Call ReadGrid()
        ' Num comes from ReadGrid. Zero or fewer samples stops the run before any norm routine is
        ' called, and the cursor is put back in case a wait cursor was showing.
        If Num <= 0 Then
            MsgBox("Insufficient data points", MsgBoxStyle.Exclamation, "Calculation Error")
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If
        ' WT is shared state read by CIPWFull. This file uses 2 for the mole% run and 3 for the
        ' wt% runs.
        WT = 2
        Call CIPWFull(WT)
        If CancelSelect = True Then Exit Sub
        ' PlaceNorm is reached only when the norm routine was not cancelled, so a cancelled run
        ' leaves the grid and the FState label unchanged.
        Call PlaceNorm()
        ' Edit1 marks the active child's data as changed.
        FState(Val(ActiveMdiChild.Tag)).Edit1 = True
        FState(Val(ActiveMdiChild.Tag)).GraphType = "Full CIPW mole%"
        ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType

    End Sub

    Private Sub FullCIPWWt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CalcFr = 0
        CancelSelect = 0
        '- cipw
        Dim Ans As Object
        Ans = MessageBox.Show("Adjust Fe ratio?", "Norm Options", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Ans = System.Windows.Forms.DialogResult.Yes Then FeRatio.ShowDialog()
        Call ReadGrid()
        If Num <= 0 Then
            MsgBox("Insufficient data points", MsgBoxStyle.Exclamation, "Calculation Error")
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If
        WT = 3
        Call CIPWFull(WT)
        If CancelSelect = True Then Exit Sub
        Call PlaceNorm()
        FState(Val(ActiveMdiChild.Tag)).Edit1 = True
        FState(Val(ActiveMdiChild.Tag)).GraphType = "Full CIPW wt%"
        ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType
    End Sub

    ''' <summary>
    ''' Runs AlkaliNorm instead of CIPWFull. Unlike the CIPW handlers, it clears UseFeR before the
    ''' Fe-ratio prompt and resets CancelSelect itself when the run is cancelled.
    ''' </summary>
    Private Sub WtToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WtToolStripMenuItem2.Click
        UseFeR = False
        CalcFr = 0
            CancelSelect = 0
        '- cipw
        Dim Ans As Object
        Ans = MessageBox.Show("Adjust Fe ratio?", "Norm Options", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Ans = System.Windows.Forms.DialogResult.Yes Then FeRatio.ShowDialog()
        Call ReadGrid()
        If Num <= 0 Then
            MsgBox("Insufficient data points", MsgBoxStyle.Exclamation, "Calculation Error")
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If
            WT = 3
            AlkaliNorm(WT)
            ' The flag is cleared on the way out, so a later run does not read this cancel.
            If CancelSelect = True Then
                CancelSelect = 0
                Exit Sub
            End If
            PlaceNorm()
        FState(Val(ActiveMdiChild.Tag)).Edit1 = True
        FState(Val(ActiveMdiChild.Tag)).GraphType = "Alkali-Carb Norm wt%"
        ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType
    End Sub
    ''' <summary>
    ''' Show is modeless and returns at once, so this handler only opens the Fe-ratio window and
    ''' computes nothing.
    ''' </summary>
    Private Sub AdjustFeRatioToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdjustFeRatioToolStripMenuItem.Click
        '- cipw
        FeRatio.Show()
    End Sub
    ''' <summary>
    ''' Sets classification flags to known values, collects options through the CalcChemClass
    ''' dialog, and then runs the selected classifiers. They run over every top-level CSV file in
    ''' CalcFolder1 when batch mode is on, otherwise over the single source once.
    ''' </summary>
    Private Sub CalcChemicalClassificationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalcChemicalClassificationToolStripMenuItem.Click
        Dim IsFileA As Boolean
        IsFileA = True
        UseFeR = False
        CalcFr = 0
        IgnoreMafics = False
        ' Cancel1 and the counters are cleared before the dialog, so only a cancel from this
        ' dialog aborts the run. The flags tested below are read after the dialog closes.
        Cancel1 = 0
        NumProcFiles = (0)
        CalcChemClass.ShowDialog()
        If Cancel1 = True Then
            Cancel1 = 0
            Exit Sub
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        If Usebatchfiles = True Then
            If Usebatchfiles = IsFileA Then
                Dim files
                ' Only files directly in CalcFolder1 that match *.CSV are processed. An empty
                ' folder means the loop body never runs and no classification happens.
                files = Directory.GetFiles(CalcFolder1, "*.CSV", SearchOption.TopDirectoryOnly)
                ' Filename1 is declared outside this method, so it holds the current file path
                ' while the routines below run; Readfromfile reads it as CalcFilename1.
                For Each Filename1 In files
                    CalcFilename1 = Filename1
                    ' ConvtoVolume stays True only while the classifiers for this file run, and it
                    ' is set back to False at the end of each pass.
                    ConvtoVolume = True

                    ' The classifiers run in a fixed order: plutonic, volcanic, ultramafic, then
                    ' TAS. ShowNorms1 picks the norm-based routine over the Modal one for every
                    ' category.
                    If ClassPlutonic = True Then
                        If ShowNorms1 = True Then
                            QAPFPlutonicC()
                        Else
                            QAPFPlutonicCModal()
                        End If
                    End If
                    If ClassVolc = True Then
                        If ShowNorms1 = True Then
                            QAPFVolcanicC()
                        Else
                            QAPFVolcanicCModal()
                        End If
                    End If
                    If ClassUMafic = True Then
                        If ShowNorms1 = True Then
                            UMaficC()
                        Else
                            UMaficCModal()
                        End If
                    End If
                    If ClassTAS = True Then
                        If ShowNorms1 = True Then
                            TASC()
                        Else
                            TASCModal()
                        End If
                    End If

                    ' The volume arrays are replaced with one-element arrays and DataB is dropped,
                    ' so the next file starts without this file's per-sample values.
                    VolMafics = New Single(0) {}
                    VolAn = New Single(0) {}
                    VolOl = New Single(0) {}
                    VolPlag = New Single(0) {}
                    VolHbl = New Single(0) {}
                    VolCPx = New Single(0) {}
                    VolPyroxenes = New Single(0) {}
                    DataB = Nothing
                    ConvtoVolume = False

                Next Filename1

            End If

        Else
            ' The single-run path sets Filename1 from CalcFilename1, so the classifiers see the
            ' same variables as in a batch pass.
            Filename1 = CalcFilename1
            ConvtoVolume = True

            If ClassPlutonic = True Then
                If ShowNorms1 = True Then
                    QAPFPlutonicC()
                Else
                    QAPFPlutonicCModal()
                End If
            End If
            If ClassVolc = True Then
                If ShowNorms1 = True Then
                    QAPFVolcanicC()
                Else
                    QAPFVolcanicCModal()
                End If
            End If
            If ClassUMafic = True Then
                If ShowNorms1 = True Then
                    UMaficC()
                Else
                    UMaficCModal()
                End If
            End If
            If ClassTAS = True Then
                If ShowNorms1 = True Then
                    TASC()
                Else
                    TASCModal()
                End If
            End If

            VolMafics = New Single(0) {}
            VolAn = New Single(0) {}
            VolOl = New Single(0) {}
            VolPlag = New Single(0) {}
            VolHbl = New Single(0) {}
            VolCPx = New Single(0) {}
            VolPyroxenes = New Single(0) {}
            DataB = Nothing
            ConvtoVolume = False

        End If

        ' The status label only changes when the data came from the grid.
        If Calcfromfile1 = False Then
            FState(Val(ActiveMdiChild.Tag)).Edit1 = True
            FState(Val(ActiveMdiChild.Tag)).GraphType = "Chemical Classification"
            ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType
        End If

    End Sub
    ''' <summary>
    ''' Reads samples from a file or from the grid, computes a wt% CIPW norm, and writes a plutonic
    ''' rock name into DataB(NameCol, K) for each sample. It then writes the results back to
    ''' wherever the data came from.
    ''' </summary>
    Public Sub QAPFPlutonicC()
Dim K As Long
Dim Fm As Single
' Any run-time error jumps to L0, which resets the cursor and reports the error. Samples after the failing one keep
' their old names, and nothing is written to file or placed in the grid.
On Error GoTo L0

'***********************************************
'- calculate CIPW norm first
'***********************************************

        If Calcfromfile1 = True Then Readfromfile() Else Call ReadGrid()

WT = 3
Call CIPWFull(WT)
' A cancel clears the flag and returns before any sample is named or any output is written.
If CancelSelect = True Then
    CancelSelect = 0
    Exit Sub
End If

For K = 1 To Num

' Each sample's three values are rescaled to sum to 100: Min1, Min2 and Min3 when Min4 is 0,
' otherwise Min4, Min2 and Min3, with Min1 left at its raw value. Min3 is then replaced by its
' percentage share of Min2 + Min3. For example, 20, 30 and 50 already sum to 100, and Min3 becomes
' 50 / 80 * 100 = 62.5.
If Min4(K) = 0 Then
    Fm = Min1(K) + Min2(K) + Min3(K)
    Min1(K) = 100 * (Min1(K) / Fm)
    Min2(K) = 100 * (Min2(K) / Fm)
    Min3(K) = 100 * (Min3(K) / Fm)
    ' The guard skips the share calculation when Min2 + Min3 is 0, so Min3 stays at its rescaled
    ' value.
    If Min2(K) + Min3(K) > 0 Then
        Min3(K) = (Min3(K) / (Min2(K) + Min3(K))) * 100
    End If
Else
    Fm = Min4(K) + Min2(K) + Min3(K)
    Min4(K) = 100 * (Min4(K) / Fm)
    Min2(K) = 100 * (Min2(K) / Fm)
    Min3(K) = 100 * (Min3(K) / Fm)
    If Min2(K) + Min3(K) > 0 Then
        Min3(K) = (Min3(K) / (Min2(K) + Min3(K))) * 100
    End If
End If
'**********************************************
'- Q quartz rich
'P plutonic
'- Quartz Rich Granitoids
'**********************************************
    If Min4(K) = 0 And Min1(K) <= 5 And Min3(K) <= 10 Then
        DataB(NameCol, K) = "Alkali Feldspar Syenite"
    End If
    ' The tests are not exclusive. Every matching If overwrites DataB(NameCol, K), so the match
    ' that comes last in this sequence decides the name.
    If Min1(K) >= 5 And Min1(K) <= 20 And Min3(K) <= 10 Then
        DataB(NameCol, K) = "Quartz Alkali Feldspar Syenite"
    End If
    If Min1(K) >= 20 And Min1(K) <= 60 And Min3(K) <= 10 Then
        DataB(NameCol, K) = "Alkali Feldspar Granite"
    End If
    If Min4(K) = 0 And Min1(K) <= 5 And Min3(K) <= 10 Then
        DataB(NameCol, K) = "Alkali Feldspar Syenite"
    End If
    If Min1(K) >= 5 And Min1(K) <= 20 And Min3(K) <= 10 Then
        DataB(NameCol, K) = "Quartz Alkali Feldspar Syenite"
    End If
    If Min1(K) >= 20 And Min1(K) <= 60 And Min3(K) <= 10 Then
        DataB(NameCol, K) = "Alkali Feldspar Granite"
    End If
    If Min1(K) >= 60 And Min1(K) <= 90 Then
        DataB(NameCol, K) = "Quartz Rich Granitoids"
    End If
    If Min1(K) > 90 Then
        DataB(NameCol, K) = "Quartzolite"
    End If
    If Min4(K) = 0 And Min1(K) <= 5 And Min3(K) <= 65 And Min3(K) >= 35 Then
        DataB(NameCol, K) = "Monzonite"
    End If
    If Min1(K) >= 5 And Min1(K) <= 20 And Min3(K) <= 65 And Min3(K) >= 35 Then
        DataB(NameCol, K) = "Quartz Monzonite"
    End If
    ' Worked case: Min1 = 20 and Min3 = 62.5 match both the Quartz Monzonite test and this one,
    ' because both bounds include 20. This test comes later, so the sample ends as Monzogranite.
    If Min1(K) >= 20 And Min1(K) <= 60 And Min3(K) <= 65 And Min3(K) >= 35 Then
        DataB(NameCol, K) = "Monzogranite"
    End If
    If Min4(K) = 0 And Min1(K) <= 5 And Min3(K) <= 35 And Min3(K) >= 10 And Min3(K) <= 35 Then
        DataB(NameCol, K) = "Syenite"
    End If
    If Min1(K) >= 5 And Min1(K) <= 20 And Min3(K) <= 35 And Min3(K) >= 10 And Min3(K) <= 35 Then
        DataB(NameCol, K) = "Quartz Syenite"
    End If
    If Min1(K) >= 20 And Min1(K) <= 60 And Min3(K) <= 35 And Min3(K) >= 10 And Min3(K) <= 35 Then
        DataB(NameCol, K) = "Syenogranite"
    End If
    If Min4(K) = 0 And Min1(K) <= 5 And Min3(K) <= 65 And Min3(K) >= 35 Then
        DataB(NameCol, K) = "Monzonite"
    End If
    If Min1(K) >= 5 And Min1(K) <= 20 And Min3(K) <= 65 And Min3(K) >= 35 Then
        DataB(NameCol, K) = "Quartz Monzonite"
    End If
    If Min1(K) <= 60 And Min1(K) >= 20 And Min3(K) <= 65 And Min3(K) >= 35 Then
        DataB(NameCol, K) = "Monzogranite"
    End If
    If Min4(K) = 0 And Min1(K) <= 5 And Min3(K) <= 90 And Min3(K) >= 65 Then
        ' The An/Plag percentage picks diorite over gabbro. VolAn = 30 and VolPlag = 50 give 60,
        ' which is above 50, so the name is Monzogabbro. These are Single values, so a VolPlag of
        ' 0 gives Infinity or NaN instead of an error. NaN fails both tests and leaves the earlier
        ' name in place.
        If (VolAn(K) / VolPlag(K)) * 100 <= 50 Then
            DataB(NameCol, K) = "Monzodiorite"
        End If
        If (VolAn(K) / VolPlag(K)) * 100 > 50 Then
            DataB(NameCol, K) = "Monzogabbro"
        End If
    End If
    If Min1(K) <= 20 And Min1(K) >= 5 And Min3(K) <= 90 And Min3(K) >= 65 Then
        If (VolAn(K) / VolPlag(K)) * 100 <= 50 Then
            DataB(NameCol, K) = "Quartz Monzodiorite"
        End If
        If (VolAn(K) / VolPlag(K)) * 100 > 50 Then
            DataB(NameCol, K) = "Quartz Monzogabbro"
        End If
    End If
    If Min1(K) <= 60 And Min1(K) >= 20 And Min3(K) <= 90 And Min3(K) >= 65 Then
        DataB(NameCol, K) = "Granodiorite"
    End If

    If Min4(K) = 0 And Min1(K) <= 5 And Min3(K) <= 100 And Min3(K) >= 90 Then
        If (VolAn(K) / VolPlag(K)) * 100 <= 50 Then
            DataB(NameCol, K) = "Diorite"
        End If
        If (VolAn(K) / VolPlag(K)) * 100 > 50 Then
            DataB(NameCol, K) = "Gabbro"
        End If
        ' When VolMafics is below 10, Anorthosite overrides the Diorite or Gabbro name just set.
        ' The foid version below uses <= 10.
        If VolMafics(K) < 10 Then
            DataB(NameCol, K) = "Anorthosite"
        End If
    End If
    If Min1(K) <= 20 And Min1(K) >= 5 And Min3(K) >= 90 And Min3(K) <= 100 Then
        If (VolAn(K) / VolPlag(K)) * 100 <= 50 Then
            DataB(NameCol, K) = "Quartz Diorite"
        End If
        If (VolAn(K) / VolPlag(K)) * 100 > 50 Then
            DataB(NameCol, K) = "Quartz Gabbro"
        End If
        If VolMafics(K) < 10 Then
            DataB(NameCol, K) = "Quartz Anorthosite"
        End If
    End If
    ' When VolMafics is 10 or less, both this test and the Trondhjemite test match, and
    ' Trondhjemite wins because it comes later.
    If Min1(K) <= 60 And Min1(K) > 20 And Min3(K) >= 90 And Min3(K) <= 100 And VolMafics(K) <= 50 Then
        DataB(NameCol, K) = "Tonalite"
    End If
    If Min1(K) <= 60 And Min1(K) > 20 And Min3(K) >= 90 And Min3(K) <= 100 And VolMafics(K) <= 10 Then
        DataB(NameCol, K) = "Trondhjemite"
    End If
    If Min1(K) <= 60 And Min1(K) > 20 And Min3(K) >= 90 And Min3(K) <= 100 And VolMafics(K) > 50 Then
        If (VolAn(K) / VolPlag(K)) * 100 <= 50 Then
            DataB(NameCol, K) = "Quartz Diorite"
        End If
        If (VolAn(K) / VolPlag(K)) * 100 > 50 Then
            DataB(NameCol, K) = "Quartz Gabbro"
        End If
    End If
    ' Foid names apply only when Min4 is non-zero. In that case Min1 was not rescaled, and every
    ' test here needs it to be exactly 0. These tests split Min3 at 50, while the non-foid tests
    ' split it at 35 and 65.
    If Min4(K) <> 0 Then
        If Min1(K) = 0 And Min4(K) <= 10 And Min3(K) <= 10 Then
            DataB(NameCol, K) = "Foid-Bearing Alkali Feldspar Syenite"
        End If
        If Min1(K) = 0 And Min4(K) >= 10 And Min4(K) <= 60 And Min3(K) <= 10 Then
            DataB(NameCol, K) = "Foid Syenite"
        End If
        If Min1(K) = 0 And Min4(K) > 60 Then
            DataB(NameCol, K) = "Foidolite"
        End If
        If Min1(K) = 0 And Min4(K) <= 10 And Min3(K) <= 65 And Min3(K) >= 35 Then
            DataB(NameCol, K) = "Foid-Bearing Monzonite"
        End If
        If Min1(K) = 0 And Min4(K) >= 10 And Min4(K) <= 60 And Min3(K) <= 50 And Min3(K) > 10 Then
            DataB(NameCol, K) = "Foid Monzosyenite"
        End If
        If Min1(K) = 0 And Min4(K) <= 10 And Min3(K) <= 35 And Min3(K) >= 10 And Min3(K) <= 35 Then
            DataB(NameCol, K) = "Foid-Bearing Syenite"
        End If
        If Min1(K) = 0 And Min4(K) <= 10 And Min3(K) <= 90 And Min3(K) >= 65 Then
            If (VolAn(K) / VolPlag(K)) * 100 <= 50 Then
                DataB(NameCol, K) = "Foid-Bearing Monzodiorite"
            End If
            If (VolAn(K) / VolPlag(K)) * 100 > 50 Then
                DataB(NameCol, K) = "Foid-Bearing Monzogabbro"
            End If
        End If
        If Min1(K) = 0 And Min4(K) <= 60 And Min4(K) >= 10 And Min3(K) <= 90 And Min3(K) >= 50 Then
            If (VolAn(K) / VolPlag(K)) * 100 <= 50 Then
                DataB(NameCol, K) = "Foid Monzodiorite"
            End If
            If (VolAn(K) / VolPlag(K)) * 100 > 50 Then
                DataB(NameCol, K) = "Foid Monzogabbro"
            End If
        End If
        If Min1(K) = 0 And Min4(K) <= 10 And Min3(K) <= 100 And Min3(K) >= 90 Then
            If (VolAn(K) / VolPlag(K)) * 100 <= 50 Then
                DataB(NameCol, K) = "Foid-Bearing Diorite"
            End If
            If (VolAn(K) / VolPlag(K)) * 100 > 50 Then
                DataB(NameCol, K) = "Foid-Bearing Gabbro"
            End If
            If VolMafics(K) <= 10 Then
                DataB(NameCol, K) = "Foid-Bearing Anorthosite"
            End If
        End If
        If Min1(K) = 0 And Min4(K) <= 60 And Min4(K) >= 10 And Min3(K) >= 90 And Min3(K) <= 100 Then
            If (VolAn(K) / VolPlag(K)) * 100 <= 50 Then
                DataB(NameCol, K) = "Foid Diorite"
            End If
            If (VolAn(K) / VolPlag(K)) * 100 > 50 Then
                DataB(NameCol, K) = "Foid Gabbro"
            End If
        End If
    End If
    ' For samples with Min4 = 0, VolMafics above 90 replaces any name from the QAPF tests with an
    ' ultramafic name. For example, VolMafics 95, VolOl 20 and VolPyroxenes 60 give "Olivine
    ' Pyroxenite".
    If Min4(K) = 0 Then
        If VolMafics(K) > 90 Then
            If VolOl(K) > 40 Then
                If VolOl(K) > 90 Then
                    DataB(NameCol, K) = "Dunite"
                Else
                    DataB(NameCol, K) = "Peridotite"
                End If
            Else
                '**********************************************
                '- Pyroxenites
                '**********************************************
                If VolPyroxenes(K) > 50 Then
                    DataB(NameCol, K) = "Pyroxenite"
                Else
                    DataB(NameCol, K) = "Hornblendite"
                End If
                ' The prefix is added to whichever of Pyroxenite or Hornblendite was just chosen.
                If VolOl(K) >= 10 Then
                    DataB(NameCol, K) = "Olivine " & DataB(NameCol, K)
                End If
            End If
        End If
        ' This test needs VolMafics of 90 or less, so it never overlaps the ultramafic block
        ' above. When it matches, it overrides every earlier name with Gabbro.
        If VolMaficsPlag(K) >= 95 And VolMafics(K) <= 90 And Min1(K) <= 5 Then
            DataB(NameCol, K) = "Gabbro"
        End If
    End If

Next K

' NumCols is set before either output routine runs.
NumCols = 32

' Results go back to the source chosen at the start: Writetofile for file input, PlaceNorm for the
' grid.
If Calcfromfile1 = True Then
    Writetofile()
Else
    Call PlaceNorm()
End If
' Exit Sub keeps a normal run from falling through into the error handler.
Exit Sub
L0:
System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Calculation Error")
End Sub

End Class
