' Gives each sample row a rock name by testing its mineral percentages against fixed ranges on a
' QAP or FAP diagram, with one routine for plutonic and one for volcanic rocks. Each menu handler
' sets IgnoreMafics and the ᙆᙂ mode flag, runs the matching routine, stores the graph type for the
' active child window and relabels the grid headers. A routine reads rows from a file or the grid,
' as chosen by Calcfromfile1, and works on the shared arrays Min1 to Min4, VolMafics, VolAn and
' VolOl. It writes each name to DataB at NameCol, then writes the rows back to the same source.
' Sample2 holds the current row each time the Mafics dialog is opened.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports OpenGL
Imports System
Imports FlexCell
Imports LogicNP.CryptoLicensing
Imports System.Drawing.Printing
Partial Public Class MDIForm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Names every row from 1 to Num. ff(i) is the Min3 share of Min2 plus Min3, in percent; for
    ''' example Min2 = 30 and Min3 = 70 give ff = 70. The If blocks run in order and none exits
    ''' early, so when a value sits on a shared bound the last matching block sets the name. A row
    ''' that matches no block keeps the name it already had in DataB.
    ''' </summary>
    Public Sub QAPFPlutonic()

        'QAP Plutonic Diagram

        Dim ff() As Single

        ' A runtime error anywhere below jumps to Err_Renamed, so the rows are not written back on
        ' a failed run.
        On Error GoTo Err_Renamed

        ' Calcfromfile1 chooses the input here and the output at the end, so rows go back to the
        ' same source they came from.
        If Calcfromfile1 = True Then
            Readfromfile()

        Else
            ReadGrid()
        End If

        ' The loop reads Num and Min1 to Min4 only after the read and this conversion have run.
        ConvertXYZ2()

        ' Mafics.ShowDialog runs only while IgnoreMafics is False; else VolMafics, VolAn and VolOl
        ' decide as they stand.
        'Need to dimension variables that may not have been
        ReDim Preserve ff(Num)
        Dim i As Long

        ' Preserve keeps values left from earlier runs, and new slots start at zero. When
        ' IgnoreMafics is True and nothing was stored, a row reads VolAn 0 and VolMafics 0 and
        ' falls into the low-anorthite and low-mafic names.
        ReDim Preserve VolMafics(Num)
        ReDim Preserve VolAn(Num)
        ReDim Preserve VolOl(Num)
     ' Index 0 of every array is never read or named.
     For i = 1 To Num

            If ᙆᙂ = False Then

                ' When Min2 plus Min3 is zero, ff(i) keeps the zero from ReDim and the row is
                ' treated as ff = 0.
                If Min2(i) + Min3(i) > 0 Then
                    ff(i) = (Min3(i) / (Min2(i) + Min3(i))) * 100
                End If

                ' Example of last-match-wins: Min4 = 0, Min1 = 5 and ff = 10 match the blocks for
                ' Alkali Feldspar Syenite, Quartz Alkali Feldspar Syenite and Syenite. They end on
                ' Quartz Syenite, the last block whose ranges hold.
                If Min4(i) = 0 And Min1(i) <= 5 And ff(i) <= 10 Then
                    DataB(NameCol, i) = "Alkali Feldspar Syenite"
                End If

                If Min1(i) >= 5 And Min1(i) <= 20 And ff(i) <= 10 Then
                    DataB(NameCol, i) = "Quartz Alkali Feldspar Syenite"
                End If

                If Min1(i) >= 20 And Min1(i) <= 60 And ff(i) <= 10 Then
                    DataB(NameCol, i) = "Alkali Feldspar Granite"
                End If

                If Min4(i) = 0 And Min1(i) <= 5 And ff(i) <= 10 Then
                    DataB(NameCol, i) = "Alkali Feldspar Syenite"
                End If

                If Min1(i) >= 5 And Min1(i) <= 20 And ff(i) <= 10 Then
                    DataB(NameCol, i) = "Quartz Alkali Feldspar Syenite"
                End If

                If Min1(i) >= 20 And Min1(i) <= 60 And ff(i) <= 10 Then
                    DataB(NameCol, i) = "Alkali Feldspar Granite"
                End If

                ' Min1 of 60 or more is named on Min1 alone, whatever ff is.
                If Min1(i) >= 60 And Min1(i) <= 90 Then
                    DataB(NameCol, i) = "Quartz Rich Granitoids"
                End If

                If Min1(i) >= 90 Then
                    DataB(NameCol, i) = "Quartzolite"
                End If

                If Min1(i) <= 5 And ff(i) <= 65 And ff(i) >= 35 Then
                    DataB(NameCol, i) = "Monzonite"
                End If

                If Min1(i) >= 5 And Min1(i) <= 20 And ff(i) <= 65 And ff(i) >= 35 Then
                    DataB(NameCol, i) = "Quartz Monzonite"
                End If

                If Min1(i) >= 20 And Min1(i) <= 60 And ff(i) <= 65 And ff(i) >= 35 Then
                    DataB(NameCol, i) = "Monzogranite"
                End If

                ' These three blocks cover ff from 10 to 35. The extra ff(i) <= 35 test repeats
                ' the first one and changes nothing.
                If Min4(i) = 0 And Min1(i) <= 5 And ff(i) <= 35 And ff(i) >= 10 And ff(i) <= 35 Then
                    DataB(NameCol, i) = "Syenite"
                End If

                If Min1(i) >= 5 And Min1(i) <= 20 And ff(i) <= 35 And ff(i) >= 10 And ff(i) <= 35 Then
                    DataB(NameCol, i) = "Quartz Syenite"
                End If

                If Min1(i) >= 20 And Min1(i) <= 60 And ff(i) <= 35 And ff(i) >= 10 And ff(i) <= 35 Then
                    DataB(NameCol, i) = "Syenogranite"
                End If

                If Min4(i) = 0 And Min1(i) <= 5 And ff(i) <= 65 And ff(i) >= 35 Then
                    DataB(NameCol, i) = "Monzonite"
                End If

                If Min1(i) >= 5 And Min1(i) <= 20 And ff(i) <= 65 And ff(i) >= 35 Then
                    DataB(NameCol, i) = "Quartz Monzonite"
                End If

                If Min1(i) <= 60 And Min1(i) >= 20 And ff(i) <= 65 And ff(i) >= 35 Then
                    DataB(NameCol, i) = "Monzogranite"
                End If

                ' Sample2 is set before the dialog opens. The name then depends on VolAn(i) at 50,
                ' for example 40 gives Monzodiorite and 60 gives Monzogabbro.
                If Min4(i) = 0 And Min1(i) <= 5 And ff(i) <= 90 And ff(i) >= 65 Then
                    Sample2 = i
                    If IgnoreMafics = False Then
                        Mafics.ShowDialog()
                    Else
                    End If
                    ' VolAn is the anorthite percentage of the plagioclase, split at 50.
                    If VolAn(i) <= 50 Then DataB(NameCol, i) = "Monzodiorite"
                    If VolAn(i) > 50 Then DataB(NameCol, i) = "Monzogabbro"
                End If

                If Min1(i) <= 20 And Min1(i) >= 5 And ff(i) <= 90 And ff(i) >= 65 Then
                    Sample2 = i
                    If IgnoreMafics = False Then
                        Mafics.ShowDialog()
                    Else
                    End If
                    If VolAn(i) <= 50 Then DataB(NameCol, i) = "Quartz Monzodiorite"
                    If VolAn(i) > 50 Then DataB(NameCol, i) = "Quartz Monzogabbro"
                End If

                ' Granodiorite needs no mafic data, so no dialog opens for it.
                If Min1(i) <= 60 And Min1(i) >= 20 And ff(i) <= 90 And ff(i) >= 65 Then
                    DataB(NameCol, i) = "Granodiorite"
                End If

                If Min4(i) = 0 And Min1(i) <= 5 And ff(i) <= 100 And ff(i) >= 90 Then
                    Sample2 = i
                    If IgnoreMafics = False Then
                        Mafics.ShowDialog()
                    Else
                    End If

                    ' Later lines override earlier ones. Any VolMafics below 10 gives Anorthosite,
                    ' and 90 or more replaces the VolAn choice with Gabbro or an ultramafic name.
                    If VolAn(i) <= 50 Then DataB(NameCol, i) = "Diorite"
                    If VolAn(i) > 50 Then DataB(NameCol, i) = "Gabbro"
                    If VolMafics(i) < 10 Then DataB(NameCol, i) = "Anorthosite"
                    If VolMafics(i) >= 90 Then DataB(NameCol, i) = "Gabbro"

                    ' The VolOl ranges share their ends. VolOl = 40 first sets Peridotite and then
                    ' Pyroxenite or Hornblendite, and VolOl = 90 ends as Dunite.
                    If VolMafics(i) >= 90 And VolOl(i) >= 40 And VolOl(i) <= 90 Then DataB(NameCol, i) = "Peridotite"
                    If VolMafics(i) >= 90 And VolOl(i) <= 40 Then DataB(NameCol, i) = "Pyroxenite or Hornblendite"
                    If VolMafics(i) >= 90 And VolOl(i) >= 90 And VolOl(i) <= 100 Then DataB(NameCol, i) = "Dunite"

                End If

                If Min1(i) <= 20 And Min1(i) >= 5 And ff(i) >= 90 And ff(i) <= 100 Then
                    Sample2 = i
                    If IgnoreMafics = False Then
                        Mafics.ShowDialog()
                    Else
                    End If

                    If VolAn(i) <= 50 Then DataB(NameCol, i) = "Quartz Diorite"
                    If VolAn(i) > 50 Then DataB(NameCol, i) = "Quartz Gabbro"

                    If VolMafics(i) < 10 Then DataB(NameCol, i) = "Quartz Anorthosite"
                End If

                If Min1(i) <= 60 And Min1(i) >= 20 And ff(i) >= 90 And ff(i) <= 100 Then
                    DataB(NameCol, i) = "Tonalite"
                End If

            End If


            'VLF NOT FELSIC'
            If ᙆᙂ = True Then
                ' In FAP mode Min1 holds the foid value. It is moved into Min4 so the tests below
                ' read it there, while Min1 reads zero.
                If Min2(i) + Min3(i) > 0 Then
                    ff(i) = (Min3(i) / (Min2(i) + Min3(i))) * 100
                End If
                Min4(i) = Min1(i)
                Min1(i) = 0
                ' Example: Min4 = 10 and ff = 5 match both this block and the Foid Syenite block
                ' below, and the row ends as Foid Syenite.
                If Min1(i) = 0 And Min4(i) <= 10 And ff(i) <= 10 Then
                    DataB(NameCol, i) = "Foid-Bearing Alkali Feldspar Syenite"
                End If

                If Min1(i) = 0 And Min4(i) >= 10 And Min4(i) <= 60 And ff(i) <= 10 Then
                    DataB(NameCol, i) = "Foid Syenite"
                End If

                If Min1(i) = 0 And Min4(i) > 60 Then
                    DataB(NameCol, i) = "Foidolite"
                End If

                If Min1(i) = 0 And Min4(i) <= 10 And ff(i) <= 65 And ff(i) >= 35 Then
                    DataB(NameCol, i) = "Foid-Bearing Monzonite"
                End If

                ' Example: Min4 = 30 and ff = 20 fall here and give Foid Monzosyenite. Together
                ' with the block at ff above 50 further down, the Min4 range from 10 to 60 is
                ' split at ff = 50.
                If Min1(i) = 0 And Min4(i) >= 10 And Min4(i) <= 60 And ff(i) <= 50 And ff(i) > 10 Then
                    DataB(NameCol, i) = "Foid Monzosyenite"
                End If

                If Min1(i) = 0 And Min4(i) <= 10 And ff(i) <= 35 And ff(i) >= 10 And ff(i) <= 35 Then
                    DataB(NameCol, i) = "Foid-Bearing Syenite"
                End If

                If Min1(i) = 0 And Min4(i) <= 10 And ff(i) <= 90 And ff(i) >= 65 Then
                    Sample2 = i
                    If IgnoreMafics = False Then
                        Mafics.ShowDialog()
                    Else
                    End If

                    If VolAn(i) <= 50 Then DataB(NameCol, i) = "Foid-Bearing Monzodiorite"
                    If VolAn(i) > 50 Then DataB(NameCol, i) = "Foid-Bearing Monzogabbro"
                End If

                If Min1(i) = 0 And Min4(i) <= 60 And Min4(i) >= 10 And ff(i) <= 90 And ff(i) > 50 Then
                    Sample2 = i
                    If IgnoreMafics = False Then
                        Mafics.ShowDialog()
                    Else
                    End If

                    If VolAn(i) <= 50 Then DataB(NameCol, i) = "Foid Monzodiorite"
                    If VolAn(i) > 50 Then DataB(NameCol, i) = "Foid Monzogabbro"
                End If

                If Min1(i) = 0 And Min4(i) <= 10 And ff(i) <= 100 And ff(i) >= 90 Then
                    Sample2 = i
                    If IgnoreMafics = False Then
                        Mafics.ShowDialog()
                    Else
                    End If
                    If VolAn(i) <= 50 Then DataB(NameCol, i) = "Foid-Bearing Diorite"
                    If VolAn(i) > 50 Then DataB(NameCol, i) = "Foid-Bearing Gabbro"

                    If VolMafics(i) <= 10 Then DataB(NameCol, i) = "Foid-Bearing Anorthosite"
                End If

                ' Here ff must be strictly above 90, so ff = 90 with Min4 from 10 to 60 stays Foid
                ' Monzodiorite.
                If Min1(i) = 0 And Min4(i) <= 60 And Min4(i) >= 10 And ff(i) <= 100 And ff(i) > 90 Then
                    Sample2 = i
                    If IgnoreMafics = False Then
                        Mafics.ShowDialog()
                    Else
                    End If
                    If VolAn(i) <= 50 Then DataB(NameCol, i) = "Foid Diorite"
                    If VolAn(i) > 50 Then DataB(NameCol, i) = "Foid Gabbro"


                End If
                ' Puts the foid value back into Min1 for the write-back. Min4 keeps the copy and
                ' not the value it held before the loop.
                Min1(i) = Min4(i)
            End If

        Next i

        ' Writetofile or PlaceConvertText carries the new names in DataB back to the file or the
        ' grid.
        If Calcfromfile1 = True Then
            Writetofile()
        Else
            PlaceConvertText()
        End If


        Exit Sub

Err_Renamed:

        ' Resets the cursor so the form is usable after a failed run. The error description is shown.
        Cursor.Current = Cursors.Default
        ' The message shows the description from Err, and the routine then returns without writing
        ' anything back.
        MsgBox(Err.Description)
        Exit Sub

    End Sub

    ''' <summary>
    ''' The flags must be set before the call, because QAPFPlutonic reads them for every row. With
    ''' IgnoreMafics False, each row that needs mafic data opens the Mafics dialog.
    ''' </summary>
    Private Sub FAPPLutonicToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FAPPLutonicToolStripMenuItem.Click

        IgnoreMafics = False
        ᙆᙂ = True
        QAPFPlutonic()
        ' FState is indexed by the active child's Tag as a number. The graph type is stored even
        ' when the routine ended in its error handler.
        FState(Val(ActiveMdiChild.Tag)).GraphType = "FAP Plutonic"
        ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType

        If Main Is Nothing Then Exit Sub

        Dim tempgrid As FlexCell.Grid

        ' Under Option Strict Off this assignment converts the active control to a FlexCell grid
        ' at run time.
        tempgrid = ActiveMdiChild.ActiveControl
        If tempgrid Is Nothing Then Exit Sub
        ' Only row 1 is relabelled, and a column index of 0 means that column is not assigned and
        ' is skipped.
        If SampleCol <> 0 Then tempgrid.Cell(1, SampleCol).Text = "Sample #"
        If NameCol <> 0 Then tempgrid.Cell(1, NameCol).Text = "Rockname"
        If SymbolCol <> 0 Then tempgrid.Cell(1, SymbolCol).Text = "Symbol"
        If ColorCol <> 0 Then tempgrid.Cell(1, ColorCol).Text = "Color"
        ' FAP mode labels the X column F instead of Q.
        If XCol <> 0 Then tempgrid.Cell(1, XCol).Text = "F"
        If YCol <> 0 Then tempgrid.Cell(1, YCol).Text = "A"
        If ZCol <> 0 Then tempgrid.Cell(1, ZCol).Text = "P"

    End Sub

    ''' <summary>
    ''' ᙆᙂ False selects the QAP rules in QAPFVolcanic, and the X column is labelled Q.
    ''' </summary>
    Private Sub QAPVolcanicToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles QAPVolcanicToolStripMenuItem.Click
        IgnoreMafics = False
        ᙆᙂ = False
        QAPFVolcanic()
        FState(Val(ActiveMdiChild.Tag)).GraphType = "QAP Volcanic"
        ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType

        If Main Is Nothing Then Exit Sub

        Dim tempgrid As FlexCell.Grid

        tempgrid = ActiveMdiChild.ActiveControl
        If tempgrid Is Nothing Then Exit Sub
        If SampleCol <> 0 Then tempgrid.Cell(1, SampleCol).Text = "Sample #"
        If NameCol <> 0 Then tempgrid.Cell(1, NameCol).Text = "Rockname"
        If SymbolCol <> 0 Then tempgrid.Cell(1, SymbolCol).Text = "Symbol"
        If ColorCol <> 0 Then tempgrid.Cell(1, ColorCol).Text = "Color"
        If XCol <> 0 Then tempgrid.Cell(1, XCol).Text = "Q"
        If YCol <> 0 Then tempgrid.Cell(1, YCol).Text = "A"
        If ZCol <> 0 Then tempgrid.Cell(1, ZCol).Text = "P"

    End Sub

    ''' <summary>
    ''' Volcanic counterpart of QAPFPlutonic. It writes the names back to the source chosen by
    ''' Calcfromfile1.
    ''' </summary>
    Public Sub QAPFVolcanic()
        'QAP Volcanic Diagram

        Dim ff() As Single

        On Error GoTo Error_handler

        If Calcfromfile1 = True Then
            Readfromfile()

        Else
            ReadGrid()
        End If

        ' The volcanic routine uses ConvertXYZ, while the plutonic one uses ConvertXYZ2.
        ConvertXYZ()

        ReDim Preserve ff(Num)

        Dim i As Long


        ReDim Preserve VolMafics(Num)
        ReDim Preserve VolAn(Num)
        ReDim Preserve VolOl(Num)


     For i = 1 To Num

            If ᙆᙂ = False Then

                If Min2(i) + Min3(i) > 0 Then
                    ff(i) = (Min3(i) / (Min2(i) + Min3(i))) * 100
                End If

                ' Same last-match-wins order as the plutonic rules. There is no block for Min1
                ' above 60, so such rows keep their old name.
                If Min4(i) = 0 And Min1(i) <= 5 And ff(i) <= 10 Then
                    DataB(NameCol, i) = "Alkali Feldspar Trachyte"
                End If

                ' Uses inclusive bounds, as the plutonic routine does.
                If Min1(i) >= 5 And Min1(i) <= 20 And ff(i) <= 10 Then
                    DataB(NameCol, i) = "Quartz Alkali Feldspar Trachyte"
                End If

                If Min1(i) >= 20 And Min1(i) <= 60 And ff(i) <= 10 Then
                    DataB(NameCol, i) = "Alkali Feldspar Rhyolite"
                End If

                If Min4(i) = 0 And Min1(i) <= 5 And ff(i) <= 65 And ff(i) >= 35 Then
                    DataB(NameCol, i) = "Latite"
                End If

                If Min1(i) >= 5 And Min1(i) <= 20 And ff(i) <= 65 And ff(i) >= 35 Then
                    DataB(NameCol, i) = "Quartz Latite"
                End If

                If Min1(i) >= 20 And Min1(i) <= 60 And ff(i) <= 65 And ff(i) >= 35 Then
                    DataB(NameCol, i) = "Rhyolite"
                End If

                If Min4(i) = 0 And Min1(i) <= 5 And ff(i) <= 35 And ff(i) >= 10 And ff(i) <= 35 Then
                    DataB(NameCol, i) = "Trachyte"
                End If

                If Min1(i) >= 5 And Min1(i) <= 20 And ff(i) <= 35 And ff(i) >= 10 And ff(i) <= 35 Then
                    DataB(NameCol, i) = "Quartz Trachyte"
                End If

                If Min1(i) >= 20 And Min1(i) <= 60 And ff(i) <= 35 And ff(i) >= 10 And ff(i) <= 35 Then
                    DataB(NameCol, i) = "Rhyolite"
                End If


                ' This block has no Min4 test, so any Min1 up to 20 with ff from 65 qualifies.
                ' VolMafics splits it at 35, for example 30 gives Andesite and 40 gives Basalt.
                If Min1(i) <= 20 And ff(i) <= 100 And ff(i) >= 65 Then
                    Sample2 = i
                    If IgnoreMafics = False Then
                        Mafics.ShowDialog()
                    Else
                    End If
                    If VolMafics(i) <= 35 Then DataB(NameCol, i) = "Andesite"
                    If VolMafics(i) > 35 Then DataB(NameCol, i) = "Basalt"
                End If


                ' Min1 = 20 with ff of 65 or more first matches the block above, then ends as
                ' Dacite here.
                If Min1(i) <= 60 And Min1(i) >= 20 And ff(i) <= 100 And ff(i) >= 65 Then
                    DataB(NameCol, i) = "Dacite"
                End If

            End If

            'VLF DEFINITION'
            If ᙆᙂ = True Then

                ' Same swap as in the plutonic routine: the foid value is tested as Min4 while
                ' Min1 reads zero.
                If Min2(i) + Min3(i) > 0 Then
                    ff(i) = (Min3(i) / (Min2(i) + Min3(i))) * 100
                End If

                Min4(i) = Min1(i)
                Min1(i) = 0

                If Min1(i) = 0 And Min4(i) <= 10 And ff(i) <= 10 Then
                    DataB(NameCol, i) = "Foid-Bearing Alkali Feldspar Trachyte"
                End If

                If Min1(i) = 0 And Min4(i) >= 10 And Min4(i) <= 60 And ff(i) <= 10 Then
                    DataB(NameCol, i) = "Phonolite"
                End If

                If Min1(i) = 0 And Min4(i) >= 60 And Min4(i) <= 90 And ff(i) <= 50 Then
                    DataB(NameCol, i) = "Phonolitic Foidite"
                End If

                ' ff = 50 with Min4 from 60 to 90 matches both foidite blocks and ends as
                ' Tephritic Foidite.
                If Min1(i) = 0 And Min4(i) >= 60 And Min4(i) <= 90 And ff(i) >= 50 Then
                    DataB(NameCol, i) = "Tephritic Foidite"
                End If

                If Min1(i) = 0 And Min4(i) > 90 Then
                    DataB(NameCol, i) = "Foidite"
                End If


                If Min1(i) = 0 And Min4(i) <= 10 And ff(i) <= 65 And ff(i) >= 35 Then
                    DataB(NameCol, i) = "Foid-Bearing Latite"
                End If

                ' ff = 10 with Min4 from 10 to 60 first gives Phonolite, and this block then
                ' renames it Tephritic Phonolite.
                If Min1(i) = 0 And Min4(i) >= 10 And Min4(i) <= 60 And ff(i) <= 50 And ff(i) >= 10 Then
                    DataB(NameCol, i) = "Tephritic Phonolite"
                End If


                If Min1(i) = 0 And Min4(i) <= 10 And ff(i) <= 35 And ff(i) >= 10 And ff(i) <= 35 Then
                    DataB(NameCol, i) = "Foid-Bearing Trachyte"
                End If

                ' In FAP mode the Andesite and Basalt split is at VolMafics 50, while the QAP rule
                ' uses 35.
                If Min1(i) = 0 And Min4(i) <= 10 And ff(i) <= 100 And ff(i) >= 65 Then
                    Sample2 = i
                    If IgnoreMafics = False Then
                        Mafics.ShowDialog()
                    Else
                    End If
                    If VolMafics(i) <= 50 Then DataB(NameCol, i) = "Andesite"
                    If VolMafics(i) > 50 Then DataB(NameCol, i) = "Basalt"
                End If

                ' VolOl above 10 gives the basanite name, and 10 or less gives the tephrite name.
                If Min1(i) = 0 And Min4(i) <= 60 And Min4(i) >= 10 And ff(i) <= 90 And ff(i) >= 50 Then
                    Sample2 = i
                    If IgnoreMafics = False Then
                        Mafics.ShowDialog()
                    Else
                    End If
                    If VolOl(i) > 10 Then DataB(NameCol, i) = "Phonolitic Basanite"
                    If VolOl(i) <= 10 Then DataB(NameCol, i) = "Phonolitic Tephrite"
                End If

                ' ff = 90 with Min4 from 10 to 60 matches the block above too, and ends with this
                ' block's Tephrite or Basanite.
                If Min1(i) = 0 And Min4(i) >= 10 And Min4(i) <= 60 And ff(i) <= 100 And ff(i) >= 90 Then
                    Sample2 = i
                    If IgnoreMafics = False Then
                        Mafics.ShowDialog()
                    Else
                    End If
                    If VolOl(i) <= 10 Then DataB(NameCol, i) = "Tephrite"
                    If VolOl(i) > 10 Then DataB(NameCol, i) = "Basanite"
                End If

                ' Restores the foid value into Min1 before the write-back.
                Min1(i) = Min4(i)

            End If

        Next i

        ' The rows are written back to the source that Calcfromfile1 chose for reading.
        If Calcfromfile1 = True Then
            Writetofile()
        Else
            PlaceConvertText()
        End If

        Exit Sub


' Resets the cursor and reports the error, and the rows are not written back.
Error_handler:
        Cursor.Current = Cursors.Default
        MsgBox(Err.Description)
        Exit Sub

    End Sub

    ''' <summary>
    ''' ᙆᙂ True makes QAPFVolcanic use its foid rules. The headers are then labelled F, A and P.
    ''' </summary>
    Private Sub FAPVolcanicToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FAPVolcanicToolStripMenuItem.Click
        IgnoreMafics = False
        ᙆᙂ = True
        QAPFVolcanic()
        FState(Val(ActiveMdiChild.Tag)).GraphType = "FAP Volcanic"
        ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType

        If Main Is Nothing Then Exit Sub

        Dim tempgrid As FlexCell.Grid

        tempgrid = ActiveMdiChild.ActiveControl
        If tempgrid Is Nothing Then Exit Sub
        If SampleCol <> 0 Then tempgrid.Cell(1, SampleCol).Text = "Sample #"
        If NameCol <> 0 Then tempgrid.Cell(1, NameCol).Text = "Rockname"
        If SymbolCol <> 0 Then tempgrid.Cell(1, SymbolCol).Text = "Symbol"
        If ColorCol <> 0 Then tempgrid.Cell(1, ColorCol).Text = "Color"
        If XCol <> 0 Then tempgrid.Cell(1, XCol).Text = "F"
        If YCol <> 0 Then tempgrid.Cell(1, YCol).Text = "A"
        If ZCol <> 0 Then tempgrid.Cell(1, ZCol).Text = "P"

    End Sub

End Class
