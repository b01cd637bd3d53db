''' <summary>
''' Options of a bar chart (Plot > Bar Chart): title, bars or lines, one series or three series
''' and value labels; Define Columns opens Multiplebars for the bar columns. Plot sets GraphType
''' "Bar Chart" (or "Line Chart"), Title11, MultiBar1, NoLabels, AutoPlotScale, AxesTitle and
''' Series1Title to Series3Title (the headings of the bar columns), reads the active sheet
''' (ReadGridbar) and opens a BarGraph window, or a LineGraph window for lines.
''' </summary>
Public Class BarChartOpt

    Private Sub BarChartOpt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = Title11
        RadioButton2.Checked = MultiBar1
        RadioButton1.Checked = Not MultiBar1
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The columns dialog also chooses single or multiple bars: the choice here follows it.
        Multiplebars.ShowDialog()
        RadioButton2.Checked = MultiBar1
        RadioButton1.Checked = Not MultiBar1
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error GoTo err_

        If Main Is Nothing OrElse MDIForm1.ActiveMdiChild Is Nothing Then
            MsgBox("Open a sheet first", MsgBoxStyle.Critical, "No Data")
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor

        If RadioButton4.Checked Then GraphType = "Line Chart" Else GraphType = "Bar Chart"
        Title11 = Trim(TextBox1.Text)
        MultiBar1 = RadioButton2.Checked
        If CheckBox1.Checked = True Then NoLabels = False Else NoLabels = True
        LinePlot = RadioButton4.Checked
        ' The value axis follows the data.
        AutoPlotScale = True
        PlotFile1 = False
        Thisname = MDIForm1.ActiveMdiChild.Text
        ReadGridbar()
        If Num <= 0 Then
            MsgBox("Insufficient data points", MsgBoxStyle.Exclamation, "Plot Error")
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        ' The series are named after the headings of their columns.
        Series1Title = ColTitle(XColBar)
        Series2Title = ColTitle(YColBar)
        Series3Title = ColTitle(ZColBar)
        ' The samples run along the bottom axis; one series gives the value axis its heading.
        AxesTitle(1) = ColTitle(SampleCol)
        If MultiBar1 Then AxesTitle(2) = "" Else AxesTitle(2) = Series1Title

        If RadioButton4.Checked Then
            ArrayCount9 = ArrayCount9 + 1
            ReDim LineGraphPLot(ArrayCount9)
            LineGraphPLot(ArrayCount9) = New LineGraph
            LineGraphPLot(ArrayCount9).Show()
        Else
            ArrayCount8 = ArrayCount8 + 1
            ReDim BarPLot(ArrayCount8)
            BarPLot(ArrayCount8) = New BarGraph
            BarPLot(ArrayCount8).Show()
        End If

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
