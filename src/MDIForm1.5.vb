' Main window of a multi-document grid application whose menu handlers act on whichever FlexCell
' Grid has focus in the active child window. On load it reads saved options, fonts, colours,
' database program paths and four recent-file names into shared variables, then creates a first
' document through GenNew. Most grid handlers check Main and then treat
' ActiveMdiChild.ActiveControl as the target grid, so they only affect a grid that holds focus.
' Per-window state lives in FState, indexed by the numeric value of the child window's Tag, and
' its GraphType string links the heading setup in the QAP handler to the page layouts chosen for
' print preview.
Option Strict Off
Option Explicit On

Imports FlexCell

Partial Public Class MDIForm1
    Inherits System.Windows.Forms.Form

    Dim t As ToolStripSeparator

    Private Sub MDIForm1_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' m only supplies the True label for the Select Case on MRight further down, where it is
        ' paired with a literal False case.
        Dim m As Boolean = True

        ' Any failure below jumps to the handler, which skips every remaining setting, the
        ' recent-file menu setup and GenNew.
        On Error GoTo MDIForm1_Load_Error

        ' The wait cursor is restored to the default on both the normal exit and the error path.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Me.WindowState = FormWindowState.Normal
        Me.Text = "ZaldeTo V" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor
        AppPath = My.Application.Info.DirectoryPath
        ' Init1 runs before any setting is read, and again in the error handler, so the shared
        ' state it prepares exists whether or not loading succeeds.
        Init1()

        ' GetSetting reads the per-user Visual Basic settings store and returns the given default
        ' when a key is absent, so a first run gets empty recent-file names. With Option Strict
        ' off each string result is converted to its variable's type, and a stored value that
        ' cannot be converted raises an error and jumps to the handler.
        Filen(1) = GetSetting("ZaldeTodotNet", "Files", "File1", "")
        Filen(2) = GetSetting("ZaldeTodotNet", "Files", "File2", "")
        Filen(3) = GetSetting("ZaldeTodotNet", "Files", "File3", "")
        Filen(4) = GetSetting("ZaldeTodotNet", "Files", "File4", "")
        ' These are the default program locations used only until a different path has been saved
        ' under the Paths section.
        dbasePathmin = GetSetting("ZaldeTodotNet", "Paths", "Minerals", "c:\program files\geolbases\mindata32.exe")
        dbasePathemin = GetSetting("ZaldeTodotNet", "Paths", "Economic Minerals", "c:\program files\geolbases\econmin32.exe")
        dbasePathpet = GetSetting("ZaldeTodotNet", "Paths", "Petrographic", "c:\program files\geolbases\wrdb32.exe")
        dbasePathgchem = GetSetting("ZaldeTodotNet", "Paths", "Geochemical", "c:\program files\geolbases\msgchem32.exe")
        dbasePathrfmin = GetSetting("ZaldeTodotNet", "Paths", "RFMinerals",
         "c:\program files\geolbases\RFMin32.exe")
        dbasePathxrd = GetSetting("ZaldeTodotNet", "Paths", "XRD",
        "c:\program files\geolbases\XRDdb.exe")
        Prec1 = GetSetting("ZaldeTodotNet", "Options", "Precision", 3)
        GraphSize1 = GetSetting("ZaldeTodotNet", "Options", "Size", "Medium")
        DisplayLabels1 = GetSetting("ZaldeTodotNet", "Options", "DisplayLabels", 0)
        ' The default column layout puts sample, name, symbol and colour in columns 1 to 4 and
        ' data from column 5 on, which matches the headings the QAP handler writes (Q, A and P in
        ' columns 5 to 7).
        SampleCol = GetSetting("ZaldeTodotNet", "Options", "SampleCol", 1)
        NameCol = GetSetting("ZaldeTodotNet", "Options", "NameCol", 2)
        SymbolCol = GetSetting("ZaldeTodotNet", "Options", "SymbolCol", 3)
        ColorCol = GetSetting("ZaldeTodotNet", "Options", "ColorCol", 4)
        BordSize1 = GetSetting("ZaldeTodotNet", "Options", "BorderSize", 1)
        SymbSize1 = GetSetting("ZaldeTodotNet", "Options", "SymbolSize", 16)
        CIPW.FR = GetSetting("ZaldeTodotNet", "Options", "FeRatio", 0.8998)
        XCol = GetSetting("ZaldeTodotNet", "Options", "XCol", 5)
        YCol = GetSetting("ZaldeTodotNet", "Options", "YCol", 6)
        ZCol = GetSetting("ZaldeTodotNet", "Options", "ZCol", 7)
        Z2Col = GetSetting("ZaldeTodotNet", "Options", "Z2Col", 8)
        XColBar = GetSetting("ZaldeTodotNet", "Options", "XColBar", 5)
        YColBar = GetSetting("ZaldeTodotNet", "Options", "YColBar", 6)
        ZColBar = GetSetting("ZaldeTodotNet", "Options", "ZColBar", 7)
        DefaultColor = GetSetting("ZaldeTodotNet", "Options", "DefaultColor", 0)
        ' Axis limits and cycle count are fixed on every start and not read from settings; log
        ' axes from 1 to 100 span log10(100/1) = 2 decades, which agrees with Cycles1 = 2.
        MinXTLog1 = 1
        MinYTLog1 = 1
        MaxXTLog1 = 100
        MaxYTLog1 = 100
        MinXT1 = 1
        MaxXT1 = 100
        Cycles1 = 2
        MRight = GetSetting("ZaldeTodotNet", "Options", "Grid", False)
        ValueFormat1 = GetSetting(
         "ZaldeTodotNet", "Options", "ValueFormat", "#,##0.00")
        ColHead1 = GetSetting(
         "ZaldeTodotNet", "Options", "Headers", "LETTERS")
        DTables = GetSetting(
         "ZaldeTodotNet", "Options", "Tables", -1)
        SymbolSolid = GetSetting(
         "ZaldeTodotNet", "Options", "SymbolSolid", True)
        Tickmarks1 = GetSetting(
         "ZaldeTodotNet", "Options", "Tickmarks", -1)
        Fieldlines1 = GetSetting(
         "ZaldeTodotNet", "Options", "FieldLines", -1)
        AxesTFont1 = GetSetting(
         "ZaldeTodotNet", "Fonts", "AxesTFont1", "Arial")
        AxesTFontBold1 = GetSetting(
         "ZaldeTodotNet", "Fonts", "AxesTFontBold1", False)
        AxesTFontSize1 = GetSetting(
         "ZaldeTodotNet", "Fonts", "AxesTFontSize1", 10)
        AxesTFontItalic1 = GetSetting(
         "ZaldeTodotNet", "Fonts", "AxesTFontItalic1", False)
        AxesTFontColor1 = GetSetting(
         "ZaldeTodotNet", "Fonts", "AxesTFontColor1", 0)
        AxesFont1 = GetSetting(
         "ZaldeTodotNet", "Fonts", "AxesFont1", "Arial")
        AxesFontBold1 = GetSetting(
         "ZaldeTodotNet", "Fonts", "AxesFontBold1", False)
        AxesFontSize1 = GetSetting(
         "ZaldeTodotNet", "Fonts", "AxesFontSize1", 10)
        AxesFontItalic1 = GetSetting(
         "ZaldeTodotNet", "Fonts", "AxesFontItalic1", False)
        AxesFontColor1 = GetSetting(
         "ZaldeTodotNet", "Fonts", "AxesFontColor1", 0)
        TitleFont1 = GetSetting(
         "ZaldeTodotNet", "Fonts", "TitleFont1", "Arial")
        TitleFontBold1 = GetSetting(
         "ZaldeTodotNet", "Fonts", "TitleFontBold1", True)
        TitleFontSize1 = GetSetting(
         "ZaldeTodotNet", "Fonts", "TitleFontSize1", 8)
        TitleFontItalic1 = GetSetting(
         "ZaldeTodotNet", "Fonts", "TitleFontItalic1", False)
        TitleFontColor1 = GetSetting(
         "ZaldeTodotNet", "Fonts", "TitleFontColor1", 0)
        ' Colour slots are indexed from 1 to 14, and each literal is a packed numeric colour used
        ' only when no stored value exists for that slot.
        ColSet1(1) = GetSetting(
         "ZaldeTodotNet", "Colors", "Color1", 0)
        ColSet1(2) = GetSetting(
         "ZaldeTodotNet", "Colors", "Color2", 16711680)
        ColSet1(3) = GetSetting(
         "ZaldeTodotNet", "Colors", "Color3", 12632064)
        ColSet1(4) = GetSetting(
         "ZaldeTodotNet", "Colors", "Color4", 16777088)
        ColSet1(5) = GetSetting(
         "ZaldeTodotNet", "Colors", "Color5", 4227072)
        ColSet1(6) = GetSetting(
         "ZaldeTodotNet", "Colors", "Color6", 8388736)
        ColSet1(7) = GetSetting(
         "ZaldeTodotNet", "Colors", "Color7", 65535)
        ColSet1(8) = GetSetting(
         "ZaldeTodotNet", "Colors", "Color8", 8388608)
        ColSet1(9) = GetSetting(
         "ZaldeTodotNet", "Colors", "Color9", 12632256)
        ColSet1(10) = GetSetting(
         "ZaldeTodotNet", "Colors", "Color10", 16711935)
        ColSet1(11) = GetSetting(
         "ZaldeTodotNet", "Colors", "Color11", 65280)
        ColSet1(12) = GetSetting(
         "ZaldeTodotNet", "Colors", "Color12", 8421376)
        ColSet1(13) = GetSetting(
         "ZaldeTodotNet", "Colors", "Color13", 128)
        ColSet1(14) = GetSetting(
         "ZaldeTodotNet", "Colors", "Color14", 33023)
        ' Spreadsheet font settings are fixed at startup and not taken from the settings store.
        SpreadFont1 = "Arial"
        SpreadFontSize = 6
        SpreadFontItalic = False
        SpreadFontBold = True

        ' The status label shows no graph type until a layout handler such as the QAP one writes
        ' FState's GraphType into it.
        ToolStripStatusLabel1.Text = "Not Defined"

        ' Each recent-file item is made visible even when its stored name is empty, so the menu
        ' always shows four entries whose captions are the paths the File handlers open.
        ToolStripMenuItem7.Text = Filen(1)
        ToolStripMenuItem7.Visible = True
        ToolStripMenuItem8.Text = Filen(2)
        ToolStripMenuItem8.Visible = True
        ToolStripMenuItem9.Text = Filen(3)
        ToolStripMenuItem9.Visible = True
        ToolStripMenuItem10.Text = Filen(4)
        ToolStripMenuItem10.Visible = True

        ' This syncs the two Enter-direction menu check marks with the saved value and writes a
        ' literal True or False back into MRight; a value matching neither case leaves both items
        ' unchanged.
        Select Case MRight
            Case False
                MRight = False
                MoveRightToolStripMenuItem.Checked = False
                MoveDownToolStripMenuItem.Checked = True
            Case m
                MRight = True
                MoveRightToolStripMenuItem.Checked = True
                MoveDownToolStripMenuItem.Checked = False
        End Select

        ' GenNew runs only when every setting above loaded without error.
        GenNew()
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub
' After a failure only Init1 and the cursor reset run, so the status text, recent-file captions,
' direction check marks and first document are all skipped.
MDIForm1_Load_Error:
        Init1()
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub


    Private Sub ClassPlottingOptionsToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ClassOpt.Show()
    End Sub


    ''' <summary>
    ''' The recent-file caption is the path to open; tab delimiter, no skipped lines and filter 2
    ''' are stored in the shared Filename1, Delimiter1, Skip1 and Filter1 before OpenTextFile is
    ''' called, exactly as in the other three recent-file handlers.
    ''' </summary>
    Private Sub File1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolStripMenuItem7.Click
        Filename1 = ToolStripMenuItem7.Text
        Filter1 = 2
        Delimiter1 = Chr(9)
        Skip1 = 0
        OpenTextFile(Filename1, Delimiter1, Skip1, Filter1)

    End Sub


    ''' <summary>
    ''' Row 1 is cleared across columns 1 to 100 before the seven headings are written, so headings
    ''' left from an earlier layout past column 7 disappear.
    ''' </summary>
    Private Sub mnuQAPPlu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FAPPlutonicToolStripMenuItem1.Click
        Dim i As Short
        If Main IsNot Nothing AndAlso ActiveMdiChild IsNot Nothing Then
            ' Only a focused Grid gets the headings; any other control gives Nothing.
            Dim GG7 As Grid = TryCast(ActiveMdiChild.ActiveControl, Grid)
            If GG7 IsNot Nothing Then
                For i = 1 To 100
                    GG7.Cell(1, i).Text = ""
                Next i
                ' Set the row as the column header
                FState(Val(ActiveMdiChild.Tag)).GraphType = "QAP-Plutonic"
                ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType
                GG7.Cell(1, 1).Text = "Sample #"
                GG7.Cell(1, 2).Text = "Rockname"
                GG7.Cell(1, 3).Text = "Symbol"
                GG7.Cell(1, 4).Text = "Color"
                GG7.Cell(1, 5).Text = "Q"
                GG7.Cell(1, 6).Text = "A"
                GG7.Cell(1, 7).Text = "P"

            End If
        End If

    End Sub

    Private Sub ViewMineralDataToolStripMenuItem2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolStripStatusLabel2.Click

    End Sub



    Private Sub ViewerToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub

    ''' <summary>
    ''' EnterKeyMoveTo 1 makes Enter move down in the focused grid; only that grid changes here,
    ''' while MRight keeps the choice in shared state.
    ''' </summary>
    Private Sub MoveDownToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MoveDownToolStripMenuItem.Click
        MRight = False
        MoveRightToolStripMenuItem.Checked = False
        MoveDownToolStripMenuItem.Checked = True
        If Main IsNot Nothing Then
            Dim GG6 As Grid = ActiveMdiChild.ActiveControl
            If GG6 IsNot Nothing Then
                GG6.EnterKeyMoveTo = 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' EnterKeyMoveTo 0 makes Enter move right, the counterpart of the Move Down handler.
    ''' </summary>
    Private Sub MoveRightToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MoveRightToolStripMenuItem.Click
        MRight = True
        MoveRightToolStripMenuItem.Checked = True
        MoveDownToolStripMenuItem.Checked = False
        If Main IsNot Nothing Then
            Dim GG5 As Grid = ActiveMdiChild.ActiveControl
            If GG5 IsNot Nothing Then
                GG5.EnterKeyMoveTo = 0
            End If
        End If

    End Sub

    ''' <summary>
    ''' Undo restores a single cell from the shared UndoRow1, UndoCol1 and UndoText1 values, so only
    ''' the most recent recorded edit can be reverted.
    ''' </summary>
    Private Sub UndoToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles UndoToolStripMenuItem.Click
        On Error GoTo DataError
        If Main IsNot Nothing Then
            Dim GG3 As Grid = ActiveMdiChild.ActiveControl
            If GG3 IsNot Nothing Then
                GG3.Cell(UndoRow1, UndoCol1).Text = UndoText1
            End If
        End If
        ' Disabling the item allows one undo per recorded edit; an error jumps past this line,
        ' leaving the item enabled after the message box.
        UndoToolStripMenuItem.Enabled = False
        Exit Sub
DataError:
        MsgBox("UnDo Error", MsgBoxStyle.Exclamation, "Undo Error")
        Exit Sub

    End Sub


    Private Sub DeleteToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DeleteRowToolStripMenuItem.Click
        If Main IsNot Nothing Then
            Dim GG2 As Grid = ActiveMdiChild.ActiveControl
            If GG2 IsNot Nothing Then
                GG2.Selection.DeleteByRow()
            End If
        End If
    End Sub


    Private Sub InsertRowToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles InsertRowToolStripMenuItem.Click
        If Main IsNot Nothing Then
            Dim GG1 As Grid = ActiveMdiChild.ActiveControl
            If GG1 IsNot Nothing Then
                GG1.Selection.InsertRows()
            End If
        End If
    End Sub



    Private Sub SetNumberOfRowsToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SetNumberOfRowsToolStripMenuItem.Click
        If Main Is Nothing Then Exit Sub
        Dim GG12 As Grid = ActiveMdiChild.ActiveControl
        If GG12 Is Nothing Then Exit Sub
        Dim a_Str As String
        ' The prompt is pre-filled with the grid's current Rows value.
        a_Str = InputBox("Warning! This operation may affect your data. Please input the number of rows, ranging from 1 to 10,000,000:", "", GG12.Rows)

        ' Cancel and an empty entry both return an empty string, which leaves the grid untouched.
        If a_Str <> "" Then
            Dim n1 As Integer
            ' Val reads only a leading number, so "250 rows" gives 250 and "abc" gives 0, which
            ' the range check below rejects.
            n1 = Val(a_Str)
            If n1 = GG12.Rows Or n1 < 1 Or n1 > 10000000 Then Exit Sub
            ' Rows is set one higher than the number entered: entering 500 gives Rows = 501.
            GG12.Rows = n1 + 1
        End If

    End Sub

    Private Sub SortToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If Main Is Nothing Then Exit Sub
        Dim GG11 As Grid = ActiveMdiChild.ActiveControl
        If GG11 Is Nothing Then Exit Sub
        Dim Tcol13 As Short
        Tcol13 = CShort(InputBox("Please input the column to sort, ranging from 1 to 100:", "", "1"))
        Tcol13 = Tcol13 + 1
    End Sub


    Private Sub SearchToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        GenSearch1(0)
    End Sub


    Private Sub File2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolStripMenuItem8.Click
        Filename1 = ToolStripMenuItem8.Text
        Filter1 = 2
        Delimiter1 = Chr(9)
        Skip1 = 0
        OpenTextFile(Filename1, Delimiter1, Skip1, Filter1)
    End Sub


    Private Sub File3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolStripMenuItem9.Click
        Filename1 = ToolStripMenuItem9.Text
        Filter1 = 2
        Delimiter1 = Chr(9)
        Skip1 = 0
        OpenTextFile(Filename1, Delimiter1, Skip1, Filter1)
    End Sub


    Private Sub File4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolStripMenuItem10.Click
        Filename1 = ToolStripMenuItem10.Text
        Filter1 = 2
        Delimiter1 = Chr(9)
        Skip1 = 0
        OpenTextFile(Filename1, Delimiter1, Skip1, Filter1)
    End Sub


    ''' <summary>
    ''' Printing starts only when the page setup dialog returns OK; cancelling does nothing, and any
    ''' exception is reported in a critical message box instead of propagating.
    ''' </summary>
    Private Sub PrintToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PrintToolStripMenuItem.Click
        Try
            If Main Is Nothing Then Exit Sub
            Dim GG10 As Grid = ActiveMdiChild.ActiveControl
            If GG10 Is Nothing Then Exit Sub
            If GG10.ShowPageSetupDialog() = Windows.Forms.DialogResult.OK Then
                GG10.Print()
            End If
        Catch Ex As Exception
            MsgBox(Ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub


    Private Sub PrintPreviewToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrintPreview.Click
        Try

            If Main IsNot Nothing Then
                Dim GG9 As Grid = ActiveMdiChild.ActiveControl
                If GG9 IsNot Nothing Then
                    ' The page layout is chosen from the active window's GraphType; every report
                    ' type gets half-unit margins, grid lines, centring and landscape, and any
                    ' other type keeps the grid's current page setup.
                    Select Case FState(Val(ActiveMdiChild.Tag)).GraphType
                        Case "Report-Igneous"
                            GG9.PageSetup.BottomMargin = 0.5!
                            GG9.PageSetup.TopMargin = 0.5!
                            GG9.PageSetup.LeftMargin = 0.5!
                            GG9.PageSetup.RightMargin = 0.5!
                            GG9.PageSetup.PrintGridLines = True
                            GG9.PageSetup.CenterHorizontally = True
                            GG9.PageSetup.CenterVertically = True
                            GG9.PageSetup.Landscape = True
                            ' Zoom is 85 for the Igneous, Metamorphic, Sedimentary and Ore reports
                            ' and 90 for Pyro/Epi and Limestones.
                            GG9.PageSetup.Zoom = 85
                        Case "Report-Pyro/Epi"
                            GG9.PageSetup.BottomMargin = 0.5!
                            GG9.PageSetup.TopMargin = 0.5!
                            GG9.PageSetup.LeftMargin = 0.5!
                            GG9.PageSetup.RightMargin = 0.5!
                            GG9.PageSetup.PrintGridLines = True
                            GG9.PageSetup.CenterHorizontally = True
                            GG9.PageSetup.CenterVertically = True
                            GG9.PageSetup.Landscape = True
                            GG9.PageSetup.Zoom = 90
                        Case "Report-Metamorphic"
                            GG9.PageSetup.BottomMargin = 0.5!
                            GG9.PageSetup.TopMargin = 0.5!
                            GG9.PageSetup.LeftMargin = 0.5!
                            GG9.PageSetup.RightMargin = 0.5!
                            GG9.PageSetup.PrintGridLines = True
                            GG9.PageSetup.CenterHorizontally = True
                            GG9.PageSetup.CenterVertically = True
                            GG9.PageSetup.Landscape = True
                            GG9.PageSetup.Zoom = 85
                        Case "Report-Sedimentary"
                            GG9.PageSetup.BottomMargin = 0.5!
                            GG9.PageSetup.TopMargin = 0.5!
                            GG9.PageSetup.LeftMargin = 0.5!
                            GG9.PageSetup.RightMargin = 0.5!
                            GG9.PageSetup.PrintGridLines = True
                            GG9.PageSetup.CenterHorizontally = True
                            GG9.PageSetup.CenterVertically = True
                            GG9.PageSetup.Landscape = True
                            GG9.PageSetup.Zoom = 85
                        Case "Report-Limestones"
                            GG9.PageSetup.BottomMargin = 0.5!
                            GG9.PageSetup.TopMargin = 0.5!
                            GG9.PageSetup.LeftMargin = 0.5!
                            GG9.PageSetup.RightMargin = 0.5!
                            GG9.PageSetup.PrintGridLines = True
                            GG9.PageSetup.CenterHorizontally = True
                            GG9.PageSetup.CenterVertically = True
                            GG9.PageSetup.Landscape = True
                            GG9.PageSetup.Zoom = 90
                        Case "Report-Ore"
                            GG9.PageSetup.BottomMargin = 0.5!
                            GG9.PageSetup.TopMargin = 0.5!
                            GG9.PageSetup.LeftMargin = 0.5!
                            GG9.PageSetup.RightMargin = 0.5!
                            GG9.PageSetup.PrintGridLines = True
                            GG9.PageSetup.CenterHorizontally = True
                            GG9.PageSetup.CenterVertically = True
                            GG9.PageSetup.Landscape = True
                            GG9.PageSetup.Zoom = 85
                        Case Else
                    End Select
                    ' The preview uses whatever the grid's PageSetup holds at this point,
                    ' including the layout just applied.
                    GG9.PrintPreview()
                End If
            End If
        Catch Ex As Exception
            MsgBox(Ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub


End Class
