''' <summary>
''' Column layout for XY plots (Options > Define Columns (XY)): OK sets SampleCol, NameCol,
''' SymbolCol, ColorCol, XCol and YCol, which ReadGrid and the graph windows use. The main window
''' saves them under Options when it closes.
''' </summary>
Public Class DefCols

    ''' <summary>
    ''' Fills a column list with "n - heading" for the columns 1 to 100 of the active sheet, after
    ''' "0 - (none)", so that the index of an item is its column number, and selects Col. With no
    ''' sheet active (or a graph window active) the headings stay empty.
    ''' </summary>
    Friend Shared Sub FillColumns(ByVal Box As ComboBox, ByVal Col As Integer)
        Dim K As Integer
        Dim Heading As String
        Dim MainGrid As FlexCell.Grid = Nothing
        On Error Resume Next
        If Main IsNot Nothing Then MainGrid = MDIForm1.ActiveMdiChild.ActiveControl
        Box.DropDownStyle = ComboBoxStyle.DropDownList
        Box.Items.Clear()
        Box.Items.Add("0 - (none)")
        For K = 1 To 100
            Heading = ""
            If MainGrid IsNot Nothing Then Heading = MainGrid.Cell(1, K).Text
            Box.Items.Add(K & " - " & Heading)
        Next K
        If Col < 0 Or Col > 100 Then Col = 0
        Box.SelectedIndex = Col
    End Sub

    ''' <summary>
    ''' Heading of the column selected in a list filled by FillColumns ("" for none).
    ''' </summary>
    Friend Shared Function ColumnHeading(ByVal Box As ComboBox) As String
        Dim Item As String = Box.Text
        If Box.SelectedIndex < 1 Then Return ""
        Return Trim(Mid(Item, InStr(Item, " - ") + 3))
    End Function

    Private Sub DefCols_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillColumns(ComboBox1, SampleCol)
        FillColumns(ComboBox2, NameCol)
        FillColumns(ComboBox3, SymbolCol)
        FillColumns(ComboBox4, ColorCol)
        FillColumns(ComboBox5, XCol)
        FillColumns(ComboBox6, YCol)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        SampleCol = ComboBox1.SelectedIndex
        NameCol = ComboBox2.SelectedIndex
        SymbolCol = ComboBox3.SelectedIndex
        ColorCol = ComboBox4.SelectedIndex
        XCol = ComboBox5.SelectedIndex
        YCol = ComboBox6.SelectedIndex
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class
