' Names each sample's volcanic rock from its modal proportions, then replaces its data columns
' with mineral volumes. Samples come from a file or the grid. Their first 100 rows are copied into
' DataD before CIPWFull(3) runs. Per sample, either Min1 or Min4 is rescaled with Min2 and Min3,
' and a chain of independent Ifs assigns the name, so the last matching test wins. The same
' Calcfromfile1 flag then sends the result either to a file or to a rebuilt grid.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class FileProcOpt
	Inherits System.Windows.Forms.Form
	Public Sub QAPFVolcanicCModal()

        On Error GoTo QAPFError

        ' Calcfromfile1 also decides the output path at the end of the routine.
        If Calcfromfile1 = True Then
            Readfromfile()
        Else
            ReadGrid()
        End If


        IgnoreMafics = True

        ' Preserve keeps the values already held for samples 1 to Num while the arrays are grown
        ' to match the sample count.
        ReDim Preserve VolMafics(Num)
        ReDim Preserve VolAn(Num)
        ReDim Preserve VolOl(Num)
        Dim i As Long
        Dim j As Long
        ' DataD keeps the original column values because the loop below overwrites DataB rows 5 to
        ' 13 and clears rows 14 to 100, while the picrite, komatiite and boninite tests still need
        ' the old values.
        For j = 1 To Num
            For i = 1 To 100
                ReDim Preserve DataD(100, Num)
                DataD(i, j) = DataB(i, j)
            Next i
        Next j
        WT = 3
        CIPWFull(WT)
        ' The flag is cleared so the next run is not cancelled at once, and the exit leaves every
        ' sample name unchanged.
        If Cancel1 = True Then
            Cancel1 = False
            Exit Sub
        End If
        Dim sum As Single
        For i = 1 To Num
            If Min4(i) = 0 Then
                ' Min3 ends up as its share of Min2 + Min3, not of the total: 30, 50 and 20 sum to
                ' 100 and stay the same, then Min3 becomes 20 / 70 * 100 = 28.6. If all three are
                ' zero, the Single division gives NaN, every comparison below is False and no name
                ' is set.
                sum = Min1(i) + Min2(i) + Min3(i)
                Min1(i) = 100 * Min1(i) / sum
                Min2(i) = 100 * Min2(i) / sum
                Min3(i) = 100 * Min3(i) / sum
                If Min2(i) + Min3(i) > 0 Then Min3(i) = Min3(i) / (Min2(i) + Min3(i)) * 100
            Else
                sum = Min4(i) + Min2(i) + Min3(i)
                Min4(i) = 100 * Min4(i) / sum
                Min2(i) = 100 * Min2(i) / sum
                Min3(i) = 100 * Min3(i) / sum
                If Min2(i) + Min3(i) > 0 Then Min3(i) = Min3(i) / (Min2(i) + Min3(i)) * 100
            End If


            ' Boundaries overlap and later lines overwrite earlier ones. With Min4 = 0, Min1 = 5
            ' and Min3 = 8, this line sets Alkali Feldspar Trachyte and the next replaces it with
            ' Quartz Alkali Feldspar Trachyte.
            If Min4(i) = 0 And Min1(i) <= 5 And Min3(i) <= 10 Then DataB(NameCol, i) = "Alkali Feldspar Trachyte"
            If Min1(i) >= 5 And Min1(i) <= 20 And Min3(i) <= 10 Then DataB(NameCol, i) = "Quartz Alkali Feldspar Trachyte"
            If Min4(i) = 0 And Min1(i) <= 5 And Min3(i) <= 65 And Min3(i) >= 35 Then DataB(NameCol, i) = "Latite"
            If Min1(i) >= 5 And Min1(i) <= 20 And Min3(i) <= 65 And Min3(i) >= 35 Then DataB(NameCol, i) = "Quartz Latite"
            If Min1(i) >= 20 And Min1(i) <= 60 And Min3(i) <= 65 And Min3(i) >= 35 Then DataB(NameCol, i) = "Rhyolite"
            If Min4(i) = 0 And Min1(i) <= 5 And Min3(i) <= 35 And Min3(i) >= 10 And Min3(i) <= 35 Then DataB(NameCol, i) = "Trachyte"
            If Min1(i) >= 5 And Min1(i) <= 20 And Min3(i) <= 35 And Min3(i) >= 10 And Min3(i) <= 35 Then DataB(NameCol, i) = "Quartz Trachyte"
            If Min1(i) >= 20 And Min1(i) <= 60 And Min3(i) <= 35 And Min3(i) >= 10 And Min3(i) <= 35 Then DataB(NameCol, i) = "Rhyolite"
            ' In this band, VolSio2 above 52 gives Andesite and 52 or below gives Basalt.
            If Min1(i) <= 20 And Min3(i) <= 100 And Min3(i) >= 65 Then
                If VolSio2(i) > 52 Then DataB(NameCol, i) = "Andesite"
                If VolSio2(i) <= 52 Then DataB(NameCol, i) = "Basalt"
            End If
            If Min1(i) <= 60 And Min1(i) >= 20 And Min3(i) <= 100 And Min3(i) >= 65 Then DataB(NameCol, i) = "Dacite"
            ' Min1 was not rescaled in this branch, so each test here needs its raw value to be
            ' exactly zero.
            If Min4(i) <> 0 Then
                If Min1(i) = 0 And Min4(i) <= 10 And Min3(i) <= 10 Then DataB(NameCol, i) = "Foid-Bearing Alkali Feldspar Trachyte"
                If Min1(i) = 0 And Min4(i) >= 10 And Min4(i) <= 60 And Min3(i) <= 10 Then DataB(NameCol, i) = "Phonolite"
                If Min1(i) = 0 And Min4(i) >= 60 And Min4(i) <= 90 And Min3(i) <= 50 Then DataB(NameCol, i) = "Phonolitic Foidite"
                If Min1(i) = 0 And Min4(i) >= 60 And Min4(i) <= 90 And Min3(i) >= 50 Then DataB(NameCol, i) = "Tephritic Foidite"
                If Min1(i) = 0 And Min4(i) > 90 Then DataB(NameCol, i) = "Foidite"
                If Min1(i) = 0 And Min4(i) <= 10 And Min3(i) <= 65 And Min3(i) >= 35 Then DataB(NameCol, i) = "Foid-Bearing Latite"
                If Min1(i) = 0 And Min4(i) >= 10 And Min4(i) <= 60 And Min3(i) <= 50 And Min3(i) >= 10 Then DataB(NameCol, i) = "Tephritic Phonolite"
                If Min1(i) = 0 And Min4(i) <= 10 And Min3(i) <= 35 And Min3(i) >= 10 And Min3(i) <= 35 Then DataB(NameCol, i) = "Foid-Bearing Trachyte"
                If Min1(i) = 0 And Min4(i) <= 10 And Min3(i) <= 100 And Min3(i) >= 65 Then
                    If VolSio2(i) > 52 Then DataB(NameCol, i) = "Andesite"
                    If VolSio2(i) <= 52 Then DataB(NameCol, i) = "Basalt"
                End If
                If Min1(i) = 0 And Min4(i) <= 60 And Min4(i) >= 10 And Min3(i) <= 90 And Min3(i) >= 50 Then
                    ' Olivine volume above 10 selects the basanite name, and 10 or below selects
                    ' the tephrite name.
                    If VolOl(i) > 10 Then
                        DataB(NameCol, i) = "Phonolitic Basanite"
                    End If
                    If VolOl(i) <= 10 Then DataB(NameCol, i) = "Phonolitic Tephrite"
                End If
                If Min1(i) = 0 And Min4(i) >= 10 And Min4(i) <= 60 And Min3(i) <= 100 And Min3(i) >= 90 Then
                    If VolOl(i) <= 10 Then DataB(NameCol, i) = "Tephrite"
                    If VolOl(i) > 10 Then DataB(NameCol, i) = "Basanite"
                End If
            End If

            ' These tests read DataD through Val and run after the modal naming, so they override
            ' it. With 50, 2 (13 + 14), 20 and 0.5 in rows 5, 13/14, 11 and 6, Picrite is replaced
            ' by Komatiite. A row 6 value of exactly 1 fails both inner tests and keeps Picrite.
            If Val(DataD(5, i)) <= 52 Then
                If Val(DataD(14, i)) + Val(DataD(13, i)) < 3 And Val(DataD(14, i)) + Val(DataD(13, i)) >= 0 AndAlso Val(DataD(11, i)) > 12 Then DataB(NameCol, i) = "Picrite"
                If Val(DataD(14, i)) + Val(DataD(13, i)) <= 2 And Val(DataD(11, i)) >= 18 Then
                    If Val(DataD(11, i)) >= 18 And Val(DataD(6, i)) < 1 Then DataB(NameCol, i) = "Komatiite"
                    If Val(DataD(11, i)) >= 18 And Val(DataD(6, i)) > 1 Then DataB(NameCol, i) = "Meimechite"
                End If
            End If
            ' Boninite is tested last, so it overrides every earlier name.
            If Val(DataD(5, i)) >= 52 And Val(DataD(11, i)) > 8 And Val(DataD(6, i)) < 0.5 Then DataB(NameCol, i) = "Boninite"

            For j = 14 To 100
                DataB(j, i) = ""
            Next j
            DataB(5, i) = VolQtz(i)
            DataB(6, i) = VolKf(i)
            DataB(7, i) = VolPlag(i)
            ' Row 8 holds the sum of nepheline and leucite volumes.
            DataB(8, i) = VolNeph(i) + VolLeuc(i)
            DataB(9, i) = VolHbl(i)
            DataB(10, i) = VolCPx(i)
            DataB(11, i) = VolOPx(i)
            DataB(12, i) = VolPyroxenes(i)
            DataB(13, i) = VolOl(i)
Next1:
        Next i
        ' The titles are reset to match the rows just written.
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
        ' The file path writes and returns here, so it skips the grid rebuild and the release of
        ' DataD.
        If Calcfromfile1 = True Then Writetofile() : Exit Sub
        ' Thirteen columns are kept, matching the titled rows, before GenNew, FormatData and
        ' PlaceText redraw the grid.
        NumCols = 13
        GenNew()
        FormatAll = True
        FormatData()

        PlaceText()
        DataD = Nothing

        Exit Sub


    ' The handler restores the cursor and shows the error. Names already written to DataB stay there.
    QAPFError:
        Cursor.Current = System.Windows.Forms.Cursors.Default
        MsgBox(Err.Description)

    End Sub
End Class
