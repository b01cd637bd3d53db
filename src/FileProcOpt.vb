' Options dialog that runs rock calculations on one file, or on every .CSV or .ROK file in a
' folder. It passes its choices through module-level globals rather than parameters. Each run
' button copies the file and folder text boxes and the option controls into shared flags, such as
' CalcFilename1, CalcFolder1, WT, CO2Allocation, FR and CalcFr. Then, for each file, it sets
' Filename1 and calls either Readfromfile, a norm routine and Writetofile, or a classification
' routine chosen by ModalCalcType. Button7 fills the text boxes from globals left by the FileCalcg
' dialog, and Button1 clears the flags and closes. OlPxHbl writes a rock name for one DataB row
' from its Min1, Min2 and VolPlag values.
Option Strict Off
Option Explicit On
Imports System.IO
Imports VB = Microsoft.VisualBasic
Partial Public Class FileProcOpt
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox

	''' <summary>
	''' Set to False before each QAPF routine call; nothing in this form reads it.
	''' </summary>
	Dim bDontCloseMeYet As Boolean
	
	''' <summary>
	''' Runs the classification picked in the ModalFileProc dialog. Batch mode needs a folder and
	''' single mode needs a file name; if the one required is empty, the handler ends silently
	''' before the dialog opens. CalcModalClass stays False while the dialog is up and becomes True
	''' only once the routines run.
	''' </summary>
	Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        NormCalc1 = False
        Calcfromfile1 = True
        UsefromForm = True
        CalcModalClass = False

        ' Counters reset for this run; in batch mode NumFilesDir is set again from the folder
        ' listing.
        NumProcFiles = 0
		NumFilesDir = 0

        Cancel1 = 0
        CalcFilename1 = ""
        CalcFolder1 = ""

        CalcFilename1 = TextBox1.Text
        CalcFolder1 = TextBox2.Text


        If Usebatchfiles = True Then
            If CalcFolder1 = "" Then Exit Sub
        Else
            If CalcFilename1 = "" Then Exit Sub
        End If

        ' The dialog picks ModalCalcType and may set Cancel1 to -1. Cancel1 was cleared to 0 just
        ' above, so a stale -1 cannot cancel this run.
        ModalFileProc.ShowDialog()
        ' Sizes ColTitle to indices 0 to 100 while keeping existing titles; an array that was
        ' longer is cut back to 101 entries.
        ReDim Preserve ColTitle(100)
        ' Cancel1 is reset to 0 before leaving so the next press starts uncancelled.
        If Cancel1 = -1 Then Cancel1 = 0 : Exit Sub

        ' In single-file mode this is the file the routine works on; batch mode overwrites it for
        ' each file below.
        Filename1 = CalcFilename1

        CalcModalClass = True

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' FileType1 picks the extension: "CSV" scans *.CSV, and any other value scans *.ROK, in
        ' the top folder only.
        If Usebatchfiles = True Then
            If FileType1 = "CSV" Then
                Dim CSVfiles() As String = Directory.GetFiles(CalcFolder1, "*.CSV", SearchOption.TopDirectoryOnly)
                ' An empty folder gives an empty array, so UBound is -1, NumFilesDir becomes 0 and
                ' the loop does nothing.
                NumFilesDir = UBound(CSVfiles) + 1
                For Each foundFile As String In CSVfiles
                    Filename1 = foundFile
                    CalcFilename1 = Filename1

                    ' ModalCalcType must match one of these strings exactly; any other value runs
                    ' nothing for this file and raises no error.
                    Select Case ModalCalcType
                        Case "QAPF-Plutonic, IUGS"
                            ' Only the two QAPF routines get IgnoreMafics and bDontCloseMeYet
                            ' cleared first.
                            IgnoreMafics = False
                            bDontCloseMeYet = False
                            QAPFPlutonic()
                        Case "QAPF-Volcanic, IUGS"
                            IgnoreMafics = False
                            bDontCloseMeYet = False
                            QAPFVolcanic()
                        Case "PlagPxOl-Gabbroic, IUGS"
                            PlagPxOlGabbroic()
                        Case "PlagPxHbl-Gabbroic, IUGS"
                            PlagPxHblGabbroic()
                        Case "PlagOPxCPx-Gabbroic, IUGS"
                            PlagOpxCpxGabbroic()
                        Case "OlOpxCpx-UMafic, IUGS"
                            OlOpxCpxUMafic()
                        Case "OlPxHbl-UMafic, IUGS"
                            OlPxHblUMafic()
                        Case "Sandstones, Selley, 1984"
                            Sandstones()
                        Case "Wackes, Pettijohn, 1975"
                            Wackes()
                    End Select
                Next
            Else
                Dim CSVfiles() As String = Directory.GetFiles(CalcFolder1, "*.ROK", SearchOption.TopDirectoryOnly)
                NumFilesDir = UBound(CSVfiles) + 1
                For Each foundFile As String In CSVfiles
                    Filename1 = foundFile
                    CalcFilename1 = Filename1
                    Delimiter1 = vbTab  ' Writetofile leaves a comma in Delimiter1; .ROK files are tab-delimited

                    Select Case ModalCalcType
                        Case "QAPF-Plutonic, IUGS"
                            IgnoreMafics = False
                            bDontCloseMeYet = False
                            QAPFPlutonic()
                        Case "QAPF-Volcanic, IUGS"
                            IgnoreMafics = False
                            bDontCloseMeYet = False
                            QAPFVolcanic()
                        Case "PlagPxOl-Gabbroic, IUGS"
                            PlagPxOlGabbroic()
                        Case "PlagPxHbl-Gabbroic, IUGS"
                            PlagPxHblGabbroic()
                        Case "PlagOPxCPx-Gabbroic, IUGS"
                            PlagOpxCpxGabbroic()
                        Case "OlOpxCpx-UMafic, IUGS"
                            OlOpxCpxUMafic()
                        Case "OlPxHbl-UMafic, IUGS"
                            OlPxHblUMafic()
                        Case "Sandstones, Selley, 1984"
                            Sandstones()
                        Case "Wackes, Pettijohn, 1975"
                            Wackes()
                    End Select
                Next
            End If
        Else
            ' Single-file mode runs the same dispatch once, on the file from TextBox1.
            Select Case ModalCalcType
                Case "QAPF-Plutonic, IUGS"
                    IgnoreMafics = False
                    bDontCloseMeYet = False
                    QAPFPlutonic()
                Case "QAPF-Volcanic, IUGS"
                    IgnoreMafics = False
                    bDontCloseMeYet = False
                    QAPFVolcanic()
                Case "PlagPxOl-Gabbroic, IUGS"
                    PlagPxOlGabbroic()
                Case "PlagPxHbl-Gabbroic, IUGS"
                    PlagPxHblGabbroic()
                Case "PlagOPxCPx-Gabbroic, IUGS"
                    PlagOpxCpxGabbroic()
                Case "OlOpxCpx-UMafic, IUGS"
                    OlOpxCpxUMafic()
                Case "OlPxHbl-UMafic, IUGS"
                    OlPxHblUMafic()
                Case "Sandstones, Selley, 1984"
                    Sandstones()
                Case "Wackes, Pettijohn, 1975"
                    Wackes()
            End Select
        End If
        ' Cleared on exit so the next press starts with Cancel1 at 0.
        Cancel1 = 0
		
	End Sub
	
	''' <summary>
	''' Runs the CIPW norm, CIPW.CIPWFull, on each file with the weight mode WT taken from the radio
	''' buttons, and writes results through Writetofile after every file.
	''' </summary>
	Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

		' Any runtime error jumps to MsgErr, which restores the cursor and reports the error. The
		' batch ends at the failing file.
		On Error GoTo MsgErr

		Calcfromfile1 = True
        NormCalc1 = True
		
        NumProcFiles = 0
		NumFilesDir = 0

        CalcFilename1 = TextBox1.Text
        CalcFolder1 = TextBox2.Text

        If Usebatchfiles = True Then
            If CalcFolder1 = "" Then Exit Sub
        Else
            If CalcFilename1 = "" Then Exit Sub
        End If

        ' Val takes the leading numeric part of the text, so "0.2x" gives 0.2 and an empty box
        ' gives 0.
        FR = Val(TextBox3.Text)

        ' UseFeR ends up False on both branches; only CalcFr differs, 0 when the box is checked
        ' and -1 when it is not.
        If CheckBox1.Checked = True Then
            UseFeR = False : CalcFr = 0
        Else
            UseFeR = False : CalcFr = -1
        End If

        ' RadioButton3 also gives WT 3 but adds volume conversion. If no button is checked, WT
        ' keeps its previous value, and nothing in this form sets ConvtoVolume back to False.
        If RadioButton1.Checked = True Then WT = 3
        If RadioButton2.Checked = True Then WT = 2
        If RadioButton3.Checked = True Then ConvtoVolume = True : WT = 3

        If Usebatchfiles = True Then
            If FileType1 = "CSV" Then
                Dim CSVfiles() As String = Directory.GetFiles(CalcFolder1, "*.CSV", SearchOption.TopDirectoryOnly)
                NumFilesDir = UBound(CSVfiles) + 1
                For Each foundfile As String In CSVfiles
                    Filename1 = foundfile
                    CalcFilename1 = Filename1

                    Readfromfile()
                    ' A count at or below zero stops the whole batch: later files are skipped and
                    ' files already written stay written. The cursor is restored here because the
                    ' handler exits directly.
                    If Num <= 0 Then
                        MsgBox("Insufficient data points", MsgBoxStyle.Exclamation, "Calculation Error")
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    End If
                    CIPW.CIPWFull(WT)
                    Writetofile()
                    ' Cleared after the first file, so in a batch only the first file runs with
                    ' NormCalc1 True.
                    NormCalc1 = False
                Next
            Else
                Dim CSVfiles() As String = Directory.GetFiles(CalcFolder1, "*.ROK", SearchOption.TopDirectoryOnly)
                NumFilesDir = UBound(CSVfiles) + 1
                For Each foundfile As String In CSVfiles
                    Filename1 = foundfile
                    CalcFilename1 = Filename1
                    Delimiter1 = vbTab  ' Writetofile leaves a comma in Delimiter1; .ROK files are tab-delimited

                    Readfromfile()
                    If Num <= 0 Then
                        MsgBox("Insufficient data points", MsgBoxStyle.Exclamation, "Calculation Error")
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    End If
                    CIPW.CIPWFull(WT)
                    Writetofile()
                    NormCalc1 = False
                Next
            End If
        Else
            Readfromfile()
            If Num <= 0 Then
                MsgBox("Insufficient data points", MsgBoxStyle.Exclamation, "Calculation Error")
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If
            CIPW.CIPWFull(WT)
            Writetofile()
        End If

        ' A -1 in CancelSelect is reset to 0 so it does not carry into the next press.
        If CancelSelect = -1 Then CancelSelect = 0
        Exit Sub
' Directory.GetFiles throwing on a missing folder lands here too, as does any error raised inside
' the norm or file routines.
MsgErr:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Calculation Error")

    End Sub

    ''' <summary>
    ''' Runs the IUGS norm, IUGSNorm.CalcCIPWIUGS1, on each file, passing a CO2 allocation from
    ''' RadioButton4 to RadioButton6. Unlike Button5, it resets CalcFr and CancelSelect before
    ''' reading the form.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click

        On Error GoTo MsgErr

        NumProcFiles = 0
        NumFilesDir = 0

        NormCalc1 = True
        UseFeR = False
        CalcFr = 0
        CancelSelect = 0
        Calcfromfile1 = True

        CalcFilename1 = ""
        CalcFolder1 = ""

        CalcFilename1 = TextBox1.Text
        CalcFolder1 = TextBox2.Text

        If Usebatchfiles = True Then
            If CalcFolder1 = "" Then Exit Sub
        Else
            If CalcFilename1 = "" Then Exit Sub
        End If

        ' RadioButton6 gives 1, RadioButton5 gives 2 and RadioButton4 gives 3; with none checked,
        ' the previous CO2Allocation stays.
        If RadioButton6.Checked = True Then CO2Allocation = 1
        If RadioButton5.Checked = True Then CO2Allocation = 2
        If RadioButton4.Checked = True Then CO2Allocation = 3

        FR = Val(TextBox3.Text)

        If CheckBox1.Checked = True Then
            UseFeR = False : CalcFr = 0
        Else
            UseFeR = False : CalcFr = -1
        End If

        If Usebatchfiles = True Then
            If FileType1 = "CSV" Then
                Dim CSVfiles() As String = Directory.GetFiles(CalcFolder1, "*.CSV", SearchOption.TopDirectoryOnly)
                NumFilesDir = UBound(CSVfiles) + 1
                For Each foundFile As String In CSVfiles
                    Filename1 = foundFile
                    CalcFilename1 = Filename1

                    Readfromfile()
                    If Num <= 0 Then
                        MsgBox("Insufficient data points", MsgBoxStyle.Exclamation, "Calculation Error")
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    End If

                    ' RadioButton1 uses the chosen CO2 allocation. RadioButton3 switches to volume
                    ' output with WT 3 and always passes kCO2AsOthers, whatever the CO2 buttons
                    ' say. RadioButton2 leaves the handler before Writetofile, which ends the
                    ' batch with no output for this file. With none checked, no norm runs but
                    ' Writetofile still does.
                    If RadioButton1.Checked = True Then
                        IUGSNorm.CalcCIPWIUGS1(CO2Allocation)
                    ElseIf RadioButton2.Checked = True Then
                        Exit Sub
                    ElseIf RadioButton3.Checked = True Then
                        WT = 3
                        ConvtoVolume = True
                        IUGSNorm.CalcCIPWIUGS1(IUGSNorm.ECO2Usage.kCO2AsOthers)
                    End If
                    Writetofile()
                    ' As in Button5, only the first file of a batch sees NormCalc1 True.
                    NormCalc1 = False
                Next
            Else
                Dim CSVfiles() As String = Directory.GetFiles(CalcFolder1, "*.ROK", SearchOption.TopDirectoryOnly)
                NumFilesDir = UBound(CSVfiles) + 1
                For Each foundFile As String In CSVfiles
                    Filename1 = foundFile
                    CalcFilename1 = Filename1
                    Delimiter1 = vbTab  ' Writetofile leaves a comma in Delimiter1; .ROK files are tab-delimited

                    Readfromfile()
                    If Num <= 0 Then
                        MsgBox("Insufficient data points", MsgBoxStyle.Exclamation, "Calculation Error")
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    End If

                    If RadioButton1.Checked = True Then
                        IUGSNorm.CalcCIPWIUGS1(CO2Allocation)
                    ElseIf RadioButton2.Checked = True Then
                        Exit Sub
                    ElseIf RadioButton3.Checked = True Then
                        WT = 3
                        ConvtoVolume = True
                        IUGSNorm.CalcCIPWIUGS1(IUGSNorm.ECO2Usage.kCO2AsOthers)
                    End If
                    Writetofile()
                    NormCalc1 = False
                Next
            End If
        Else
            Readfromfile()
            If Num <= 0 Then
                MsgBox("Insufficient data points", MsgBoxStyle.Exclamation, "Calculation Error")
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If

            If RadioButton1.Checked = True Then
                IUGSNorm.CalcCIPWIUGS1(CO2Allocation)
            ElseIf RadioButton2.Checked = True Then
                Exit Sub
            ElseIf RadioButton3.Checked = True Then
                WT = 3
                ConvtoVolume = True
                IUGSNorm.CalcCIPWIUGS1(IUGSNorm.ECO2Usage.kCO2AsOthers)
            End If

            Writetofile()
        End If

        If CancelSelect = -1 Then CancelSelect = 0
        Exit Sub
MsgErr:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Calculation Error")
    End Sub

    ''' <summary>
    ''' Clears the shared flags so the next use of the options starts fresh. Closing the dialog keeps
    ''' this instance and its text boxes for reuse.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        UsefromForm = False : NormCalc1 = False : UseFeR = False : CalcFr = 0 : IgnoreMafics = False
        Cancel1 = 0 : NumProcFiles = 0 : Calcfromfile1 = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' After FileCalcg closes, whatever CalcFilename1 and CalcFolder1 hold is copied into the text
    ''' boxes, which the run buttons read back on their next press.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click


        FileCalcg.ShowDialog()
        TextBox1.Text = CalcFilename1
        TextBox2.Text = CalcFolder1
    End Sub

    Private Sub FileProcOpt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    ''' <summary>
    ''' Writes a name into DataB(NameCol, i) from Min1(i) and Min2(i); i is late-bound, which Option
    ''' Strict Off allows. The If blocks run in order and overlap for Min1 between 5 and 10, so a
    ''' later block can overwrite an earlier name. For example, Min1 8 with Min2 97 first gets
    ''' Olivine Pyroxenite, then Pyroxenite. Min1 8 with Min2 70 keeps Olivine Hornblende
    ''' Pyroxenite, because the last block's middle tests need Min1 at or below 5.
    ''' </summary>
    Public Sub OlPxHbl(ByVal i As Object)

        On Error GoTo MsgErr

        ' Min1 above 90 matches no later block, so Dunite is final apart from the plagioclase
        ' prefix.
        If Min1(i) > 90 Then DataB(NameCol, i) = "Dunite"
        If Min1(i) <= 90 And Min1(i) > 40 Then
            If Min2(i) > 95 Then
                DataB(NameCol, i) = "Pyroxene Peridotite"
            ElseIf Min2(i) <= 95 And Min2(i) > 5 Then
                DataB(NameCol, i) = "Pyroxene Hornblende Peridotite"
            ElseIf Min2(i) <= 5 Then
                DataB(NameCol, i) = "Hornblende Peridotite"
            End If
        End If
        If Min1(i) <= 40 And Min1(i) > 5 Then
            If Min2(i) > 95 Then
                DataB(NameCol, i) = "Olivine Pyroxenite"
            ElseIf Min2(i) <= 95 And Min2(i) > 50 Then
                DataB(NameCol, i) = "Olivine Hornblende Pyroxenite"
            ElseIf Min2(i) <= 50 And Min2(i) > 5 Then
                DataB(NameCol, i) = "Olivine Pyroxene Hornblendite "
            ElseIf Min2(i) <= 5 Then
                DataB(NameCol, i) = "Olivine Hornblendite"
            End If
        End If
        ' With Min1 8 and Min2 8, the block above gives Olivine Pyroxene Hornblendite, and the
        ' Min2 at or below 10 test here replaces it with Hornblendite.
        If Min1(i) <= 10 Then
            If Min2(i) > 90 Then
                DataB(NameCol, i) = "Pyroxenite"
            ElseIf Min2(i) <= 90 And Min2(i) > 50 And Min1(i) <= 5 Then
                DataB(NameCol, i) = "Hornblende Pyroxenite"
            ElseIf Min2(i) <= 50 And Min2(i) > 10 And Min1(i) <= 5 Then
                DataB(NameCol, i) = "Pyroxene Hornblendite"
            ElseIf Min2(i) <= 10 Then
                DataB(NameCol, i) = "Hornblendite"
            End If
        End If
        ' Applied last so it prefixes whatever name was chosen; VolPlag of 0 or above 10 leaves
        ' the name as it is.
        If VolPlag(i) > 0 And VolPlag(i) <= 10 Then DataB(NameCol, i) = "Plagioclase Bearing " + DataB(NameCol, i)
        Exit Sub
' Errors only restore the cursor. No message is shown, and DataB may hold a name set before the
' failure.
MsgErr:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
End Class
