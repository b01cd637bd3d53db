' Names each sample by comparing mineral proportions in the Min1 to Min4 arrays against fixed
' thresholds, writing the name into DataB at column NameCol. QAPFVolcanicC does a full pass: it
' loads samples from a file or the grid, runs CIPWFull with WT set to 3, normalizes each sample's
' proportions, names it, and sends the results back through the same route it read from. OlOPxCPx,
' PlagPxOl and PlagPxHbl each name one sample i from Min1 and Min2 values that must already be
' filled in. They do no loading, normalizing or output. Most checks are separate If blocks, so
' where bands share a boundary the last match wins, and a sample that matches none keeps whatever
' DataB already held.
Partial Public Class FileProcOpt
    Inherits System.Windows.Forms.Form

    Public Sub QAPFVolcanicC()
        On Error GoTo err_Renamed

        ' Calcfromfile1 is checked again at the end, so results go back to the same place they
        ' were read from.
        If Calcfromfile1 = True Then
            Readfromfile() 'reads datachip data into DataB array
        Else
            ReadGrid() 'read the data manually entered into sheet
        End If


        WT = 3
        ' Reading must come first, because CIPWFull works on the loaded samples. Min1 to Min4,
        ' VolSio2 and VolOl are read below but are not set in this method.
        CIPWFull(WT)

        ' A value of -1 stops the pass before any naming. It is reset to 0 so the next call does
        ' not stop at once.
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If

        Dim i As Long
        Dim total As Single

        For i = 1 To Num
            ' Each sample's three values are rescaled to sum to 100. For example, Min1 30, Min2 20
            ' and Min3 50 already total 100. Min3 then becomes its share of Min2 plus Min3: 50 /
            ' 70 * 100 = 71.4. That sample later matches only the Dacite band.
            If Min4(i) = 0 Then
                total = Min1(i) + Min2(i) + Min3(i)
                Min1(i) = 100 * (Min1(i) / total)
                Min2(i) = 100 * (Min2(i) / total)
                Min3(i) = 100 * (Min3(i) / total)
                ' If Min2 and Min3 are both 0, Min3 stays 0 instead of dividing by zero.
                If Min2(i) + Min3(i) > 0 Then
                    Min3(i) = Min3(i) / (Min2(i) + Min3(i)) * 100
                End If
            Else
                ' In this branch Min1 is not rescaled, so the checks below compare its raw value.
                total = Min4(i) + Min2(i) + Min3(i)
                Min4(i) = 100 * (Min4(i) / total)
                Min2(i) = 100 * (Min2(i) / total)
                Min3(i) = 100 * (Min3(i) / total)
                If Min2(i) + Min3(i) > 0 Then
                    Min3(i) = Min3(i) / (Min2(i) + Min3(i)) * 100
                End If
            End If


            ' These blocks are not exclusive, and a later match overwrites an earlier name. With
            ' Min4 0, Min1 5 and Min3 5, this block sets Alkali Feldspar Trachyte, but the next
            ' one also matches at Min1 = 5 and replaces it.
            If Min4(i) = 0 And Min1(i) <= 5 And Min3(i) <= 10 Then
                DataB(NameCol, i) = "Alkali Feldspar Trachyte"
            End If
            If Min1(i) >= 5 And Min1(i) <= 20 And Min3(i) <= 10 Then
                DataB(NameCol, i) = "Quartz Alkali Feldspar Trachyte"
            End If
            If Min4(i) = 0 And Min1(i) <= 5 And Min3(i) <= 65 And Min3(i) >= 35 Then
                DataB(NameCol, i) = "Latite"
            End If
            If Min1(i) >= 5 And Min1(i) <= 20 And Min3(i) <= 65 And Min3(i) >= 35 Then
                DataB(NameCol, i) = "Quartz Latite"
            End If
            If Min1(i) >= 20 And Min1(i) <= 60 And Min3(i) <= 65 And Min3(i) >= 35 Then
                DataB(NameCol, i) = "Rhyolite"
            End If
            If Min4(i) = 0 And Min1(i) <= 5 And Min3(i) <= 35 And Min3(i) >= 10 And Min3(i) <= 35 Then
                DataB(NameCol, i) = "Trachyte"
            End If
            If Min1(i) >= 5 And Min1(i) <= 20 And Min3(i) <= 35 And Min3(i) >= 10 And Min3(i) <= 35 Then
                DataB(NameCol, i) = "Quartz Trachyte"
            End If
            If Min1(i) >= 20 And Min1(i) <= 60 And Min3(i) <= 35 And Min3(i) >= 10 And Min3(i) <= 35 Then
                DataB(NameCol, i) = "Rhyolite"
            End If
            ' The SiO2-style split uses 52 as the boundary: above 52 gives Andesite, and 52 or
            ' less gives Basalt. At Min1 = 20 the Dacite block below also matches and wins.
            If Min1(i) <= 20 And Min3(i) <= 100 And Min3(i) >= 65 Then
                If VolSio2(i) > 52 Then
                    DataB(NameCol, i) = "Andesite"
                End If
                If VolSio2(i) <= 52 Then
                    DataB(NameCol, i) = "Basalt"
                End If
            End If
            If Min1(i) <= 60 And Min1(i) >= 20 And Min3(i) <= 100 And Min3(i) >= 65 Then
                DataB(NameCol, i) = "Dacite"
            End If
            ' Every name in this block needs Min1 to be exactly 0, so a sample with Min4 set and
            ' any Min1 keeps a name from the blocks above, or none.
            If Min4(i) <> 0 Then  ' Note: These nomenclature comes from Streckeisen et al 1979
                If Min1(i) = 0 And Min4(i) <= 10 And Min3(i) <= 10 Then
                    DataB(NameCol, i) = "Foid-Bearing Alkali Feldspar Trachyte"
                End If
                If Min1(i) = 0 And Min4(i) >= 10 And Min4(i) <= 60 And Min3(i) <= 10 Then
                    DataB(NameCol, i) = "Phonolite"
                End If
                If Min1(i) = 0 And Min4(i) >= 60 And Min4(i) <= 90 And Min3(i) <= 50 Then
                    DataB(NameCol, i) = "Phonolitic Foidite"
                End If
                If Min1(i) = 0 And Min4(i) >= 60 And Min4(i) <= 90 And Min3(i) >= 50 Then
                    DataB(NameCol, i) = "Tephritic Foidite"
                End If
                If Min1(i) = 0 And Min4(i) > 90 Then
                    DataB(NameCol, i) = "Foidite"
                End If
                If Min1(i) = 0 And Min4(i) <= 10 And Min3(i) <= 65 And Min3(i) >= 35 Then
                    DataB(NameCol, i) = "Foid-Bearing Latite"
                End If
                If Min1(i) = 0 And Min4(i) >= 10 And Min4(i) <= 60 And Min3(i) <= 50 And Min3(i) >= 10 Then
                    DataB(NameCol, i) = "Tephritic Phonolite"
                End If
                If Min1(i) = 0 And Min4(i) <= 10 And Min3(i) <= 35 And Min3(i) >= 10 And Min3(i) <= 35 Then
                    DataB(NameCol, i) = "Foid-Bearing Trachyte"
                End If
                If Min1(i) = 0 And Min4(i) <= 10 And Min3(i) <= 100 And Min3(i) >= 65 Then
                    If VolSio2(i) <= 52 Then
                        DataB(NameCol, i) = "Basalt"
                    End If
                    If VolSio2(i) > 52 Then
                        DataB(NameCol, i) = "Andesite"
                    End If
                End If
                ' At Min3 = 90 this block and the next both match, and the next one's Tephrite or
                ' Basanite wins. VolOl splits each pair at 10.
                If Min1(i) = 0 And Min4(i) <= 60 And Min4(i) >= 10 And Min3(i) <= 90 And Min3(i) >= 50 Then
                    If VolOl(i) > 10 Then
                        DataB(NameCol, i) = "Phonolitic Basanite"
                    End If
                    If VolOl(i) <= 10 Then
                        DataB(NameCol, i) = "Phonolitic Tephrite"
                    End If
                End If
                If Min1(i) = 0 And Min4(i) >= 10 And Min4(i) <= 60 And Min3(i) <= 100 And Min3(i) >= 90 Then
                    If VolOl(i) <= 10 Then
                        DataB(NameCol, i) = "Tephrite"
                    End If
                    If VolOl(i) > 10 Then
                        DataB(NameCol, i) = "Basanite"
                    End If
                End If
            End If

            ' For samples without Min4, these checks run last, so a match here replaces the name
            ' chosen above. The raw DataB columns are parsed with Val, which gives 0 for text that
            ' is not numeric.
            If Min4(i) = 0 Then ' Note: These nomenclature comes from Le Bas (2000)
                If Val(DataB(5, i)) < 53 Then
                    ' A column 6 value of exactly 1 matches neither Komatiite nor Meimechite.
                    If Val(DataB(14, i)) + Val(DataB(13, i)) < 1 Then
                        If Val(DataB(11, i)) > 18 And Val(DataB(6, i)) < 1 Then
                            DataB(NameCol, i) = "Komatiite"
                        End If
                        If Val(DataB(11, i)) > 18 And Val(DataB(6, i)) > 1 Then
                            DataB(NameCol, i) = "Meimechite"
                        End If
                    End If
                    ' Both bounds are strict, so a sum of exactly 1 or 2 matches neither the
                    ' Komatiite pair nor Picrite.
                    If Val(DataB(14, i)) + Val(DataB(13, i)) < 2 And Val(DataB(14, i)) + Val(DataB(13, i)) > 1 Then
                        If Val(DataB(11, i)) > 18 Then
                            DataB(NameCol, i) = "Picrite"
                        End If
                    End If
                Else
                    ' This is reached only when column 5 parses to 53 or more.
                    If Val(DataB(11, i)) > 8 And Val(DataB(6, i)) < 0.5 Then
                        DataB(NameCol, i) = "Boninite"
                    End If
                End If
            End If

        Next

        NumCols = 32

        ' Output happens once, after every sample has been named.
        If Calcfromfile1 = True Then
            Writetofile()
        Else
            PlaceNorm()
        End If
        Exit Sub
' Any runtime error jumps here. The cursor is reset, the error is shown and nothing is written
' back, even for samples already named in DataB.
err_Renamed:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        MsgBox(Err.Description)

    End Sub

    ''' <summary>
    ''' Names one sample from Min1 and Min2 without changing them. When Min1 is above 5, the final
    ''' chain matches nothing, so the olivine bands above decide. The Min2 boundaries are 95 and 5
    ''' in the olivine bands and 90 and 10 in the final chain.
    ''' </summary>
    Public Sub OlOPxCPx(ByVal i As Object)
        On Error GoTo err_Renamed


        ' pyroxenite type names follows Streckeisen et al (1979)

        If Min1(i) > 90 Then 'Ultramafic Mafic ( Use IUGS Drob to determine rock type
            DataB(NameCol, i) = "Dunite"
        End If
        If Min1(i) <= 90 And Min1(i) > 40 Then
            If Min2(i) > 95 Then
                DataB(NameCol, i) = "Harzburgite"
            ElseIf Min2(i) <= 95 And Min2(i) > 5 Then
                DataB(NameCol, i) = "Lherzolite"
            ElseIf Min2(i) <= 5 Then
                DataB(NameCol, i) = "Wehrlite"
            End If
        End If
        If Min1(i) <= 40 And Min1(i) > 5 Then
            If Min2(i) > 95 Then 'Ultramafic Mafic
                DataB(NameCol, i) = "Olivine Orthopyroxenite"
            ElseIf Min2(i) <= 95 And Min2(i) > 5 Then 'Ultramafic Mafic
                DataB(NameCol, i) = "Olivine Websterite"
            ElseIf Min2(i) <= 5 Then 'Ultramafic Mafic
                DataB(NameCol, i) = "Olivine Clinopyroxenite"
            End If
        End If
        ' This chain is evaluated after the olivine checks and names a sample only when Min1 is
        ' at most 5.
        If Min2(i) > 90 And Min1(i) <= 5 Then 'Ultramafic Mafic
            DataB(NameCol, i) = "Orthopyroxenite"
        ElseIf Min2(i) <= 90 And Min2(i) > 10 And Min1(i) <= 5 Then
            DataB(NameCol, i) = "Websterite"
        ElseIf Min2(i) <= 10 And Min1(i) <= 5 Then
            DataB(NameCol, i) = "Clinopyroxenite"
        Else
            If Min2(i) > 90 And Min1(i) <= 5 Then 'Ultramafic Mafic
                DataB(NameCol, i) = "Orthopyroxenite"
            End If
        End If
        Exit Sub
' Unlike QAPFVolcanicC, this handler only resets the cursor. No message is shown and DataB keeps
' whatever name was set before the error.
err_Renamed:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub


    ''' <summary>
    ''' Names one sample from Min1 and Min2 in bands split at 90, 65, 35 and 10. A sample with Min1
    ''' of 10 or less gets no name here, and neither does any sample when an error is raised, since
    ''' the handler only resets the cursor.
    ''' </summary>
    Public Sub PlagPxOl(ByVal i As Object)
        On Error GoTo err_Renamed


        ' gabbroic type names follows IUGS classification Streckeisen et al (1979)

        If Min1(i) > 90 Then 'Plagioclase rich mafic
            DataB(NameCol, i) = "Anorthosite"
        End If
        If Min1(i) <= 90 And Min1(i) > 65 Then 'Plagioclase rich mafic
            If Min2(i) > 95 Then
                DataB(NameCol, i) = "Gabbro"
            ElseIf Min2(i) <= 95 And Min2(i) > 5 Then
                DataB(NameCol, i) = "Olivine Gabbro"
            ElseIf Min2(i) <= 10 Then
                DataB(NameCol, i) = "Troctolite"
            End If
        End If
        If Min1(i) <= 65 And Min1(i) > 35 Then 'Plagioclase mafic
            If Min2(i) > 95 Then
                DataB(NameCol, i) = "Gabbronorite"
            ElseIf Min2(i) <= 95 And Min2(i) > 5 Then
                DataB(NameCol, i) = "Olivine Gabbronorite"
            ElseIf Min2(i) <= 5 Then
                DataB(NameCol, i) = "Troctolite"
            End If
        End If
        If Min1(i) <= 35 And Min1(i) > 10 Then     'Mafic pl rich
            If Min2(i) > 95 Then
                DataB(NameCol, i) = "Norite"
            ElseIf Min2(i) <= 95 And Min2(i) > 5 Then
                DataB(NameCol, i) = "Olivine Norite"
            ElseIf Min2(i) <= 5 Then
                DataB(NameCol, i) = "Troctolite"
            End If
        End If
        Exit Sub
err_Renamed:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
    ''' <summary>
    ''' Same banding as PlagPxOl for Min1 above 10, with other names in the lower Min2 branches. It
    ''' also names samples with Min1 of 10 or less. Errors only reset the cursor.
    ''' </summary>
    Public Sub PlagPxHbl(ByVal i As Object)
        On Error GoTo err_Renamed


        ' gabbroic type names follows Wager et al. (1960)
        ' Note that the names for Ultramafic Mafic rocks is replaced with those from Streckeisen et al. (1979)

        If Min1(i) > 90 Then 'Plagioclase rich mafic
            DataB(NameCol, i) = "Anorthosite"
        End If
        If Min1(i) <= 90 And Min1(i) > 65 Then 'Plagioclase rich mafic
            If Min2(i) > 95 Then
                DataB(NameCol, i) = "Gabbro"
            ElseIf Min2(i) <= 95 And Min2(i) > 5 Then
                DataB(NameCol, i) = "Pyroxene Hornblende Gabbro"
            ElseIf Min2(i) <= 5 Then
                DataB(NameCol, i) = "Hornblende Gabbro"
            End If
        End If
        If Min1(i) <= 65 And Min1(i) > 35 Then 'Plagioclase mafic
            If Min2(i) > 95 Then
                DataB(NameCol, i) = "Gabbronorite"
            ElseIf Min2(i) <= 95 And Min2(i) > 5 Then
                DataB(NameCol, i) = "Pyroxene Hornblende Gabbronorite"
            ElseIf Min2(i) <= 5 Then
                DataB(NameCol, i) = "Hornblende Gabbro"
            End If
        End If
        If Min1(i) <= 35 And Min1(i) > 10 Then     'Mafic pl rich
            If Min2(i) > 95 Then
                DataB(NameCol, i) = "Norite"
            ElseIf Min2(i) <= 95 And Min2(i) > 5 Then
                DataB(NameCol, i) = "Pyroxene Hornblende Norite"
            ElseIf Min2(i) <= 5 Then
                DataB(NameCol, i) = "Hornblende Gabbro"
            End If
        End If
        ' Each match here leaves the method at once, so the later checks cannot overwrite it. The
        ' two middle checks also need Min1 of 5 or less. For example, Min1 8 with Min2 60 fails
        ' all four checks and gets no name.
        If Min1(i) <= 10 Then
            If Min2(i) > 90 Then
                DataB(NameCol, i) = "Plagioclase Bearing Pyroxenite"
                Exit Sub
            End If
            If Min2(i) <= 90 And Min2(i) > 50 And Min1(i) <= 5 Then
                DataB(NameCol, i) = "Plagioclase Bearing Hornblende Pyroxenite"
                Exit Sub
            End If
            If Min2(i) <= 50 And Min2(i) > 10 And Min1(i) <= 5 Then
                DataB(NameCol, i) = "Plagioclase Bearing " & " Pyroxene Hornblendite"
                Exit Sub
            End If
            If Min2(i) <= 10 Then
                DataB(NameCol, i) = "Plagioclase Bearing " & " Hornblendite"
            End If
        End If

        Exit Sub
err_Renamed:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

End Class
