''' <summary>
''' Options of a spider (multi-element) diagram (Plot > Spider Plot): the normalization, the
''' elements in plot order, or a file that lists the elements and their normalizing values, and
''' the title and the range of the log Y axis. Plot sets SpiderNorm1, SpiderX1(1..100),
''' NumElements, PlotFile1, FilenamePlot, GraphType "Spider Plot", Title11, AutoPlotScale and
''' MinYT1/MaxYT1, reads the active sheet (ReadGrid) and opens a Spider window.
''' </summary>
Public Class SpiderOpt

    ' Normalizations offered, as the names SpiderNorm1 takes, and the elements of each one in the
    ' usual plot order.
    Private ReadOnly NormNames() As String = {"Morb", "REEChon", "Org", "Prim"}
    Private ReadOnly NormElements()() As String = {
        New String() {"Sr", "K", "Rb", "Ba", "Th", "Ta", "Nb", "Ce", "P", "Zr", "Sm", "Ti", "Y", "Yb"},
        New String() {"La", "Ce", "Pr", "Nd", "Pm", "Sm", "Eu", "Gd", "Tb", "Dy", "Ho", "Er", "Tm", "Yb", "Lu"},
        New String() {"K2O", "Rb", "Ba", "Th", "Ta", "Nb", "Ce", "Hf", "Zr", "Sm", "Y", "Yb"},
        New String() {"Cs", "Rb", "Ba", "Th", "U", "Nb", "K", "La", "Ce", "Pb", "Pr", "Sr", "P", "Nd", "Zr", "Sm", "Eu", "Ti", "Dy", "Y", "Yb", "Lu"}}

    Private Sub SpiderOpt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim K As Integer
        TextBox1.Text = Title11
        ComboBox1.Items.Clear()
        ComboBox1.Items.Add("MORB (Pearce, 1983)")
        ComboBox1.Items.Add("Chondrite, REE")
        ComboBox1.Items.Add("Ocean ridge granite (Pearce et al, 1984)")
        ComboBox1.Items.Add("Primitive mantle")
        ComboBox1.SelectedIndex = 0
        For K = 0 To NormNames.Length - 1
            If NormNames(K) = SpiderNorm1 Then ComboBox1.SelectedIndex = K
        Next K
        CheckBox1.Checked = (SpiderNorm1 = "File")
        TextBox2.Text = FilenamePlot
        ShowFile()
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim Element As String
        CheckedListBox1.Items.Clear()
        For Each Element In NormElements(ComboBox1.SelectedIndex)
            CheckedListBox1.Items.Add(Element, True)
        Next
    End Sub

    Private Sub ShowFile()
        ComboBox1.Enabled = Not CheckBox1.Checked
        CheckedListBox1.Enabled = Not CheckBox1.Checked
        Button2.Enabled = Not CheckBox1.Checked
        Button3.Enabled = Not CheckBox1.Checked
        TextBox2.Enabled = CheckBox1.Checked
        Button1.Enabled = CheckBox1.Checked
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ShowFile()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        OpenFileDialog1.FileName = TextBox2.Text
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then TextBox2.Text = OpenFileDialog1.FileName
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click, Button3.Click
        Dim K As Integer
        For K = 0 To CheckedListBox1.Items.Count - 1
            CheckedListBox1.SetItemChecked(K, sender Is Button2)
        Next K
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim K As Integer
        Dim N As Integer
        On Error GoTo err_

        If CheckBox1.Checked And Trim(TextBox2.Text) = "" Then
            MsgBox("Select the file of elements", MsgBoxStyle.Critical, "No File Selected")
            Exit Sub
        End If
        If Not CheckBox1.Checked And CheckedListBox1.CheckedItems.Count = 0 Then
            MsgBox("Select the elements", MsgBoxStyle.Critical, "No Elements Selected")
            Exit Sub
        End If
        ' The window's Y axis is logarithmic and fixed at MinYT1..MaxYT1 (LogPlot).
        If Val(TextBox3.Text) <= 0 Or Val(TextBox4.Text) <= Val(TextBox3.Text) Then
            MsgBox("The minimum of a log axis must be above 0 and below the maximum", MsgBoxStyle.Exclamation, "Axis Scale")
            Exit Sub
        End If
        If Main Is Nothing OrElse MDIForm1.ActiveMdiChild Is Nothing Then
            MsgBox("Open a sheet first", MsgBoxStyle.Critical, "No Data")
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor

        ' SpiderX1(1..100) holds the element headings in plot order; the rest are blank.
        For K = 1 To 100
            SpiderX1(K) = ""
        Next K
        If CheckBox1.Checked Then
            ' The Spider window reads the elements and their values from the file (OpenFile1).
            SpiderNorm1 = "File"
            PlotFile1 = True
            FilenamePlot = Trim(TextBox2.Text)
            N = 0
        Else
            SpiderNorm1 = NormNames(ComboBox1.SelectedIndex)
            PlotFile1 = False
            N = 0
            For K = 0 To CheckedListBox1.Items.Count - 1
                If CheckedListBox1.GetItemChecked(K) Then
                    N = N + 1
                    SpiderX1(N) = CStr(CheckedListBox1.Items(K))
                End If
            Next K
        End If
        NumElements = N
        GraphType = "Spider Plot"
        Title11 = Trim(TextBox1.Text)
        LinePlot = False
        AutoPlotScale = False
        MinYT1 = Val(TextBox3.Text)
        MaxYT1 = Val(TextBox4.Text)
        Thisname = MDIForm1.ActiveMdiChild.Text
        ReadGrid()
        If Num <= 0 Then
            MsgBox("Insufficient data points", MsgBoxStyle.Exclamation, "Plot Error")
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ArrayCount5 = ArrayCount5 + 1
        ReDim SpiderPLot(ArrayCount5)
        SpiderPLot(ArrayCount5) = New Spider
        SpiderPLot(ArrayCount5).Show()

        Cursor.Current = Cursors.Default
        Me.Close()
        Exit Sub
err_:
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class
