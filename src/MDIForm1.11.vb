' Assigns a plutonic rock name to sample i by writing it into DataB(NameCol, i), using the
' normalized values in Min1 to Min4 and volume figures such as VolAn, VolPlag, VolMafics, VolOl
' and VolPyroxenes. Min3 is first rescaled in place, and then a long run of independent If tests
' each overwrite the name, so the last matching test wins. When Min4 is nonzero, the foid tests
' are the last to run. Otherwise, ultramafic and gabbro tests run at the end and can replace any
' earlier name.
Option Strict Off
Option Explicit On
Partial Public Class MDIForm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' i selects the sample in the Min, Vol and DataB arrays, and only that index is read or
    ''' changed.
    ''' </summary>
    Public Sub QAPFPlutonicC1(ByVal i As Object)

        ' A runtime error anywhere below keeps whatever name was already written and exits through
        ' er2.
        On Error GoTo er2

        'start calculations

        'Norm Q, A, P, F
        If Min2(i) + Min3(i) > 0 Then Min3(i) = Min3(i) / (Min2(i) + Min3(i)) * 100

        'Normative QAPF calculation
        'Alkali feldspar field
        If Min4(i) = 0 And Min1(i) <= 5 And Min3(i) <= 10 Then DataB(NameCol, i) = "Alkali Feldspar Syenite"
        ' The range bounds overlap at 5, 20 and 60, so a boundary value matches two tests and the
        ' later one decides. Min1 = 20 with Min3 = 5 first gets Quartz Alkali Feldspar Syenite and
        ' ends as Alkali Feldspar Granite.
        If Min1(i) >= 5 And Min1(i) <= 20 And Min3(i) <= 10 Then DataB(NameCol, i) = "Quartz Alkali Feldspar Syenite"
        If Min1(i) >= 20 And Min1(i) <= 60 And Min3(i) <= 10 Then DataB(NameCol, i) = "Alkali Feldspar Granite"
        If Min4(i) = 0 And Min1(i) <= 5 And Min3(i) <= 10 Then DataB(NameCol, i) = "Alkali Feldspar Syenite"
        If Min1(i) >= 5 And Min1(i) <= 20 And Min3(i) <= 10 Then DataB(NameCol, i) = "Quartz Alkali Feldspar Syenite"
        If Min1(i) >= 20 And Min1(i) <= 60 And Min3(i) <= 10 Then DataB(NameCol, i) = "Alkali Feldspar Granite"
        ' These two tests ignore Min3, so any sample with Min1 of 60 or more ends here unless a
        ' later test matches.
        If Min1(i) >= 60 And Min1(i) <= 90 Then DataB(NameCol, i) = "Quartz Rich Granitoids"
        If Min1(i) > 90 Then DataB(NameCol, i) = "Quartzolite"
        'Alkali feldspar-plagioclase field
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
            ' The anorthite share of plagioclase, at 50 percent or below versus above, separates
            ' the diorite names from the gabbro names here and in each similar pair below.
            If VolAn(i) / VolPlag(i) * 100 <= 50 Then DataB(NameCol, i) = "Monzodiorite"
            If VolAn(i) / VolPlag(i) * 100 > 50 Then DataB(NameCol, i) = "Monzogabbro"
        End If
        If Min1(i) <= 20 And Min1(i) >= 5 And Min3(i) <= 90 And Min3(i) >= 65 Then
            If VolAn(i) / VolPlag(i) * 100 <= 50 Then DataB(NameCol, i) = "Quartz Monzodiorite"
            If VolAn(i) / VolPlag(i) * 100 > 50 Then DataB(NameCol, i) = "Quartz Monzogabbro"
        End If
        If Min1(i) <= 60 And Min1(i) >= 20 And Min3(i) <= 90 And Min3(i) >= 65 Then DataB(NameCol, i) = "Granodiorite"


        '  Plagioclase field
        If Min4(i) = 0 And Min1(i) <= 5 And Min3(i) <= 100 And Min3(i) >= 90 Then
            If VolAn(i) / VolPlag(i) * 100 <= 50 Then DataB(NameCol, i) = "Diorite"
            If VolAn(i) / VolPlag(i) * 100 > 50 Then DataB(NameCol, i) = "Gabbro"
            ' This test comes after the diorite and gabbro choice, so fewer than 10 percent mafics
            ' overrides either of them.
            If VolMafics(i) < 10 Then DataB(NameCol, i) = "Anorthosite"
        End If
        If Min1(i) <= 20 And Min1(i) >= 5 And Min3(i) >= 90 And Min3(i) <= 100 Then
            If VolAn(i) / VolPlag(i) * 100 <= 50 Then DataB(NameCol, i) = "Quartz Diorite"
            If VolAn(i) / VolPlag(i) * 100 > 50 Then DataB(NameCol, i) = "Quartz Gabbro"
            If VolMafics(i) < 10 Then DataB(NameCol, i) = "Quartz Anorthosite"
        End If
        ' Trondhjemite follows Tonalite so that it wins when mafics are 10 or less. VolMafics = 8
        ' passes both tests and ends as Trondhjemite.
        If Min1(i) <= 60 And Min1(i) > 20 And Min3(i) >= 90 And Min3(i) <= 100 And VolMafics(i) <= 50 Then DataB(NameCol, i) = "Tonalite"
        If Min1(i) <= 60 And Min1(i) > 20 And Min3(i) >= 90 And Min3(i) <= 100 And VolMafics(i) <= 10 Then DataB(NameCol, i) = "Trondhjemite"
        If Min1(i) <= 60 And Min1(i) > 20 And Min3(i) >= 90 And Min3(i) <= 100 And VolMafics(i) > 50 Then
            If VolAn(i) / VolPlag(i) * 100 <= 50 Then DataB(NameCol, i) = "Quartz Diorite"
            If VolAn(i) / VolPlag(i) * 100 > 50 Then DataB(NameCol, i) = "Quartz Gabbro"
        End If

        '  Foid plutonic
        '2: Feldspathoidal plutonic
        If Min4(i) <> 0 Then
            If Min1(i) = 0 And Min4(i) <= 10 And Min3(i) <= 10 Then DataB(NameCol, i) = "Foid-Bearing Alkali Feldspar Syenite"
            If Min1(i) = 0 And Min4(i) >= 10 And Min4(i) <= 60 And Min3(i) <= 10 Then DataB(NameCol, i) = "Foid Syenite"
            If Min1(i) = 0 And Min4(i) > 60 Then DataB(NameCol, i) = "Foidolite"
            If Min1(i) = 0 And Min4(i) <= 10 And Min3(i) <= 65 And Min3(i) >= 35 Then DataB(NameCol, i) = "Foid-Bearing Monzonite"
            If Min1(i) = 0 And Min4(i) >= 10 And Min4(i) <= 60 And Min3(i) <= 50 And Min3(i) > 10 Then DataB(NameCol, i) = "Foid Monzosyenite"
            If Min1(i) = 0 And Min4(i) <= 10 And Min3(i) <= 35 And Min3(i) >= 10 And Min3(i) <= 35 Then DataB(NameCol, i) = "Foid-Bearing Syenite"
            If Min1(i) = 0 And Min4(i) <= 10 And Min3(i) <= 90 And Min3(i) >= 65 Then
                If VolAn(i) / VolPlag(i) * 100 <= 50 Then DataB(NameCol, i) = "Foid-Bearing Monzodiorite"
                If VolAn(i) / VolPlag(i) * 100 > 50 Then DataB(NameCol, i) = "Foid-Bearing Monzogabbro"
            End If
            If Min1(i) = 0 And Min4(i) <= 60 And Min4(i) >= 10 And Min3(i) <= 90 And Min3(i) >= 50 Then
                If VolAn(i) / VolPlag(i) * 100 <= 50 Then DataB(NameCol, i) = "Foid Monzodiorite"
                If VolAn(i) / VolPlag(i) * 100 > 50 Then DataB(NameCol, i) = "Foid Monzogabbro"
            End If
            If Min1(i) = 0 And Min4(i) <= 10 And Min3(i) <= 100 And Min3(i) >= 90 Then
                If VolAn(i) / VolPlag(i) * 100 <= 50 Then DataB(NameCol, i) = "Foid-Bearing Diorite"
                If VolAn(i) / VolPlag(i) * 100 > 50 Then DataB(NameCol, i) = "Foid-Bearing Gabbro"
                If VolMafics(i) <= 10 Then DataB(NameCol, i) = "Foid-Bearing Anorthosite"
            End If
            If Min1(i) = 0 And Min4(i) <= 60 And Min4(i) >= 10 And Min3(i) >= 90 And Min3(i) <= 100 Then
                If VolAn(i) / VolPlag(i) * 100 <= 50 Then DataB(NameCol, i) = "Foid Diorite"
                If VolAn(i) / VolPlag(i) * 100 > 50 Then DataB(NameCol, i) = "Foid Gabbro"
            End If
        End If
        '3: Feldspar free plutonic
        If Min4(i) <> 0 Then GoTo er3

        ' An example: VolMafics 95, VolOl 20 and VolPyroxenes 60 give Pyroxenite, and olivine of
        ' at least 10 turns that into Olivine Pyroxenite.
        If VolMafics(i) > 90 Then
            If VolOl(i) > 40 Then
                If VolOl(i) > 90 Then DataB(NameCol, i) = "Dunite" Else DataB(NameCol, i) = "Peridotite"
            Else
                If VolPyroxenes(i) > 50 Then DataB(NameCol, i) = "Pyroxenite" Else DataB(NameCol, i) = "Hornblendite"
                If VolOl(i) >= 10 Then DataB(NameCol, i) = "Olivine " & DataB(NameCol, i)
            End If
        End If
        'Gabbro
        If VolMaficsPlag(i) >= 95 And VolMafics(i) <= 90 And Min1(i) <= 5 Then DataB(NameCol, i) = "Gabbro"

        'end calculations

        Exit Sub
er2:
        ' Restores the normal cursor so the pointer does not stay in a busy state after a failed
        ' classification.
        Cursor.Current = Cursors.Default
        Exit Sub
er3:
        ' Plain exit with the name already set, used only to skip the feldspar-free tests.
        Exit Sub
    End Sub

End Class
