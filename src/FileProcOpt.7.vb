' Classifies rock samples into named rock types from mineral proportions, using four public
' routines on the FileProcOpt form. Each routine reads samples from a file or from the on-screen
' grid, depending on Calcfromfile1. It then fills the shared arrays Min1 to Min4 through
' ConvertXYZ2, or through CIPW.CIPWFull for the plutonic scheme. Next it writes a name into
' DataB(NameCol, Sample) for each sample from 1 to Num. The same flag then sends the results back
' to a file or places them on the form. Names come from chains of independent If tests, so where
' ranges overlap the last matching test decides.
Option Strict Off
Option Explicit On

Imports System

Partial Public Class FileProcOpt
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Names ultramafic samples from three values per sample, whose output columns are titled Ol,
    ''' Px and Hbl below. The read step and ConvertXYZ2 must fill Min1 to Min3 before the loop, and
    ''' ColTitle must be set before Writetofile or PlaceConvertText runs; that is the order kept
    ''' here.
    ''' </summary>
    Public Sub OlPxHblUMafic()
        On Error GoTo ErrHandler
        ' Calcfromfile1 picks both the input here and the output at the end, so file input leads
        ' to file output and grid input leads to PlaceConvertText.
        If Calcfromfile1 Then
            Readfromfile()
        Else
            ReadGrid()
        End If
        ConvertXYZ2()
        Dim Sample As Long
        ' Each If below is tested on its own, with no ElseIf. A sample matching several ranges
        ' ends with the name from the last matching line, and a sample matching none keeps
        ' whatever DataB already held in the name column. Example: Min1 = 5, Min3 = 5, Min2 = 8
        ' first becomes Pyroxenite, then the Hornblendite test overrides it.
        For Sample = 1 To Num
            If Min1(Sample) <= 10 And Min3(Sample) <= 10 Then DataB(NameCol, Sample) = "Pyroxenite"
            If Min1(Sample) <= 10 And Min3(Sample) > 10 And Min3(Sample) <= 50 Then DataB(NameCol, Sample) = "Hornblende Pyroxenite"
            If Min1(Sample) <= 10 And Min3(Sample) > 50 And Min3(Sample) <= 90 Then DataB(NameCol, Sample) = "Pyroxene Hornblendite"
            If Min1(Sample) <= 10 And Min2(Sample) <= 10 Then DataB(NameCol, Sample) = "Hornblendite"
            If Min1(Sample) > 10 And Min1(Sample) <= 40 And Min3(Sample) <= 5 And Min2(Sample) >= 95 Then DataB(NameCol, Sample) = "Olivine Pyroxenite"
            If Min1(Sample) > 40 And Min1(Sample) <= 90 And Min3(Sample) <= 5 And Min2(Sample) >= 95 Then DataB(NameCol, Sample) = "Pyroxene Peridotite"
            ' Any Min1 above 90 up to 100 lands here. None of the later tests accept Min1 above
            ' 90, so Dunite stands for those samples.
            If Min1(Sample) > 90 And Min1(Sample) <= 100 Then DataB(NameCol, Sample) = "Dunite"
            If Min1(Sample) > 10 And Min1(Sample) <= 40 And Min3(Sample) > 5 And Min3(Sample) <= 50 Then DataB(NameCol, Sample) = "Olivine Hornblende Pyroxenite"
            If Min1(Sample) > 40 And Min1(Sample) <= 90 And Min3(Sample) > 5 And Min3(Sample) <= 95 Then DataB(NameCol, Sample) = "Pyroxene Hornblende Peridotite"
            If Min1(Sample) > 10 And Min1(Sample) <= 40 And Min3(Sample) > 50 And Min3(Sample) <= 950 Then DataB(NameCol, Sample) = "Olivine Pyroxene Hornblendite"
            If Min1(Sample) > 10 And Min1(Sample) <= 40 And Min3(Sample) > 95 And Min3(Sample) <= 100 Then DataB(NameCol, Sample) = "Olivine Hornblendite"
            If Min1(Sample) > 40 And Min1(Sample) <= 90 And Min3(Sample) > 95 And Min3(Sample) <= 100 Then DataB(NameCol, Sample) = "Hornblende Peridotite"
        Next Sample
        Dim Col As Long
        ' All 100 titles are blanked first, so labels left by a different scheme do not survive
        ' beyond column 7 in the output.
        For Col = 1 To 100
            ColTitle(Col) = ""
        Next Col
        ColTitle(1) = "Sample#"
        ColTitle(2) = "Rockname"
        ColTitle(3) = "Symbol"
        ColTitle(4) = "Color"
        ColTitle(5) = "Ol"
        ColTitle(6) = "Px"
        ColTitle(7) = "Hbl"
        If Calcfromfile1 Then
            Writetofile()
        Else
            PlaceConvertText()
        End If
        Exit Sub
' Any runtime error ends the routine here. The cursor is restored, the error is shown and no
' results are written or placed.
ErrHandler:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        System.Windows.Forms.MessageBox.Show(Err.Description)
        Exit Sub
    End Sub
    ''' <summary>
    ''' Follows the same read, convert, classify and output flow, with columns titled Plag, OPx and
    ''' CPx. Min1 alone decides the two ends: above 90 gives Anorthosite and 10 or less gives
    ''' Plagioclase-Bearing Pyroxenite. Between those ends Min3 picks the name, with Min2 also
    ''' checked when Min3 is 5 or less.
    ''' </summary>
    Public Sub PlagOpxCpxGabbroic()
        On Error GoTo ErrHandler
        If Calcfromfile1 Then
            Readfromfile()
        Else
            ReadGrid()
        End If
        ConvertXYZ2()
        Dim Sample As Long
        For Sample = 1 To Num
            If Min1(Sample) > 90 Then DataB(NameCol, Sample) = "Anorthosite"
            If Min1(Sample) <= 10 Then DataB(NameCol, Sample) = "Plagioclase-Bearing Pyroxenite"
            If Min1(Sample) > 10 And Min1(Sample) <= 90 And Min3(Sample) <= 5 And Min2(Sample) >= 95 Then DataB(NameCol, Sample) = "Norite"
            ' Example: Min1 = 50, Min3 = 30 matches only this test and becomes Clinopyroxene
            ' Norite; with Min3 = 60 it would instead match the Orthopyroxene Gabbro test.
            If Min1(Sample) > 10 And Min1(Sample) <= 90 And Min3(Sample) > 5 And Min3(Sample) <= 50 Then DataB(NameCol, Sample) = "Clinopyroxene Norite"
            If Min1(Sample) > 10 And Min1(Sample) <= 90 And Min3(Sample) > 50 And Min3(Sample) <= 95 Then DataB(NameCol, Sample) = "Orthopyroxene Gabbro"
            If Min1(Sample) > 10 And Min1(Sample) <= 90 And Min3(Sample) > 95 Then DataB(NameCol, Sample) = "Gabbro"
        Next Sample
        Dim Col As Long
        For Col = 1 To 100
            ColTitle(Col) = ""
        Next Col
        ColTitle(1) = "Sample#"
        ColTitle(2) = "Rockname"
        ColTitle(3) = "Symbol"
        ColTitle(4) = "Color"
        ColTitle(5) = "Plag"
        ColTitle(6) = "OPx"
        ColTitle(7) = "CPx"
        If Calcfromfile1 Then
            Writetofile()
        Else
            PlaceConvertText()
        End If
        Exit Sub
ErrHandler:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        System.Windows.Forms.MessageBox.Show(Err.Description)
        Exit Sub
    End Sub
    ''' <summary>
    ''' Follows the same flow again, with columns titled Plag, Px and Ol, and names gabbroic samples
    ''' by Min1 bands of 10–35, 35–65 and 65–90.
    ''' </summary>
    Public Sub PlagPxOlGabbroic()
        On Error GoTo ErrHandler
        If Calcfromfile1 Then
            Readfromfile()
        Else
            ReadGrid()
        End If
        ConvertXYZ2()
        Dim Sample As Long
        For Sample = 1 To Num
            If Min1(Sample) <= 10 Then DataB(NameCol, Sample) = "Ultramafic Rock"
            If Min1(Sample) > 10 And Min1(Sample) <= 35 And Min3(Sample) <= 5 And Min2(Sample) >= 95 Then DataB(NameCol, Sample) = "Norite"
            If Min1(Sample) > 35 And Min1(Sample) <= 65 And Min3(Sample) <= 5 And Min2(Sample) >= 95 Then DataB(NameCol, Sample) = "Gabbronorite"
            If Min1(Sample) > 65 And Min1(Sample) <= 90 And Min3(Sample) <= 5 And Min2(Sample) >= 95 Then DataB(NameCol, Sample) = "Gabbro"
            ' This test uses >= 90, so a sample with Min1 = 90 that first passed the Gabbro test
            ' (Min3 of 5 or less and Min2 of 95 or more) is overridden to Anorthosite.
            If Min1(Sample) >= 90 Then DataB(NameCol, Sample) = "Anorthosite"
            If Min1(Sample) > 10 And Min1(Sample) <= 35 And Min3(Sample) > 5 And Min3(Sample) <= 95 Then DataB(NameCol, Sample) = "Olivine Norite"
            If Min1(Sample) > 35 And Min1(Sample) <= 65 And Min3(Sample) > 5 And Min3(Sample) <= 95 Then DataB(NameCol, Sample) = "Olivine Gabbronorite"
            If Min1(Sample) > 65 And Min1(Sample) <= 90 And Min3(Sample) > 5 And Min3(Sample) <= 95 Then DataB(NameCol, Sample) = "Olivine Gabbro"
            ' This test overlaps the olivine tests for Min3 above 90 up to 95 and, being last,
            ' wins there. Example: Min1 = 50, Min3 = 93 is first named Olivine Gabbronorite, then
            ' Troctolite.
            If Min1(Sample) > 10 And Min1(Sample) <= 90 And Min3(Sample) > 90 Then DataB(NameCol, Sample) = "Troctolite"
        Next Sample
        Dim Col As Long
        For Col = 1 To 100
            ColTitle(Col) = ""
        Next Col
        ColTitle(1) = "Sample#"
        ColTitle(2) = "Rockname"
        ColTitle(3) = "Symbol"
        ColTitle(4) = "Color"
        ColTitle(5) = "Plag"
        ColTitle(6) = "Px"
        ColTitle(7) = "Ol"
        If Calcfromfile1 Then
            Writetofile()
        Else
            PlaceConvertText()
        End If
        Exit Sub
ErrHandler:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        System.Windows.Forms.MessageBox.Show(Err.Description)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Names plutonic samples. It runs CIPW.CIPWFull instead of ConvertXYZ2 and reads VolAn,
    ''' VolPlag, VolMafics, VolOl, VolPyroxenes and VolMaficsPlag alongside Min1 to Min4. Results go
    ''' out through Writetofile or CIPW.PlaceNorm.
    ''' </summary>
    Public Sub QAPFPlutonicC()
        On Error GoTo ErrHandler
        If Calcfromfile1 Then
            Readfromfile()
        Else
            ReadGrid()
        End If
        ' WT is a shared value set to 3 here and passed straight into CIPWFull.
        WT = 3
        CIPW.CIPWFull(WT)
        ' A CancelSelect of -1 ends the routine without classifying or writing anything. It is
        ' reset to 0 first so that the next call is not stopped by the leftover value.
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If
        Dim Sample As Long
        Dim SumTotal As Single
        For Sample = 1 To Num
            ' Min4 = 0 decides which three values are rescaled to total 100, after which Min3 is
            ' replaced by its share of Min2 + Min3. Example: 20, 30 and 50 already sum to 100 and
            ' stay as they are, then Min3 becomes 50 / 80 * 100 = 62.5. With Min1 = 20 that sample
            ' is named Monzogranite.
            If Min4(Sample) = 0 Then
                SumTotal = Min1(Sample) + Min2(Sample) + Min3(Sample)
                Min1(Sample) = 100 * (Min1(Sample) / SumTotal)
                Min2(Sample) = 100 * (Min2(Sample) / SumTotal)
                Min3(Sample) = 100 * (Min3(Sample) / SumTotal)
                ' When Min2 and Min3 are both zero, Min3 stays zero instead of being divided by
                ' zero.
                If Min2(Sample) + Min3(Sample) > 0 Then Min3(Sample) = (Min3(Sample) / (Min2(Sample) + Min3(Sample))) * 100
            Else
                ' In this branch Min4 takes Min1's place in the total, and Min1 keeps its read
                ' value. The foid tests further down require Min1 to be exactly 0.
                SumTotal = Min4(Sample) + Min2(Sample) + Min3(Sample)
                Min4(Sample) = 100 * (Min4(Sample) / SumTotal)
                Min2(Sample) = 100 * (Min2(Sample) / SumTotal)
                Min3(Sample) = 100 * (Min3(Sample) / SumTotal)
                If Min2(Sample) + Min3(Sample) > 0 Then Min3(Sample) = (Min3(Sample) / (Min2(Sample) + Min3(Sample))) * 100
            End If
            If Min4(Sample) = 0 And Min1(Sample) <= 5 And Min3(Sample) <= 10 Then DataB(NameCol, Sample) = "Alkali Feldspar Syenite"
            If Min1(Sample) >= 5 And Min1(Sample) <= 20 And Min3(Sample) <= 10 Then DataB(NameCol, Sample) = "Quartz Alkali Feldspar Syenite"
            If Min1(Sample) >= 20 And Min1(Sample) <= 60 And Min3(Sample) <= 10 Then DataB(NameCol, Sample) = "Alkali Feldspar Granite"
            If Min4(Sample) = 0 And Min1(Sample) <= 5 And Min3(Sample) <= 10 Then DataB(NameCol, Sample) = "Alkali Feldspar Syenite"
            If Min1(Sample) >= 5 And Min1(Sample) <= 20 And Min3(Sample) <= 10 Then DataB(NameCol, Sample) = "Quartz Alkali Feldspar Syenite"
            If Min1(Sample) >= 20 And Min1(Sample) <= 60 And Min3(Sample) <= 10 Then DataB(NameCol, Sample) = "Alkali Feldspar Granite"
            If Min1(Sample) >= 60 And Min1(Sample) <= 90 Then DataB(NameCol, Sample) = "Quartz Rich Granitoids"
            If Min1(Sample) > 90 Then DataB(NameCol, Sample) = "Quartzolite"
            If Min4(Sample) = 0 And Min1(Sample) <= 5 And Min3(Sample) <= 65 And Min3(Sample) >= 35 Then DataB(NameCol, Sample) = "Monzonite"
            If Min1(Sample) >= 5 And Min1(Sample) <= 20 And Min3(Sample) <= 65 And Min3(Sample) >= 35 Then DataB(NameCol, Sample) = "Quartz Monzonite"
            If Min1(Sample) >= 20 And Min1(Sample) <= 60 And Min3(Sample) <= 65 And Min3(Sample) >= 35 Then DataB(NameCol, Sample) = "Monzogranite"
            If Min4(Sample) = 0 And Min1(Sample) <= 5 And Min3(Sample) <= 35 And Min3(Sample) >= 10 And Min3(Sample) <= 35 Then DataB(NameCol, Sample) = "Syenite"
            If Min1(Sample) >= 5 And Min1(Sample) <= 20 And Min3(Sample) <= 35 And Min3(Sample) >= 10 And Min3(Sample) <= 35 Then DataB(NameCol, Sample) = "Quartz Syenite"
            If Min1(Sample) >= 20 And Min1(Sample) <= 60 And Min3(Sample) <= 35 And Min3(Sample) >= 10 And Min3(Sample) <= 35 Then DataB(NameCol, Sample) = "Syenogranite"
            If Min4(Sample) = 0 And Min1(Sample) <= 5 And Min3(Sample) <= 65 And Min3(Sample) >= 35 Then DataB(NameCol, Sample) = "Monzonite"
            If Min1(Sample) >= 5 And Min1(Sample) <= 20 And Min3(Sample) <= 65 And Min3(Sample) >= 35 Then DataB(NameCol, Sample) = "Quartz Monzonite"
            If Min1(Sample) <= 60 And Min1(Sample) >= 20 And Min3(Sample) <= 65 And Min3(Sample) >= 35 Then DataB(NameCol, Sample) = "Monzogranite"
            If Min4(Sample) = 0 And Min1(Sample) <= 5 And Min3(Sample) <= 90 And Min3(Sample) >= 65 Then
                ' VolAn / VolPlag as a percentage splits each plagioclase-rich field: 50 or less
                ' gives the diorite name and above 50 the gabbro name. Example: VolAn 30 and
                ' VolPlag 50 give 60, so the name is Monzogabbro.
                If ((VolAn(Sample) / VolPlag(Sample)) * 100) <= 50 Then DataB(NameCol, Sample) = "Monzodiorite"
                If ((VolAn(Sample) / VolPlag(Sample)) * 100) > 50 Then DataB(NameCol, Sample) = "Monzogabbro"
            End If
            If Min1(Sample) <= 20 And Min1(Sample) >= 5 And Min3(Sample) <= 90 And Min3(Sample) >= 65 Then
                If ((VolAn(Sample) / VolPlag(Sample)) * 100) <= 50 Then DataB(NameCol, Sample) = "Quartz Monzodiorite"
                If ((VolAn(Sample) / VolPlag(Sample)) * 100) > 50 Then DataB(NameCol, Sample) = "Quartz Monzogabbro"
            End If
            If Min1(Sample) <= 60 And Min1(Sample) >= 20 And Min3(Sample) <= 90 And Min3(Sample) >= 65 Then DataB(NameCol, Sample) = "Granodiorite"
            If Min4(Sample) = 0 And Min1(Sample) <= 5 And Min3(Sample) <= 100 And Min3(Sample) >= 90 Then
                If ((VolAn(Sample) / VolPlag(Sample)) * 100) <= 50 Then DataB(NameCol, Sample) = "Diorite"
                If ((VolAn(Sample) / VolPlag(Sample)) * 100) > 50 Then DataB(NameCol, Sample) = "Gabbro"
                ' A VolMafics under 10 overrides both ratio-based names, because this test comes
                ' after them.
                If VolMafics(Sample) < 10 Then DataB(NameCol, Sample) = "Anorthosite"
            End If
            If Min1(Sample) <= 20 And Min1(Sample) >= 5 And Min3(Sample) >= 90 And Min3(Sample) <= 100 Then
                If ((VolAn(Sample) / VolPlag(Sample)) * 100) <= 50 Then DataB(NameCol, Sample) = "Quartz Diorite"
                If ((VolAn(Sample) / VolPlag(Sample)) * 100) > 50 Then DataB(NameCol, Sample) = "Quartz Gabbro"
                If VolMafics(Sample) < 10 Then DataB(NameCol, Sample) = "Quartz Anorthosite"
            End If
            ' The Tonalite and Trondhjemite tests overlap for VolMafics of 10 or less, and the
            ' later one wins. Example: VolMafics = 8 is first named Tonalite, then Trondhjemite.
            ' Above 50, the next block names the sample by the VolAn / VolPlag ratio instead.
            If Min1(Sample) <= 60 And Min1(Sample) > 20 And Min3(Sample) >= 90 And Min3(Sample) <= 100 And VolMafics(Sample) <= 50 Then DataB(NameCol, Sample) = "Tonalite"
            If Min1(Sample) <= 60 And Min1(Sample) > 20 And Min3(Sample) >= 90 And Min3(Sample) <= 100 And VolMafics(Sample) <= 10 Then DataB(NameCol, Sample) = "Trondhjemite"
            If Min1(Sample) <= 60 And Min1(Sample) > 20 And Min3(Sample) >= 90 And Min3(Sample) <= 100 And VolMafics(Sample) > 50 Then
                If ((VolAn(Sample) / VolPlag(Sample)) * 100) <= 50 Then DataB(NameCol, Sample) = "Quartz Diorite"
                If ((VolAn(Sample) / VolPlag(Sample)) * 100) > 50 Then DataB(NameCol, Sample) = "Quartz Gabbro"
            End If
            ' Foid names apply only when Min4 is nonzero and Min1 is exactly 0. They come after
            ' the quartz tests, so they replace any earlier name for those samples.
            If Min4(Sample) <> 0 Then
                If Min1(Sample) = 0 And Min4(Sample) <= 10 And Min3(Sample) <= 10 Then DataB(NameCol, Sample) = "Foid-Bearing Alkali Feldspar Syenite"
                If Min1(Sample) = 0 And Min4(Sample) >= 10 And Min4(Sample) <= 60 And Min3(Sample) <= 10 Then DataB(NameCol, Sample) = "Foid Syenite"
                If Min1(Sample) = 0 And Min4(Sample) > 60 Then DataB(NameCol, Sample) = "Foidolite"
                If Min1(Sample) = 0 And Min4(Sample) <= 10 And Min3(Sample) <= 65 And Min3(Sample) >= 35 Then DataB(NameCol, Sample) = "Foid-Bearing Monzonite"
                If Min1(Sample) = 0 And Min4(Sample) >= 10 And Min4(Sample) <= 60 And Min3(Sample) <= 50 And Min3(Sample) > 10 Then DataB(NameCol, Sample) = "Foid Monzosyenite"
                If Min1(Sample) = 0 And Min4(Sample) <= 10 And Min3(Sample) <= 35 And Min3(Sample) >= 10 And Min3(Sample) <= 35 Then DataB(NameCol, Sample) = "Foid-Bearing Syenite"
                If Min1(Sample) = 0 And Min4(Sample) <= 10 And Min3(Sample) <= 90 And Min3(Sample) >= 65 Then
                    If ((VolAn(Sample) / VolPlag(Sample)) * 100) <= 50 Then DataB(NameCol, Sample) = "Foid-Bearing Monzodiorite"
                    If ((VolAn(Sample) / VolPlag(Sample)) * 100) > 50 Then DataB(NameCol, Sample) = "Foid-Bearing Monzogabbro"
                End If
                If Min1(Sample) = 0 And Min4(Sample) <= 60 And Min4(Sample) >= 10 And Min3(Sample) <= 90 And Min3(Sample) >= 50 Then
                    If ((VolAn(Sample) / VolPlag(Sample)) * 100) <= 50 Then DataB(NameCol, Sample) = "Foid Monzodiorite"
                    If ((VolAn(Sample) / VolPlag(Sample)) * 100) > 50 Then DataB(NameCol, Sample) = "Foid Monzogabbro"
                End If
                If Min1(Sample) = 0 And Min4(Sample) <= 10 And Min3(Sample) <= 100 And Min3(Sample) >= 90 Then
                    If ((VolAn(Sample) / VolPlag(Sample)) * 100) <= 50 Then DataB(NameCol, Sample) = "Foid-Bearing Diorite"
                    If ((VolAn(Sample) / VolPlag(Sample)) * 100) > 50 Then DataB(NameCol, Sample) = "Foid-Bearing Gabbro"
                    If VolMafics(Sample) <= 10 Then DataB(NameCol, Sample) = "Foid-Bearing Anorthosite"
                End If
                If Min1(Sample) = 0 And Min4(Sample) <= 60 And Min4(Sample) >= 10 And Min3(Sample) >= 90 And Min3(Sample) <= 100 Then
                    If ((VolAn(Sample) / VolPlag(Sample)) * 100) <= 50 Then DataB(NameCol, Sample) = "Foid Diorite"
                    If ((VolAn(Sample) / VolPlag(Sample)) * 100) > 50 Then DataB(NameCol, Sample) = "Foid Gabbro"
                End If
            End If
            ' This block runs last, so for Min4 = 0 a VolMafics above 90 replaces every
            ' feldspar-based name assigned above. Example: VolOl = 95 gives Dunite, and VolOl = 60
            ' gives Peridotite.
            If Min4(Sample) = 0 Then
                If VolMafics(Sample) > 90 Then
                    If VolOl(Sample) > 40 Then
                        If VolOl(Sample) > 90 Then DataB(NameCol, Sample) = "Dunite" Else DataB(NameCol, Sample) = "Peridotite"
                    Else
                        ' The base name depends only on VolPyroxenes. The prefix on the next line
                        ' is then added for VolOl from 10 to 40. Example: VolOl = 25 and
                        ' VolPyroxenes = 60 give Olivine Pyroxenite.
                        If VolPyroxenes(Sample) > 50 Then DataB(NameCol, Sample) = "Pyroxenite" Else DataB(NameCol, Sample) = "Hornblendite"
                        If VolOl(Sample) >= 10 Then DataB(NameCol, Sample) = "Olivine " & DataB(NameCol, Sample)
                    End If
                End If
                ' Even without the ultramafic branch, a sample with VolMaficsPlag of 95 or more,
                ' VolMafics of 90 or less and Min1 of 5 or less ends as Gabbro, whatever it was
                ' named above.
                If VolMaficsPlag(Sample) >= 95 And VolMafics(Sample) <= 90 And Min1(Sample) <= 5 Then DataB(NameCol, Sample) = "Gabbro"
            End If
        Next Sample
        ' NumCols is set to 32 before output. This routine leaves ColTitle as it stands rather
        ' than writing the seven titles the other routines set.
        NumCols = 32
        If Calcfromfile1 Then
            Writetofile()
        Else
            CIPW.PlaceNorm()
        End If
        Exit Sub
ErrHandler:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        System.Windows.Forms.MessageBox.Show(Err.Description)
        Exit Sub
    End Sub
End Class
