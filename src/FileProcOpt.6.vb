' Assigns a rock name to one sample from its modal mineral values and writes it to DataB(NameCol,
' i). Dozens of independent range tests run in a fixed order, and every match overwrites the name,
' so the last matching rule wins. Samples with a nonzero Min4 get only the foid names. The rest
' can be renamed by the high-mafic tests and finally by the Gabbro override.
Partial Public Class FileProcOpt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' i indexes both the Min/Vol arrays and the DataB column. If no rule matches, whatever
    ''' DataB(NameCol, i) already held is left in place.
    ''' </summary>
    Public Sub QAPFPlutonicC1(ByVal i As Object)

        '===================================================
        'THIS SUB CLASSIFIES ROCK USING MODAL DATA
        'Classification based on article by Lameyre and Bowden, 1982
        'Le Maitre, 1989; Streckeisen, 1976 and is consistent with IUGS recommended nomenclature.
        '===================================================

        On Error GoTo Err 'GoTo Err

        ' Min3 is overwritten in place with Min3/(Min2+Min3)*100, so each sample must be processed
        ' only once; for example Min2=30 and Min3=10 give 25. When the sum is zero, Min3 keeps its
        ' raw value.
        If Min2(i) + Min3(i) > 0 Then Min3(i) = Min3(i) / (Min2(i) + Min3(i)) * 100 'Calc P/(P+A) used in dioritic/granodioritic/tonalitic field; LeMaitre 1989.

        'Calculate rock name from plot points
        'Alkali Feldspar Syenite
        If Min4(i) = 0 And Min1(i) <= 5 And Min3(i) <= 10 Then _
        DataB(NameCol, i) = "Alkali Feldspar Syenite"
        'Quartz Alkali Feldspar Syenite
        If Min1(i) >= 5 And Min1(i) <= 20 And Min3(i) <= 10 Then _
        DataB(NameCol, i) = "Quartz Alkali Feldspar Syenite"
        'Alkali Feldspar Granite
        If Min1(i) >= 20 And Min1(i) <= 60 And Min3(i) <= 10 Then _
        DataB(NameCol, i) = "Alkali Feldspar Granite"
        ' Range ends are inclusive on both sides, so boundary values match two rules and the later
        ' one wins. For example Min1=5 and Min3=5 (with Min4=0) first gives Alkali Feldspar
        ' Syenite, then Quartz Alkali Feldspar Syenite.
        If Min4(i) = 0 And Min1(i) <= 5 And Min3(i) <= 10 Then _
        DataB(NameCol, i) = "Alkali Feldspar Syenite"
        If Min1(i) >= 5 And Min1(i) <= 20 And Min3(i) <= 10 Then _
        DataB(NameCol, i) = "Quartz Alkali Feldspar Syenite"
        If Min1(i) >= 20 And Min1(i) <= 60 And Min3(i) <= 10 Then _
        DataB(NameCol, i) = "Alkali Feldspar Granite"

        'Quartz Rich Granitoids
        If Min1(i) >= 60 And Min1(i) <= 90 Then _
        DataB(NameCol, i) = "Quartz Rich Granitoids"
        ' These two quartz-rich tests ignore Min3. Any later rule whose own ranges also match
        ' (such as Min1=60 with Min3=70) still renames the sample.
        If Min1(i) > 90 Then _
        DataB(NameCol, i) = "Quartzolite"

        If Min4(i) = 0 And Min1(i) <= 5 And Min3(i) <= 65 And _
        Min3(i) >= 35 Then DataB(NameCol, i) = "Monzonite"
        If Min1(i) >= 5 And Min1(i) <= 20 And Min3(i) <= 65 And _
        Min3(i) >= 35 Then DataB(NameCol, i) = "Quartz Monzonite"
        If Min1(i) >= 20 And Min1(i) <= 60 And Min3(i) <= 65 And _
        Min3(i) >= 35 Then DataB(NameCol, i) = "Monzogranite"

        If Min4(i) = 0 And Min1(i) <= 5 And Min3(i) <= 35 And _
        Min3(i) >= 10 And Min3(i) <= 35 Then _
        DataB(NameCol, i) = "Syenite"
        If Min1(i) >= 5 And Min1(i) <= 20 And Min3(i) <= 35 And _
        Min3(i) >= 10 And Min3(i) <= 35 Then _
        DataB(NameCol, i) = "Quartz Syenite"
        If Min1(i) >= 20 And Min1(i) <= 60 And Min3(i) <= 35 And _
        Min3(i) >= 10 And Min3(i) <= 35 Then _
        DataB(NameCol, i) = "Syenogranite"

        ' These tests repeat after the syenite group, so a Min3 of exactly 35 ends as the
        ' monzonite-series name rather than the syenite one.
        If Min4(i) = 0 And Min1(i) <= 5 And Min3(i) <= 65 And _
        Min3(i) >= 35 Then DataB(NameCol, i) = "Monzonite"
        If Min1(i) >= 5 And Min1(i) <= 20 And Min3(i) <= 65 And _
        Min3(i) >= 35 Then DataB(NameCol, i) = "Quartz Monzonite"
        If Min1(i) <= 60 And Min1(i) >= 20 And Min3(i) <= 65 And _
        Min3(i) >= 35 Then DataB(NameCol, i) = "Monzogranite"

        ' The nested single-line If splits the field on VolAn/VolPlag*100. For example VolAn=30
        ' and VolPlag=60 give 50, which yields Monzodiorite, while any value above 50 yields
        ' Monzogabbro.
        If Min4(i) = 0 And Min1(i) <= 5 And Min3(i) <= 90 And _
        Min3(i) >= 65 Then If VolAn(i) / VolPlag(i) * 100 <= 50 Then DataB(NameCol, i) = "Monzodiorite" Else If VolAn(i) / VolPlag(i) * 100 > 50 Then DataB(NameCol, i) = "Monzogabbro"

        If Min1(i) <= 20 And Min1(i) >= 5 And Min3(i) <= 90 And _
        Min3(i) >= 65 Then If VolAn(i) / VolPlag(i) * 100 <= 50 Then DataB(NameCol, i) = "Quartz Monzodiorite" Else If VolAn(i) / VolPlag(i) * 100 > 50 Then DataB(NameCol, i) = "Quartz Monzogabbro"

        ' Unlike its neighbours, this granodiorite rule has no VolAn/VolPlag split.
        If Min1(i) <= 60 And Min1(i) >= 20 And Min3(i) <= 90 And _
        Min3(i) >= 65 Then DataB(NameCol, i) = "Granodiorite"

        If Min4(i) = 0 And Min1(i) <= 5 And Min3(i) <= 100 And _
        Min3(i) >= 90 Then If VolAn(i) / VolPlag(i) * 100 <= 50 Then DataB(NameCol, i) = "Diorite" Else If VolAn(i) / VolPlag(i) * 100 > 50 Then DataB(NameCol, i) = "Gabbro"
        ' This runs after the diorite/gabbro test, so VolMafics below 10 replaces either name with
        ' Anorthosite.
        If Min4(i) = 0 And Min1(i) <= 5 And Min3(i) <= 100 And _
        Min3(i) >= 90 Then If VolMafics(i) < 10 Then DataB(NameCol, i) = "Anorthosite"
        If Min1(i) <= 20 And Min1(i) >= 5 And _
        Min3(i) >= 90 And Min3(i) <= 100 Then If VolAn(i) / VolPlag(i) * 100 <= 50 Then DataB(NameCol, i) = "Quartz Diorite" Else If VolAn(i) / VolPlag(i) * 100 > 50 Then DataB(NameCol, i) = "Quartz Gabbro"
        If Min1(i) <= 20 And Min1(i) >= 5 And _
        Min3(i) >= 90 And Min3(i) <= 100 Then If VolMafics(i) < 10 Then DataB(NameCol, i) = "Quartz Anorthosite"
        'Tonalite is mesocratic here,but mafics<50
        If Min1(i) <= 60 And Min1(i) > 20 And _
        Min3(i) >= 90 And Min3(i) <= 100 And VolMafics(i) <= 50 Then DataB(NameCol, i) = "Tonalite"
        'Trondhjemite: mafics<=10
        If Min1(i) <= 60 And Min1(i) > 20 And _
        Min3(i) >= 90 And Min3(i) <= 100 And VolMafics(i) <= 10 Then DataB(NameCol, i) = "Trondhjemite"
        ' Here Min1 must exceed 20, not merely equal it. Trondhjemite is tested after Tonalite, so
        ' VolMafics of 10 or less ends as Trondhjemite. Above 50, the sample falls back to the
        ' quartz diorite/gabbro split.
        If Min1(i) <= 60 And Min1(i) > 20 And _
        Min3(i) >= 90 And Min3(i) <= 100 And VolMafics(i) > 50 Then If VolAn(i) / VolPlag(i) * 100 <= 50 Then DataB(NameCol, i) = "Quartz Diorite" Else If VolAn(i) / VolPlag(i) * 100 > 50 Then DataB(NameCol, i) = "Quartz Gabbro"
        'Calculations below are for those compositions with significant foids
        If Min4(i) <> 0 Then
            'Foid Alkali Feldspar Syenite
            If Min1(i) = 0 And Min4(i) <= 10 And Min3(i) <= 10 Then _
            DataB(NameCol, i) = "Foid-Bearing Alkali Feldspar Syenite"
            'Foid Syenite
            If Min1(i) = 0 And Min4(i) >= 10 And Min4(i) <= 60 And Min3(i) <= 10 Then _
            DataB(NameCol, i) = "Foid Syenite"
            'Foidolite
            If Min1(i) = 0 And Min4(i) > 60 Then DataB(NameCol, i) = "Foidolite"

            If Min1(i) = 0 And Min4(i) <= 10 And Min3(i) <= 65 And _
            Min3(i) >= 35 Then DataB(NameCol, i) = "Foid-Bearing Monzonite"
            ' A Min3 of exactly 50 also matches the Foid Monzodiorite/Monzogabbro test below,
            ' which runs later and takes precedence.
            If Min1(i) = 0 And Min4(i) >= 10 And Min4(i) <= 60 And Min3(i) <= 50 And Min3(i) > 10 Then DataB(NameCol, i) = "Foid Monzosyenite"

            If Min1(i) = 0 And Min4(i) <= 10 And Min3(i) <= 35 And _
            Min3(i) >= 10 And Min3(i) <= 35 Then _
            DataB(NameCol, i) = "Foid-Bearing Syenite"

            'Foid-Bearing Monzodiorite/Monzogabbro
            If Min1(i) = 0 And Min4(i) <= 10 And Min3(i) <= 90 And _
            Min3(i) >= 65 Then If VolAn(i) / VolPlag(i) * 100 <= 50 Then DataB(NameCol, i) = "Foid-Bearing Monzodiorite" Else If VolAn(i) / VolPlag(i) * 100 > 50 Then DataB(NameCol, i) = "Foid-Bearing Monzogabbro"

            'Foid Monzodiorite/Monzogabbro
            If Min1(i) = 0 And Min4(i) <= 60 And Min4(i) >= 10 And _
            Min3(i) <= 90 And Min3(i) >= 50 Then If VolAn(i) / VolPlag(i) * 100 <= 50 Then DataB(NameCol, i) = "Foid Monzodiorite" Else If VolAn(i) / VolPlag(i) * 100 > 50 Then DataB(NameCol, i) = "Foid Monzogabbro"


            ' The foid-bearing anorthosite test that follows uses VolMafics <= 10. The non-foid
            ' anorthosite tests above use < 10.
            If Min1(i) = 0 And Min4(i) <= 10 And Min3(i) <= 100 And _
            Min3(i) >= 90 Then If VolAn(i) / VolPlag(i) * 100 <= 50 Then DataB(NameCol, i) = "Foid-Bearing Diorite" Else If VolAn(i) / VolPlag(i) * 100 > 50 Then DataB(NameCol, i) = "Foid-Bearing Gabbro"
            If Min1(i) = 0 And Min4(i) <= 10 And Min3(i) <= 100 And _
            Min3(i) >= 90 Then If VolMafics(i) <= 10 Then DataB(NameCol, i) = "Foid-Bearing Anorthosite"

            'Foid Diorite/Gabbro
            If Min1(i) = 0 And Min4(i) <= 60 And Min4(i) >= 10 And _
            Min3(i) >= 90 And Min3(i) <= 100 Then If VolAn(i) / VolPlag(i) * 100 <= 50 Then DataB(NameCol, i) = "Foid Diorite" Else If VolAn(i) / VolPlag(i) * 100 > 50 Then DataB(NameCol, i) = "Foid Gabbro"

        End If

        ' Foid-bearing samples keep their foid name and skip the ultramafic and Gabbro overrides
        ' below.
        If Min4(i) <> 0 Then Exit Sub

        'If the rock has mafics>90 AND Olivine >40 then the rock is a peridotite series
        If VolMafics(i) > 90 Then
            ' For example VolOl=95 gives Dunite, and VolOl=60 gives Peridotite.
            If VolOl(i) > 40 Then 'lherzolite,wehrlite, harzburgite or dunite
                If VolOl(i) > 90 Then
                    DataB(NameCol, i) = "Dunite"

                Else
                    DataB(NameCol, i) = "Peridotite"
                End If
            Else 'pyroxenite
                ' Olivine of 10 or more is prefixed. For example VolPyroxenes=60 and VolOl=20 give
                ' "Olivine Pyroxenite".
                If VolPyroxenes(i) > 50 Then DataB(NameCol, i) = "Pyroxenite" Else DataB(NameCol, i) = "Hornblendite"
                If VolOl(i) >= 10 Then DataB(NameCol, i) = "Olivine " & DataB(NameCol, i)
            End If
        End If


        ' This runs last, so mafics+plagioclase >= 95 with quartz <= 5, mafics >= 10 and
        ' VolAn/VolPlag*100 > 50 forces Gabbro over any earlier name.
        If VolMaficsPlag(i) >= 95 And VolMafics(i) <= 90 And Min1(i) <= 5 AndAlso VolMafics(i) >= 10 AndAlso VolAn(i) / VolPlag(i) * 100 > 50 Then DataB(NameCol, i) = "Gabbro"
        ' This leaves before the label so the normal path does not reach the cursor reset.
        Exit Sub

' Any runtime error in the tests lands here. It restores the default cursor and leaves DataB
' holding the last name assigned before the failure.
Err:    Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

End Class
