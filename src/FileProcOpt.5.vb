' Assigns a plutonic rock name to each sample by normalizing three of the four proportions Min1 to
' Min4 left after a CIPW norm run, then testing them against fixed range bands. Input comes from a
' file or the grid, and CIPW.CIPWFull runs on it. The loop then writes a name into column NameCol
' of DataB and nine volume columns, followed by matching column titles. Results go to a file only
' when the run started from a file. A cancel flag set during the norm run ends the method before
' any name is written.
Imports System.Windows.Forms

Partial Public Class FileProcOpt
    Inherits System.Windows.Forms.Form

    Public Sub QAPFPlutonicCModal()

        ' Any runtime error jumps to bye. That handler restores the cursor and reports the error,
        ' so the run stops without writing results.
        On Error GoTo bye

        ' ReDim without Preserve discards whatever DataD held and gives a fresh array with bounds
        ' 0 to 100 by 0 to the current Num.
        ReDim DataD(100, Num)

        ' Calcfromfile1 picks the input source here and also decides, at the end, whether results
        ' are written back to a file.
        If Calcfromfile1 Then
            Readfromfile()
        Else
            ReadGrid()
        End If

        IgnoreMafics = True
        ' Preserve keeps existing values while making sure each array reaches index Num, because
        ' the loop below reads indexes 1 to Num of VolMafics, VolAn and VolOl.
        ReDim Preserve VolMafics(Num)
        ReDim Preserve VolAn(Num)
        ReDim Preserve VolOl(Num)

        WT = 3

        ' The classification below reads Min1 to Min4 and the Vol arrays as they stand after this
        ' call, so the call must come first.
        CIPW.CIPWFull(WT)

        ' Cancel1 is reset to 0 so the next run is not stopped at once; leaving here keeps names,
        ' columns and titles unchanged and writes nothing.
        If Cancel1 = -1 Then
            Cancel1 = 0
            Exit Sub
        End If


        Dim i, x As Long, T As Single

        ' Within one sample the name tests run in order with no Else, so when several bands match,
        ' the last matching assignment wins; a sample that matches no band keeps whatever
        ' DataB(NameCol, i) already held.
        For i = 1 To Num
            ' When Min4 is zero, Min1, Min2 and Min3 are rescaled to sum to 100. Otherwise Min4,
            ' Min2 and Min3 are rescaled and Min1 keeps its raw value, so the Min1 = 0 tests
            ' further down need Min1 to be exactly zero.
            If Min4(i) = 0 Then
                T = Min1(i) + Min2(i) + Min3(i)
                Min1(i) = 100 * (Min1(i) / T)
                Min2(i) = 100 * (Min2(i) / T)
                Min3(i) = 100 * (Min3(i) / T)
                ' Min3 becomes its share of Min2 + Min3 rather than of the total; the guard skips
                ' the division when both are zero.
                If Min2(i) + Min3(i) > 0 Then Min3(i) = (Min3(i) / (Min2(i) + Min3(i))) * 100
            Else
                T = Min4(i) + Min2(i) + Min3(i)
                Min4(i) = 100 * (Min4(i) / T)
                Min2(i) = 100 * (Min2(i) / T)
                Min3(i) = 100 * (Min3(i) / T)
                If Min2(i) + Min3(i) > 0 Then Min3(i) = (Min3(i) / (Min2(i) + Min3(i))) * 100
            End If

            ' Example: Min4 0, Min1 30, Min2 50, Min3 20 give T = 100 and Min3 = 20 / 70 * 100 ≈
            ' 28.6. Min1 then lies in 20 to 60 and Min3 in 10 to 35, so the sample ends as
            ' "Syenogranite".
            If Min4(i) = 0 And Min1(i) <= 5 And Min3(i) <= 10 Then DataB(NameCol, i) = "Alkali Feldspar Syenite"
            If Min1(i) >= 5 And Min1(i) <= 20 And Min3(i) <= 10 Then DataB(NameCol, i) = "Quartz Alkali Feldspar Syenite"
            If Min1(i) >= 20 And Min1(i) <= 60 And Min3(i) <= 10 Then DataB(NameCol, i) = "Alkali Feldspar Granite"
            If Min4(i) = 0 And Min1(i) <= 5 And Min3(i) <= 10 Then DataB(NameCol, i) = "Alkali Feldspar Syenite"
            If Min1(i) >= 5 And Min1(i) <= 20 And Min3(i) <= 10 Then DataB(NameCol, i) = "Quartz Alkali Feldspar Syenite"
            If Min1(i) >= 20 And Min1(i) <= 60 And Min3(i) <= 10 Then DataB(NameCol, i) = "Alkali Feldspar Granite"
            If Min1(i) >= 60 And Min1(i) <= 90 Then DataB(NameCol, i) = "Quartz Rich Granitoids"

            If Min1(i) > 90 Then DataB(NameCol, i) = "Quartzolite"
            If Min4(i) = 0 And Min1(i) <= 5 And Min3(i) <= 65 And Min3(i) >= 35 Then DataB(NameCol, i) = "Monzonite"
            If Min1(i) >= 5 And Min1(i) <= 20 And Min3(i) <= 65 And Min3(i) >= 35 Then DataB(NameCol, i) = "Quartz Monzonite"
            If Min1(i) >= 20 And Min1(i) <= 60 And Min3(i) <= 65 And Min3(i) >= 35 Then DataB(NameCol, i) = "Monzogranite"
            If Min4(i) = 0 And Min1(i) <= 5 And Min3(i) <= 35 And Min3(i) >= 10 And Min3(i) <= 35 Then DataB(NameCol, i) = "Syenite"
            If Min1(i) >= 5 And Min1(i) <= 20 And Min3(i) <= 35 And Min3(i) >= 10 And Min3(i) <= 35 Then DataB(NameCol, i) = "Quartz Syenite"
            If Min1(i) >= 20 And Min1(i) <= 60 And Min3(i) <= 35 And Min3(i) >= 10 And Min3(i) <= 35 Then DataB(NameCol, i) = "Syenogranite"
            If Min4(i) = 0 And Min1(i) <= 5 And Min3(i) <= 65 And Min3(i) >= 35 Then DataB(NameCol, i) = "Monzonite"
            If Min1(i) >= 5 And Min1(i) <= 20 And Min3(i) <= 65 And Min3(i) >= 35 Then DataB(NameCol, i) = "Quartz Monzonite"
            If Min1(i) <= 60 And Min1(i) >= 20 And Min3(i) <= 65 And Min3(i) >= 35 Then DataB(NameCol, i) = "Monzogranite"

            If Min4(i) = 0 And Min1(i) <= 5 And Min3(i) <= 90 And Min3(i) >= 65 Then
                ' The VolAn share of VolPlag, as a percentage, splits each pair: 50 or less gives
                ' the diorite-type name and above 50 the gabbro-type name. Each use divides by
                ' VolPlag(i).
                If (VolAn(i) / VolPlag(i)) * 100 <= 50 Then
                    DataB(NameCol, i) = "Monzodiorite"
                End If

                If (VolAn(i) / VolPlag(i)) * 100 > 50 Then
                    DataB(NameCol, i) = "Monzogabbro"
                End If
            End If

            If Min1(i) <= 20 And Min1(i) >= 5 And Min3(i) <= 90 And Min3(i) >= 65 Then
                If (VolAn(i) / VolPlag(i)) * 100 <= 50 Then
                    DataB(NameCol, i) = "Quartz Monzodiorite"
                End If

                If (VolAn(i) / VolPlag(i)) * 100 > 50 Then
                    DataB(NameCol, i) = "Quartz Monzogabbro"
                End If
            End If

            If Min1(i) <= 60 And Min1(i) >= 20 And Min3(i) <= 90 And Min3(i) >= 65 Then DataB(NameCol, i) = "Granodiorite"

            If Min4(i) = 0 And Min1(i) <= 5 And Min3(i) <= 100 And Min3(i) >= 90 Then
                If (VolAn(i) / VolPlag(i)) * 100 <= 50 Then
                    DataB(NameCol, i) = "Diorite"
                End If

                If (VolAn(i) / VolPlag(i)) * 100 > 50 Then
                    DataB(NameCol, i) = "Gabbro"
                End If

                ' A mafic volume under 10 overrides the diorite or gabbro name just set.
                If VolMafics(i) < 10 Then DataB(NameCol, i) = "Anorthosite"
            End If

            If Min1(i) <= 20 And Min1(i) >= 5 And Min3(i) >= 90 And Min3(i) <= 100 Then
                If (VolAn(i) / VolPlag(i)) * 100 <= 50 Then
                    DataB(NameCol, i) = "Quartz Diorite"
                End If

                If (VolAn(i) / VolPlag(i)) * 100 > 50 Then
                    DataB(NameCol, i) = "Quartz Gabbro"
                End If

                If VolMafics(i) < 10 Then DataB(NameCol, i) = "Quartz Anorthosite"
            End If

            ' Tonalite is set for a mafic volume up to 50, and the next line overwrites it with
            ' Trondhjemite at 10 or less. Above 50 the band falls to the quartz diorite or quartz
            ' gabbro split instead.
            If Min1(i) <= 60 And Min1(i) > 20 And Min3(i) >= 90 And Min3(i) <= 100 And VolMafics(i) <= 50 Then DataB(NameCol, i) = "Tonalite"
            If Min1(i) <= 60 And Min1(i) > 20 And Min3(i) >= 90 And Min3(i) <= 100 And VolMafics(i) <= 10 Then DataB(NameCol, i) = "Trondhjemite"

            If Min1(i) <= 60 And Min1(i) > 20 And Min3(i) >= 90 And Min3(i) <= 100 And VolMafics(i) > 50 Then
                If (VolAn(i) / VolPlag(i)) * 100 <= 50 Then
                    DataB(NameCol, i) = "Quartz Diorite"
                End If

                If (VolAn(i) / VolPlag(i)) * 100 > 50 Then
                    DataB(NameCol, i) = "Quartz Gabbro"
                End If
            End If

            ' Foid names are tested only when Min4 is nonzero, and each test also needs Min1 = 0.
            ' A match here replaces any earlier name. Example: Min1 0, Min4 15, Min2 60, Min3 25
            ' give T = 100 and Min3 = 25 / 85 * 100 ≈ 29.4. Min4 in 10 to 60 and Min3 in (10, 50]
            ' then yield "Foid Monzosyenite".
            If Min4(i) <> 0 Then
                If Min1(i) = 0 And Min4(i) <= 10 And Min3(i) <= 10 Then DataB(NameCol, i) = "Foid-Bearing Alkali Feldspar Syenite"
                If Min1(i) = 0 And Min4(i) >= 10 And Min4(i) <= 60 And Min3(i) <= 10 Then DataB(NameCol, i) = "Foid Syenite"
                If Min1(i) = 0 And Min4(i) > 60 Then DataB(NameCol, i) = "Foidolite"
                If Min1(i) = 0 And Min4(i) <= 10 And Min3(i) <= 65 And Min3(i) >= 35 Then DataB(NameCol, i) = "Foid-Bearing Monzonite"
                If Min1(i) = 0 And Min4(i) >= 10 And Min4(i) <= 60 And Min3(i) <= 50 And Min3(i) > 10 Then DataB(NameCol, i) = "Foid Monzosyenite"
                If Min1(i) = 0 And Min4(i) <= 10 And Min3(i) <= 35 And Min3(i) >= 10 And Min3(i) <= 35 Then DataB(NameCol, i) = "Foid-Bearing Syenite"
                If Min1(i) = 0 And Min4(i) <= 10 And Min3(i) <= 90 And Min3(i) >= 65 Then
                    If (VolAn(i) / VolPlag(i)) * 100 <= 50 Then
                        DataB(NameCol, i) = "Foid-Bearing Monzodiorite"
                    End If

                    If (VolAn(i) / VolPlag(i)) * 100 > 50 Then
                        DataB(NameCol, i) = "Foid-Bearing Monzogabbro"
                    End If
                End If
                If Min1(i) = 0 And Min4(i) <= 60 And Min4(i) >= 10 And Min3(i) <= 90 And Min3(i) >= 50 Then
                    If (VolAn(i) / VolPlag(i)) * 100 <= 50 Then
                        DataB(NameCol, i) = "Foid Monzodiorite"
                    End If

                    If (VolAn(i) / VolPlag(i)) * 100 > 50 Then
                        DataB(NameCol, i) = "Foid Monzogabbro"
                    End If
                End If

                If Min1(i) = 0 And Min4(i) <= 10 And Min3(i) <= 100 And Min3(i) >= 90 Then
                    If (VolAn(i) / VolPlag(i)) * 100 <= 50 Then
                        DataB(NameCol, i) = "Foid-Bearing Diorite"
                    End If

                    If (VolAn(i) / VolPlag(i)) * 100 > 50 Then
                        DataB(NameCol, i) = "Foid-Bearing Gabbro"
                    End If

                    If VolMafics(i) <= 10 Then DataB(NameCol, i) = "Foid-Bearing Anorthosite"
                End If

                If Min1(i) = 0 And Min4(i) <= 60 And Min4(i) >= 10 And Min3(i) >= 90 And Min3(i) <= 100 Then
                    If (VolAn(i) / VolPlag(i)) * 100 <= 50 Then
                        DataB(NameCol, i) = "Foid Diorite"
                    End If

                    If (VolAn(i) / VolPlag(i)) * 100 > 50 Then
                        DataB(NameCol, i) = "Foid Gabbro"
                    End If
                End If
            End If

            ' These tests come last and apply only when Min4 is zero, so they override every name
            ' above. Example: VolMafics 95, VolOl 20, VolPyroxenes 60 give "Pyroxenite", and the
            ' olivine test at 10 or more turns it into "Olivine Pyroxenite".
            If Min4(i) = 0 Then
                If VolMafics(i) > 90 Then
                    If VolOl(i) > 40 Then
                        If VolOl(i) > 90 Then
                            DataB(NameCol, i) = "Dunite"
                        Else
                            DataB(NameCol, i) = "Peridotite"
                        End If
                    Else
                        If VolPyroxenes(i) > 50 Then
                            DataB(NameCol, i) = "Pyroxenite"
                        Else
                            DataB(NameCol, i) = "Hornblendite"
                        End If

                        If VolOl(i) >= 10 Then DataB(NameCol, i) = "Olivine " + DataB(NameCol, i)
                    End If
                Else
                    ' At a mafic volume of 90 or less, a VolMaficsPlag of 95 or more with Min1 at
                    ' most 5 forces "Gabbro", whatever the VolAn / VolPlag split chose earlier.
                    If VolMaficsPlag(i) >= 95 And VolMafics(i) <= 90 And Min1(i) <= 5 Then
                        DataB(NameCol, i) = "Gabbro"
                    End If
                End If
            End If

            ' Columns 14 to 100 of the row are blanked so values from an earlier run do not
            ' survive. Columns 5 to 13 then receive the volumes, with column 8 holding VolNeph and
            ' VolLeuc added together.
            For x = 14 To 100
                DataB(x, i) = ""
            Next x
            DataB(5, i) = VolQtz(i)
            DataB(6, i) = VolKf(i)
            DataB(7, i) = VolPlag(i)
            DataB(8, i) = VolNeph(i) + VolLeuc(i)
            DataB(9, i) = VolHbl(i)
            DataB(10, i) = VolCPx(i)
            DataB(11, i) = VolOPx(i)
            DataB(12, i) = VolPyroxenes(i)
            DataB(13, i) = VolOl(i)
        Next i

        ' The titles follow the same layout as the row values: 14 to 100 are cleared, 5 to 13 are
        ' set, and NumCols becomes 13, the highest column filled here.
        For i = 14 To 100
            ColTitle(i) = ""
        Next i
        ColTitle(5) = "Q"
        ColTitle(6) = "A"
        ColTitle(7) = "P"
        ColTitle(8) = "F"
        ColTitle(9) = "Hornblende"
        ColTitle(10) = "Clinopyroxene"
        ColTitle(11) = "Orthopyroxene"
        ColTitle(12) = "Pyroxenes"
        ColTitle(13) = "Olivine"
        NumCols = 13

        ' Without a file source, the results stay only in DataB and ColTitle.
        If Calcfromfile1 Then Writetofile()

        Exit Sub
bye:

        ' Rows the loop already named keep their new values, since nothing is rolled back here.
        Cursor.Current = Cursors.Default
        MessageBox.Show(Err.Description)

    End Sub

End Class
