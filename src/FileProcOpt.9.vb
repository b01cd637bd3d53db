' Names each sample as a plutonic or volcanic rock from its mineral proportions, then sends the
' names back out. Each routine loads samples from a file or from the grid, as Calcfromfile1
' chooses, and calls ConvertXYZ2. It then walks rows 1 to Num and sets DataB(NameCol, i) through a
' chain of threshold tests in which a later matching test overwrites an earlier one. In some
' fields the routine sets Sample2, may open the Mafics dialog, and reads VolMafics, VolAn and
' VolOl for that row. At the end it resets ColTitle and NumCols and writes to the file or back to
' the grid, again as Calcfromfile1 chooses.
Imports FlexCell
Imports System.Math
Partial Public Class FileProcOpt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Defaults to False. When True, both routines skip the quartz-side chain for every row, so
    ''' only rows with nonzero Min4 can get a name, from the foid block.
    ''' </summary>
    Dim ignoremin8 As Boolean

    Sub QAPFPlutonic()

    ' Covers the read, ConvertXYZ2, the Mafics dialog and the final write, so a failure in any of
    ' them ends the routine at err_.
    On Error GoTo err_

    ' Calcfromfile1 picks the source here and the matching target at the end, so file input is
    ' written back to a file and grid input goes back to the grid.
    If Calcfromfile1 = True Then
      Readfromfile()
    Else
      ReadGrid()
    End If

    ' Local and unsized until the ReDim below, so each call starts from a fresh array and no ratio
    ' from an earlier run carries over.
    Dim colx2() As Single

        ' Must run after the read and before the loop, because every test reads the Min arrays as
        ' ConvertXYZ2 leaves them.
        ConvertXYZ2()

        ' Preserve keeps the Vol values already held up to the old bound, and new slots start at
        ' 0. With IgnoreMafics True, a new row therefore reads VolAn, VolMafics and VolOl as 0.
        ReDim Preserve colx2(Num), VolMafics(Num), VolAn(Num), VolOl(Num)

        Dim i As Long
        ' For each row the quartz-side chain runs first, unless ignoremin8 is set. When Min4 is
        ' nonzero the foid chain runs next, and its matches overwrite any earlier name; it also
        ' stores 0 into Min1 for that row in the shared array itself.
        For i = 1 To Num
            ' The tests below are not exclusive, so the last match wins. For example, Min4 = 0,
            ' Min1 = 5 and colx2 = 8 first match Alkali Feldspar Syenite, then Quartz Alkali
            ' Feldspar Syenite, which stays. A row that matches nothing keeps whatever name it
            ' already had.
            If ignoremin8 = False Then
                ' colx2 is Min3 as a percent of Min2 + Min3: Min2 = 30 and Min3 = 70 give 70. When
                ' both are 0 it stays 0 and falls in the colx2 <= 10 fields.
                If Min2(i) + Min3(i) > 0 Then colx2(i) = Min3(i) / (Min2(i) + Min3(i)) * 100
                'Alkali Feldspar Syenite
                If Min4(i) = 0 And Min1(i) <= 5 And colx2(i) <= 10 Then DataB(NameCol, i) = "Alkali Feldspar Syenite"
                'Quartz Alkali Feldspar Syenite
                If Min1(i) >= 5 And Min1(i) <= 20 And colx2(i) <= 10 Then DataB(NameCol, i) = "Quartz Alkali Feldspar Syenite"
                ' Alkali Feldspar Granite
                If Min1(i) >= 20 And Min1(i) <= 60 And colx2(i) <= 10 Then DataB(NameCol, i) = "Alkali Feldspar Granite"
                'Alkali Feldspar Syenite
                If Min4(i) = 0 And Min1(i) <= 5 And colx2(i) <= 10 Then DataB(NameCol, i) = "Alkali Feldspar Syenite"
                'Quartz Alkali Feldspar Syenite
                If Min1(i) >= 5 And Min1(i) <= 20 And colx2(i) <= 10 Then DataB(NameCol, i) = "Quartz Alkali Feldspar Syenite"
                ' Alkali Feldspar Granite
                If Min1(i) >= 20 And Min1(i) <= 60 And colx2(i) <= 10 Then DataB(NameCol, i) = "Alkali Feldspar Granite"
                'Quartz Rich Granitoids
                If Min1(i) >= 60 And Min1(i) <= 90 Then DataB(NameCol, i) = "Quartz Rich Granitoids"
                'Quartzolite
                If Min1(i) >= 90 Then DataB(NameCol, i) = "Quartzolite"
                ' Monzonite
                If Min1(i) <= 5 And colx2(i) <= 65 And colx2(i) >= 35 Then DataB(NameCol, i) = "Monzonite"
                'Quartz Monzonite
                If Min1(i) >= 5 And Min1(i) <= 20 And colx2(i) <= 65 And colx2(i) >= 35 Then DataB(NameCol, i) = "Quartz Monzonite"
                'Monzogranite
                If Min1(i) >= 20 And Min1(i) <= 60 And colx2(i) <= 65 And colx2(i) >= 35 Then DataB(NameCol, i) = "Monzogranite"

                ' Syenite
                If Min4(i) = 0 And Min1(i) <= 5 And colx2(i) <= 35 And colx2(i) >= 10 And colx2(i) <= 35 Then DataB(NameCol, i) = "Syenite"
                'Quartz Syenite
                If Min1(i) >= 5 And Min1(i) <= 20 And colx2(i) <= 35 And colx2(i) >= 10 And colx2(i) <= 35 Then DataB(NameCol, i) = "Quartz Syenite"
                'Syenogranite
                If Min1(i) >= 20 And Min1(i) <= 60 And colx2(i) <= 35 And colx2(i) >= 10 And colx2(i) <= 35 Then DataB(NameCol, i) = "Syenogranite"

                ' Monzonite
                If Min4(i) = 0 And Min1(i) <= 5 And colx2(i) <= 65 And colx2(i) >= 35 Then DataB(NameCol, i) = "Monzonite"
                'Quartz Monzonite
                If Min1(i) >= 5 And Min1(i) <= 20 And colx2(i) <= 65 And colx2(i) >= 35 Then DataB(NameCol, i) = "Quartz Monzonite"
                'Monzogranite
                If Min1(i) <= 60 And Min1(i) >= 20 And colx2(i) <= 65 And colx2(i) >= 35 Then DataB(NameCol, i) = "Monzogranite"

                ' Monzodiorite/Monzogabbro
                If Min4(i) = 0 And Min1(i) <= 5 And colx2(i) <= 90 And colx2(i) >= 65 Then
                    ' Sample2 is set to the current row just before the dialog opens. ShowDialog
                    ' is modal, so the VolAn tests below run only after it closes.
                    Sample2 = i
                    ' With IgnoreMafics True no dialog opens and the stored VolAn is used; for a
                    ' new row that is 0, which gives Monzodiorite.
                    If IgnoreMafics = False Then Mafics.ShowDialog()
                    ' VolAn is the anorthite percentage of the plagioclase: at most 50 gives
                    ' Monzodiorite, above 50 Monzogabbro.
                    If VolAn(i) <= 50 Then DataB(NameCol, i) = "Monzodiorite"
                    If VolAn(i) > 50 Then DataB(NameCol, i) = "Monzogabbro"
                End If

                'Quartz Monzodiorite/Quartz Monzogabbro
                If Min1(i) <= 20 And Min1(i) >= 5 And colx2(i) <= 90 And colx2(i) >= 65 Then
                    Sample2 = i
                    If IgnoreMafics = False Then Mafics.ShowDialog()
                    ' Same split as the Monzodiorite field: VolAn of exactly 50 goes to the
                    ' diorite-type name.
                    If VolAn(i) <= 50 Then DataB(NameCol, i) = "Quartz Monzodiorite"
                    If VolAn(i) > 50 Then DataB(NameCol, i) = "Quartz Monzogabbro"
                End If

                'Granodiorite
                If Min1(i) <= 60 And Min1(i) >= 20 And colx2(i) <= 90 And colx2(i) >= 65 Then DataB(NameCol, i) = "Granodiorite"

                ' Diorite/Gabbro
                If Min4(i) = 0 And Min1(i) <= 5 And colx2(i) <= 100 And colx2(i) >= 90 Then
                    Sample2 = i
                    If IgnoreMafics = False Then Mafics.ShowDialog()
                    If VolAn(i) <= 50 Then DataB(NameCol, i) = "Diorite"
                    If VolAn(i) > 50 Then DataB(NameCol, i) = "Gabbro"
                    ' These VolMafics tests come after the VolAn split and overwrite it, so a
                    ' VolMafics below 10 gives Anorthosite whatever VolAn is.
                    If VolMafics(i) < 10 Then DataB(NameCol, i) = "Anorthosite"
                    If VolMafics(i) >= 90 Then DataB(NameCol, i) = "Gabbro"
                    ' Boundaries overlap and the later line wins. VolOl = 40 gives Peridotite,
                    ' then Pyroxenite or Hornblendite; VolOl = 90 ends as Dunite. A VolOl above
                    ' 100 leaves Gabbro.
                    If VolMafics(i) >= 90 And VolOl(i) >= 40 And VolOl(i) <= 90 Then DataB(NameCol, i) = "Peridotite"
                    If VolMafics(i) >= 90 And VolOl(i) <= 40 Then DataB(NameCol, i) = "Pyroxenite or Hornblendite"
                    If VolMafics(i) >= 90 And VolOl(i) >= 90 And VolOl(i) <= 100 Then DataB(NameCol, i) = "Dunite"
                End If

                ' Quartz Diorite/Quartz Gabbro
                If Min1(i) <= 20 And Min1(i) >= 5 And colx2(i) >= 90 And colx2(i) <= 100 Then
                    Sample2 = i
                    If IgnoreMafics = False Then Mafics.ShowDialog()
                    ' Unlike the Diorite/Gabbro field, VolMafics here only picks Quartz
                    ' Anorthosite below 10, and no ultramafic names follow.
                    If VolAn(i) <= 50 Then DataB(NameCol, i) = "Quartz Diorite"
                    If VolAn(i) > 50 Then DataB(NameCol, i) = "Quartz Gabbro"
                    ' Quartz Anorthosite
                    If VolMafics(i) < 10 Then DataB(NameCol, i) = "Quartz Anorthosite"
                End If

                'Tonalite
                If Min1(i) <= 60 And Min1(i) >= 20 And colx2(i) >= 90 And colx2(i) <= 100 Then DataB(NameCol, i) = "Tonalite"
            End If

            '----------------------------Foids---------------------------
            If Min4(i) <> 0 Then
                ' ConvertXYZ2 keeps F (column 8) in Min4 only where Q is 0, so Min4 holds the foid
                ' percent here and every "Min1(i) = 0" test below holds.
                Min1(i) = 0


                ' Foid-Bearing Alkali Feldspar Syenite
                If Min1(i) = 0 And Min4(i) <= 10 And colx2(i) <= 10 Then DataB(NameCol, i) = "Foid-Bearing Alkali Feldspar Syenite"
                ' Foid Syenite
                If Min1(i) = 0 And Min4(i) >= 10 And Min4(i) <= 60 And colx2(i) <= 10 Then DataB(NameCol, i) = "Foid Syenite"
                ' Foidolite
                If Min1(i) = 0 And Min4(i) > 60 Then DataB(NameCol, i) = "Foidolite"

                ' Foid-Bearing Monzonite
                If Min1(i) = 0 And Min4(i) <= 10 And colx2(i) <= 65 And colx2(i) >= 35 Then DataB(NameCol, i) = "Foid-Bearing Monzonite"
                ' Foid Monzosyenite
                If Min1(i) = 0 And Min4(i) >= 10 And Min4(i) <= 60 And colx2(i) <= 50 And colx2(i) > 10 Then DataB(NameCol, i) = "Foid Monzosyenite"

                ' Foid-Bearing Syenite
                If Min1(i) = 0 And Min4(i) <= 10 And colx2(i) <= 35 And colx2(i) >= 10 And colx2(i) <= 35 Then DataB(NameCol, i) = "Foid-Bearing Syenite"

                ' Foid-Bearing Monzodiorite/Foid-Bearing Monzogabbro
                If Min1(i) = 0 And Min4(i) <= 10 And colx2(i) <= 90 And colx2(i) >= 65 Then
                    Sample2 = i
                    If IgnoreMafics = False Then Mafics.ShowDialog()
                    If VolAn(i) <= 50 Then DataB(NameCol, i) = "Foid-Bearing Monzodiorite"
                    If VolAn(i) > 50 Then DataB(NameCol, i) = "Foid-Bearing Monzogabbro"
                End If

                'Foid Monzodiorite/Foid Monzogabbro
                If Min1(i) = 0 And Min4(i) <= 60 And Min4(i) >= 10 And colx2(i) <= 90 And colx2(i) > 50 Then
                    ' A colx2 of exactly 90 with Min4 from 10 to 60 lands here, because the Foid
                    ' Gabbro field below needs colx2 above 90.
                    Sample2 = i
                    If IgnoreMafics = False Then Mafics.ShowDialog()
                    If VolAn(i) <= 50 Then DataB(NameCol, i) = "Foid Monzodiorite"
                    If VolAn(i) > 50 Then DataB(NameCol, i) = "Foid Monzogabbro"
                End If


                ' Foid-Bearing Gabbro/Foid-Bearing Diorite
                If Min1(i) = 0 And Min4(i) <= 10 And colx2(i) <= 100 And colx2(i) >= 90 Then
                    Sample2 = i
                    If IgnoreMafics = False Then Mafics.ShowDialog()
                    If VolAn(i) <= 50 Then DataB(NameCol, i) = "Foid-Bearing Diorite"
                    If VolAn(i) > 50 Then DataB(NameCol, i) = "Foid-Bearing Gabbro"
                    ' VolMafics of exactly 10 already counts here (<= 10), while the quartz-side
                    ' anorthosite tests use < 10.
                    If VolMafics(i) <= 10 Then DataB(NameCol, i) = "Foid-Bearing Anorthosite"
                End If

                ' Foid Gabbro/Foid Diorite
                If Min1(i) = 0 And Min4(i) <= 60 And Min4(i) >= 10 And colx2(i) <= 100 And colx2(i) > 90 Then
                    ' Only VolAn decides the name in this field; VolMafics is not read.
                    Sample2 = i
                    If IgnoreMafics = False Then Mafics.ShowDialog()
                    If VolAn(i) <= 50 Then DataB(NameCol, i) = "Foid Diorite"
                    If VolAn(i) > 50 Then DataB(NameCol, i) = "Foid Gabbro"
                End If
            End If
        Next i

        ' Clears titles 14 to 100 and then sets 1 to 8. Titles 9 to 13 keep whatever they held
        ' before, yet lie inside NumCols = 13.
        For i = 14 To 100
            ColTitle(i) = ""
        Next i
        ColTitle(1) = "Sample#"
        ColTitle(2) = "Rockname"
        ColTitle(3) = "Symbol"
        ColTitle(4) = "Color"
        ColTitle(5) = "Q"
        ColTitle(6) = "A"
        ColTitle(7) = "P"
        ColTitle(8) = "F"
        NumCols = 13


        ' Runs only after every row has been visited, so an unmatched row goes out with its old
        ' name.
        If Calcfromfile1 = True Then
            WriteToFile()
        Else
            PlaceConvertText()
        End If

        ' Skips the handler when the run succeeds.
        Exit Sub
' Any run-time error in reading, naming or writing ends here and is shown. Names already set in
' DataB stay set and nothing is written.
err_:
        ' Restores the default cursor before the message box, whatever cursor the run had set.
        Cursor.Current = Cursors.Default
        MsgBox(Err.Description)
    End Sub

    ''' <summary>
    ''' Follows the same flow as QAPFPlutonic, but with volcanic names. The steps before and after
    ''' the loop match it, so the notes there apply here too.
    ''' </summary>
    Sub QAPFVolcanic()

    On Error GoTo err_

    If Calcfromfile1 = True Then
      Readfromfile()
    Else
      ReadGrid()
    End If


    Dim colx2() As Single

        ConvertXYZ2()

        ' New slots start at 0, so with IgnoreMafics True a new row reads VolMafics = 0 and VolOl
        ' = 0. Such a row falls to Andesite, and to Phonolitic Tephrite or Tephrite.
        ReDim Preserve colx2(Num), VolMafics(Num), VolAn(Num), VolOl(Num)

        Dim i As Long
        ' No test here covers Min1 above 60, so such a row keeps whatever name DataB already held.
        For i = 1 To Num
            If ignoremin8 = False Then
                ' Same ratio as the plutonic routine: Min2 = 50 and Min3 = 50 give colx2 = 50.
                If Min2(i) + Min3(i) > 0 Then colx2(i) = Min3(i) / (Min2(i) + Min3(i)) * 100

                ' Alkali Feldspar Trachyte
                If Min4(i) = 0 And Min1(i) <= 5 And colx2(i) <= 10 Then DataB(NameCol, i) = "Alkali Feldspar Trachyte"
                'Quartz Alkali Feldspar Trachyte
                If Min1(i) >= 5 And Min1(i) <= 20 And colx2(i) <= 10 Then DataB(NameCol, i) = "Quartz Alkali Feldspar Trachyte"
                ' Alkali Feldspar Rhyolite
                If Min1(i) >= 20 And Min1(i) <= 60 And colx2(i) <= 10 Then DataB(NameCol, i) = "Alkali Feldspar Rhyolite"
                ' Latite
                If Min4(i) = 0 And Min1(i) <= 5 And colx2(i) <= 65 And colx2(i) >= 35 Then DataB(NameCol, i) = "Latite"
                ' Quartz Latite
                If Min1(i) >= 5 And Min1(i) <= 20 And colx2(i) <= 65 And colx2(i) >= 35 Then DataB(NameCol, i) = "Quartz Latite"
                ' Rhyolite
                If Min1(i) >= 20 And Min1(i) <= 60 And colx2(i) <= 65 And colx2(i) >= 35 Then DataB(NameCol, i) = "Rhyolite"
                ' Trachyte
                If Min4(i) = 0 And Min1(i) <= 5 And colx2(i) <= 35 And colx2(i) >= 10 And colx2(i) <= 35 Then DataB(NameCol, i) = "Trachyte"
                ' Quartz Trachyte
                If Min1(i) >= 5 And Min1(i) <= 20 And colx2(i) <= 35 And colx2(i) >= 10 And colx2(i) <= 35 Then DataB(NameCol, i) = "Quartz Trachyte"
                ' Rhyolite
                If Min1(i) >= 20 And Min1(i) <= 60 And colx2(i) <= 35 And colx2(i) >= 10 And colx2(i) <= 35 Then DataB(NameCol, i) = "Rhyolite"
                ' Andesite/Basalt
                If Min1(i) <= 20 And colx2(i) <= 100 And colx2(i) >= 65 Then
                    ' This field has no Min4 = 0 test. A row with nonzero Min4 and colx2 of 65 or
                    ' more (Min1 is 0 there) also enters it. The foid block later replaces that
                    ' name, and the dialog may open again there.
                    Sample2 = i
                    If IgnoreMafics = False Then Mafics.ShowDialog()
                    ' VolMafics is split at 35: 35 gives Andesite and 36 gives Basalt.
                    If VolMafics(i) <= 35 Then DataB(NameCol, i) = "Andesite"
                    If VolMafics(i) > 35 Then DataB(NameCol, i) = "Basalt"
                End If

                ' Dacite
                If Min1(i) <= 60 And Min1(i) >= 20 And colx2(i) <= 100 And colx2(i) >= 65 Then DataB(NameCol, i) = "Dacite"
            End If

            '----------------------------Foids---------------------------
            If Min4(i) <> 0 Then
                ' As in the plutonic routine, Min4 holds the foid percent and Min1 is 0.
                Min1(i) = 0
                ' Foid-Bearing Alkali Feldspar Trachyte
                If Min1(i) = 0 And Min4(i) <= 10 And colx2(i) <= 10 Then DataB(NameCol, i) = "Foid-Bearing Alkali Feldspar Trachyte"
                ' Phonolite
                If Min1(i) = 0 And Min4(i) >= 10 And Min4(i) <= 60 And colx2(i) <= 10 Then DataB(NameCol, i) = "Phonolite"
                ' Phonolitic Foidite
                If Min1(i) = 0 And Min4(i) >= 60 And Min4(i) <= 90 And colx2(i) <= 50 Then DataB(NameCol, i) = "Phonolitic Foidite"
                ' Tephritic Foidite
                If Min1(i) = 0 And Min4(i) >= 60 And Min4(i) <= 90 And colx2(i) >= 50 Then DataB(NameCol, i) = "Tephritic Foidite"
                ' Foidite
                If Min1(i) = 0 And Min4(i) > 90 Then DataB(NameCol, i) = "Foidite"
                ' Foid-Bearing Latite
                If Min1(i) = 0 And Min4(i) <= 10 And colx2(i) <= 65 And colx2(i) >= 35 Then DataB(NameCol, i) = "Foid-Bearing Latite"
                ' Tephritic Phonolite
                If Min1(i) = 0 And Min4(i) >= 10 And Min4(i) <= 60 And colx2(i) <= 50 And colx2(i) >= 10 Then DataB(NameCol, i) = "Tephritic Phonolite"
                ' Foid-Bearing Trachyte
                If Min1(i) = 0 And Min4(i) <= 10 And colx2(i) <= 35 And colx2(i) >= 10 And colx2(i) <= 35 Then DataB(NameCol, i) = "Foid-Bearing Trachyte"
                ' Andesite/Basalt
                If Min1(i) = 0 And Min4(i) <= 10 And colx2(i) <= 100 And colx2(i) >= 65 Then
                    Sample2 = i
                    If IgnoreMafics = False Then Mafics.ShowDialog()
                    ' The foid-bearing field splits VolMafics at 50 rather than 35. VolMafics = 40
                    ' is Basalt in the first chain but Andesite here, and this later name is the
                    ' one kept.
                    If VolMafics(i) <= 50 Then DataB(NameCol, i) = "Andesite"
                    If VolMafics(i) > 50 Then DataB(NameCol, i) = "Basalt"
                End If
                ' Phonolitic Basanite/Phonolitic Tephrite
                If Min1(i) = 0 And Min4(i) <= 60 And Min4(i) >= 10 And colx2(i) <= 90 And colx2(i) >= 50 Then
                    ' Covers colx2 from 50 to 90 with Min4 from 10 to 60. At colx2 = 90 the
                    ' Tephrite/Basanite field below also matches, and its name wins.
                    Sample2 = i
                    If IgnoreMafics = False Then Mafics.ShowDialog()
                    ' VolOl above 10 gives the basanite name; exactly 10 gives Phonolitic
                    ' Tephrite.
                    If VolOl(i) > 10 Then DataB(NameCol, i) = "Phonolitic Basanite"
                    If VolOl(i) <= 10 Then DataB(NameCol, i) = "Phonolitic Tephrite"
                End If
                ' Tephrite/Basanite
                If Min1(i) = 0 And Min4(i) >= 10 And Min4(i) <= 60 And colx2(i) <= 100 And colx2(i) >= 90 Then
                    Sample2 = i
                    If IgnoreMafics = False Then Mafics.ShowDialog()
                    If VolOl(i) <= 10 Then DataB(NameCol, i) = "Tephrite"
                    If VolOl(i) > 10 Then DataB(NameCol, i) = "Basanite"
                End If
            End If

        Next i

        ' Same title layout as the plutonic routine, with titles 9 to 13 left as they were.
        For i = 14 To 100
            ColTitle(i) = ""
        Next i
        ColTitle(1) = "Sample#"
        ColTitle(2) = "Rockname"
        ColTitle(3) = "Symbol"
        ColTitle(4) = "Color"
        ColTitle(5) = "Q"
        ColTitle(6) = "A"
        ColTitle(7) = "P"
        ColTitle(8) = "F"
        NumCols = 13

        If Calcfromfile1 = True Then
            WriteToFile()
        Else
            PlaceConvertText()
        End If


        Exit Sub
' Same handling as the plutonic handler: names already set stay in DataB, and nothing is written.
err_:
        Cursor.Current = Cursors.Default
        MsgBox(Err.Description)
    End Sub

End Class
