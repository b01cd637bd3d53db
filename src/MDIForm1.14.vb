' Each menu handler runs one ternary modal classification and then records which diagram was used.
' The handler first calls a routine that reads the samples and runs ConvertXYZ. That routine then
' names each sample 1 to Num from the percentages in Min1, Min2 and Min3, and writes the result
' back. Next the handler stores the diagram name in the FState entry picked by the active child's
' Tag and shows it in the status bar. Last, it relabels the grid's header row. The module-level
' state (the Min arrays, Num, DataB, the column indices and Calcfromfile1) is shared between the
' read, the naming loop and the write, so the three must run in that order within one call.
Imports FlexCell
Partial Public Class MDIForm1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The classification runs before the diagram type is recorded. The active child's Tag, read as
    ''' a number with Val, selects the FState entry whose GraphType is set and echoed to the status
    ''' bar.
    ''' </summary>
    Private Sub PlagPxOlToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PlagPxOlToolStripMenuItem1.Click
        PlagPxOlGabbroic()
        FState(Val(ActiveMdiChild.Tag)).GraphType = "PlagPxOl-Gabbroic"
        ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType

        ' When Main is Nothing, the names have already been written, but the header row keeps its
        ' old text.
        If Main Is Nothing Then Exit Sub
        'Change col headers
        Dim gc As Grid
        ' The active child's focused control is used as the FlexCell grid. Row 1 is the header
        ' row, and a column index of zero is skipped, so only columns that are assigned get a new
        ' caption.
        gc = ActiveMdiChild.ActiveControl
        If gc Is Nothing Then Exit Sub
        If SampleCol <> 0 Then gc.Cell(1, SampleCol).Text = "Sample #"
        If NameCol <> 0 Then gc.Cell(1, NameCol).Text = "Rockname"
        If SymbolCol <> 0 Then gc.Cell(1, SymbolCol).Text = "Symbol"
        If ColorCol <> 0 Then gc.Cell(1, ColorCol).Text = "Color"
        ' The X, Y and Z captions name the three minerals in the order this diagram reads them.
        If XCol <> 0 Then gc.Cell(1, XCol).Text = "Plag"
        If YCol <> 0 Then gc.Cell(1, YCol).Text = "Px"
        If ZCol <> 0 Then gc.Cell(1, ZCol).Text = "Ol"
    End Sub

    ''' <summary>
    ''' Names each sample on the Plag–Px–Ol gabbroic diagram. Any runtime error in the read,
    ''' convert, loop or write jumps to label 98, which skips the write.
    ''' </summary>
    Sub PlagPxOlGabbroic()
        On Error GoTo 98
        ' Calcfromfile1 chooses both ends of the run. Readfromfile pairs with Writetofile below,
        ' and ReadGrid pairs with PlaceConvertText.
        If Calcfromfile1 = True Then
            Call Readfromfile()
        Else
            Call ReadGrid()
        End If
        ' The loop below only reads Num and the Min arrays, so ConvertXYZ and the read must finish
        ' before it.
        Call ConvertXYZ()
        Dim I As Long
        For I = 1 To Num

            ' These If lines are independent rather than ElseIf, so when several match, the last
            ' matching line sets the name. A sample that matches none keeps whatever DataB already
            ' held in NameCol.
            If Min1(I) <= 10 Then DataB(NameCol, I) = "Ultramafic Rock"
            If Min1(I) > 10 And Min1(I) <= 35 And Min3(I) <= 5 And Min2(I) >= 95 Then DataB(NameCol, I) = "Norite"
            If Min1(I) > 35 And Min1(I) <= 65 And Min3(I) <= 5 And Min2(I) >= 95 Then DataB(NameCol, I) = "Gabbronorite"
            If Min1(I) > 65 And Min1(I) <= 90 And Min3(I) <= 5 And Min2(I) >= 95 Then DataB(NameCol, I) = "Gabbro"
            ' Min1 = 90, Min3 = 2, Min2 = 98 first gets Gabbro from the line above. This line then
            ' overwrites it with Anorthosite, because its bound includes 90.
            If Min1(I) >= 90 Then DataB(NameCol, I) = "Anorthosite"
            If Min1(I) > 10 And Min1(I) <= 35 And Min3(I) > 5 And Min3(I) <= 95 Then DataB(NameCol, I) = "Olivine Norite"
            If Min1(I) > 35 And Min1(I) <= 65 And Min3(I) > 5 And Min3(I) <= 95 Then DataB(NameCol, I) = "Olivine Gabbronorite"
            If Min1(I) > 65 And Min1(I) <= 90 And Min3(I) > 5 And Min3(I) <= 95 Then DataB(NameCol, I) = "Olivine Gabbro"
            ' Min1 = 50, Min3 = 92 is first named Olivine Gabbronorite two lines up. This line
            ' replaces that with Troctolite, because Min3 is above 90.
            If Min1(I) > 10 And Min1(I) <= 90 And Min3(I) > 90 Then DataB(NameCol, I) = "Troctolite"

        Next I
        ' The names go out through the same path the data came in by.
        If Calcfromfile1 = True Then
            Call Writetofile()
        Else
            Call PlaceConvertText()
        End If
        ' Exit Sub keeps a normal run out of label 98, so only the error path resets the cursor to
        ' the default.
        Exit Sub
98:

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' This follows the same sequence as the other handlers, for the Plag–OPx–CPx gabbroic diagram.
    ''' </summary>
    Private Sub PlagOPxCPxToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PlagOPxCPxToolStripMenuItem1.Click
        PlagOpxCpxGabbroic()
        FState(Val(ActiveMdiChild.Tag)).GraphType = "PlagOpxCpx-Gabbroic"
        ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType

        If Main Is Nothing Then Exit Sub
        'Change col headers
        Dim gc As Grid
        gc = ActiveMdiChild.ActiveControl
        If gc Is Nothing Then Exit Sub
        If SampleCol <> 0 Then gc.Cell(1, SampleCol).Text = "Sample #"
        If NameCol <> 0 Then gc.Cell(1, NameCol).Text = "Rockname"
        If SymbolCol <> 0 Then gc.Cell(1, SymbolCol).Text = "Symbol"
        If ColorCol <> 0 Then gc.Cell(1, ColorCol).Text = "Color"
        If XCol <> 0 Then gc.Cell(1, XCol).Text = "Plag"
        If YCol <> 0 Then gc.Cell(1, YCol).Text = "OPx"
        If ZCol <> 0 Then gc.Cell(1, ZCol).Text = "CPx"
    End Sub

    ''' <summary>
    ''' Names each sample on the Plag–OPx–CPx diagram. It uses the same read, convert, name and
    ''' write steps, and the same jump to label 98 on error.
    ''' </summary>
    Sub PlagOpxCpxGabbroic()
        On Error GoTo 98
        If Calcfromfile1 = True Then
            Call Readfromfile()
        Else
            Call ReadGrid()
        End If
        Call ConvertXYZ()
        Dim I As Long
        For I = 1 To Num
            ' Min1 above 90 gives Anorthosite. No rule covers Min3 at most 5 with Min2 below 95.
            If Min1(I) > 90 Then DataB(NameCol, I) = "Anorthosite"
            If Min1(I) <= 10 Then DataB(NameCol, I) = "Plagioclase-Bearing Pyroxenite"
            ' Between 10 and 90 Plag, Min3 alone picks the name, with bands split at 5, 50 and 95.
            ' For example, Min1 = 50, Min3 = 30 passes only the next line and becomes
            ' Clinopyroxene Norite.
            If Min1(I) > 10 And Min1(I) <= 90 And Min3(I) <= 5 And Min2(I) >= 95 Then DataB(NameCol, I) = "Norite"
            If Min1(I) > 10 And Min1(I) <= 90 And Min3(I) > 5 And Min3(I) <= 50 Then DataB(NameCol, I) = "Clinopyroxene Norite"
            If Min1(I) > 10 And Min1(I) <= 90 And Min3(I) > 50 And Min3(I) <= 95 Then DataB(NameCol, I) = "Orthopyroxene Gabbro"
            If Min1(I) > 10 And Min1(I) <= 90 And Min3(I) > 95 Then DataB(NameCol, I) = "Gabbro"
        Next I
        If Calcfromfile1 = True Then
            Call Writetofile()
        Else
            Call PlaceConvertText()
        End If
        Exit Sub
98:

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' This handler sets up the Plag–Px–Hbl gabbroic diagram. The Z caption becomes Hbl.
    ''' </summary>
    Private Sub PlagPxHblToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PlagPxHblToolStripMenuItem1.Click
        PlagPxHblGabbroic()
        FState(Val(ActiveMdiChild.Tag)).GraphType = "PlagPxHbl-Gabbroic"
        ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType

        If Main Is Nothing Then Exit Sub
        'Change col headers
        Dim gc As Grid
        gc = ActiveMdiChild.ActiveControl
        If gc Is Nothing Then Exit Sub
        If SampleCol <> 0 Then gc.Cell(1, SampleCol).Text = "Sample #"
        If NameCol <> 0 Then gc.Cell(1, NameCol).Text = "Rockname"
        If SymbolCol <> 0 Then gc.Cell(1, SymbolCol).Text = "Symbol"
        If ColorCol <> 0 Then gc.Cell(1, ColorCol).Text = "Color"
        If XCol <> 0 Then gc.Cell(1, XCol).Text = "Plag"
        If YCol <> 0 Then gc.Cell(1, YCol).Text = "Px"
        If ZCol <> 0 Then gc.Cell(1, ZCol).Text = "Hbl"
    End Sub

    ''' <summary>
    ''' Names each sample on the Plag–Px–Hbl diagram. Both the file path and the grid path pass
    ''' through the same loop.
    ''' </summary>
    Sub PlagPxHblGabbroic()
        On Error GoTo 98
        If Calcfromfile1 = True Then
            Call Readfromfile()
        Else
            Call ReadGrid()
        End If
        Call ConvertXYZ()
        Dim I As Long
        For I = 1 To Num
            ' With Min1 at most 10, the Min3 bands at 10, 50 and 90 choose among the four
            ' plagioclase-bearing names.
            If Min1(I) <= 10 And Min3(I) <= 10 Then DataB(NameCol, I) = "Plagioclase Bearing Pyroxenite"
            If Min1(I) <= 10 And Min3(I) > 10 And Min3(I) <= 50 Then DataB(NameCol, I) = "Plagioclase Bearing Hornblende Pyroxenite"
            If Min1(I) <= 10 And Min3(I) > 50 And Min3(I) <= 90 Then DataB(NameCol, I) = "Plagioclase Bearing Pyroxene Hornblendite"
            If Min1(I) <= 10 And Min3(I) > 90 Then DataB(NameCol, I) = "Plagioclase Bearing Hornblendite"
            If Min1(I) > 10 And Min1(I) <= 35 And Min3(I) <= 5 Then DataB(NameCol, I) = "Norite"
            If Min1(I) > 35 And Min1(I) <= 65 And Min3(I) <= 5 Then DataB(NameCol, I) = "Gabbronorite"
            If Min1(I) > 65 And Min1(I) <= 90 And Min3(I) <= 5 Then DataB(NameCol, I) = "Gabbro"


            ' Min1 = 95 matches only this line, because every other rule is bounded at Min1 ≤ 90.
            If Min1(I) > 90 Then DataB(NameCol, I) = "Anorthosite"
            If Min1(I) > 10 And Min1(I) <= 35 And Min3(I) > 5 And Min3(I) <= 95 Then DataB(NameCol, I) = "Pyroxene Hornblende Norite"
            If Min1(I) > 35 And Min1(I) <= 65 And Min3(I) > 5 And Min3(I) <= 95 Then DataB(NameCol, I) = "Pyroxene Hornblende Gabbronorite"
            If Min1(I) > 65 And Min1(I) <= 90 And Min3(I) > 5 And Min3(I) <= 95 Then DataB(NameCol, I) = "Pyroxene Hornblende Gabbro"
            ' Min1 = 50, Min3 = 93 is first named Pyroxene Hornblende Gabbronorite two lines up.
            ' Because this line comes later, it overwrites that name with Hornblende Gabbro.
            If Min1(I) > 10 And Min1(I) <= 90 And Min3(I) > 90 Then DataB(NameCol, I) = "Hornblende Gabbro"

        Next I
        If Calcfromfile1 = True Then
            Call Writetofile()
        Else
            Call PlaceConvertText()
        End If
        Exit Sub
98:

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' This handler sets up the Ol–OPx–CPx ultramafic diagram, with Ol as X.
    ''' </summary>
    Private Sub OlOpxCpxToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OlOpxCpxToolStripMenuItem1.Click
        OlOpxCpxUMafic()
        FState(Val(ActiveMdiChild.Tag)).GraphType = "OlOpxCpx-UMafic"
        ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType

        If Main Is Nothing Then Exit Sub
        'Change col headers
        Dim gc As Grid
        gc = ActiveMdiChild.ActiveControl
        If gc Is Nothing Then Exit Sub
        If SampleCol <> 0 Then gc.Cell(1, SampleCol).Text = "Sample #"
        If NameCol <> 0 Then gc.Cell(1, NameCol).Text = "Rockname"
        If SymbolCol <> 0 Then gc.Cell(1, SymbolCol).Text = "Symbol"
        If ColorCol <> 0 Then gc.Cell(1, ColorCol).Text = "Color"
        If XCol <> 0 Then gc.Cell(1, XCol).Text = "Ol"
        If YCol <> 0 Then gc.Cell(1, YCol).Text = "OPx"
        If ZCol <> 0 Then gc.Cell(1, ZCol).Text = "CPx"
    End Sub

    ''' <summary>
    ''' Names each sample on the Ol–OPx–CPx ultramafic diagram. This routine nests its tests by Min1
    ''' band and then splits on Min2.
    ''' </summary>
    Sub OlOpxCpxUMafic()
        On Error GoTo 98
        If Calcfromfile1 = True Then
            Call Readfromfile()
        Else
            Call ReadGrid()
        End If
        Call ConvertXYZ()
        Dim I As Long
        For I = 1 To Num

            ' The peridotite band runs from Min1 above 40 up to 90, and the olivine-pyroxenite
            ' band from above 5 up to 40. Within each band, Min2 thresholds of 5 and 95 decide the
            ' name.
            If Min1(I) > 90 Then DataB(NameCol, I) = "Dunite"
            If Min1(I) <= 90 And Min1(I) > 40 Then
                If Min2(I) > 95 Then DataB(NameCol, I) = "Harzburgite"
                If Min2(I) <= 95 And Min2(I) > 5 Then DataB(NameCol, I) = "Lherzolite"
                If Min2(I) <= 5 Then DataB(NameCol, I) = "Wehrlite"
            End If
            If Min1(I) <= 40 And Min1(I) > 5 Then
                If Min2(I) > 95 Then DataB(NameCol, I) = "Olivine Orthopyroxenite"
                If Min2(I) <= 95 And Min2(I) > 5 Then DataB(NameCol, I) = "Olivine Websterite"
                If Min2(I) <= 5 Then DataB(NameCol, I) = "Olivine Clinopyroxenite"
            End If
            ' This block overlaps the band above for Min1 between 5 and 10, and it runs after it.
            ' For example, Min1 = 8, Min2 = 97 becomes Olivine Orthopyroxenite, then is
            ' overwritten with Orthopyroxenite here. Min1 = 8, Min2 = 50 matches no branch here
            ' and stays Olivine Websterite.
            If Min1(I) <= 10 Then
                If Min2(I) > 90 Then
                    DataB(NameCol, I) = "Orthopyroxenite"

                ElseIf Min2(I) <= 90 And Min2(I) > 10 And Min1(I) <= 5 Then
                    ' Websterite also needs Min1 at most 5. Min1 = 3, Min2 = 50 lands here,
                    ' because no band above covers Min1 that low.
                    DataB(NameCol, I) = "Websterite"
                ElseIf Min2(I) <= 10 Then

                    DataB(NameCol, I) = "Clinopyroxenite"
                ElseIf Min2(I) > 90 Then

                    DataB(NameCol, I) = "Orthopyroxenite"
                End If
            End If
        Next I
        If Calcfromfile1 = True Then
            Call Writetofile()
        Else
            Call PlaceConvertText()
        End If
        Exit Sub
98:

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' This handler sets up the Ol–Px–Hbl ultramafic diagram. The captions are Ol, Px and Hbl.
    ''' </summary>
    Private Sub OlPxHblToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OlPxHblToolStripMenuItem1.Click
        OlPxHblUMafic()
        FState(Val(ActiveMdiChild.Tag)).GraphType = "OlPxHbl-UMafic"
        ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType

        If Main Is Nothing Then Exit Sub
        'Change col headers
        Dim gc As Grid
        gc = ActiveMdiChild.ActiveControl
        If gc Is Nothing Then Exit Sub
        If SampleCol <> 0 Then gc.Cell(1, SampleCol).Text = "Sample #"
        If NameCol <> 0 Then gc.Cell(1, NameCol).Text = "Rockname"
        If SymbolCol <> 0 Then gc.Cell(1, SymbolCol).Text = "Symbol"
        If ColorCol <> 0 Then gc.Cell(1, ColorCol).Text = "Color"
        If XCol <> 0 Then gc.Cell(1, XCol).Text = "Ol"
        If YCol <> 0 Then gc.Cell(1, YCol).Text = "Px"
        If ZCol <> 0 Then gc.Cell(1, ZCol).Text = "Hbl"
    End Sub

    ''' <summary>
    ''' Names each sample on the Ol–Px–Hbl ultramafic diagram. As elsewhere, later matching lines
    ''' overwrite earlier ones.
    ''' </summary>
    Sub OlPxHblUMafic()
        On Error GoTo 98
        If Calcfromfile1 = True Then
            Call Readfromfile()
        Else
            Call ReadGrid()
        End If
        Call ConvertXYZ()
        Dim I As Long
        For I = 1 To Num

            ' Below 10 Ol, Min3 bands at 10, 50 and 90 pick the pyroxenite or hornblendite names.
            If Min1(I) <= 10 And Min3(I) <= 10 Then DataB(NameCol, I) = "Pyroxenite"
            If Min1(I) <= 10 And Min3(I) > 10 And Min3(I) <= 50 Then DataB(NameCol, I) = "Pyroxene Hornblendite"
            If Min1(I) <= 10 And Min3(I) > 50 And Min3(I) <= 90 Then DataB(NameCol, I) = "Hornblende Pyroxenite"
            ' This test uses Min2, not Min3. So Min1 = 5, Min2 = 8, Min3 = 87 is first named
            ' Hornblende Pyroxenite and then overwritten with Hornblendite.
            If Min1(I) <= 10 And Min2(I) <= 10 Then DataB(NameCol, I) = "Hornblendite"

            If Min1(I) > 10 And Min1(I) <= 40 And Min3(I) <= 5 And Min2(I) >= 95 Then DataB(NameCol, I) = "Olivine Pyroxenite"
            If Min1(I) > 40 And Min1(I) <= 90 And Min3(I) <= 5 And Min2(I) >= 95 Then DataB(NameCol, I) = "Pyroxene Peridotite"
            ' Above 90 Ol, only this line applies, because all later rules stop at Min1 ≤ 90.
            If Min1(I) > 90 And Min1(I) <= 100 Then DataB(NameCol, I) = "Dunite"
            If Min1(I) > 10 And Min1(I) <= 40 And Min3(I) > 5 And Min3(I) <= 50 Then DataB(NameCol, I) = "Olivine Hornblende Pyroxenite"
            ' The olivine-rich band (Min1 above 40, up to 90) splits on Min3 at 5 and 95. The
            ' olivine-poor band (Min1 above 10, up to 40) splits on Min3 at 5, 50 and 95.
            If Min1(I) > 40 And Min1(I) <= 90 And Min3(I) > 5 And Min3(I) <= 95 Then DataB(NameCol, I) = "Pyroxene Hornblende Peridotite"
            If Min1(I) > 10 And Min1(I) <= 40 And Min3(I) > 50 And Min3(I) <= 950 Then DataB(NameCol, I) = "Olivine Pyroxene Hornblendite"
            If Min1(I) > 10 And Min1(I) <= 40 And Min3(I) > 95 And Min3(I) <= 100 Then DataB(NameCol, I) = "Olivine Hornblendite"
            If Min1(I) > 40 And Min1(I) <= 90 And Min3(I) > 95 And Min3(I) <= 100 Then DataB(NameCol, I) = "Hornblende Peridotite"
        Next I
        If Calcfromfile1 = True Then
            Call Writetofile()
        Else
            Call PlaceConvertText()
        End If
        Exit Sub
98:

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' This handler sets up the sandstone diagram. The captions are Qtz, Clay and Felds.
    ''' </summary>
    Private Sub QtzClayFeldsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles QtzClayFeldsToolStripMenuItem.Click
        Sandstones()
        FState(Val(ActiveMdiChild.Tag)).GraphType = "Sandstones"
        ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType

        If Main Is Nothing Then Exit Sub
        'Change col headers
        Dim gc As Grid
        gc = ActiveMdiChild.ActiveControl
        If gc Is Nothing Then Exit Sub
        If SampleCol <> 0 Then gc.Cell(1, SampleCol).Text = "Sample #"
        If NameCol <> 0 Then gc.Cell(1, NameCol).Text = "Rockname"
        If SymbolCol <> 0 Then gc.Cell(1, SymbolCol).Text = "Symbol"
        If ColorCol <> 0 Then gc.Cell(1, ColorCol).Text = "Color"
        If XCol <> 0 Then gc.Cell(1, XCol).Text = "Qtz"
        If YCol <> 0 Then gc.Cell(1, YCol).Text = "Clay"
        If ZCol <> 0 Then gc.Cell(1, ZCol).Text = "Felds"
    End Sub

    ''' <summary>
    ''' Names each sample on the Qtz–Clay–Felds sandstone diagram. Later matching lines again take
    ''' precedence.
    ''' </summary>
    Sub Sandstones()
        On Error GoTo 98
        If Calcfromfile1 = True Then
            Call Readfromfile()
        Else
            Call ReadGrid()
        End If
        Call ConvertXYZ()
        Dim I As Long
        For I = 1 To Num
            If Min1(I) <= 25 And Min3(I) <= 25 Then DataB(NameCol, I) = "Mudstone"
            If Min1(I) <= 85 And Min1(I) > 25 And Min3(I) <= 25 Then DataB(NameCol, I) = "Quartz Wacke"
            If Min3(I) > 25 And Min3(I) <= 60 And Min1(I) <= 75 Then DataB(NameCol, I) = "Greywacke"
            ' Min1 = 50, Min3 = 30 is first named Greywacke on the line above. This line then
            ' overwrites it with Arkose, because Min1 is above 40. Min1 = 30, Min3 = 30 stays
            ' Greywacke.
            If Min1(I) <= 75 And Min1(I) > 40 And Min3(I) > 25 Then DataB(NameCol, I) = "Arkose"
            If Min1(I) <= 100 And Min1(I) > 95 Then DataB(NameCol, I) = "Quartz Arenite"
            ' Min1 = 80, Min3 = 10 first gets Quartz Wacke from the Min1 ≤ 85 rule. This line then
            ' overwrites it with SubArkose.
            If Min1(I) <= 95 And Min1(I) > 75 And Min3(I) < 25 And Min3(I) > 5 Then DataB(NameCol, I) = "SubArkose"
        Next I

        If Calcfromfile1 = True Then
            Call Writetofile()
        Else
            Call PlaceConvertText()
        End If
        Exit Sub
98:

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' This handler sets up the wacke diagram. The captions are Qtz, Felds and RF.
    ''' </summary>
    Private Sub WackesToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles WackesToolStripMenuItem1.Click
        Wackes()
        FState(Val(ActiveMdiChild.Tag)).GraphType = "Wackes"
        ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType

        If Main Is Nothing Then Exit Sub
        'Change col headers
        Dim gc As Grid
        gc = ActiveMdiChild.ActiveControl
        If gc Is Nothing Then Exit Sub
        If SampleCol <> 0 Then gc.Cell(1, SampleCol).Text = "Sample #"
        If NameCol <> 0 Then gc.Cell(1, NameCol).Text = "Rockname"
        If SymbolCol <> 0 Then gc.Cell(1, SymbolCol).Text = "Symbol"
        If ColorCol <> 0 Then gc.Cell(1, ColorCol).Text = "Color"
        If XCol <> 0 Then gc.Cell(1, XCol).Text = "Qtz"
        If YCol <> 0 Then gc.Cell(1, YCol).Text = "Felds"
        If ZCol <> 0 Then gc.Cell(1, ZCol).Text = "RF"
    End Sub

    ''' <summary>
    ''' Names each sample on the wacke diagram. Here, unlike the other diagrams, the name depends on
    ''' a ratio built from two of the percentages, not on the raw percentages alone.
    ''' </summary>
    Sub Wackes()
        On Error GoTo 98
        If Calcfromfile1 = True Then
            Call Readfromfile()
        Else
            Call ReadGrid()
        End If
        Call ConvertXYZ()
        Dim I As Long
        ' RF is a local working value that is recomputed for each sample, so it never reaches
        ' DataB or the grid.
        Dim RF As Double
        For I = 1 To Num

            ' The share of Min3 in Min2 + Min3, as a percentage. For example Min2 = 20 and
            ' Min3 = 60 give 60 / 80 * 100 = 75. Min3 keeps the converted value for the sheet.
            RF = Min3(I) / (Min2(I) + Min3(I)) * 100

            ' That ratio decides: rock fragments at most half of Felds + RF is Feldspathic, more is
            ' Lithic. Quartz Wacke then overrides both when Min1 exceeds 95.
            If Min1(I) <= 95 And RF <= 50 Then DataB(NameCol, I) = "Feldspathic Wacke"
            If Min1(I) <= 95 And RF > 50 Then DataB(NameCol, I) = "Lithic Wacke"
            If Min1(I) <= 100 And Min1(I) > 95 Then DataB(NameCol, I) = "Quartz Wacke"

        Next I

        If Calcfromfile1 = True Then
            Call Writetofile()
        Else
            Call PlaceConvertText()
        End If
        Exit Sub
98:

        Cursor.Current = Cursors.Default
    End Sub

    ' Options > File Processing... and Modal > Calc Modal Classification > File Processing (hidden)
    ' open the batch dialog; its Done, Cancel and Closing clear the batch flags it sets.
    Private Sub FileProcessingToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem34.Click, ToolStripMenuItem33.Click
        ' ShowDialog is modal, so this handler returns only after the batch dialog closes.
        FileProcOpt.ShowDialog()
    End Sub
End Class
