' Assigns a volcanic rock name to each sample from mineral proportions computed after calling
' CIPWFull, then writes mineral volumes back in place of the input. QAPFVolcanicCModal loads the
' samples from a file or the grid and copies columns 1–100 of DataB into DataD, so the original
' chemistry survives. It then runs CIPWFull with 3 and, for each sample, normalises Min1–Min4,
' picks a name through ordered range tests and chemistry overrides, and rewrites columns 5–13.
' Results go to the file, or the grid is rebuilt and reformatted with its fit and map menu checks
' cleared. Any runtime error restores the default cursor and exits.
Partial Public Class MDIForm1
    Inherits System.Windows.Forms.Form

    Private d As System.ComponentModel.IContainer
    Private f As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Set to False along with FitCols once the grid is rebuilt, when the fit-to-window menu check
    ''' is also cleared.
    ''' </summary>
    Private FitRows As Boolean
    Private FitCols As Boolean

    Public Sub QAPFVolcanicCModal()
        'This is the subroutine to call the CIPW norm to recalculate a his 

        Dim I, J As Long
        Dim Tsum As Single
        ' Any runtime error jumps to endit, which restores the cursor and leaves without writing
        ' results.
        On Error GoTo endit
        If Calcfromfile1 Then
            Readfromfile()
        Else : ReadGrid()
        End If
        IgnoreMafics = True


        ' ReDim Preserve sizes these arrays to index Num while keeping existing values; the sample
        ' loops below use indices 1 to Num.
        ReDim Preserve VolMafics(Num), VolAn(Num), VolOl(Num)
        'Datab is the variable that goes to the grid


        For I = 1 To Num
            For J = 1 To 100
                ReDim Preserve DataD(100, Num)
                ' DataD keeps the input values because DataB columns are overwritten later, while
                ' the chemistry overrides still need the originals.
                DataD(J, I) = DataB(J, I)

            Next J
        Next I
        Dim WT As Integer
        WT = 3
        Call CIPWFull(WT)
        ' A Cancel1 of -1 after the call is reset to 0 and the routine stops before naming or
        ' writing anything.
        If Cancel1 = -1 Then Cancel1 = 0 : Exit Sub
        For I = 1 To Num
            ' With no Min4, Min1 joins Min2 and Min3 in the sum; otherwise Min4 replaces Min1, so
            ' Min1 stays unnormalised in that branch. Example: Min1=10, Min2=60, Min3=30 gives
            ' Tsum=100, and Min3 then becomes 30/(60+30)*100 = 33.3.
            If Min4(I) = 0 Then
                Tsum = Min1(I) + Min2(I) + Min3(I)
                Min1(I) = 100 * Min1(I) / Tsum
                Min2(I) = 100 * Min2(I) / Tsum
                Min3(I) = 100 * Min3(I) / Tsum
                ' The guard skips the ratio when Min2 and Min3 are both zero, leaving Min3 as its
                ' normalised value.
                If Min2(I) + Min3(I) > 0 Then
                    Min3(I) = Min3(I) / (Min2(I) + Min3(I)) * 100
                End If
            Else

                Tsum = Min4(I) + Min2(I) + Min3(I)
                Min4(I) = 100 * Min4(I) / Tsum
                Min2(I) = 100 * Min2(I) / Tsum
                Min3(I) = 100 * Min3(I) / Tsum
                If Min2(I) + Min3(I) > 0 Then
                    Min3(I) = Min3(I) / (Min2(I) + Min3(I)) * 100
                End If
            End If
            'Unaltered TAS' determined by IUGS Definitions, but Min1 and Min 4 are allowed to include altered percentages
            If Min4(I) = 0 And Min1(I) <= 5 And Min3(I) <= 10 Then DataB(NameCol, I) = "Alkali Feldspar Trachyte"
            If Min1(I) >= 5 And Min1(I) <= 20 And Min3(I) <= 10 Then DataB(NameCol, I) = "Quartz Alkali Feldspar Trachyte"
            If Min4(I) = 0 And Min1(I) <= 5 And Min3(I) <= 65 And Min3(I) >= 35 Then DataB(NameCol, I) = "Latite"
            If Min1(I) >= 5 And Min1(I) <= 20 And Min3(I) <= 65 And Min3(I) >= 35 Then DataB(NameCol, I) = "Quartz Latite"
            If Min1(I) >= 20 And Min1(I) <= 60 And Min3(I) <= 65 And Min3(I) >= 35 Then DataB(NameCol, I) = "Rhyolite"
            If Min4(I) = 0 And Min1(I) <= 5 And Min3(I) <= 35 And Min3(I) >= 10 And Min3(I) <= 35 Then DataB(NameCol, I) = "Trachyte"
            If Min1(I) >= 5 And Min1(I) <= 20 And Min3(I) <= 35 And Min3(I) >= 10 And Min3(I) <= 35 Then DataB(NameCol, I) = "Quartz Trachyte"
            If Min1(I) >= 20 And Min1(I) <= 60 And Min3(I) <= 35 And Min3(I) >= 10 And Min3(I) <= 35 Then DataB(NameCol, I) = "Rhyolite"
            ' Inside this range, VolSio2 splits at 52: above 52 gives Andesite, and 52 or less
            ' gives Basalt.
            If Min1(I) <= 20 And Min3(I) <= 100 And Min3(I) >= 65 Then
                If VolSio2(I) > 52 Then DataB(NameCol, I) = "Andesite"
                If VolSio2(I) <= 52 Then DataB(NameCol, I) = "Basalt"
            End If
            If Min1(I) <= 60 And Min1(I) >= 20 And Min3(I) <= 100 And Min3(I) >= 65 Then DataB(NameCol, I) = "Dacite"
            'add in all the feldspathoid names from otherwise appropriate feldspar parents, in appropriate ranges
            If Min4(I) <> 0 Then
                If Min1(I) = 0 And Min4(I) <= 10 And Min3(I) <= 10 Then DataB(NameCol, I) = "Foid-Bearing Alkali Feldspar Trachyte"
                If Min1(I) = 0 And Min4(I) >= 10 And Min4(I) <= 60 And Min3(I) <= 10 Then DataB(NameCol, I) = "Phonolite"
                If Min1(I) = 0 And Min4(I) >= 60 And Min4(I) <= 90 And Min3(I) <= 50 Then DataB(NameCol, I) = "Phonolitic Foidite"
                If Min1(I) = 0 And Min4(I) >= 60 And Min4(I) <= 90 And Min3(I) >= 50 Then DataB(NameCol, I) = "Tephritic Foidite"
                If Min1(I) = 0 And Min4(I) > 90 Then DataB(NameCol, I) = "Foidite"
                If Min1(I) = 0 And Min4(I) <= 10 And Min3(I) <= 65 And Min3(I) >= 35 Then DataB(NameCol, I) = "Foid-Bearing Latite"
                If Min1(I) = 0 And Min4(I) >= 10 And Min4(I) <= 60 And Min3(I) <= 50 And Min3(I) >= 10 Then DataB(NameCol, I) = "Tephritic Phonolite"
                If Min1(I) = 0 And Min4(I) <= 10 And Min3(I) <= 35 And Min3(I) >= 10 And Min3(I) <= 35 Then DataB(NameCol, I) = "Foid-Bearing Trachyte"
                If Min1(I) = 0 And Min4(I) <= 10 And Min3(I) <= 100 And Min3(I) >= 65 Then
                    If VolSio2(I) > 52 Then DataB(NameCol, I) = "Andesite"
                    If VolSio2(I) <= 52 Then DataB(NameCol, I) = "Basalt"

                End If
                If Min1(I) = 0 And Min4(I) <= 60 And Min4(I) >= 10 And Min3(I) <= 90 And Min3(I) >= 50 Then
                    ' VolOl above 10 gives the basanite name and 10 or less gives the tephrite
                    ' name; the same split is used in the next block.
                    If VolOl(I) > 10 Then DataB(NameCol, I) = "Phonolitic Basanite"
                    If VolOl(I) <= 10 Then DataB(NameCol, I) = "Phonolitic Tephrite"
                End If
                ' Min3 exactly 90 also met the previous block, so this later Tephrite/Basanite
                ' choice overwrites it.
                If Min1(I) = 0 And Min4(I) >= 10 And Min4(I) <= 60 And Min3(I) <= 100 And Min3(I) >= 90 Then
                    If VolOl(I) <= 10 Then
                        DataB(NameCol, I) = "Tephrite"
                    Else
                        DataB(NameCol, I) = "Basanite"
                    End If
                End If
            End If
            ' These overrides read the DataD copy through Val, which yields 0 for text that is not
            ' numeric, so an empty cell counts as zero.
            If Val(DataD(5, I)) <= 52 Then
                If Val(DataD(14, I)) + Val(DataD(13, I)) < 3 And Val(DataD(14, I)) + Val(DataD(13, I)) >= 0 Then
                    If Val(DataD(11, I)) > 12 Then
                        For J = 14 To 100
                            DataB(J, I) = ""
                        Next J
                        DataB(NameCol, I) = "Picrite"

                    End If
                End If
                If Val(DataD(14, I)) + Val(DataD(13, I)) <= 2 And Val(DataD(11, I)) >= 18 Then
                    ' When DataD column 6 is exactly 1, neither this test nor the Meimechite test
                    ' matches and the earlier name stays.
                    If Val(DataD(11, I)) >= 18 And Val(DataD(6, I)) < 1 Then
                        For J = 14 To 100
                            DataB(J, I) = ""
                        Next J
                        DataB(NameCol, I) = "Komatiite"

                    End If
                    If Val(DataD(11, I)) >= 18 And Val(DataD(6, I)) > 1 Then
                        For J = 14 To 100
                            DataB(J, I) = ""
                        Next J
                        DataB(NameCol, I) = "Meimechite"

                    End If
                End If

            End If
            ' This runs after the block above, so a sample at exactly 52 that qualifies here ends
            ' as Boninite.
            If Val(DataD(5, I)) >= 52 And Val(DataD(11, I)) > 8 And Val(DataD(6, I)) < 0.5 Then
                For J = 14 To 100
                    DataB(J, I) = ""
                Next J
                DataB(NameCol, I) = "Boninite"
            End If

            ' Columns 14 to 100 are emptied for every sample here, whatever the overrides did.
            For J = 14 To 100
                DataB(J, I) = ""
            Next J


            DataB(5, I) = VolQtz(I)
            DataB(6, I) = VolKf(I)
            DataB(7, I) = VolPlag(I)
            ' Nepheline and leucite volumes are summed into a single column.
            DataB(8, I) = VolNeph(I) + VolLeuc(I)
            DataB(9, I) = VolHbl(I)
            DataB(10, I) = VolCPx(I)
            DataB(11, I) = VolOPx(I)
            DataB(12, I) = VolPyroxenes(I)
            DataB(13, I) = VolOl(I)
        Next I
        ' The titles are reset to match the columns written above, 5 to 13, with 14 to 100
        ' blanked.
        For J = 14 To 100
            ColTitle(J) = ""
        Next J
        ColTitle(5) = "Q"
        ColTitle(6) = "A"
        ColTitle(7) = "P"
        ColTitle(8) = "F"
        ColTitle(9) = "Hornblende"
        ColTitle(10) = "Clinopyroxene"
        ColTitle(11) = "Orthopyroxene"
        ColTitle(12) = "Pyroxenes"
        ColTitle(13) = "Olivine"
        If Calcfromfile1 Then
            Writetofile()
        Else
            ' The rebuilt grid is limited to 13 columns, the last one that holds a written value.
            NumCols = 13
            GenNew()
            FitRows = False
            FitCols = False
            mainform1.FitToWindowToolStripMenuItem.Checked = False
#If TwoBuild Then
            mainform1.TwoDMapToolStripMenuItem2.Checked = False
            mainform1.ThreeD_Map.Checked = False
#End If
            FormatAll = True
            FormatData()
            PlaceText()
            ' Only the grid path releases the DataD copy; the file path leaves it allocated.
            DataD = Nothing


        End If

        Exit Sub
endit:
        ' The error path only resets the cursor, so Cancel1 and any partly rewritten DataB rows
        ' are left as they are.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub


    End Sub

End Class
