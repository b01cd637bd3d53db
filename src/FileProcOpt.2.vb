' Names mafic and ultramafic rock samples row by row from mineral volume arrays after CIPWFull
' runs, in two routines that differ mainly in what they output. Each loads samples from a file or
' from the grid, runs CIPWFull, and stops if its cancel flag reads -1. It then picks three
' minerals for each row by its mafic, plagioclase and olivine content, rescales them in Min1 to
' Min3 to percentages summing to 100, and passes the row to a routine named after those minerals.
' UMaficCModal also writes the modal volumes and their titles into columns 5 to 13, while UMaficC
' outputs 32 columns through PlaceNorm.
Partial Public Class FileProcOpt
    Inherits Form

    Sub UMaficCModal()
        On Error GoTo ErrHand
        ' Calcfromfile1 is read again before output, so the same flag chooses both where samples
        ' come from and where results go.
        If Calcfromfile1 = True Then
            ReadFromFile()
        Else
            ReadGrid()
        End If
        ' WT is set to 3 and passed to CIPWFull, and UMaficC does the same, so both routines
        ' classify volumes calculated the same way.
        WT = 3
        CIPWFull(WT)
        ' A value of -1 after CIPWFull ends the run before any row is named, and the flag is reset
        ' to 0 first so the next run does not stop at once.
        If Cancel1 = -1 Then
            Cancel1 = 0
            Exit Sub
        End If
        Dim PRow As Long
        Dim m As Single
        Dim c As Long
        For PRow = 1 To Num
            ' Clearing the name first means a row that matches none of the tests below, such as
            ' one with VolMafics under 35, ends with an empty name rather than an older one.
            DataB(NameCol, PRow) = ""
            ' The tests run in order and the first that holds wins, so a row at exactly 90 percent
            ' mafics with VolPlag of 10 or more takes the second branch, not the QAPF one.
            If VolMafics(PRow) > 95 Then
                ' Without olivine the three corners are olivine, pyroxene and hornblende, so Min1
                ' is loaded from VolOl even though it is zero or below here; for example Ol 0, Px
                ' 30 and Hbl 10 give m = 40 and percentages 0, 75 and 25.
                If VolOl(PRow) <= 0 Then
                    Min1(PRow) = VolOl(PRow)
                    Min2(PRow) = VolPyroxenes(PRow)
                    Min3(PRow) = VolHbl(PRow)
                    ' m is the sum of the three chosen volumes, and each volume is divided by it
                    ' and multiplied by 100 so Min1 to Min3 add up to 100.
                    m = Min1(PRow) + Min2(PRow) + Min3(PRow)
                    Min1(PRow) = 100 * (Min1(PRow) / m)
                    Min2(PRow) = 100 * (Min2(PRow) / m)
                    Min3(PRow) = 100 * (Min3(PRow) / m)
                    OlPxHbl(PRow)
                ElseIf VolOl(PRow) > 0 Then
                    Min1(PRow) = VolOl(PRow)
                    Min2(PRow) = VolOPx(PRow)
                    Min3(PRow) = VolCPx(PRow)
                    m = Min1(PRow) + Min2(PRow) + Min3(PRow)
                    Min1(PRow) = 100 * (Min1(PRow) / m)
                    Min2(PRow) = 100 * (Min2(PRow) / m)
                    Min3(PRow) = 100 * (Min3(PRow) / m)
                    OlOPxCPx(PRow)
                End If
            ElseIf VolMafics(PRow) >= 90 And VolPlag(PRow) >= 10 Then
                If VolOl(PRow) > 0 Then
                    Min1(PRow) = VolPlag(PRow)
                    Min2(PRow) = VolPyroxenes(PRow)
                    Min3(PRow) = VolOl(PRow)
                    m = Min1(PRow) + Min2(PRow) + Min3(PRow)
                    Min1(PRow) = 100 * (Min1(PRow) / m)
                    Min2(PRow) = 100 * (Min2(PRow) / m)
                    Min3(PRow) = 100 * (Min3(PRow) / m)
                    PlagPxOl(PRow)
                ElseIf VolOl(PRow) <= 0 Then
                    Min1(PRow) = VolPlag(PRow)
                    Min2(PRow) = VolPyroxenes(PRow)
                    Min3(PRow) = VolHbl(PRow)
                    m = Min1(PRow) + Min2(PRow) + Min3(PRow)
                    Min1(PRow) = 100 * (Min1(PRow) / m)
                    Min2(PRow) = 100 * (Min2(PRow) / m)
                    Min3(PRow) = 100 * (Min3(PRow) / m)
                    PlagPxHbl(PRow)
                End If
            ElseIf VolMafics(PRow) >= 90 And VolPlag(PRow) < 10 Then
                If VolOl(PRow) <= 0 Then
                    Min1(PRow) = VolOl(PRow)
                    Min2(PRow) = VolPyroxenes(PRow)
                    Min3(PRow) = VolHbl(PRow)
                    m = Min1(PRow) + Min2(PRow) + Min3(PRow)
                    Min1(PRow) = 100 * (Min1(PRow) / m)
                    Min2(PRow) = 100 * (Min2(PRow) / m)
                    Min3(PRow) = 100 * (Min3(PRow) / m)
                    OlPxHbl(PRow)
                ElseIf VolOl(PRow) > 0 Then
                    Min1(PRow) = VolOl(PRow)
                    Min2(PRow) = VolOPx(PRow)
                    Min3(PRow) = VolCPx(PRow)
                    m = Min1(PRow) + Min2(PRow) + Min3(PRow)
                    Min1(PRow) = 100 * (Min1(PRow) / m)
                    Min2(PRow) = 100 * (Min2(PRow) / m)
                    Min3(PRow) = 100 * (Min3(PRow) / m)
                    OlOPxCPx(PRow)
                End If
            ElseIf VolMafics(PRow) <= 90 And VolMafics(PRow) >= 35 And VolPlag(PRow) >= 10 Then
                Min1(PRow) = VolQtz(PRow)
                Min2(PRow) = VolKf(PRow)
                Min3(PRow) = VolPlag(PRow)
                m = Min1(PRow) + Min2(PRow) + Min3(PRow)
                Min1(PRow) = 100 * (Min1(PRow) / m)
                Min2(PRow) = 100 * (Min2(PRow) / m)
                Min3(PRow) = 100 * (Min3(PRow) / m)
                QAPFPlutonicC1(PRow)
            ElseIf VolPlag(PRow) > 90 Then
                DataB(NameCol, PRow) = "Anorthosite"
            End If
            ' Columns 14 to 100 are blanked on each row so values left from an earlier calculation
            ' do not remain past the 13 columns output.
            For c = 14 To 100
                DataB(c, PRow) = ""
            Next
            DataB(5, PRow) = VolQtz(PRow)
            DataB(6, PRow) = VolKf(PRow)
            DataB(7, PRow) = VolPlag(PRow)
            ' Column 8 holds the F value as the sum of nepheline and leucite.
            DataB(8, PRow) = VolNeph(PRow) + VolLeuc(PRow)
            DataB(9, PRow) = VolHbl(PRow)
            DataB(10, PRow) = VolCPx(PRow)
            DataB(11, PRow) = VolOPx(PRow)
            DataB(12, PRow) = VolPyroxenes(PRow)
            DataB(13, PRow) = VolOl(PRow)
        Next
        For c = 14 To 100
            ColTitle(c) = ""
        Next
        ColTitle(5) = "Q"
        ColTitle(6) = "A"
        ColTitle(7) = "P"
        ColTitle(8) = "F"
        ColTitle(9) = "Hornblende"
        ColTitle(10) = "Clinopyroxene"
        ColTitle(11) = "Orthopyroxene"
        ColTitle(12) = "Pyroxenes"
        ColTitle(13) = "Olivine"
        ' NumCols of 13 limits output to the columns up to olivine.
        NumCols = 13
        If Calcfromfile1 = True Then
            WriteToFile()
        Else
            GenNew()
            FormatAll = True
            FormatData()
            PlaceText()
        End If
        Exit Sub
' Any runtime error jumps here, the cursor is restored and the error is shown. Rows already named keep their
' changes, and an error before the write step leaves nothing written.
ErrHand:
        Cursor.Current = Cursors.Default
        MsgBox(Err.Description)
    End Sub

    ''' <summary>
    ''' Same classification as UMaficCModal, but it checks CancelSelect instead of Cancel1 and
    ''' leaves columns 5 onward and their titles untouched.
    ''' </summary>
    Sub UMaficC()
        On Error GoTo ErrHand
        If Calcfromfile1 = True Then
            ReadFromFile()
        Else
            ReadGrid()
        End If
        WT = 3
        CIPWFull(WT)
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If
        Dim PRow As Long
        Dim m As Single
        ' The branch order and thresholds match UMaficCModal, so a change to one routine must be
        ' made in both to keep the names they give the same.
        For PRow = 1 To Num
            DataB(NameCol, PRow) = ""
            If VolMafics(PRow) > 95 Then
                If VolOl(PRow) <= 0 Then
                    Min1(PRow) = VolOl(PRow)
                    Min2(PRow) = VolPyroxenes(PRow)
                    Min3(PRow) = VolHbl(PRow)
                    m = Min1(PRow) + Min2(PRow) + Min3(PRow)
                    Min1(PRow) = 100 * (Min1(PRow) / m)
                    Min2(PRow) = 100 * (Min2(PRow) / m)
                    Min3(PRow) = 100 * (Min3(PRow) / m)
                    OlPxHbl(PRow)
                ElseIf VolOl(PRow) > 0 Then
                    Min1(PRow) = VolOl(PRow)
                    Min2(PRow) = VolOPx(PRow)
                    Min3(PRow) = VolCPx(PRow)
                    m = Min1(PRow) + Min2(PRow) + Min3(PRow)
                    Min1(PRow) = 100 * (Min1(PRow) / m)
                    Min2(PRow) = 100 * (Min2(PRow) / m)
                    Min3(PRow) = 100 * (Min3(PRow) / m)
                    OlOPxCPx(PRow)
                End If
            ElseIf VolMafics(PRow) >= 90 And VolPlag(PRow) >= 10 Then
                If VolOl(PRow) > 0 Then
                    Min1(PRow) = VolPlag(PRow)
                    Min2(PRow) = VolPyroxenes(PRow)
                    Min3(PRow) = VolOl(PRow)
                    m = Min1(PRow) + Min2(PRow) + Min3(PRow)
                    Min1(PRow) = 100 * (Min1(PRow) / m)
                    Min2(PRow) = 100 * (Min2(PRow) / m)
                    Min3(PRow) = 100 * (Min3(PRow) / m)
                    PlagPxOl(PRow)
                ElseIf VolOl(PRow) <= 0 Then
                    Min1(PRow) = VolPlag(PRow)
                    Min2(PRow) = VolPyroxenes(PRow)
                    Min3(PRow) = VolHbl(PRow)
                    m = Min1(PRow) + Min2(PRow) + Min3(PRow)
                    Min1(PRow) = 100 * (Min1(PRow) / m)
                    Min2(PRow) = 100 * (Min2(PRow) / m)
                    Min3(PRow) = 100 * (Min3(PRow) / m)
                    PlagPxHbl(PRow)
                End If
            ElseIf VolMafics(PRow) >= 90 And VolPlag(PRow) < 10 Then
                If VolOl(PRow) <= 0 Then
                    Min1(PRow) = VolOl(PRow)
                    Min2(PRow) = VolPyroxenes(PRow)
                    Min3(PRow) = VolHbl(PRow)
                    m = Min1(PRow) + Min2(PRow) + Min3(PRow)
                    Min1(PRow) = 100 * (Min1(PRow) / m)
                    Min2(PRow) = 100 * (Min2(PRow) / m)
                    Min3(PRow) = 100 * (Min3(PRow) / m)
                    OlPxHbl(PRow)
                ElseIf VolOl(PRow) > 0 Then
                    Min1(PRow) = VolOl(PRow)
                    Min2(PRow) = VolOPx(PRow)
                    Min3(PRow) = VolCPx(PRow)
                    m = Min1(PRow) + Min2(PRow) + Min3(PRow)
                    Min1(PRow) = 100 * (Min1(PRow) / m)
                    Min2(PRow) = 100 * (Min2(PRow) / m)
                    Min3(PRow) = 100 * (Min3(PRow) / m)
                    OlOPxCPx(PRow)
                End If
            ElseIf VolMafics(PRow) <= 90 And VolMafics(PRow) >= 35 And VolPlag(PRow) >= 10 Then
                Min1(PRow) = VolQtz(PRow)
                Min2(PRow) = VolKf(PRow)
                Min3(PRow) = VolPlag(PRow)
                m = Min1(PRow) + Min2(PRow) + Min3(PRow)
                Min1(PRow) = 100 * (Min1(PRow) / m)
                Min2(PRow) = 100 * (Min2(PRow) / m)
                Min3(PRow) = 100 * (Min3(PRow) / m)
                QAPFPlutonicC1(PRow)
            ElseIf VolPlag(PRow) > 90 Then
                DataB(NameCol, PRow) = "Anorthosite"
            End If
        Next
        ' 32 columns are output instead of 13, and in grid mode PlaceNorm fills the grid rather
        ' than GenNew rebuilding it.
        NumCols = 32
        If Calcfromfile1 = True Then
            WriteToFile()
        Else
            PlaceNorm()
        End If
        Exit Sub
ErrHand:
        ' As in UMaficCModal, the cursor is reset and the error text is shown, and rows named
        ' before the error keep their new names.
        Cursor.Current = Cursors.Default
        MsgBox(Err.Description)
    End Sub
End Class
