' Lets the user pick a classification or tectonic diagram, edit its axis titles and open a plot
' window for the active sheet. On load, the form fills the title boxes from row 1 of the active
' grid and builds the diagram list. Choosing a diagram fills the title boxes with default axis
' labels and sets one of three private flags. The OK handler reads those flags to choose between a
' ternary, an XY or a QAPF plot window. Before it creates that window, the OK handler copies the
' chosen name, titles and label choice into module-level variables and calls ReadGrid.
Imports FlexCell

Public Class ClassOpt 
    ''' <summary>
    ''' Plutonics, Volcanics and LineStyle are written only by the combo handler and read only by
    ''' OK. That handler clears all three first, so at most one is true after any selection.
    ''' </summary>
    Private Plutonics As Boolean
    Private Volcanics As Boolean
    Private LineStyle As Boolean

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Any failure, such as having no active sheet window, jumps to err_. The cursor is
        ' restored, the error is shown and the dialog stays open.
        On Error GoTo err_

        Cursor.Current = Cursors.WaitCursor

        ' Val turns the active child window's Tag into the FState index, so a Tag without a
        ' leading number indexes entry 0.
        FState(Val(MDIForm1.ActiveMdiChild.Tag)).GraphType = ComboBox1.Text   'Variable used in error plots for titles
        ' Trim removes the padding that some defaults carry, so the "Or " label set for the AnAbOr
        ' diagram is stored as "Or".
        AxesTitle(1) = Trim(TextBox2.Text)
        AxesTitle(2) = Trim(TextBox3.Text)
        AxesTitle(3) = Trim(TextBox4.Text)
        AxesTitle(4) = Trim(TextBox5.Text)
        ' GraphType is reassigned here from the combo text, which replaces whatever the combo
        ' handler stored. This gives a value to the TAS entries that set no GraphType of their
        ' own.
        GraphType = ComboBox1.Text

        ' The group headers in the list all start with "**", so picking a header such as
        ' "**Volcanic**" is rejected here and the dialog stays open. The combo is set to the first
        ' header when the form loads, so the user must choose a diagram before OK succeeds.
        If GraphType = "" Or GraphType = "Not Defined" Or Microsoft.VisualBasic.Left(GraphType, 2) = "**" Then
            MsgBox("Select a Diagram", MsgBoxStyle.Critical, "No Diagram Selected")
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Title11 = Trim(TextBox1.Text)
        ' NoLabels is True only when RadioButton1 is checked, and False for any other state.
        If RadioButton1.Checked = True Then NoLabels = True Else NoLabels = False
        PlotFile1 = False
        MDIForm1.ToolStripStatusLabel1.Text = FState(Val(MDIForm1.ActiveMdiChild.Tag)).GraphType
        Thisname = MDIForm1.ActiveMdiChild.Text
        ' All the module-level values above are set before ReadGrid runs and before any plot
        ' window is created.
        ReadGrid()

        ' Dispatch goes by flag first: Plutonics opens a ternary window, and LineStyle or
        ' Volcanics opens an XY window. The two QAPF entries set no flag, so they reach the name
        ' test. If nothing matches, no window opens, yet the dialog still closes with OK.
        If Plutonics = True Then
            ArrayCount2 = ArrayCount2 + 1
            ' ReDim without Preserve makes a new array, so the earlier entries are lost and only
            ' the newest window is held in it, at the index just counted up.
            ReDim TernPlot1(ArrayCount2)
            TernPlot1(ArrayCount2) = New TernGraph1
            TernPlot1(ArrayCount2).Show()
        ElseIf LineStyle Or Volcanics Then
            ArrayCount3 = ArrayCount3 + 1
            ' The XY counter and array are separate from the ternary and QAPF ones, so each plot
            ' kind numbers its own windows from 1.
            ReDim XYPlot(ArrayCount3)
            XYPlot(ArrayCount3) = New XYGraph1
            XYPlot(ArrayCount3).Show()
        ElseIf GraphType = "QAPF-Plutonic, IUGS" Or GraphType = "QAPF-Volcanic, IUGS" Then
            ArrayCount4 = ArrayCount4 + 1
            ReDim QAPFPlot(ArrayCount4)
            QAPFPlot(ArrayCount4) = New QAPFGraph1
            QAPFPlot(ArrayCount4).Show()
        End If

        ' Setting DialogResult and closing happen only on the success path. The validation exit
        ' and the error exit both leave the form open.
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
        Exit Sub
err_:
        ' The cursor is reset here because the wait cursor set at the top would otherwise remain
        ' after the error message.
        Cursor.Current = Cursors.Default
        MsgBox(Err.Description, MsgBoxStyle.Critical, "Plot")
        Exit Sub
    End Sub

    ''' <summary>
    ''' Unlike Cancel_Button_Click_1, this handler sets DialogResult and closes the form, but no
    ''' Handles clause connects it to an event.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ClassOpt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim K As Short

        On Error Resume Next

        ' ColTitle gets indices 0 to 100, and the loop below fills only 1 to 100. A column number
        ' of 0 therefore gives a title with no text.
        ReDim ColTitle(100)
        TextBox1.Text = Title11
        ' The grid titles are read only when Main is set. Otherwise the four title boxes keep
        ' their designer text.
        If Main IsNot Nothing Then
            ' ActiveControl is converted to Grid without a check, so any other kind of active
            ' control throws. That error is passed over so the combo list is still filled.
            Dim MainGrid As Grid = MDIForm1.ActiveMdiChild.ActiveControl
            If MainGrid IsNot Nothing Then
                ' Only columns 1 to 100 of row 1 are read as titles, so XCol, YCol, ZCol and Z2Col
                ' must be 0 to 100 or that title is skipped the same way.
                For K = 1 To 100
                    ColTitle(K) = MainGrid.Cell(1, K).Text
                Next K
                ' Each axis takes the row-1 title of its column. For example, with XCol = 3 the
                ' first title box shows the text of cell (1, 3).
                AxesTitle(1) = ColTitle(XCol)
                AxesTitle(2) = ColTitle(YCol)
                AxesTitle(3) = ColTitle(ZCol)
                AxesTitle(4) = ColTitle(Z2Col)
                TextBox2.Text = AxesTitle(1)
                TextBox3.Text = AxesTitle(2)
                TextBox4.Text = AxesTitle(3)
                TextBox5.Text = AxesTitle(4)
            End If
        End If

        ' From here on, an error stops the list building and skips to err_. Any items not yet
        ' added stay missing for this form instance.
        On Error GoTo err_
        ' The list text must match the Case labels in ComboBox1_SelectedIndexChanged and the QAPF
        ' names in OK_Button_Click exactly, because both handlers compare by string.
        ComboBox1.Items.Add("**Plutonic**")
        ComboBox1.Items.Add("AnAbOr-Barker, 1979")
        ComboBox1.Items.Add("Carbonatites, IUGS")
        ComboBox1.Items.Add("Charnockites, IUGS")
        ComboBox1.Items.Add("FAP-Plutonic, IUGS")
        ComboBox1.Items.Add("Melilite-Plutonic, IUGS")
        ComboBox1.Items.Add("QAPF-Plutonic, IUGS")
        ComboBox1.Items.Add("QAP-Plutonic, IUGS")

        ComboBox1.Items.Add("OlOpxCpx-UMafic, IUGS")
        ComboBox1.Items.Add("OlPxHbl-UMafic, IUGS")
        ComboBox1.Items.Add("PlagPxOl-Gabbroic, IUGS")
        ComboBox1.Items.Add("PlagPxHbl-Gabbroic, IUGS")
        ComboBox1.Items.Add("PlagOPxCPx-Gabbroic, IUGS")

        ComboBox1.Items.Add("TAS-Plutonic, Middlemost, 1994")

        ComboBox1.Items.Add("**Volcanic**")
        ComboBox1.Items.Add("AFM")
        ' "Carbonatites, IUGS" is listed under both groups. The handler selects by text, so both
        ' entries behave the same.
        ComboBox1.Items.Add("Carbonatites, IUGS")
        ComboBox1.Items.Add("FAP-Volcanic, IUGS")
        ComboBox1.Items.Add("Jensen Cation, 1976")
        ComboBox1.Items.Add("Melilite-Volcanic, IUGS")
        ComboBox1.Items.Add("QAPF-Volcanic, IUGS")
        ComboBox1.Items.Add("QAP-Volcanic, IUGS")
        ComboBox1.Items.Add("TAS-Le Bas, 1986")
        ComboBox1.Items.Add("TAS-Middlemost, 1994")
        ComboBox1.Items.Add("Nb/Y-Zr/TiO2-Winchester and Floyd 1977")
        ComboBox1.Items.Add("Zr/TiO2-SiO2, Winchester and Floyd 1977")

        ComboBox1.Items.Add("**Sedimentary**")
        ComboBox1.Items.Add("Arenites, Pettijohn, 1975")
        ComboBox1.Items.Add("Sandstones, Selley, 1984")
        ComboBox1.Items.Add("Sandstones, Pettijohn, 1975")
        ComboBox1.Items.Add("Wackes, Pettijohn, 1975")

        ComboBox1.Items.Add("**Metamorphic**")
        ComboBox1.Items.Add("ACF")
        ComboBox1.Items.Add("AKF")

        ComboBox1.Items.Add("**Tectonic, Basalts**")
        ComboBox1.Items.Add("Nb/Zr/Y, Meschede, 1986")
        ComboBox1.Items.Add("MnO/TiO2/P2O5, Mullen, 1983")
        ComboBox1.Items.Add("Ti/Zr, PearceCann, 1973")
        ComboBox1.Items.Add("Ti/Zr/Y, PearceCann, 1973")
        ComboBox1.Items.Add("MgO/FeOt/Al2O3, Pearce et al, 1977")
        ComboBox1.Items.Add("**Tectonic, Granites**")
        ComboBox1.Items.Add("R1/R2, Batchelor and Bowden, 1985")
        ComboBox1.Items.Add("Rb/Hf/Ta, Harris et al, 1986")
        ComboBox1.Items.Add("Y+Nb vs Rb, Pearce et al, 1984")
        ComboBox1.Items.Add("Y vs Nb, Pearce et al, 1984")
        ComboBox1.Items.Add("Ta+Yb vs Rb, Pearce et al, 1984")
        ComboBox1.Items.Add("Yb vs Ta, Pearce et al, 1984")

        ' Index 0 is the "**Plutonic**" header. The change event runs with no matching Case, so
        ' all flags stay False and the grid titles loaded above are kept.
        ComboBox1.SelectedIndex = 0                                             'First Item

        ' LinePlot is cleared each time the form loads.
        LinePlot = False

        Exit Sub
err_:
        ' The load errors are not reported. Only the cursor is reset before the form appears.
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' The flags are cleared before the Select so that a header or an unmatched text leaves no
        ' flag from the previous choice.
        Plutonics = False
        LineStyle = False
        Volcanics = False

        ' Each case writes all four title boxes, so no label from an earlier diagram stays behind.
        ' Diagrams with fewer axes get empty strings in the unused boxes.
        Select Case ComboBox1.Text
            'Plutonic

            Case "AnAbOr-Barker, 1979"
                TextBox2.Text = "An"
                TextBox3.Text = "Ab"
                TextBox4.Text = "Or "
                TextBox5.Text = ""
                Plutonics = True
                GraphType = "AnAbOr-Barker, 1979"
            Case "Carbonatites, IUGS"
                TextBox2.Text = "CaO"
                TextBox3.Text = "MgO"
                TextBox4.Text = "FeO+Fe2O3+MnO "
                TextBox5.Text = ""
                Plutonics = True
                GraphType = "Carbonatites, IUGS"
            Case "Charnockites, IUGS"
                TextBox2.Text = "Q"
                TextBox3.Text = "AF"
                TextBox4.Text = "P "
                TextBox5.Text = ""
                Plutonics = True
                GraphType = "Charnockites, IUGS"
            Case "Melilite-Plutonic, IUGS"
                TextBox2.Text = "Mel"
                TextBox3.Text = "Ol"
                TextBox4.Text = "CPx"
                TextBox5.Text = ""
                Plutonics = True

                GraphType = "Melilite-Plutonic, IUGS"
            ' This entry sets Plutonics like the plutonic ones, so it opens the ternary window.
            ' The flag decides the window kind, not the list group.
            Case "Melilite-Volcanic, IUGS"
                TextBox2.Text = "Mel"
                TextBox3.Text = "Ol"
                TextBox4.Text = "CPx"
                TextBox5.Text = ""
                Plutonics = True
                GraphType = "Melilite-Volcanic, IUGS"

            ' The QAPF cases fill all four title boxes and set no flag. OK_Button_Click sends them
            ' to the QAPF window by name instead.
            Case "QAPF-Plutonic, IUGS"
                TextBox2.Text = "Q"
                TextBox3.Text = "A"
                TextBox4.Text = "P"
                TextBox5.Text = "F"
                GraphType = "QAPF-Plutonic, IUGS"
            Case "QAP-Plutonic, IUGS"
                TextBox2.Text = "Q"
                TextBox3.Text = "A"
                TextBox4.Text = "P"
                TextBox5.Text = ""
                Plutonics = True

                GraphType = "QAP-Plutonic, IUGS"
            Case "FAP-Plutonic, IUGS"
                TextBox2.Text = "F"
                TextBox3.Text = "A"
                TextBox4.Text = "P"
                TextBox5.Text = ""
                Plutonics = True
                GraphType = "FAP-Plutonic, IUGS"
            Case "PlagPxOl-Gabbroic, IUGS"
                TextBox2.Text = "P"
                TextBox3.Text = "Px"
                TextBox4.Text = "Ol"
                TextBox5.Text = ""
                Plutonics = True
                GraphType = "PlagPxOl-Gabbroic, IUGS"
            Case "PlagPxHbl-Gabbroic, IUGS"
                TextBox2.Text = "P"
                TextBox3.Text = "Px"
                TextBox4.Text = "Hbl"
                TextBox5.Text = ""
                Plutonics = True
                GraphType = "PlagPxHbl-Gabbroic, IUGS"
            Case "PlagOPxCPx-Gabbroic, IUGS"
                TextBox2.Text = "P"
                TextBox3.Text = "OPx"
                TextBox4.Text = "CPx"
                TextBox5.Text = ""
                Plutonics = True
                GraphType = "PlagOPxCPx-Gabbroic, IUGS"
            Case "OlOpxCpx-UMafic, IUGS"
                TextBox2.Text = "Ol"
                TextBox3.Text = "OPx"
                TextBox4.Text = "CPx"
                TextBox5.Text = ""
                Plutonics = True
                GraphType = "OlOpxCpx-UMafic, IUGS"
            Case "OlPxHbl-UMafic, IUGS"
                TextBox2.Text = "Ol"
                TextBox3.Text = "Px"
                TextBox4.Text = "Hbl"
                TextBox5.Text = ""
                Plutonics = True
                GraphType = "OlPxHbl-UMafic, IUGS"
            Case "QAPF-Volcanic, IUGS"
                TextBox2.Text = "Q"
                TextBox3.Text = "A"
                TextBox4.Text = "P"
                TextBox5.Text = "F"
                GraphType = "QAPF-Volcanic, IUGS"
            Case "QAP-Volcanic, IUGS"
                TextBox2.Text = "Q"
                TextBox3.Text = "A"
                TextBox4.Text = "P"
                TextBox5.Text = ""
                Plutonics = True
                GraphType = "QAP-Volcanic, IUGS"
            Case "FAP-Volcanic, IUGS"
                TextBox2.Text = "F"
                TextBox3.Text = "A"
                TextBox4.Text = "P"
                TextBox5.Text = ""
                Plutonics = True
                GraphType = "FAP-Volcanic, IUGS"
            ' The TAS entries set only LineStyle and no GraphType. OK_Button_Click takes the name
            ' from the combo text, so they still plot with their own name.
            Case "TAS-Le Bas, 1986"
                TextBox2.Text = "SiO2"
                TextBox3.Text = "K2O+Na2O"
                TextBox4.Text = ""
                TextBox5.Text = ""
                LineStyle = True
            Case "TAS-Middlemost, 1994"
                TextBox2.Text = "SiO2"
                TextBox3.Text = "K2O+Na2O"
                TextBox4.Text = ""
                TextBox5.Text = ""
                LineStyle = True
            ' Volcanics leads to the same XY window as LineStyle in OK_Button_Click, so the two
            ' flags differ only in name there.
            Case "Nb/Y-Zr/TiO2-Winchester and Floyd 1977"
                TextBox2.Text = "Nb/Y"
                TextBox3.Text = "Zr/TiO2*0.0001"
                TextBox4.Text = ""
                TextBox5.Text = ""
                Volcanics = True

            Case "Zr/TiO2-SiO2, Winchester and Floyd 1977"
                TextBox2.Text = "Zr/TiO2*0.0001"
                TextBox3.Text = "SiO2"
                TextBox4.Text = ""
                TextBox5.Text = ""
                Volcanics = True

            ' AFM is listed under the volcanic group but uses the ternary window through
            ' Plutonics.
            Case "AFM"
                TextBox2.Text = "F"
                TextBox3.Text = "A"
                TextBox4.Text = "M"
                TextBox5.Text = ""
                Plutonics = True
                GraphType = "AFM"
                'Sedimentary
            Case "Sandstones, Selley, 1984"
                TextBox2.Text = "Quartz"
                TextBox3.Text = "Clay"
                TextBox4.Text = "Felds"
                TextBox5.Text = ""
                Plutonics = True
                GraphType = "Sandstones, Selley, 1984"
            Case "Sandstones, Pettijohn, 1975"
                TextBox2.Text = "Quartz"
                TextBox3.Text = "Felds"
                TextBox4.Text = "RF"
                TextBox5.Text = ""
                Plutonics = True
                GraphType = "Sandstones, Pettijohn, 1975"
            Case "Arenites, Pettijohn, 1975"
                TextBox2.Text = "Quartz"
                TextBox3.Text = "Felds"
                TextBox4.Text = "RF"
                TextBox5.Text = ""
                Plutonics = True
                GraphType = "Arenites, Pettijohn, 1975"
            Case "Wackes, Pettijohn, 1975"
                TextBox2.Text = "Quartz"
                TextBox3.Text = "Felds"
                TextBox4.Text = "RF"
                TextBox5.Text = ""
                Plutonics = True
                GraphType = "Wackes, Pettijohn, 1975"
            Case "ACF"
                TextBox2.Text = "A"
                TextBox3.Text = "C"
                TextBox4.Text = "F"
                TextBox5.Text = ""
                Plutonics = True
                GraphType = "ACF"
            Case "AKF"
                TextBox2.Text = "A'"
                TextBox3.Text = "K"
                TextBox4.Text = "F"
                TextBox5.Text = ""
                Plutonics = True
                GraphType = "AKF"
            Case "Jensen Cation, 1976"
                TextBox2.Text = "Fet+Ti"
                TextBox3.Text = "Al"
                TextBox4.Text = "Mg"
                TextBox5.Text = ""
                Plutonics = True
                GraphType = "Jensen Cation, 1976"
            Case "TAS-Plutonic, Middlemost, 1994"
                TextBox2.Text = "SiO2"
                TextBox3.Text = "K2O+Na2O"
                TextBox4.Text = ""
                TextBox5.Text = ""
                LineStyle = True
                'Basalts
            Case "Nb/Zr/Y, Meschede, 1986"
                TextBox2.Text = "2xNb'"
                TextBox3.Text = "Zr/4"
                TextBox4.Text = "Y"
                TextBox5.Text = ""
                Plutonics = True
                GraphType = "Nb/Zr/Y, Meschede, 1986"
            Case "MnO/TiO2/P2O5, Mullen, 1983"
                TextBox2.Text = "TiO2"
                TextBox3.Text = "10xMnO"
                TextBox4.Text = "10xP2O5"
                TextBox5.Text = ""
                Plutonics = True
                GraphType = "MnO/TiO2/P2O5, Mullen, 1983"
            ' Ti/Zr has two axes and uses LineStyle, so it opens an XY window. Ti/Zr/Y below has
            ' three axes and uses Plutonics, so it opens a ternary window.
            Case "Ti/Zr, PearceCann, 1973"
                TextBox2.Text = "Zr (ppm)"
                TextBox3.Text = "Ti (ppm)"
                TextBox4.Text = ""
                TextBox5.Text = ""
                LineStyle = True
                GraphType = "Ti/Zr, PearceCann, 1973"
            Case "Ti/Zr/Y, PearceCann, 1973"
                TextBox2.Text = "Ti/100"
                TextBox3.Text = "Zr"
                TextBox4.Text = "Yx3"
                TextBox5.Text = ""
                Plutonics = True
                GraphType = "Ti/Zr/Y PearceCann, 1973"
            Case "MgO/FeOt/Al2O3, Pearce et al, 1977"
                TextBox2.Text = "FeOt"
                TextBox3.Text = "MgO"
                TextBox4.Text = "Al2O3"
                TextBox5.Text = ""
                Plutonics = True
                GraphType = "MgO/FeOt/Al2O3, Pearce et al, 1977"
                'Granites
            Case "R1/R2, Batchelor and Bowden, 1985"
                ' The R1 and R2 formulas become the axis titles as they stand, and OK_Button_Click
                ' trims only their outer spaces.
                TextBox2.Text = "R1=4*Si-11*(Na + K)-2*(Fe + Ti)"
                TextBox3.Text = "R2=6*Ca+2*Mg+Al"
                TextBox4.Text = ""
                TextBox5.Text = ""
                LineStyle = True
                GraphType = "R1/R2, Batchelor and Bowden, 1985"
            ' The granite diagrams with two axes use Volcanics, so OK_Button_Click opens them in
            ' an XY window.
            Case "Y+Nb vs Rb, Pearce et al, 1984"
                TextBox2.Text = "Y + Nb"
                TextBox3.Text = "Rb"
                TextBox4.Text = ""
                TextBox5.Text = ""
                Volcanics = True
                GraphType = "Y+Nb vs Rb, Pearce et al, 1984"
            Case "Y vs Nb, Pearce et al, 1984"
                TextBox2.Text = "Y"
                TextBox3.Text = "Nb"
                TextBox4.Text = ""
                TextBox5.Text = ""
                Volcanics = True
                GraphType = "Y vs Nb, Pearce et al, 1984"
            Case "Ta+Yb vs Rb, Pearce et al, 1984"
                TextBox2.Text = "Ta + Yb"
                TextBox3.Text = "Rb"
                TextBox4.Text = ""
                TextBox5.Text = ""
                Volcanics = True
                GraphType = "Ta+Yb vs Rb, Pearce et al, 1984"
            Case "Yb vs Ta, Pearce et al, 1984"
                TextBox2.Text = "Yb"
                TextBox3.Text = "Ta"
                TextBox4.Text = ""
                TextBox5.Text = ""
                Volcanics = True
                GraphType = "Yb vs Ta, Pearce et al, 1984"
            ' Rb/Hf/Ta is the only three-axis granite entry, and it uses Plutonics for the ternary
            ' window.
            Case "Rb/Hf/Ta, Harris et al, 1986"
                TextBox2.Text = "Rb/10"
                TextBox3.Text = "Hf"
                TextBox4.Text = "Ta*3"
                TextBox5.Text = ""
                Plutonics = True
                GraphType = "Rb/Hf/Ta, Harris et al, 1986"
        End Select
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Show opens DefColsTern without a modal wait, so this dialog stays usable while it is
        ' open.
        DefColsTern.Show()
    End Sub

    Private Sub Cancel_Button_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Cancel sets Cancel1 to -1 and hides the form instead of closing it, so the form instance
        ' and its fields remain. No DialogResult is set here.
        Cancel1 = -1
        Me.Hide()
    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' ShowDialog blocks this form until SymbolDesc closes.
        SymbolDesc.ShowDialog()
    End Sub

End Class
