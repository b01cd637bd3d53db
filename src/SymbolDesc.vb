' Edits the twelve symbol descriptions of a symbol legend, the legend symbol size and the
' solid-symbol flag, and can save, load and print that legend. On load the form copies the shared
' Desc array, SymbSize1 and SymbolSolid into its controls. The OK handler copies them back and
' closes; the plain close button leaves Desc and SymbolSolid untouched, but SymbSize1 is already
' updated each time the combo box text changes. Save writes twelve index/description line pairs to
' a .lgd file through file channel 1, and open reads such pairs back into the text boxes. Printing
' passes the on-screen descriptions to PrintDocument1, whose PrintPage handler draws each filled
' box next to its symbol character.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Friend Class SymbolDesc
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Path picked in SaveLegend's dialog; OpenLegend declares a local of the same name, which
    ''' hides this field there.
    ''' </summary>
    Dim filename1 As String
    ''' <summary>
    ''' Message text for the save error box; it briefly holds Err.Number before being overwritten
    ''' with the message.
    ''' </summary>
    Dim msg1 As String

    ''' <summary>
    ''' Fills the controls from shared state; any error just restores the default cursor and leaves
    ''' the form partly filled.
    ''' </summary>
    Private Sub SymbolDesc_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo SymbolLoadErr

        Dim Counter As Short
        Dim SymbFreq As Short

        SymbFreq = 2
        For Counter = 0 To 35 'runs between 2 and 72 (selecting only even numbers
            ComboBox1.Items.Insert(Counter, CStr(SymbFreq))
            SymbFreq = SymbFreq + 2
            ' 72 is inserted on the last of the 36 passes, so the list holds 2, 4, ... 72 whether
            ' the exit test or the loop bound ends it.
            If SymbFreq > 72 Then Exit For
        Next Counter

        ' The preview label shows the % character in the symbol font at the stored size in pixels.
        Label1.Font = New Font("Minsymbol", SymbSize1, FontStyle.Regular, GraphicsUnit.Pixel)
        ' Setting the text raises TextChanged, so a stored size above 72 is reported and
        ' replaced by 16 before the form shows.
        ComboBox1.Text = SymbSize1
        Label1.Text = "%"

        ' Text box n shows Desc(n + 1); Desc is read from index 1 to 12, and index 0 is not used
        ' here.
        _Text2_0.Text = Desc(1)
        _Text2_1.Text = Desc(2)
        _Text2_2.Text = Desc(3)
        _Text2_3.Text = Desc(4)
        _Text2_4.Text = Desc(5)
        _Text2_5.Text = Desc(6)
        _Text2_6.Text = Desc(7)
        _Text2_7.Text = Desc(8)
        _Text2_8.Text = Desc(9)
        _Text2_9.Text = Desc(10)
        _Text2_10.Text = Desc(11)
        _Text2_11.Text = Desc(12)
        ' Labels 0 to 10 draw characters 33 to 43 (! through +) in the symbol font; label 11 is
        ' plain Arial text instead.
        _Label3_0.Font = New Font("Minsymbol", 20, FontStyle.Regular, GraphicsUnit.Pixel)
        _Label3_1.Font = New Font("Minsymbol", 20, FontStyle.Regular, GraphicsUnit.Pixel)
        _Label3_2.Font = New Font("Minsymbol", 20, FontStyle.Regular, GraphicsUnit.Pixel)
        _Label3_3.Font = New Font("Minsymbol", 20, FontStyle.Regular, GraphicsUnit.Pixel)
        _Label3_4.Font = New Font("Minsymbol", 20, FontStyle.Regular, GraphicsUnit.Pixel)
        _Label3_5.Font = New Font("Minsymbol", 20, FontStyle.Regular, GraphicsUnit.Pixel)
        _Label3_6.Font = New Font("Minsymbol", 20, FontStyle.Regular, GraphicsUnit.Pixel)
        _Label3_7.Font = New Font("Minsymbol", 20, FontStyle.Regular, GraphicsUnit.Pixel)
        _Label3_8.Font = New Font("Minsymbol", 20, FontStyle.Regular, GraphicsUnit.Pixel)
        _Label3_8.Font = New Font("Minsymbol", 20, FontStyle.Regular, GraphicsUnit.Pixel)
        _Label3_9.Font = New Font("Minsymbol", 20, FontStyle.Regular, GraphicsUnit.Pixel)
        _Label3_10.Font = New Font("Minsymbol", 20, FontStyle.Regular, GraphicsUnit.Pixel)
        _Label3_11.Font = New Font("Arial", 10, FontStyle.Regular, GraphicsUnit.Pixel)
        _Label3_0.Text = "!"
        _Label3_1.Text = VB.Chr(34)
        _Label3_2.Text = "#"
        _Label3_3.Text = "$"
        _Label3_4.Text = "%"
        _Label3_5.Text = "&&" ' a single & would be taken as a mnemonic prefix
        _Label3_6.Text = "'"
        _Label3_7.Text = "("
        _Label3_8.Text = ")"
        _Label3_9.Text = "*"
        _Label3_10.Text = "+"
        _Label3_11.Text = "Nothing"

        ' The checkbox mirrors the shared SymbolSolid flag; only the OK handler writes it back.
        If SymbolSolid Then
            CheckBox1.Checked = True
        Else
            CheckBox1.Checked = False
        End If
SymbolLoadExit:

        Exit Sub
SymbolLoadErr:

        System.Windows.Forms.Cursor.Current = Cursors.Default

        Resume SymbolLoadExit

    End Sub

    ''' <summary>
    ''' Prints only when the dialog returns OK; the chosen printer settings are copied into
    ''' PrintDocument1 first, so PrintDocument1_PrintPage draws on that printer.
    ''' </summary>
    Public Sub PrintLegend()
        If PrintDialog1.ShowDialog = DialogResult.OK Then
            PrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
            PrintDocument1.Print()
            Exit Sub
        End If
    End Sub

    Public Sub SaveLegend()

        Dim Greyscale0, Greyscale1(14) As String
        Dim SymbStyle1(14) As Short
        Dim SymbSize2(14) As Single
        Dim OutDat4 As Object
        Dim K As Short

        On Error GoTo SymbLegendErr

        '   Define the filter patterns to be displayed in the dialog.
        CommonDialog1Save.Filter = "Legend File(*.lgd)|*.lgd|All Files (*.*)|*.*"
        If CommonDialog1Save.ShowDialog(Me) = System.Windows.Forms.DialogResult.Cancel Then Exit Sub

        ' The chosen path is copied into the open dialog, so it is preset with the file just
        ' saved.
        CommonDialog1Open.FileName = CommonDialog1Save.FileName
        ' Filter1 is shared; index 2 is the All Files entry, which is rejected below.
        Filter1 = CommonDialog1Save.FilterIndex

        filename1 = CommonDialog1Save.FileName

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Select Case Filter1
            Case 2
                msg1 = "Cannot Save This File Type"
                MsgBox(msg1, MsgBoxStyle.Exclamation, "Save File Error")
                Exit Sub
        End Select
        '------------------------------------------------------------------------
        'Write Contour Parameters to a file for later processing
        Greyscale1(1) = _Text2_0.Text
        Greyscale1(2) = _Text2_1.Text
        Greyscale1(3) = _Text2_2.Text
        Greyscale1(4) = _Text2_3.Text
        Greyscale1(5) = _Text2_4.Text
        Greyscale1(6) = _Text2_5.Text
        Greyscale1(7) = _Text2_6.Text
        Greyscale1(8) = _Text2_7.Text
        Greyscale1(9) = _Text2_8.Text
        Greyscale1(10) = _Text2_9.Text
        Greyscale1(11) = _Text2_10.Text
        Greyscale1(12) = _Text2_11.Text

        ' Output mode creates the file or replaces an existing one. OpenLegend also uses channel
        ' 1, so the two must not have it open at the same time.
        FileOpen(1, filename1, OpenMode.Output) 'open contour parameter file
        For K = 1 To 12
            ReDim Preserve SymbStyle1(K)
            SymbStyle1(K) = K
            OutDat4 = SymbStyle1(K)
            PrintLine(1, OutDat4) 'print to the file #
            OutDat4 = Greyscale1(K)
            PrintLine(1, OutDat4) 'print to the file #
        Next K
        FileClose(1) 'close file channel
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub

        '------------------------------------------------------------------------
SymbLegendErr:

        'the file save and exit the sub-procedure
        System.Windows.Forms.Cursor.Current = Cursors.Default

        ' Any other error closes channel 1 in case it was opened and shows a generic message; a
        ' file that failed mid-write may be left partly written.
        Select Case Err.Number
            Case 32755 'The file did not open so don't try to close it
                CancelSelect = True
            Case Else
                msg1 = Err.Number
                FileClose(1)
                System.Windows.Forms.Cursor.Current = Cursors.Default
                msg1 = "File Already Open Or Read Only?"
                MsgBox(msg1, MsgBoxStyle.Exclamation, "Save Failed")
        End Select
    End Sub

    ''' <summary>
    ''' Reads line pairs until end of file. The first line of each pair goes into OutDat3, converted
    ''' to Single, and the second goes into Greyscale0, both at index i + 1. Only the descriptions
    ''' are used: entries 1 to 12 fill boxes 0 to 11.
    ''' </summary>
    Public Sub OpenLegend()
        'contour/symbol parameters can be saved to a file for later processing

        Dim inp1 As String
        Dim Greyscale0(14) As String
        Dim OutDat3(14) As Single
        Dim i As Long
        ' This local hides the filename1 field, so opening a file does not change the path
        ' SaveLegend stored.
        Dim filename1 As String
        On Error GoTo SymbLegendErr

        '   Define the filter patterns to be displayed in the dialog.
        CommonDialog1Open.Filter = "Legend file (*.lgd)|*.lgd|All Files (*.*)|*.*"
        If CommonDialog1Open.ShowDialog(Me) = System.Windows.Forms.DialogResult.Cancel Then Exit Sub

        CommonDialog1Open.FileName = CommonDialog1Open.FileName
        Filter1 = CommonDialog1Open.FilterIndex

        If Filter1 = 2 Then
            MsgBox("Unable to Open this File Format", MsgBoxStyle.Exclamation, "Open File Error")
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If

        filename1 = CommonDialog1Open.FileName
        i = 0
        FileOpen(1, filename1, OpenMode.Input)
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Do While Not EOF(1)
            ' Each ReDim Preserve resizes both arrays to the pair count so far, so after n pairs
            ' their upper bound is n. With fewer than 12 pairs, e.g. 5, reading Greyscale0(6)
            ' below raises an error: boxes 0 to 4 are already filled, the rest keep their old
            ' text, and the handler closes the channel.
            ReDim Preserve OutDat3(i + 1)
            ReDim Preserve Greyscale0(i + 1)
            inp1 = LineInput(1) 'open in symbol definition file
            ' Under Option Strict Off the string is converted to Single, so a non-numeric line
            ' raises an error and jumps to the handler. A file with an odd number of lines fails
            ' the same way at the second LineInput.
            OutDat3(i + 1) = inp1
            inp1 = LineInput(1) 'open in symbol definition file
            Greyscale0(i + 1) = inp1
            i = i + 1
        Loop
        _Text2_0.Text = Greyscale0(1)
        _Text2_1.Text = Greyscale0(2)
        _Text2_2.Text = Greyscale0(3)
        _Text2_3.Text = Greyscale0(4)
        _Text2_4.Text = Greyscale0(5)
        _Text2_5.Text = Greyscale0(6)
        _Text2_6.Text = Greyscale0(7)
        _Text2_7.Text = Greyscale0(8)
        _Text2_8.Text = Greyscale0(9)
        _Text2_9.Text = Greyscale0(10)
        _Text2_10.Text = Greyscale0(11)
        _Text2_11.Text = Greyscale0(12)
        FileClose(1) 'close file channel
        System.Windows.Forms.Cursor.Current = Cursors.Default

        Exit Sub
' Any failure, including a short or malformed file, ends here without a message.
SymbLegendErr:
        System.Windows.Forms.Cursor.Current = Cursors.Default
        FileClose(1)

    End Sub

    ''' <summary>
    ''' OK button: commits the boxes to Desc and stores the size and the solid flag, then closes the
    ''' form.
    ''' </summary>
    Private Sub _Command3D1_0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _Command3D1_0.Click

        Desc(1) = _Text2_0.Text
        Desc(2) = _Text2_1.Text
        Desc(3) = _Text2_2.Text
        Desc(4) = _Text2_3.Text
        Desc(5) = _Text2_4.Text
        Desc(6) = _Text2_5.Text
        Desc(7) = _Text2_6.Text
        Desc(8) = _Text2_7.Text
        Desc(9) = _Text2_8.Text
        Desc(10) = _Text2_9.Text
        Desc(11) = _Text2_10.Text
        Desc(12) = _Text2_11.Text

        ' Val reads the leading number and gives 0 for empty or non-numeric text. Blank text
        ' therefore fails the range test and the size falls back to 10, while 12abc reads as 12
        ' and passes.
        SymbSize1 = Val(ComboBox1.Text)
        If SymbSize1 < 2 Or SymbSize1 > 72 Then
            MsgBox("Enter a Value Between 2 and 72", MsgBoxStyle.Exclamation, "Incorrect Symbol Size")
            SymbSize1 = 10
        End If

        If CheckBox1.Checked Then
            SymbolSolid = True
        Else
            SymbolSolid = False
        End If

        Close()
    End Sub

    Private Sub _Command3D1_5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _Command3D1_5.Click
        OpenLegend()
    End Sub


    ''' <summary>
    ''' Empties the boxes only; Desc keeps its values until OK is pressed.
    ''' </summary>
    Private Sub _Command3D1_1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _Command3D1_1.Click
        _Text2_0.Text = ""
        _Text2_1.Text = ""
        _Text2_2.Text = ""
        _Text2_3.Text = ""
        _Text2_4.Text = ""
        _Text2_5.Text = ""
        _Text2_6.Text = ""
        _Text2_7.Text = ""
        _Text2_8.Text = ""
        _Text2_9.Text = ""
        _Text2_10.Text = ""
        _Text2_11.Text = ""

    End Sub

    ''' <summary>
    ''' Closes without writing Desc or SymbolSolid back; SymbSize1 may already have changed, because
    ''' ComboBox1_TextChanged stores each valid size as it is typed.
    ''' </summary>
    Private Sub _Command3D1_2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _Command3D1_2.Click
        Close()
    End Sub

    Private Sub _Command3D1_3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _Command3D1_3.Click
        PrintLegend()
    End Sub
    Private Sub _Command3D1_4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _Command3D1_4.Click
        SaveLegend()
    End Sub


    ''' <summary>
    ''' Builds one page: a centred title, then one row per non-empty box, packed so that empty boxes
    ''' between filled ones leave no blank rows.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        'PRINT LEGEND (Can change to work with the Legend on the screen)

        Dim Desc5(14) As String
        ' This local Desc hides the shared array of the same name, so printing uses what is on
        ' screen, not the last committed values.
        Dim Desc(14) As String
        Dim Desc9(14) As String
        Dim Descr As String
        Dim iCopy As Short
        Dim SymbNum(14) As String
        Dim K2 As Object
        Dim K3 As Short

        On Error GoTo PrintTeeErr


        ' Codes are stored as strings and turned back into characters by VB.Chr when drawn. Entry
        ' 12 is 44, while the twelfth on-screen label shows the word Nothing in Arial.
        SymbNum(1) = 33 '!
        SymbNum(2) = 34 '"
        SymbNum(3) = 35 '#
        SymbNum(4) = 36 '$
        SymbNum(5) = 37 '%
        SymbNum(6) = 38 '&
        SymbNum(7) = 39 ''
        SymbNum(8) = 40 '(
        SymbNum(9) = 41 ')
        SymbNum(10) = 42 '*
        SymbNum(11) = 43 '+
        SymbNum(12) = 44 ',

        Desc5(1) = _Text2_0.Text
        Desc5(2) = _Text2_1.Text
        Desc5(3) = _Text2_2.Text
        Desc5(4) = _Text2_3.Text
        Desc5(5) = _Text2_4.Text
        Desc5(6) = _Text2_5.Text
        Desc5(7) = _Text2_6.Text
        Desc5(8) = _Text2_7.Text
        Desc5(9) = _Text2_8.Text
        Desc5(10) = _Text2_9.Text
        Desc5(11) = _Text2_10.Text
        Desc5(12) = _Text2_11.Text

        For K2 = 1 To 12
            ' Descr is cleared at the top of every pass, so the Done test never stops the loop and
            ' every filled box is kept. For example, if only boxes 0 and 3 are filled, iCopy ends
            ' at 2, with codes 33 and 36 in Desc9(1) and Desc9(2).
            Descr = ""
            If Not Desc5(K2) = "" Then
                If Descr = "Done" Then Exit For
                iCopy = iCopy + 1
                Desc9(iCopy) = SymbNum(K2)
                Desc(iCopy) = Desc5(K2)
                Descr = "Done"
            End If
        Next K2
        Dim Font2 As Font = New Font("Arial", 16, FontStyle.Bold, GraphicsUnit.Point)
        Dim stringSize As SizeF = e.Graphics.MeasureString("Symbol Legend", Font2)

        ' PaperSize.Width is in hundredths of an inch, the printer Graphics' default unit, so
        ' subtracting half the measured width centres the title; it sits 100 units, one inch, from
        ' the top.
        e.Graphics.DrawString("Symbol Legend", Font2, Brushes.Black, PrintDocument1.DefaultPageSettings.PaperSize.Width / 2 - stringSize.Width / 2, 100)

        ' Row K3 sits at y = 150 + 30 * K3, so the first row is at 180 and a full twelve reach
        ' 510; the symbol is drawn at x = 100 and its text at x = 130. Only one page is produced,
        ' since HasMorePages is not set.
        For K3 = 1 To iCopy
            Dim fontbcA As Font = New Font("Minsymbol", 12, FontStyle.Regular, GraphicsUnit.Point)
            Dim fontbcD As Font = New Font("Arial", 12, FontStyle.Regular, GraphicsUnit.Point)
            e.Graphics.DrawString(VB.Chr(Desc9(K3)), fontbcA, Brushes.Black, 100, 150 + K3 * 30)
            e.Graphics.DrawString(Desc(K3), fontbcD, Brushes.Black, 130, 150 + K3 * 30)
            fontbcA.Dispose()
            fontbcD.Dispose()
        Next K3

        Exit Sub
PrintTeeErr:
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Private Sub Frame1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Resizes the preview label to the picked size; the text is converted to Single implicitly for
    ''' the font size.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim SymbSize9 As String
        SymbSize9 = ComboBox1.Text
        Label1.Font = New Font("Minsymbol", SymbSize9, FontStyle.Regular, GraphicsUnit.Pixel)
    End Sub
    ''' <summary>
    ''' Keeps SymbSize1 in step with the text as it is edited. Values below 2, including empty or
    ''' non-numeric text, are ignored, so partial input such as 1 on the way to 16 is not rejected.
    ''' Above 72 the text is reset to 16, which raises this event again and stores 16. For example,
    ''' typing 80 first stores 8, then the 0 brings up the message and the size becomes 16.
    ''' </summary>
    Private Sub ComboBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.TextChanged
        Dim SymbSize9 As Single

        SymbSize9 = Val(ComboBox1.Text)
        If SymbSize9 < 2 Then Exit Sub
        If SymbSize9 > 72 Then
            MsgBox("Enter a Value Between 2 and 72", MsgBoxStyle.OkOnly, "Incorrect Size")
            ComboBox1.Text = 16
            Exit Sub
        End If
        SymbSize1 = SymbSize9
    End Sub

    Private Sub _Label3_0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _Label3_0.Click

    End Sub

    Private Sub _Label3_12_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub

    Private Sub _Label3_9_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _Label3_9.Click

    End Sub

    Private Sub _Label3_8_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _Label3_8.Click

    End Sub

    Private Sub _Label3_13_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub

    Private Sub _Label3_7_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _Label3_7.Click

    End Sub

    Private Sub _Label3_6_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _Label3_6.Click

    End Sub

    Private Sub _Label3_5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _Label3_5.Click

    End Sub

    Private Sub _Label3_4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _Label3_4.Click

    End Sub

    Private Sub _Label3_3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _Label3_3.Click

    End Sub

    Private Sub _Label3_2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _Label3_2.Click

    End Sub

    Private Sub _Label3_1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _Label3_1.Click

    End Sub

    Private Sub _Label3_10_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _Label3_10.Click

    End Sub

    Private Sub Frame1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Frame1.Enter

    End Sub

    Private Sub _Label3_11_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _Label3_11.Click

    End Sub

    Private Sub Command3D1_6_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Close()
    End Sub
End Class
