Imports FlexCell.Grid
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
''' <summary>
''' Module-wide state and routines for the sheet windows. Each routine that works on a sheet takes
''' the grid from MDIForm1.ActiveMdiChild.ActiveControl, so the caller must make the target sheet
''' active and give its grid focus first. Data then moves through the shared text matrix DataB
''' (column, row) and the numeric arrays Min1 to Min4, Symbol and Color. These stay valid only until
''' PlaceText or PlaceConvertText clears them.
''' </summary>
Module Module1
    Public Response As Boolean
    Private LineWidth As Single
    Private LineDash As Drawing2D.DashStyle
    ''' <summary>
    ''' Text that PrintPage draws as one block. It must be set before the print job starts, because
    ''' the handler reads it on every page event.
    ''' </summary>
    Friend TextToBePrinted As String

    Public SavedRow As Long
    Public SavedCol As Integer
    Public SavedStartRow As Long
    Public SavedStartCol As Integer
    Public SavedEndRow As Long
    Public SavedEndCol As Integer
    Public SavedTopRow As Long
    Public SavedLeftCol As Integer
    Public Desc(20) As String
    Public NumProcFiles As Short
    Public AppPath As String
    Public StartRow2 As Long
    Public NumRows As Long
    Public NextTopRow As Long
    Public ThisRow As Long
    Public LastTopRow As Long
    Public NextRow As Long
    Public TestX As Integer
    Public TestY As Integer
    Public RowHeight As Integer
    Public PixelWidth As Integer
    Public X
    Public W1
    ''' <summary>
    ''' Per-sheet flags, indexed by the integer GenNew stores in each child window's Tag. ReDim
    ''' Preserve in GenNew keeps the earlier sheets' entries while adding the new one.
    ''' </summary>
    Public FState() As FormState
    Public GraphType As String
    Public GraphType3 As String
    Public XCol As Integer
    Public YCol As Integer
    Public ZCol As Integer
    Public Z2Col As Integer
    Public SampleCol As Integer
    Public SymbolCol As Integer
    Public ColorCol As Integer
    Public NameCol As Integer
    Public SortCol As Integer
    ''' <summary>
    ''' Headings from grid row 1, indexed by grid column. Each read routine reallocates it to
    ''' 0..100, and the grid readers fill it from index 1.
    ''' </summary>
    Public ColTitle() As String
    ''' <summary>
    ''' Numeric values of the X, Y, Z and alternate-Z columns, one per data row starting at 1 (grid
    ''' row 2). The read routines fill them with Val of the cell text, and ConvertXYZ rescales them
    ''' in place.
    ''' </summary>
    Public Min1() As Single
    Public Min2() As Single
    Public Min3() As Single
    Public Min4() As Single
    ''' <summary>
    ''' Per-row colour numbers. The read routines either copy them from ColorCol or generate
    ''' repeating sequences when AutoColor is on.
    ''' </summary>
    Public Color() As Single
    ''' <summary>
    ''' Per-row symbol numbers. They are read from SymbolCol, set to 2 when there is no symbol
    ''' column, or generated by ReadGrid and ReadGridbar when AutoSymbol is on.
    ''' </summary>
    Public Symbol() As Single
    ''' <summary>
    ''' Number of data rows currently held. Loops over DataB and the Min arrays run 1 To Num, and
    ''' the read routines assign it only after their row loop has finished.
    ''' </summary>
    Public Num As Single
    Public DataA() As Single
    ''' <summary>
    ''' Working copy of a sheet as text, indexed (column, row) so that ReDim Preserve can grow the
    ''' row dimension. Column numbers match grid columns, row r holds grid row r + 1, and row 0 is
    ''' reserved for headings when a file is written.
    ''' </summary>
    Public DataB(,) As String
    Public DataC() As String
    ''' <summary>
    ''' Sheet windows created by GenNew. The routines here only test whether this array exists
    ''' before reaching for the active child's grid.
    ''' </summary>
    Public Main() As Main1
    Public TernPlot1() As TernGraph1
    Public XYPlot() As XYGraph1
    Public QAPFPlot() As QAPFGraph1
    Public SpiderPLot() As Spider
    Public BarPLot() As BarGraph
    Public LineGraphPLot() As LineGraph
    Public PieChart() As PieGraph1
    Public MForm As MDIForm1
    Public Main1Height As Integer
    Public Search1 As String
    Public Search2 As String
    Public Replace1 As String
    Public Replace2 As Integer
    Public ReplaceAll As Integer
    Public Filename1 As String
    Public Cancel1 As Integer
    ''' <summary>
    ''' Recent-file names mirrored from the four recent-file menu items. UpDateMenu uses indexes 1
    ''' to 4 only.
    ''' </summary>
    Public Filen(4) As String
    Public View As Boolean
    Public NoLabels As Integer
    Public Title11 As String
    Public AxesTitle(4) As String
    Public Xconv As Single
    Public YConv As Single
    Public Noconversion As Boolean
    Public ColSet1(18) As Long
    Public DTables As Integer
    Public ScreenWidth As Single
    Public ScreenHeight As Single
    Public MainName As String
    Public XVal() As Single
    Public SpiderX1(100) As String
    Public SpiderCol(100) As Single
    Public ReadStatus As Integer
    Public ArrayCount As Integer
    Public OpenFile As Integer
    Public NewFile As Integer
    Public NamedFile As Integer
    Public ArrayCount2 As Integer
    Public ArrayCount3 As Integer
    Public ArrayCount4 As Integer
    Public ArrayCount5 As Integer
    Public Arraycount6 As Integer
    Public StartRow As Long
    Public StartCol As Integer
    Public StartCol2 As Integer
    Public GraphSize1 As String
    Public MenuEnabled As Integer
    Public DisplayLabels1 As Integer
    Public PrintLabels1 As Integer
    Public Tickmarks1 As Integer
    Public SysRes As Integer
    Public Rockname() As Object
    Public Thisname As String
    Public Fieldlines1 As Integer
    Public SmallFonts As String
    Public CancelSelect As Integer
    Public QCol As Integer
    Public apCol As Integer
    Public orCol As Integer
    Public abCol As Integer
    Public anCol As Integer
    Public neCol As Integer
    Public lcCol As Integer
    Public kpCol As Integer
    Public hlCol As Integer
    Public thCol As Integer
    Public acCol As Integer
    Public ilCol As Integer
    Public mtCol As Integer
    Public hmCol As Integer
    Public tnCol As Integer
    Public ruCol As Integer
    Public nsCol As Integer
    Public ksCol As Integer
    Public csCol As Integer
    Public woCol As Integer
    Public olCol As Integer
    Public diCol As Integer
    Public hyCol As Integer
    ''' <summary>
    ''' Full-width text snapshot from ReadGridPrint. It is kept apart from DataB so that
    ''' ConvertChem1 can rebuild DataB column by column from it.
    ''' </summary>
    Public DataD(,) As String
    Public SelectExit As Integer
    Public NumCols As Integer
    ''' <summary>
    ''' Decimal places used by FormatData. Values 0 to 6 select a format; any other value leaves the
    ''' cells as they are.
    ''' </summary>
    Public Prec1 As Integer
    Public DefaultColor As Long
    Public ReDraw As Integer
    Public FontColor1 As Long
    Public MRight As Boolean
    Public dbasePath As String
    Public Formula11 As String
    Public FormatAll As Boolean
    Public Locked As Boolean
    Public UndoCol1 As Integer
    Public UndoCol2 As Integer
    Public UndoRow1 As Long
    Public UndoRow2 As Long
    Public UndoText1 As String
    Public UndoEdit As Boolean
    Public ClipCol1 As Integer
    Public ClipCol2 As Integer
    Public ClipRow1 As Long
    Public ClipRow2 As Long
    Public CancelSearch As Boolean
    Public AutoColor As Boolean
    Public AutoSymbol As Boolean
    Public SwapRowCol As Boolean
    Public LinePlot As Boolean
    Public SelFont As String
    Public SelFontSize As Single
    Public SelFontBold As Boolean
    Public SelColor As Long
    Public SelFontItalic As Boolean
    Public ClassTables As Boolean
    Public ClassMyPrinter As Object
    Public ShowAxesT As Boolean
    Public ShowTitle As Boolean
    Public ChangeFont As Boolean
    Public SelSymbol As String
    Public PNumCols As Integer
    Public WinDir As String
    Public HelpFile As String
    Public FilenamePlot As String
    Public Filter1 As Integer
    Public PlotFile1 As Boolean
    Public PlotFile2 As Boolean
    ''' <summary>
    ''' Data extents found by the read routines. Each read resets them to plus and minus 9.9E21, so
    ''' the first data row always replaces both bounds.
    ''' </summary>
    Public GlobXMin As Single
    Public GlobXMax As Single
    Public GlobYMin As Single
    Public GlobYMax As Single
    Public AutoPlotScale As Boolean
    Public AxesTFont1 As String
    Public AxesTFontBold1 As Boolean
    Public AxesTFontUnderline1 As Boolean
    Public AxesTFontStrikeOut1 As Boolean
    Public AxesTFontSize1 As Single
    Public AxesTFontItalic1 As Boolean
    Public AxesTFontColor1 As Long
    Public TitleFont1 As String
    Public TitleFontBold1 As Boolean
    Public TitleFontUnderline1 As Boolean
    Public TitleFontStrikeOut1 As Boolean
    Public TitleFontSize1 As Single
    Public TitleFontItalic1 As Boolean
    Public TitleFontColor1 As Long
    Public AxesFont1 As String
    Public AxesFontBold1 As Boolean
    Public AxesFontSize1 As Single
    Public AxesFontItalic1 As Boolean
    Public AxesFontUnderline1 As Boolean
    Public AxesFontStrikeOut1 As Boolean
    Public AxesFontColor1 As Long
    Public Username As String
    Public CompanyName As String
    Public TitleColor1 As Long
    Public AxesColor1 As Long
    Public AxesTColor1 As Long

    Public VolMafics() As Single
    Public VolAn() As Single
    Public VolAb() As Single
    Public VolNeph() As Single
    Public VolOl() As Single
    Public Sample2 As Single
    Public VolSio2() As Single
    Public VolHbl() As Single
    Public VolCPx() As Single
    Public VolOPx() As Single
    Public VolQtz() As Single
    Public VolKf() As Single
    Public VolLeuc() As Single
    Public VolKal() As Single
    Public VolCs() As Single
    Public VolMTHMIL() As Single
    Public IgnoreMafics As Boolean
    Public VolMaficsPlag() As Single
    Public VolPyroxenes() As Single
    Public VolPlag() As Single
    Public dbasePath2 As String
    Public ClassPlutonic As Boolean
    Public DRRadius As Single
    Public DRAspect As Single
    Public dbasePathmin As String
    Public dbasePathgchem As String
    Public dbasePathemin As String
    Public dbasePathpet As String
    Public dbasePathxrd As String
    Public dbasePathrfmin As String
    Public ClassUMafic As Boolean
    Public ClassVolc As Boolean
    Public Borderstyle1 As Short
    Public MinYTLog1 As Single
    Public MaxYTLog1 As Single
    Public MinXT1 As Single
    Public MaxXT1 As Single
    Public MinYT1 As Single
    Public MaxYT1 As Single
    Public MinXTLog1 As Single
    Public MaxXTLog1 As Single
    Public Cycles1 As Single
    Public SpreadFont1 As String
    Public SpreadFontSize As Single
    Public SpreadFontItalic As Boolean
    Public SpreadFontBold As Boolean
    Public Delimiter1 As String
    Public Skip1 As Short
    ''' <summary>
    ''' Results of CalcStats1 over Min1: range, median, sample standard deviation, mean and sum.
    ''' </summary>
    Public MaxVal1 As Single
    Public MinVal1 As Single
    Public Median1 As Single
    Public StdDev1 As Single
    Public Mean1 As Single
    Public Sum1 As Double
    Public NormalizeCol As Integer
    Public GraphicsFile As String
    Public RockColor1 As Boolean
    Public Symbols2 As Boolean
    Public Birefringence1 As Boolean
    Public SedSymbols1 As Boolean
    Public GeoAge1 As Boolean
    Public Roundness1 As Boolean
    Public Volume1 As Boolean
    Public PointerVis As Boolean
    Public Grainsize1 As Boolean
    Public Grainsize2 As Boolean
    Public PaleoSymbols1 As Boolean
    Public Registered1 As Boolean
    Public Periodic1 As Boolean
    Public TimeScale1 As Boolean
    Public Ratio1 As Single
    Public Ratio2 As Single
    Public GlobPatFont As String
    Public GlobPatSize As Single
    Public GlobPatType As Single
    Public GlobDrawPen As Boolean
    Public SymbSize1 As Single
    Public BordSize1 As Single
    Public NumElements As Single
    Public SpiderNorm1 As String
    Public PapSize3 As Integer
    Public PapSizeDesc As String
    Public Orient2 As Integer
    Public PapWidth3 As Single
    Public PapHeight3 As Single
    Public NumCopies As Integer
    ''' <summary>
    ''' Module copies of the LSQFIT2 inputs and results. LSQFIT2's ByRef parameters carry the same
    ''' names and hide these fields inside that routine.
    ''' </summary>
    Public SDEV As Double
    Public SX1() As Double
    Public SY1() As Double
    Public COEF() As Double
    Public MDEG As Integer
    Public Npts As Long
    Public TotalNormal As Single
    Public ColHead1 As String
    Public LoadedForm As Boolean
    Public D1(,) As Single
    Public TotalChem() As Single
    Public TotalKNa() As Single
    Public TotalFe() As Single
    Public FelsicIndex() As Single
    Public MaficIndex() As Single
    Public MGRatio() As Single
    Public SIIndex() As Single
    Public CalcLeBas As Boolean
    Public WT As Short
    Public CO2Allocation As Short
    Public GlobDrawPat As Boolean
    Public GlobPenWidth As Integer
    Public NewSymbolFont As Font
    Public NewSymbolColor As System.Drawing.Color
    Public SymbolType As String
    Public SymbolSolid As Boolean
    Public ClassTAS As Boolean
    Public UseFeR As Boolean
    Public SubdivideTAS As Boolean
    Public YCol1 As Short
    Public YCol2 As Short
    Public YCol3 As Short
    Public ShowNorms1 As Boolean
    Public EnteredCell1 As Boolean
    ''' <summary>
    ''' Factor stored per row by EquationsOfLeBAS together with the rock name it assigns. It is
    ''' reallocated to 0..Num on each call.
    ''' </summary>
    Public FE2O3Ratio1() As Single
    Public ConvtoVolume As Boolean
    ' The picture handlers build "\diagrams\X.jpg" and hand it to New Bitmap, which does not map
    ' "\" on other systems; the setter turns it into the system's separator (no change on Windows).
    Private GraphicsFile1Path As String
    Public Property GraphicsFile1() As String
        Get
            Return GraphicsFile1Path
        End Get
        Set(ByVal value As String)
            ' Assigning Nothing throws a NullReferenceException, because Replace is called on the
            ' value, so callers must assign a string.
            GraphicsFile1Path = value.Replace("\"c, Path.DirectorySeparatorChar)
        End Set
    End Property
    Public Filter2 As Boolean
    Public Xplotsize As Single
    Public Yplotsize As Single
    Public LicenseCode1 As String
    Public MachCode As String
    Public ValueFormat1 As String
    Public NumFilesDir As Integer
    ''' <summary>
    ''' Column numbers that ReadGridbar uses instead of XCol, YCol and ZCol. They are Single, so
    ''' they are converted to integer indexes when used on DataB.
    ''' </summary>
    Public XColBar As Single
    Public YColBar As Single
    Public ZColBar As Single
    Public ArrayCount8 As Integer
    Public ArrayCount9 As Integer
    Public MultiBar1 As Boolean
    Public UsefromForm As Boolean
    Public NormCalc1 As Boolean
    Public FileType1 As String
    Public Series1Title As String
    Public Series2Title As String
    Public Series3Title As String
    Public Autosizemap1 As Boolean
    Public DisplayAxesLabels1 As Boolean
    Public NumTicks1 As Integer
    Public CalcFilename1 As String
    Public CalcFolder1 As String
    Public Calcfromfile1 As Boolean
    Public Usebatchfiles As Boolean
    Public ModalCalcType As String
    Public CalcModalClass As Boolean
    Public Const TWIPS1 = 1
    Public Const POINTSUNIT1 = 2
    Public Const PIXELS1 = 3
    Public Const CHARACTERS1 = 4
    Public Const INCHES1 = 5
    Public Const MILLIMETERS1 = 6
    Public Const CENTIMETERS1 = 7
    ''' <summary>
    ''' Status of one sheet window. GenNew, OpenTextFile, Open1 and SaveAs1 clear Edit1 and Save1,
    ''' while GenSort1, ConvertChem1 and PlaceConvertText set Edit1 on the new sheet they fill. Sort
    ''' and Convert mark sheets produced by sorting and by the percentage conversion.
    ''' </summary>
    Structure FormState
        Public Edit1 As Boolean
        Public Save1 As Boolean
        Public SaveAs1 As Boolean
        Public Loaded As Boolean
        Public GraphType As String
        Public Convert As Boolean
        Public Sort As Boolean
    End Structure
    ''' <summary>
    ''' Reads the active grid for pie charts into DataB, Min1 to Min4 and Color. Row 1 gives
    ''' ColTitle and NumCols. Grid rows from 2 on become DataB rows 1, 2 and so on, until a row
    ''' whose first NumCols cells are all empty. Unlike ReadGrid, it assigns no symbols and only
    ''' tracks the X extents, so GlobYMin and GlobYMax keep their reset values.
    ''' </summary>
    Sub ReadGridPie()
        Dim Num1 As Long
        Dim Num2 As Long
        Dim BlankColCount As Boolean
        Dim BlankCount As Long
        Dim Blanks As Integer
        Dim Firstcolor1 As Long
        Dim Color1 As Long
        Dim Symbolnum1 As Single
        Dim Thisname As String
        ' Any runtime error, such as a non-grid control having focus or a column index outside
        ' 0..100, restores the cursor and returns. Num then stays 0, because it is only assigned
        ' after the row loop.
        On Error GoTo Err1
        ' DataB is dropped so that the ReDim Preserve calls below build it afresh from the first
        ' data row.
        DataB = Nothing
        GlobXMin = 9.9 * 10 ^ 21
        GlobYMin = GlobXMin
        GlobXMax = -9.9 * 10 ^ 21
        GlobYMax = -9.9 * 10 ^ 21
        ReadStatus = -1
        BlankCount = 0
        Num = 0
        ' ColTitle is reallocated on every read, so headings from an earlier sheet never carry
        ' over into this one.
        ReDim ColTitle(100)
        Dim MyCell As DataGridCell
        Cursor.Current = Cursors.WaitCursor
        ' With no sheet window created yet, nothing is read and Num stays 0.
        If Not (Main Is Nothing) Then
            Dim grid1 As FlexCell.Grid
            ' The focused control of the active child is taken as the grid. If it is some other
            ' kind of control, the conversion fails and the error handler ends the read.
            grid1 = MDIForm1.ActiveMdiChild.ActiveControl
            If Not (grid1 Is Nothing) Then
                Num1 = 1
                ' The first empty heading ends the columns. Headings "Sample", "SiO2", "" give
                ' NumCols = 2, and an empty first heading gives NumCols = 0. With 100 filled
                ' headings, NumCols = 100 and the loop ends through its Until test.
                Do
                    ColTitle(Num1) = grid1.Cell(1, Num1).Text
                    If ColTitle(Num1) = "" Then
                        NumCols = Num1 - 1
                        Exit Do
                    Else
                        If Num1 >= 100 Then
                            NumCols = 100
                        End If
                    End If
                    Num1 = Num1 + 1
                Loop Until Num1 > 100
                Num1 = 1
                For Num2 = 2 To grid1.Rows - 1
                    ' Only the last dimension can grow under Preserve, which is why DataB is
                    ' (column, row). Each array is sized to Num2 while this pass writes index Num2
                    ' - 1.
                    ReDim Preserve DataB(100, Num2)
                    ReDim Preserve Rockname(Num2)
                    ReDim Preserve Min1(Num2)
                    ReDim Preserve Min2(Num2)
                    ReDim Preserve Min3(Num2)
                    ReDim Preserve Min4(Num2)
                    ReDim Preserve Symbol(Num2)
                    ReDim Preserve Color(Num2)
                    BlankCount = 0
                    ' Every cell of the row is copied as text before any number is taken from it,
                    ' so DataB keeps the exact entries even where Val turns them into 0.
                    For Num1 = 1 To NumCols
                        DataB(Num1, Num2 - 1) = grid1.Cell(Num2, Num1).Text
                        If DataB(Num1, Num2 - 1) = "" Then
                            BlankCount = BlankCount + 1
                        End If
                    Next
                    ' A row whose NumCols cells are all empty ends the data, and filled rows below
                    ' it are not read. With NumCols = 0 the very first row matches, so nothing is
                    ' read.
                    If BlankCount = NumCols Then
                        BlankColCount = True
                        Exit For
                    End If
                    ' A column number of 0 or less means the value is not taken. Val reads the
                    ' leading number of the text, so "12.5 wt" gives 12.5 and "n.d." gives 0.
                    If XCol > 0 Then
                        Thisname = DataB(XCol, Num2 - 1)
                        Min1(Num2 - 1) = Val(Thisname)
                    Else
                        Min1(Num2) = 0
                    End If
                    If YCol > 0 Then
                        Thisname = DataB(YCol, Num2 - 1)
                        Min2(Num2 - 1) = Val(Thisname)
                    Else
                        Min2(Num2) = 0
                    End If
                    If ZCol > 0 Then
                        Thisname = DataB(ZCol, Num2 - 1)
                        Min3(Num2 - 1) = Val(Thisname)
                    Else
                        Min3(Num2 - 1) = 0
                    End If
                    ' The alternate Z column is read only when the X value is zero and the
                    ' alternate cell holds text. Each row therefore carries either an X value or
                    ' an alternate value, and ConvertXYZ relies on this either/or split.
                    If Z2Col < 100 And Z2Col > 0 And Min1(Num2 - 1) = 0 And DataB(Z2Col, Num2 - 1) <> "" Then
                        Thisname = DataB(Z2Col, Num2 - 1)
                        Min4(Num2 - 1) = Val(Thisname)
                    Else
                        Min4(Num2 - 1) = 0
                    End If
                    ' Colours run from 1 to 14 and then restart. Data rows 1 to 14 get colours 1
                    ' to 14 and row 15 gets colour 1 again, because each row where (Num2 - 2) Mod
                    ' 14 is 0 forces the counter back to 1.
                    If AutoColor = True Then
                        Color1 = Color1 + 1
                        If (Num2 - 2) Mod 14 = 0 Then
                            If Color1 Mod 14 = 0 Then
                                Color1 = 0
                            End If
                            Color1 = 1
                            Color(Num2 - 1) = Color1
                            ' The generated number is also written into the colour column of
                            ' DataB, so it appears in the sheet when DataB is written back.
                            DataB(ColorCol, Num2 - 1) = Trim(Color(Num2 - 1))
                        Else
                            Color(Num2 - 1) = Color1
                            DataB(ColorCol, Num2 - 1) = Trim(Color(Num2 - 1))
                        End If
                    End If
                    If AutoColor = False Then
                        If ColorCol > 0 Then
                            Color(Num2 - 1) = Val(DataB(ColorCol, Num2 - 1))
                        Else
                            Color(Num2 - 1) = 0
                        End If
                    End If
                    ' Only the X extents are updated in this routine.
                    If Min1(Num2 - 1) > GlobXMax Then
                        GlobXMax = Min1(Num2 - 1)
                    End If
                    If Min1(Num2 - 1) < GlobXMin Then
                        GlobXMin = Min1(Num2 - 1)
                    End If
                Next
                ' Num2 holds the row where the loop stopped: the all-empty row, or grid1.Rows when
                ' none was found. Num2 - 2 therefore counts the data rows either way. With
                ' grid1.Rows = 6 and no empty row, rows 2 to 5 give Num = 4; an empty row 4 gives
                ' Num = 2.
                If BlankColCount = True Then
                    Num = Num2 - 2
                Else
                    Num = Num2 - 2
                End If
            End If
        End If
        Cursor.Current = Cursors.Default
        Exit Sub
Err1:
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub
    ''' <summary>
    ''' Checks the stored licence through the LogicNP CryptoLicensing library. The local machine
    ''' code is saved in MachCode first. The key in LicenseCode1 is stored whenever the saved
    ''' licence cannot be loaded or reports the listed status. The evaluation dialog then decides
    ''' whether the program may continue; a False result shows the expiry form with the machine code
    ''' and ends the process.
    ''' </summary>
    Sub GetLIcenseInfo()
        Dim sKey As String = "<<validation key>>"
        Dim license As New LogicNP.CryptoLicensing.CryptoLicense("<<license code>>", sKey)
        Dim LocalMachCode As String
        Dim lc As New LogicNP.CryptoLicensing.CryptoLicense
        ' An instance without a key is enough to read the machine code, which is kept in MachCode
        ' and also quoted in the expiry message below.
        LocalMachCode = lc.GetLocalMachineCodeAsString()
        MachCode = LocalMachCode
        license.StorageMode = CType(2, LogicNP.CryptoLicensing.LicenseStorageMode)
        ' Not binds tighter than Or and neither operator short-circuits, so Status is evaluated
        ' even when Load returns False.
        If Not license.Load() Or license.Status = CType(262144, LogicNP.CryptoLicensing.LicenseStatus) Then
            license.LicenseCode = LicenseCode1
            license.Save()

        End If
        If Not license.ShowEvaluationInfoDialog("ZaldeTo V8", "http://www.vendor.example/order.htm") Then
            Expired1.TextBox1.Text = "Your evaluation has expired, purchase a license key and email your user name and serial number: (" & LocalMachCode & ") to support@vendor.example to get your registration key"
            Expired1.ShowDialog()
            ' Application.Exit only asks the message loops to close. The End statement after it
            ' stops the process at once, so no caller code runs after an expired evaluation.
            Application.Exit()
            End
        Else
            ' The Boolean returned here is not used.
            license.IsEvaluationLicense()
        End If
        ' The licence object is disposed only on the path where the program keeps running.
        license.Dispose()
    End Sub
    Public Property MyCell() As DataGridCell
        Get
        End Get
        Set(ByVal value As DataGridCell)

        End Set
    End Property
    ''' <summary>
    ''' Print handler that draws TextToBePrinted in 10-point regular type, with its top-left corner
    ''' at 50,50 in page units. ev.HasMorePages is never set, so each job prints a single page.
    ''' </summary>
    Private Sub PrintPage(ByVal sender As Object, ByVal ev As PrintPageEventArgs)
        Dim newfont As New Font("Microsoft San Serif", 10)
        ev.Graphics.DrawString(TextToBePrinted, New Font(newfont, FontStyle.Regular), Brushes.Black, 50, 50)
    End Sub
    ''' <summary>
    ''' Opens a new empty sheet window and makes it active. ArrayCount gives the new sheet its
    ''' index, FState grows to include it, and the index is stored in the window's Tag so later code
    ''' can find the sheet's flags through ActiveMdiChild.Tag. Routines that place results in a
    ''' fresh sheet call this before reaching for the active grid.
    ''' </summary>
    Sub GenNew()
        On Error GoTo Err1
        Cursor.Current = Cursors.WaitCursor
        Enable1()
        Filename1 = " "
        NamedFile = 0 'Generic Sheet
        ArrayCount = ArrayCount + 1
        ReDim Preserve FState(ArrayCount)
        ' Without Preserve, Main keeps only the new window. Earlier windows stay open because the
        ' MDI parent holds them, and the routines here only test Main for Nothing.
        ReDim Main(ArrayCount)
        Main(ArrayCount) = New Main1
        Main(ArrayCount).MdiParent = MDIForm1
        Main(ArrayCount).Show()
        ' Show has just made the new child active, so its Tag receives the same index used for
        ' FState and Main.
        MDIForm1.ActiveMdiChild.Tag = ArrayCount
        FState(MDIForm1.ActiveMdiChild.Tag).Save1 = False
        FState(MDIForm1.ActiveMdiChild.Tag).Edit1 = False
        Cursor.Current = Cursors.Default
        FState(Val(MDIForm1.ActiveMdiChild.Tag)).GraphType = "Not Defined"
        Exit Sub
Err1:
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub
    ''' <summary>
    ''' Enables the menus and toolbar buttons that need an open sheet. Disable1 switches off exactly
    ''' the same items, so the two lists must be changed together.
    ''' </summary>
    Sub Enable1()
        MDIForm1.mnuPrintPreview.Enabled = True
        MDIForm1.mnuSave.Enabled = True
        MDIForm1.mnuSaveAs.Enabled = True
        MDIForm1.mnuImport.Enabled = True
        MDIForm1.mnuEdit.Enabled = True
        MDIForm1.mnuOptions.Enabled = True
        MDIForm1.mnuPlot.Enabled = True
        MDIForm1.mnuGeochem.Enabled = True
        MDIForm1.mnuModal.Enabled = True
        MDIForm1.mnuWindows.Enabled = True
        MDIForm1.butSave.Enabled = True
        MDIForm1.butPrint.Enabled = True
        MDIForm1.butPrintPreview.Enabled = True
    End Sub
    ''' <summary>
    ''' Mirror of Enable1, for when no sheet is available.
    ''' </summary>
    Sub Disable1()
        MDIForm1.mnuPrintPreview.Enabled = False
        MDIForm1.mnuSave.Enabled = False
        MDIForm1.mnuSaveAs.Enabled = False
        MDIForm1.mnuImport.Enabled = False
        MDIForm1.mnuEdit.Enabled = False
        MDIForm1.mnuOptions.Enabled = False
        MDIForm1.mnuPlot.Enabled = False
        MDIForm1.mnuGeochem.Enabled = False
        MDIForm1.mnuModal.Enabled = False
        MDIForm1.mnuWindows.Enabled = False
        MDIForm1.butSave.Enabled = False
        MDIForm1.butPrint.Enabled = False
        MDIForm1.butPrintPreview.Enabled = False
    End Sub
    ''' <summary>
    ''' Loads a delimited text file into a new sheet window. Each line is split on Delimiter1 and
    ''' line n goes to grid row n, so row 1 holds the file's first line as headings. Lines numbered
    ''' below Skip1 still get a row but stay empty. Only Filter1 values 1 to 4 read anything; other
    ''' values leave the new sheet empty.
    ''' </summary>
    Sub OpenTextFile(ByVal Filename1 As String, ByVal Delimiter1 As String, ByVal Skip1 As Short, ByVal Filter1 As Short)
        GenNew()
        Dim FileNumber As Integer
        Dim MyData As String
        Dim Num1 As Long
        Dim Dim1 As Short
        Dim Num2 As Long
        ' The parameters Filename1, Delimiter1, Skip1 and Filter1 hide the module fields of the
        ' same names, so this routine leaves those fields unchanged.
        Cursor.Current = Cursors.WaitCursor
        If Not (Main Is Nothing) Then
            Try
                Dim grid1 As FlexCell.Grid
                grid1 = MDIForm1.ActiveMdiChild.ActiveControl
                If Not (grid1 Is Nothing) Then
                    Select Case Filter1
                        Case 1, 2, 3, 4 'Delimited text file
                            ' FileMode.Open throws for a missing file. The Catch shows the
                            ' message, and the new sheet is still titled and flagged below.
                            Dim fs As New System.IO.FileStream(Filename1, FileMode.Open)
                            Dim objReader As New System.IO.StreamReader(fs)
                            Dim StringArray
                            Num1 = 0
                            ' Redrawing is paused while rows are added one line at a time, and
                            ' turned back on after the Select.
                            grid1.AutoRedraw = False
                            grid1.Rows = 1
                            Do While objReader.EndOfStream = False
                                StringArray = Split(objReader.ReadLine(), Delimiter1)
                                Num1 = Num1 + 1
                                grid1.Rows = grid1.Rows + 1
                                ' Columns are widened to 102 for the load and cut back to 101
                                ' afterwards. At most 102 fields per line are used; later fields
                                ' are dropped.
                                grid1.Cols = 102
                                Dim1 = UBound(StringArray)
                                If Dim1 > 101 Then Dim1 = 101
                                For Num2 = 0 To Dim1
                                    If Num1 >= Skip1 Then
                                        grid1.Cell(Num1, Num2 + 1).Text = StringArray(Num2)
                                    Else
                                        Exit For
                                    End If
                                Next
                            Loop
                            objReader.Close()
                            fs.Close()
                    End Select
                    grid1.AutoRedraw = True
                    grid1.Refresh()
                    ' At least two rows are kept, so the sheet has a heading row and one data row
                    ' even for an empty file.
                    If grid1.Rows < 2 Then grid1.Rows = 2
                    grid1.Cols = 101
                End If
                grid1.Cols = 101
            Catch ex As Exception
                MessageBox.Show(Err.Description, "Open Error", MessageBoxButtons.OK)
            End Try
        End If
        ' The window title combines NewFile with the full path of the file.
        MDIForm1.ActiveMdiChild.Text = "Sheet" & NewFile & "-" & Filename1
        FState(MDIForm1.ActiveMdiChild.Tag).Edit1 = False
        FState(MDIForm1.ActiveMdiChild.Tag).Save1 = False
        Enable1()
        ' OpenFile is set to -1 after both loading and saving.
        OpenFile = -1
        Cursor.Current = Cursors.Default
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Reads CalcFilename1 straight into DataB, without a grid, for calculations run from a file.
    ''' The first line is treated as a header and skipped, each later line becomes DataB row 1, 2
    ''' and so on, and Num ends as the number of rows stored.
    ''' </summary>
    Sub Readfromfile()
        Dim FileNumber As Integer
        Dim MyData As String
        Dim Num1 As Long
        Dim Dim1 As Short
        Dim Num2 As Long
        Cursor.Current = Cursors.WaitCursor
        Cursor.Current = Cursors.WaitCursor
        DataB = Nothing
        Try
            ' Filter1 is forced to 2, so the comma/tab branch always runs. The fields are still
            ' split on whatever Delimiter1 currently holds.
            Filter1 = 2 'Comma delimited
            Select Case Filter1
                Case 1
                Case 2, 3 'Comma Separated, Tab delimited or spaced
                    Dim fs As New System.IO.FileStream(CalcFilename1, FileMode.Open)
                    Dim objReader As New System.IO.StreamReader(fs)
                    Dim StringArray
                    Do While objReader.EndOfStream = False
                        ' Num1 is 0 only on the first pass, so exactly one line is discarded. A
                        ' header plus three data lines gives Num = 3.
                        If Num1 = 0 Then
                            objReader.ReadLine() 'skip first line
                        End If
                        ' Split keeps empty fields, so "a,,b" gives three fields and the middle
                        ' one is stored as an empty string.
                        StringArray = Split(objReader.ReadLine(), Delimiter1)
                        Num1 = Num1 + 1
                        ' Rows are added one at a time with Preserve. Row 0 of DataB stays free
                        ' for the headings that AddHeadings2 or AddHeadingsModal write later.
                        ReDim Preserve DataB(100, Num1)
                        Dim1 = UBound(StringArray)
                        If Dim1 > 101 Then Dim1 = 101
                        For Num2 = 0 To Dim1
                            DataB(Num2 + 1, Num1) = StringArray(Num2)
                        Next
                    Loop
                    Num = Num1
                    objReader.Close()
                    fs.Close()
            End Select
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Save File Error", MessageBoxButtons.OK)
        End Try
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Reads CalcFilename1 into DataB as Readfromfile does, and also fills Min1 to Min4 from DataB
    ''' columns 5 to 8 of each row. Unlike Readfromfile, it does not clear DataB first, and it sets
    ''' Num to two less than the number of rows stored.
    ''' </summary>
    Sub ReadFileModal()
        Dim FileNumber As Integer
        Dim MyData As String
        Dim Num1 As Long
        Dim Dim1 As Short
        Dim Num2 As Long
        Cursor.Current = Cursors.WaitCursor
        Try
            Filter1 = 2 'Comma delimited
            Select Case Filter1
                Case 1
                Case 2, 3 'Comma Separated, Tab delimited or spaced
                    Dim fs As New System.IO.FileStream(CalcFilename1, FileMode.Open)
                    Dim objReader As New System.IO.StreamReader(fs)
                    Dim StringArray
                    Do While objReader.EndOfStream = False
                        If Num1 = 0 Then
                            objReader.ReadLine() 'skip first line
                        End If
                        StringArray = Split(objReader.ReadLine(), Delimiter1)
                        Num1 = Num1 + 1
                        ReDim Preserve DataB(100, Num1)
                        ReDim Preserve Min1(Num1)
                        ReDim Preserve Min2(Num1)
                        ReDim Preserve Min3(Num1)
                        ReDim Preserve Min4(Num1)
                        Dim1 = UBound(StringArray)
                        If Dim1 > 101 Then Dim1 = 101
                        For Num2 = 0 To Dim1
                            DataB(Num2 + 1, Num1) = StringArray(Num2)
                            Min1(Num1) = Val(StringArray(Num2))
                        Next
                        ' After the field loop, Min1 to Min4 take the numbers in columns 5 to 8 of
                        ' the row just stored.
                        Min1(Num1) = Val(DataB(5, Num1))
                        Min2(Num1) = Val(DataB(6, Num1))
                        Min3(Num1) = Val(DataB(7, Num1))
                        Min4(Num1) = Val(DataB(8, Num1))
                    Loop
                    ' With a header and five data lines, Num1 is 5 and Num becomes 3, so loops
                    ' over 1 To Num leave the last two stored rows out.
                    Num = Num1 - 2
                    objReader.Close()
                    fs.Close()
            End Select
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Open Error", MessageBoxButtons.OK)
        End Try
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Moves Filename1 to the top of the four-entry recent-file menu and shifts the others down. If
    ''' it is already first, nothing moves. If it sits at position 3, the order 1, 2, 3, 4 becomes
    ''' 3, 1, 2, 4. A new name pushes the old fourth entry out. All four items are shown afterwards,
    ''' whether empty or not.
    ''' </summary>
    Sub UpDateMenu(ByVal Filename1)
        Dim Temp4 As String
        On Error GoTo Err1
        Filen(1) = MDIForm1.ToolStripMenuItem7.Text
        Filen(2) = MDIForm1.ToolStripMenuItem8.Text
        Filen(3) = MDIForm1.ToolStripMenuItem9.Text
        Filen(4) = MDIForm1.ToolStripMenuItem10.Text
        ' The match is on the exact text, so the same file written differently, for instance as a
        ' relative path, counts as a new entry.
        If Filename1 <> Filen(1) Then
            If Filename1 = Filen(2) Then
                Temp4 = Filen(1)
                Filen(1) = Filen(2)
                Filen(2) = Temp4
            ElseIf Filename1 = Filen(3) Then
                Temp4 = Filen(1)
                Filen(1) = Filen(3)
                Filen(3) = Filen(2)
                Filen(2) = Temp4
            ElseIf Filename1 = Filen(4) Then
                Temp4 = Filen(1)
                Filen(1) = Filen(4)
                Filen(4) = Filen(3)
                Filen(3) = Filen(2)
                Filen(2) = Temp4
            Else
                Temp4 = Filen(1)
                Filen(1) = Filename1
                Filen(4) = Filen(3)
                Filen(3) = Filen(2)
                Filen(2) = Temp4
            End If
        End If
        MDIForm1.ToolStripMenuItem7.Text = Filen(1)
        MDIForm1.ToolStripMenuItem7.Visible = True
        MDIForm1.ToolStripMenuItem8.Text = Filen(2)
        MDIForm1.ToolStripMenuItem8.Visible = True
        MDIForm1.ToolStripMenuItem9.Text = Filen(3)
        MDIForm1.ToolStripMenuItem9.Visible = True
        MDIForm1.ToolStripMenuItem10.Text = Filen(4)
        MDIForm1.ToolStripMenuItem10.Visible = True
        Exit Sub
Err1:
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub
    ''' <summary>
    ''' Dispatches a search request on the active sheet. Only Index 1 does anything, by running
    ''' SearchForT; 0 and 2 fall through silently.
    ''' </summary>
    Sub GenSearch1(ByVal Index)
        On Error GoTo Err1
        Cancel1 = 0
        If Main Is Nothing Then
        Else
            Dim mygrid1 As FlexCell.Grid
            mygrid1 = MDIForm1.ActiveMdiChild.ActiveControl
            If Not (mygrid1 Is Nothing) Then
                Select Case Index
                    Case 0
                    Case 1
                        SearchForT()
                    Case 2
                End Select
            End If
        End If
        Exit Sub
Err1:
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub
    ''' <summary>
    ''' Finds the next cell whose whole text equals Search1 and gives it focus. The scan starts just
    ''' right of the active cell and runs to column 100. It then covers columns 1 to 100 of each
    ''' following row and wraps from the last grid row to row 1. It ends with a not-found message
    ''' when it comes back to the start cell.
    ''' </summary>
    Sub SearchForT()
        On Error GoTo Err1
        Dim X As Long
        Dim Y As Long
        Dim Blanks As Short
        Dim CurrentCol As Short
        Dim TempVar As String
        Dim FirstPass As Short
        Dim BlankCount As Long
        Dim CheckCount As Long
        Dim MaxRows As Long
        X = 1
        Blanks = 0
        FirstPass = 1
        CheckCount = 1
        ' MaxRows starts very large, so the start-cell check limits the scan until an almost empty
        ' row lowers it.
        MaxRows = 1000000
        Cursor.Current = Cursors.WaitCursor
        If Main Is Nothing Then
        Else
            Dim grid2 As FlexCell.Grid
            grid2 = MDIForm1.ActiveMdiChild.ActiveControl
            If Not (grid2 Is Nothing) Then
                ' The active cell's row and column are raised to at least 1, so the scan begins
                ' inside the data area.
                StartRow = grid2.ActiveCell.Row
                If StartRow < 1 Then StartRow = 1
                StartCol = grid2.ActiveCell.Col
                If StartCol < 1 Then StartCol = 1
                StartCol = StartCol
                Y = StartRow
                Do
                    ' Only the first row starts after the active cell. Every later row, including
                    ' the start row on the wrap-around pass, starts at column 1.
                    If Y = StartRow And FirstPass = 1 Then
                        CurrentCol = StartCol + 1
                    Else
                        CurrentCol = 1
                    End If
                    Blanks = 0
                    For X = CurrentCol To 100
                        TempVar = grid2.Cell(Y, X).Text
                        ' A row with at most one filled cell among columns 1 to 100 reaches 99
                        ' blanks, and MaxRows then drops to the active cell's row. With the active
                        ' cell in row 5 and row 9 empty, MaxRows becomes 5 and the scan stops
                        ' after row 11 with the "Search Completed" message.
                        If TempVar = "" Then
                            Blanks = Blanks + 1
                            If Blanks = 99 Then
                                MaxRows = grid2.ActiveCell.Row
                                Blanks = 0
                            End If
                        End If
                        ' The match test comes before the start-cell test, so on the wrap-around
                        ' pass the start cell itself is checked once before the search reports
                        ' that nothing was found.
                        If Search1 = TempVar Then
                            Cursor.Current = Cursors.Default
                            grid2.Cell(Y, X).SetFocus()
                            Exit Sub
                        End If
                        ' FirstPass is 0 only after the first row is done, so this exit fires only
                        ' when the scan has come all the way round.
                        If Y = StartRow And X = StartCol And FirstPass = 0 Then
                            MsgBox("Search Completed", MsgBoxStyle.Critical, "Not Found")
                            Cursor.Current = Cursors.Default
                            Exit Sub
                        End If
                    Next
                    Y = Y + 1
                    ' The cancel flag is read between rows and cleared when it is honoured, so a
                    ' cancel request applies to one search only.
                    If CancelSearch = True Then
                        Cursor.Current = Cursors.Default
                        CancelSearch = False
                        Exit Sub
                    End If
                    FirstPass = 0
                    ' Row 0 is never scanned. After the last row the scan continues at row 1,
                    ' which holds the headings.
                    If Y = grid2.Rows Then
                        Y = 1
                    End If
                    CheckCount = CheckCount + 1
                Loop Until CheckCount > MaxRows + 2
                MsgBox("Search Completed", MsgBoxStyle.Critical, "Search Completed")
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If
        Cursor.Current = Cursors.Default
        Exit Sub
Err1:
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub
    ''' <summary>
    ''' Replaces every cell whose whole text equals Search1 with Replace1, using the same row-by-row
    ''' scan and wrap-around as SearchForT. Here the scan includes the active cell on the first row
    ''' and keeps going after each replacement. It ends with a message when it returns to the start
    ''' cell or when the MaxRows limit is reached.
    ''' </summary>
    Sub ReplaceAllT()
        On Error GoTo Err1
        Dim X As Long
        Dim Y As Long
        Dim Blanks As Short
        Dim CurrentCol As Short
        Dim TempVar As String
        Dim FirstPass As Short
        Dim BlankCount As Long
        Dim CheckCount As Long
        Dim MaxRows As Long
        X = 1
        Blanks = 0
        FirstPass = 1
        CheckCount = 1
        MaxRows = 1000000
        Cursor.Current = Cursors.WaitCursor
        If Main Is Nothing Then
        Else
            Dim grid2 As FlexCell.Grid
            grid2 = MDIForm1.ActiveMdiChild.ActiveControl
            If Not (grid2 Is Nothing) Then
                StartRow = grid2.ActiveCell.Row
                If StartRow < 1 Then StartRow = 1
                StartCol = grid2.ActiveCell.Col
                If StartCol < 1 Then StartCol = 1
                StartCol = StartCol
                Y = StartRow
                Do
                    If Y = StartRow And FirstPass = 1 Then
                        CurrentCol = StartCol
                    Else
                        CurrentCol = 1
                    End If
                    Blanks = 0
                    For X = CurrentCol To 100
                        TempVar = grid2.Cell(Y, X).Text
                        If TempVar = "" Then
                            Blanks = Blanks + 1
                            If Blanks = 99 Then
                                MaxRows = grid2.ActiveCell.Row
                                Blanks = 0
                            End If
                        End If
                        If Search1 = TempVar Then
                            Cursor.Current = Cursors.Default
                            ' Focus moves to each replaced cell in turn, so the last replacement
                            ' is left selected.
                            grid2.Cell(Y, X).SetFocus()
                            grid2.Cell(Y, X).Text = Replace1
                        End If
                        ' On the wrap-around pass the start cell was already handled on the first
                        ' row, so the scan can stop as soon as it gets back there.
                        If Y = StartRow And X = StartCol And FirstPass = 0 Then
                            MsgBox("Search/Replace Completed", MsgBoxStyle.Critical, "Completed")
                            Cursor.Current = Cursors.Default
                            Exit Sub
                        End If
                    Next
                    Y = Y + 1
                    If CancelSearch = True Then
                        Cursor.Current = Cursors.Default
                        CancelSearch = False
                        Exit Sub
                    End If
                    FirstPass = 0
                    If Y = grid2.Rows Then
                        Y = 1
                    End If
                    CheckCount = CheckCount + 1
                Loop Until CheckCount > MaxRows + 2
                MsgBox("Search Completed", MsgBoxStyle.Critical, "Search Completed")
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If
        Cursor.Current = Cursors.Default
        Exit Sub
Err1:
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub
    ''' <summary>
    ''' Replaces the active cell's text with Replace1 only when it equals Search1 exactly; no other
    ''' cell is examined.
    ''' </summary>
    Sub ReplaceT()
        On Error GoTo Err1
        Dim Y As Integer
        Dim X As Integer
        X = 1
        Cursor.Current = Cursors.WaitCursor
        If Main Is Nothing Then
        Else
            Dim grid1 As FlexCell.Grid
            grid1 = MDIForm1.ActiveMdiChild.ActiveControl
            If Not (grid1 Is Nothing) Then
                StartRow = grid1.ActiveCell.Row
                If StartRow < 1 Then StartRow = 1
                StartCol = grid1.ActiveCell.Col
                If StartCol < 1 Then StartCol = 1
                StartCol = StartCol
                If grid1.Cell(StartRow, StartCol).Text = Search1 Then
                    grid1.Cell(StartRow, StartCol).Text = Replace1
                End If
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If
        Cursor.Current = Cursors.Default
        Exit Sub
Err1:
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub
    ''' <summary>
    ''' Sorts the data rows of the active sheet by SortCol and shows the result in a new sheet
    ''' window, leaving the original sheet untouched. ReadGrid loads DataB, and a bubble sort swaps
    ''' whole rows (columns 1 to NumCols) into ascending order. GenNew then opens a window and
    ''' PlaceText writes the headings and rows into it.
    ''' </summary>
    Sub GenSort1()
        Dim X As Integer
        Dim Y As Integer
        Dim Z As Integer
        Dim ChangeFlag As Integer
        Dim Temp1 As String
        On Error GoTo Err1
        Cursor.Current = Cursors.WaitCursor
        ' ReadGrid also regenerates symbols and colours when AutoSymbol or AutoColor is on, and
        ' those values go into DataB and so into the sorted sheet.
        ReadGrid()
        ChangeFlag = 0
        ' The first data cell of the sort column chooses the comparison. "Basalt" gives Val 0 and
        ' a first character other than "0", so the rows compare as text; "0.5" or "0" compare
        ' numerically. An empty first cell makes Asc raise an error, which ends in the "Sorting
        ' Error" message.
        If Val(DataB(SortCol, 1)) = 0 And Not (Asc(DataB(SortCol, 1)) = Asc(0)) Then
            For X = 2 To Num
                ' Each pass walks from the last row up to X, carrying the smallest remaining value
                ' up to row X. Rows 3, 1, 2 become 1, 3, 2 after the first pass and 1, 2, 3 after
                ' the second.
                For Y = Num To X Step -1
                    ' Text order compares character by character, so in this branch "10" sorts
                    ' before "9".
                    If DataB(SortCol, Y - 1) > DataB(SortCol, Y) Then
                        For Z = 1 To NumCols
                            Temp1 = DataB(Z, Y - 1)
                            DataB(Z, Y - 1) = DataB(Z, Y)
                            DataB(Z, Y) = Temp1
                        Next
                        ChangeFlag = 1
                    End If
                Next
                ' A pass with no swap means the rows are already in order. Setting X to Num makes
                ' Next step past the end and stop the sort.
                If ChangeFlag = 0 Then
                    X = Num
                Else
                    ChangeFlag = 0
                End If
            Next
        Else
            For X = 2 To Num
                For Y = Num To X Step -1
                    ' Val turns non-numeric cells into 0, so text mixed into a numeric column
                    ' sorts as if it were 0.
                    If Val(DataB(SortCol, Y - 1)) > Val(DataB(SortCol, Y)) Then
                        For Z = 1 To NumCols
                            Temp1 = DataB(Z, Y - 1)
                            DataB(Z, Y - 1) = DataB(Z, Y)
                            DataB(Z, Y) = Temp1
                        Next
                        ChangeFlag = 1
                    End If
                Next
                If ChangeFlag = 0 Then
                    X = Num
                Else
                    ChangeFlag = 0
                End If
            Next
        End If
        ' GenNew must come after sorting: it makes the new empty sheet active, and PlaceText
        ' writes into whichever grid is active.
        GenNew()
        PlaceText()
        ' The flags land on the new sheet, since GenNew made it the active child.
        FState(MDIForm1.ActiveMdiChild.Tag).Sort = True
        FState(Val(MDIForm1.ActiveMdiChild.Tag)).Edit1 = True
        Cursor.Current = Cursors.Default
        Exit Sub
Err1:
        MsgBox("Sorting Error, Check Data", MsgBoxStyle.Exclamation, "Sort Error")
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub
    ''' <summary>
    ''' Reads the active grid for plotting into DataB, Min1 to Min4, Symbol and Color, and updates
    ''' both the X and Y extents. Row 1 supplies ColTitle and NumCols. Data rows run from grid row 2
    ''' until the first row whose NumCols cells are all empty, and Num ends as the count of rows
    ''' read. Every routine that consumes DataB or the Min arrays must follow a read like this one.
    ''' </summary>
    Sub ReadGrid()
        Dim Num1 As Long
        Dim Num2 As Long
        Dim BlankColCount As Boolean
        Dim BlankCount As Long
        Dim Blanks As Integer
        Dim Firstcolor1 As Single
        Dim Thiscolor1 As Long
        Dim Color1 As Single
        Dim Symbol1 As Single
        Dim Thisname As String
        On Error GoTo Err1
        DataB = Nothing
        GlobXMin = 9.9 * 10 ^ 21
        GlobYMin = GlobXMin
        GlobXMax = -9.9 * 10 ^ 21
        GlobYMax = -9.9 * 10 ^ 21
        Symbol1 = 0
        ReadStatus = -1
        BlankCount = 0
        Num = 0
        ReDim ColTitle(100)
        Dim MyCell As DataGridCell
        Cursor.Current = Cursors.WaitCursor
        If Not (Main Is Nothing) Then
            Dim grid1 As FlexCell.Grid
            grid1 = MDIForm1.ActiveMdiChild.ActiveControl
            If Not (grid1 Is Nothing) Then
                Num1 = 1
                Do
                    ColTitle(Num1) = grid1.Cell(1, Num1).Text
                    If ColTitle(Num1) = "" Then
                        NumCols = Num1 - 1
                        Exit Do
                    Else
                        If Num1 >= 100 Then
                            NumCols = 100
                        End If
                    End If
                    Num1 = Num1 + 1
                Loop Until Num1 > 100
                Num1 = 1
                For Num2 = 2 To grid1.Rows - 1
                    ReDim Preserve DataB(100, Num2)
                    ReDim Preserve Rockname(Num2)
                    ReDim Preserve Min1(Num2)
                    ReDim Preserve Min2(Num2)
                    ReDim Preserve Min3(Num2)
                    ReDim Preserve Min4(Num2)
                    ReDim Preserve Symbol(Num2)
                    ReDim Preserve Color(Num2)
                    BlankCount = 0
                    For Num1 = 1 To NumCols
                        DataB(Num1, Num2 - 1) = grid1.Cell(Num2, Num1).Text
                        If DataB(Num1, Num2 - 1) = "" Then
                            BlankCount = BlankCount + 1
                        End If
                    Next
                    If BlankCount = NumCols Then
                        BlankColCount = True
                        Exit For
                    End If
                    If XCol > 0 Then
                        Thisname = DataB(XCol, Num2 - 1)
                        Min1(Num2 - 1) = Val(Thisname)
                    Else
                        Min1(Num2) = 0
                    End If
                    If YCol > 0 Then
                        Thisname = DataB(YCol, Num2 - 1)
                        Min2(Num2 - 1) = Val(Thisname)
                    Else
                        Min2(Num2) = 0
                    End If
                    If ZCol > 0 Then
                        Thisname = DataB(ZCol, Num2 - 1)
                        Min3(Num2 - 1) = Val(Thisname)
                    Else
                        Min3(Num2 - 1) = 0
                    End If
                    If Z2Col < 100 And Z2Col > 0 And Min1(Num2 - 1) = 0 And DataB(Z2Col, Num2 - 1) <> "" Then
                        Thisname = DataB(Z2Col, Num2 - 1)
                        Min4(Num2 - 1) = Val(Thisname)
                    Else
                        Min4(Num2 - 1) = 0
                    End If
                    ' Symbols run from 1 to 11 within a block of 11 rows while the colour stays
                    ' fixed, and the colour steps up at each new block. Data rows 1 to 11 get
                    ' symbols 1 to 11 in colour 1, and rows 12 to 22 get the same symbols in
                    ' colour 2. After colour 11 the colour goes back to 1.
                    If AutoSymbol = True Then
                        Symbol1 = Symbol1 + 1
                        If (Num2 - 2) Mod 11 = 0 Then
                            If Color1 Mod 11 = 0 Then
                                Color1 = 0
                            End If
                            Symbol1 = 1
                            Color1 = Color1 + 1
                            Color(Num2 - 1) = Color1
                            Symbol(Num2 - 1) = Symbol1
                            ' Both generated numbers are written into DataB, so they appear in the
                            ' sheet when DataB is written back.
                            DataB(SymbolCol, Num2 - 1) = Trim(Symbol(Num2 - 1))
                            DataB(ColorCol, Num2 - 1) = Trim(Color(Num2 - 1))
                        Else
                            Symbol(Num2 - 1) = Symbol1
                            Color(Num2 - 1) = Color1
                            DataB(SymbolCol, Num2 - 1) = Trim(Symbol(Num2 - 1))
                            DataB(ColorCol, Num2 - 1) = Trim(Color(Num2 - 1))
                        End If
                    End If
                    ' This block runs after the symbol block, so with both flags on, its 1-to-14
                    ' colour cycle replaces the colours chosen above. It also advances Symbol1 by
                    ' one at each new 14-row block, which shifts the symbols of the rows that
                    ' follow.
                    If AutoColor = True Then
                        Thiscolor1 = Thiscolor1 + 1
                        If (Num2 - 2) Mod 14 = 0 Then
                            If Thiscolor1 Mod 14 = 0 Then
                                Thiscolor1 = 0
                            End If
                            Thiscolor1 = 1
                            Symbol1 = Symbol1 + 1
                            Color(Num2 - 1) = Thiscolor1
                            DataB(ColorCol, Num2 - 1) = Trim(Color(Num2 - 1))
                        Else
                            Color(Num2 - 1) = Thiscolor1
                            DataB(ColorCol, Num2 - 1) = Trim(Color(Num2 - 1))
                        End If
                    End If
                    ' Without AutoSymbol, the symbol comes from SymbolCol, or is 2 for every row
                    ' when there is no symbol column.
                    If AutoSymbol = False Then
                        If SymbolCol > 0 Then
                            Symbol(Num2 - 1) = Val(DataB(SymbolCol, Num2 - 1))
                        Else
                            Symbol(Num2 - 1) = 2
                        End If
                    End If
                    If AutoColor = False Then
                        If ColorCol > 0 Then
                            Color(Num2 - 1) = Val(DataB(ColorCol, Num2 - 1))
                        Else
                            Color(Num2 - 1) = 0
                        End If
                    End If
                    ' Both extents are updated here, so GlobXMin..GlobXMax and GlobYMin..GlobYMax
                    ' span every row read.
                    If Min2(Num2 - 1) > GlobYMax Then
                        GlobYMax = Min2(Num2 - 1)
                    End If
                    If Min2(Num2 - 1) < GlobYMin Then
                        GlobYMin = Min2(Num2 - 1)
                    End If
                    If Min1(Num2 - 1) > GlobXMax Then
                        GlobXMax = Min1(Num2 - 1)
                    End If
                    If Min1(Num2 - 1) < GlobXMin Then
                        GlobXMin = Min1(Num2 - 1)
                    End If
                Next
                ' Num2 is the row where the loop stopped, so Num2 - 2 is the number of data rows
                ' in both branches.
                If BlankColCount = True Then
                    Num = Num2 - 2
                Else
                    Num = Num2 - 2
                End If
            End If
        End If
        Cursor.Current = Cursors.Default
        Exit Sub
Err1:
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub

    ''' <summary>
    ''' Performs the same read as ReadGrid, but X, Y and Z come from XColBar, YColBar and ZColBar.
    ''' The alternate value for Min4 is taken from the column just right of ZColBar: with ZColBar =
    ''' 7, it is read from column 8 when the X value is zero.
    ''' </summary>
    Sub ReadGridbar()
        Dim Num1 As Long
        Dim Num2 As Long
        Dim BlankColCount As Boolean
        Dim BlankCount As Long
        Dim Blanks As Integer
        Dim Firstcolor1 As Single
        Dim Thiscolor1 As Long
        Dim Color1 As Single
        Dim Symbol1 As Single
        Dim Thisname As String
        On Error GoTo Err1
        DataB = Nothing
        GlobXMin = 9.9 * 10 ^ 21
        GlobYMin = GlobXMin
        GlobXMax = -9.9 * 10 ^ 21
        GlobYMax = -9.9 * 10 ^ 21
        Symbol1 = 0
        ReadStatus = -1
        BlankCount = 0
        Num = 0
        ReDim ColTitle(100)
        Dim MyCell As DataGridCell
        Cursor.Current = Cursors.WaitCursor
        If Not (Main Is Nothing) Then
            Dim grid1 As FlexCell.Grid
            grid1 = MDIForm1.ActiveMdiChild.ActiveControl
            If Not (grid1 Is Nothing) Then
                Num1 = 1
                Do
                    ColTitle(Num1) = grid1.Cell(1, Num1).Text
                    If ColTitle(Num1) = "" Then
                        NumCols = Num1 - 1
                        Exit Do
                    Else
                        If Num1 >= 100 Then
                            NumCols = 100
                        End If
                    End If
                    Num1 = Num1 + 1
                Loop Until Num1 > 100
                Num1 = 1
                For Num2 = 2 To grid1.Rows - 1
                    ReDim Preserve DataB(100, Num2)
                    ReDim Preserve Rockname(Num2)
                    ReDim Preserve Min1(Num2)
                    ReDim Preserve Min2(Num2)
                    ReDim Preserve Min3(Num2)
                    ReDim Preserve Min4(Num2)
                    ReDim Preserve Symbol(Num2)
                    ReDim Preserve Color(Num2)
                    BlankCount = 0
                    For Num1 = 1 To NumCols
                        DataB(Num1, Num2 - 1) = grid1.Cell(Num2, Num1).Text
                        If DataB(Num1, Num2 - 1) = "" Then
                            BlankCount = BlankCount + 1
                        End If
                    Next
                    If BlankCount = NumCols Then
                        BlankColCount = True
                        Exit For
                    End If
                    If XColBar > 0 Then
                        Thisname = DataB(XColBar, Num2 - 1)
                        Min1(Num2 - 1) = Val(Thisname)
                    Else
                        Min1(Num2) = 0
                    End If
                    If YColBar > 0 Then
                        Thisname = DataB(YColBar, Num2 - 1)
                        Min2(Num2 - 1) = Val(Thisname)
                    Else
                        Min2(Num2) = 0
                    End If
                    If ZColBar > 0 Then
                        Thisname = DataB(ZColBar, Num2 - 1)
                        Min3(Num2 - 1) = Val(Thisname)
                    Else
                        Min3(Num2 - 1) = 0
                    End If
                    ' Requiring ZColBar below 100 keeps ZColBar + 1 inside DataB's columns 0 to
                    ' 100.
                    If ZColBar < 100 And ZColBar > 0 And Min1(Num2 - 1) = 0 And DataB(ZColBar + 1, Num2 - 1) <> "" Then
                        Thisname = DataB(ZColBar + 1, Num2 - 1)
                        Min4(Num2 - 1) = Val(Thisname)
                    Else
                        Min4(Num2 - 1) = 0
                    End If
                    If AutoSymbol = True Then
                        Symbol1 = Symbol1 + 1
                        If (Num2 - 2) Mod 11 = 0 Then
                            If Color1 Mod 11 = 0 Then
                                Color1 = 0
                            End If
                            Symbol1 = 1
                            Color1 = Color1 + 1
                            Color(Num2 - 1) = Color1
                            Symbol(Num2 - 1) = Symbol1
                            DataB(SymbolCol, Num2 - 1) = Trim(Symbol(Num2 - 1))
                            DataB(ColorCol, Num2 - 1) = Trim(Color(Num2 - 1))
                        Else
                            Symbol(Num2 - 1) = Symbol1
                            Color(Num2 - 1) = Color1
                            DataB(SymbolCol, Num2 - 1) = Trim(Symbol(Num2 - 1))
                            DataB(ColorCol, Num2 - 1) = Trim(Color(Num2 - 1))
                        End If
                    End If
                    If AutoColor = True Then
                        Thiscolor1 = Thiscolor1 + 1
                        If (Num2 - 2) Mod 14 = 0 Then
                            If Thiscolor1 Mod 14 = 0 Then
                                Thiscolor1 = 0
                            End If
                            Thiscolor1 = 1
                            Symbol1 = Symbol1 + 1
                            Color(Num2 - 1) = Thiscolor1
                            DataB(ColorCol, Num2 - 1) = Trim(Color(Num2 - 1))
                        Else
                            Color(Num2 - 1) = Thiscolor1
                            DataB(ColorCol, Num2 - 1) = Trim(Color(Num2 - 1))
                        End If
                    End If
                    If AutoSymbol = False Then
                        If SymbolCol > 0 Then
                            Symbol(Num2 - 1) = Val(DataB(SymbolCol, Num2 - 1))
                        Else
                            Symbol(Num2 - 1) = 2
                        End If
                    End If
                    If AutoColor = False Then
                        If ColorCol > 0 Then
                            Color(Num2 - 1) = Val(DataB(ColorCol, Num2 - 1))
                        Else
                            Color(Num2 - 1) = 0
                        End If
                    End If
                    If Min2(Num2 - 1) > GlobYMax Then
                        GlobYMax = Min2(Num2 - 1)
                    End If
                    If Min2(Num2 - 1) < GlobYMin Then
                        GlobYMin = Min2(Num2 - 1)
                    End If
                    If Min1(Num2 - 1) > GlobXMax Then
                        GlobXMax = Min1(Num2 - 1)
                    End If
                    If Min1(Num2 - 1) < GlobXMin Then
                        GlobXMin = Min1(Num2 - 1)
                    End If
                Next
                If BlankColCount = True Then
                    Num = Num2 - 2
                Else
                    Num = Num2 - 2
                End If
            End If
        End If
        Cursor.Current = Cursors.Default
        Exit Sub
Err1:
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub
    ''' <summary>
    ''' Reads the whole active grid as text into DataD, for ConvertChem1. All 100 headings are read
    ''' without stopping at a blank one. A data row ends the read only when all 100 of its cells are
    ''' empty. Min1 to Min4 are filled as in ReadGrid, but symbols, colours and extents are left
    ''' alone.
    ''' </summary>
    Sub ReadGridPrint()
        Dim Num1 As Long
        Dim Num2 As Long
        Dim BlankColCount As Boolean
        Dim BlankCount As Long
        Dim Blanks As Integer
        Dim Thisname As String
        On Error GoTo Err1
        DataD = Nothing
        Cursor.Current = Cursors.WaitCursor
        ReadStatus = -1
        BlankCount = 0
        Num = 0
        ReDim ColTitle(100)
        Dim MyCell As DataGridCell
        If Not (Main Is Nothing) Then
            Dim grid1 As FlexCell.Grid
            grid1 = MDIForm1.ActiveMdiChild.ActiveControl
            If Not (grid1 Is Nothing) Then
                Num1 = 1
                Do
                    ColTitle(Num1) = grid1.Cell(1, Num1).Text
                    Num1 = Num1 + 1
                Loop Until Num1 > 100
                ' NumCols stays at 100 after this routine, and PlaceText later uses that value
                ' when ConvertChem1 writes its rebuilt sheet.
                NumCols = 100
                Num1 = 1
                For Num2 = 2 To grid1.Rows - 1
                    ReDim Preserve DataD(100, Num2)
                    ReDim Preserve Rockname(Num2)
                    ReDim Preserve Min1(Num2)
                    ReDim Preserve Min2(Num2)
                    ReDim Preserve Min3(Num2)
                    ReDim Preserve Min4(Num2)
                    ReDim Preserve Symbol(Num2)
                    ReDim Preserve Color(Num2)
                    BlankCount = 0
                    For Num1 = 1 To NumCols
                        DataD(Num1, Num2 - 1) = grid1.Cell(Num2, Num1).Text
                        If DataD(Num1, Num2 - 1) = "" Then
                            BlankCount = BlankCount + 1
                        End If
                    Next
                    If BlankCount = NumCols Then
                        BlankColCount = True
                        Exit For
                    End If
                    If XCol > 0 Then
                        Thisname = DataD(XCol, Num2 - 1)
                        Min1(Num2 - 1) = Val(Thisname)
                    Else
                        Min1(Num2) = 0
                    End If
                    If YCol > 0 Then
                        Thisname = DataD(YCol, Num2 - 1)
                        Min2(Num2 - 1) = Val(Thisname)
                    Else
                        Min2(Num2) = 0
                    End If
                    If ZCol > 0 Then
                        Thisname = DataD(ZCol, Num2 - 1)
                        Min3(Num2 - 1) = Val(Thisname)
                    Else
                        Min3(Num2 - 1) = 0
                    End If
                    If Z2Col < 100 And Z2Col > 0 And Min1(Num2 - 1) = 0 And DataD(Z2Col, Num2 - 1) <> "" Then
                        Thisname = DataD(Z2Col, Num2 - 1)
                        Min4(Num2 - 1) = Val(Thisname)
                    Else
                        Min4(Num2 - 1) = 0
                    End If
                Next
                If BlankColCount = True Then
                    Num = Num2 - 2
                Else
                    Num = Num2 - 2
                End If
            End If
        End If
        Cursor.Current = Cursors.Default
        Exit Sub
Err1:
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub
    ''' <summary>
    ''' Writes ColTitle into row 1 and DataB rows 1 to Num into grid rows 2 onwards of the active
    ''' grid, then releases DataB, Min1 to Min3, Symbol and Color. Because the arrays are cleared,
    ''' any routine that needs the data again must read the grid afresh. Callers run GenNew first
    ''' when the output should go to a new sheet.
    ''' </summary>
    Sub PlaceText()
        On Error GoTo Err1
        Dim Num2 As Long
        Dim Num3 As Long
        Cursor.Current = Cursors.WaitCursor
        If Not (Main Is Nothing) Then
            Dim grid1 As FlexCell.Grid
            grid1 = MDIForm1.ActiveMdiChild.ActiveControl
            If Not (grid1 Is Nothing) Then
                ' Rows is set from Num, so the grid holds the heading row and the data rows.
                grid1.Rows = Num + 2
                For Num3 = 1 To NumCols
                    grid1.Cell(1, Num3).Text = ColTitle(Num3)
                Next
                For Num2 = 2 To Num + 2
                    For Num3 = 1 To NumCols
                        ' Grid row Num2 receives DataB row Num2 - 1, matching the offset the read
                        ' routines use.
                        grid1.Cell(Num2, Num3).Text = DataB(Num3, Num2 - 1)
                    Next
                Next
            End If
        End If
        Cursor.Current = Cursors.Default
        DataB = Nothing
        Min1 = Nothing
        Min2 = Nothing
        Min3 = Nothing
        Symbol = Nothing
        Color = Nothing
        MDIForm1.UndoToolStripMenuItem.Enabled = False
        Exit Sub
Err1:
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub
    ''' <summary>
    ''' Rebuilds a chemistry sheet into a fixed column layout. ReadGridPrint copies the active sheet
    ''' into DataD, and each source column is moved to a set DataB column according to its heading
    ''' (SiO2 to column 5, K2O to 14, Total to 31, and so on). A new sheet then receives the data,
    ''' and PlaceHead writes the standard headings. Columns whose heading is not recognised are
    ''' dropped.
    ''' </summary>
    Sub ConvertChem1()
        On Error GoTo Err1
        ReadGridPrint()
        Cursor.Current = Cursors.WaitCursor
        ' Nothing more is done for a sheet with no data rows.
        If Num < 1 Then
            Exit Sub
        End If
        Dim Num2 As Long
        Dim Num3 As Long
        Dim BCounter As Integer
        Dim TestVar1 As Integer
        Dim Decimals As Boolean
        Dim commas As Boolean
        Dim Decimal1()
        Dim FindDec As Integer
        ' DataB starts with a row 0, so ReDim Preserve can add the data rows one by one.
        ReDim DataB(100, 0)
        For Num2 = 1 To Num
            ReDim Preserve DataB(100, Num2)
            For Num3 = 1 To 100
                ' Headings are trimmed and upper-cased before matching, so " sio2 " matches
                ' "SIO2". The cleaned value is stored back in ColTitle, so repeating this for
                ' every row changes nothing after the first.
                ColTitle(Num3) = Trim(ColTitle(Num3))
                ColTitle(Num3) = UCase(ColTitle(Num3))
                ' Any heading starting with "SAMPLE", such as "Sample #" or "SAMPLE ID", goes to
                ' column 1. If two source columns match the same target, the one further right
                ' wins, because it is copied last.
                If Strings.Left(ColTitle(Num3), 6) = "SAMPLE" Then
                    DataB(1, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "ROCKNAME" Then
                    DataB(2, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "SYMBOL" Then
                    DataB(3, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "COLOR" Then
                    DataB(4, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "SIO2" Then
                    DataB(5, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "TIO2" Then
                    DataB(6, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "AL2O3" Then
                    DataB(7, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "FE2O3" Then
                    DataB(8, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "FEO" Then
                    DataB(9, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "MNO" Then
                    DataB(10, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "MGO" Then
                    DataB(11, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "CAO" Then
                    DataB(12, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "NA2O" Then
                    DataB(13, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "K2O" Then
                    DataB(14, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "P2O5" Then
                    DataB(15, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "H2O+" Then
                    DataB(16, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "H2O-" Then
                    DataB(17, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "CO2" Then
                    DataB(18, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "OTHER" Then
                    DataB(19, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "CL" Then
                    DataB(29, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "F" Then
                    DataB(28, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "S" Then
                    DataB(30, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "CR2O3" Then
                    DataB(21, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "ZRO2" Then
                    DataB(20, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "V2O3" Then
                    DataB(22, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "NIO" Then
                    DataB(23, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "COO" Then
                    DataB(24, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "BAO" Then
                    DataB(25, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "SRO" Then
                    DataB(26, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "RB2O" Then
                    DataB(27, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "TOTAL" Then
                    DataB(31, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "K2O+NA2O" Then
                    DataB(32, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "FEOT" Then
                    DataB(33, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "MGRATIO" Then
                    DataB(34, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "FELSIC INDEX" Then
                    DataB(35, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "MAFIC INDEX" Then
                    DataB(36, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "SINDEX" Then
                    DataB(37, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "RB" Then
                    DataB(38, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "CS" Then
                    DataB(39, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "SR" Then
                    DataB(40, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "BA" Then
                    DataB(41, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "Y" Then
                    DataB(42, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "ZR" Then
                    DataB(43, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "HF" Then
                    DataB(44, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "V" Then
                    DataB(45, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "NB" Then
                    DataB(46, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "TA" Then
                    DataB(47, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "CR" Then
                    DataB(48, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "CO" Then
                    DataB(49, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "NI" Then
                    DataB(50, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "CU" Then
                    DataB(51, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "ZN" Then
                    DataB(52, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "GA" Then
                    DataB(53, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "AS" Then
                    DataB(54, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "MO" Then
                    DataB(55, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "W" Then
                    DataB(56, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "RU" Then
                    DataB(57, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "RH" Then
                    DataB(58, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "PD" Then
                    DataB(59, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "RE" Then
                    DataB(60, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "OS" Then
                    DataB(61, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "IR" Then
                    DataB(62, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "PT" Then
                    DataB(63, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "AG" Then
                    DataB(64, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "SN" Then
                    DataB(65, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "SB" Then
                    DataB(66, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "AU" Then
                    DataB(67, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "HG" Then
                    DataB(68, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "PB" Then
                    DataB(69, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "BI" Then
                    DataB(70, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "LA" Then
                    DataB(71, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "CE" Then
                    DataB(72, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "PR" Then
                    DataB(73, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "TH" Then
                    DataB(74, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "PA" Then
                    DataB(75, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "U" Then
                    DataB(76, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "ND" Then
                    DataB(77, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "PM" Then
                    DataB(78, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "SM" Then
                    DataB(79, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "EU" Then
                    DataB(80, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "GD" Then
                    DataB(81, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "TB" Then
                    DataB(82, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "DY" Then
                    DataB(83, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "HO" Then
                    DataB(84, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "ER" Then
                    DataB(85, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "TM" Then
                    DataB(86, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "YB" Then
                    DataB(87, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "LU" Then
                    DataB(88, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "TRACE1" Then
                    DataB(89, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "TRACE2" Then
                    DataB(90, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "TRACE3" Then
                    DataB(91, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "TRACE4" Then
                    DataB(92, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "TRACE5" Then
                    DataB(93, Num2) = DataD(Num3, Num2)
                End If
                If ColTitle(Num3) = "SILICA GRADE" Then
                    DataB(94, Num2) = DataD(Num3, Num2)
                End If
            Next
        Next
        GenNew()
        ' PlaceText writes ColTitle, which still holds the source sheet's upper-cased headings.
        ' PlaceHead must therefore run after it, to clear row 1 and write the headings that match
        ' the new layout.
        PlaceText()
        PlaceHead()
        Cursor.Current = Cursors.Default
        FState(Val(MDIForm1.ActiveMdiChild.Tag)).Edit1 = True
        Exit Sub
Err1:
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub
    ''' <summary>
    ''' Writes the standard chemistry headings into row 1 of the active grid, matching the column
    ''' layout used by ConvertChem1 and AddHeadings; the three must be kept in step if a column
    ''' moves. Row 1 is cleared first, so no stale heading survives.
    ''' </summary>
    Sub PlaceHead()
        On Error GoTo Err1
        Dim Num2 As Short
        If Main Is Nothing Then
        Else
            Dim MyGrid1 As FlexCell.Grid

            MyGrid1 = MDIForm1.ActiveMdiChild.ActiveControl
            If Not (MyGrid1 Is Nothing) Then
                For Num2 = 1 To 100
                    MyGrid1.Cell(1, Num2).Text = ""
                Next
                ' A column number of 0 counts as False, so the sample, name, symbol and colour
                ' headings are written only for columns that are set. With NameCol = 2, the
                ' heading "Rockname" goes to column 2.
                If SampleCol Then MyGrid1.Cell(1, SampleCol).Text = "Sample #"
                If NameCol Then MyGrid1.Cell(1, NameCol).Text = "Rockname"
                If SymbolCol Then MyGrid1.Cell(1, SymbolCol).Text = "Symbol"
                If ColorCol Then MyGrid1.Cell(1, ColorCol).Text = "Color"
                MyGrid1.Cell(1, 5).Text = "SiO2"
                MyGrid1.Cell(1, 6).Text = "TiO2"
                MyGrid1.Cell(1, 7).Text = "Al2O3"
                MyGrid1.Cell(1, 8).Text = "Fe2O3"
                MyGrid1.Cell(1, 9).Text = "FeO"
                MyGrid1.Cell(1, 10).Text = "MnO"
                MyGrid1.Cell(1, 11).Text = "MgO"
                MyGrid1.Cell(1, 12).Text = "CaO"
                MyGrid1.Cell(1, 13).Text = "Na2O"
                MyGrid1.Cell(1, 14).Text = "K2O"
                MyGrid1.Cell(1, 16).Text = "H2O+"
                MyGrid1.Cell(1, 17).Text = "H2O-"
                MyGrid1.Cell(1, 15).Text = "P2O5"
                MyGrid1.Cell(1, 18).Text = "CO2"
                MyGrid1.Cell(1, 19).Text = "Other"
                MyGrid1.Cell(1, 29).Text = "Cl"
                MyGrid1.Cell(1, 28).Text = "F"
                MyGrid1.Cell(1, 30).Text = "S"
                MyGrid1.Cell(1, 21).Text = "Cr2O3"
                MyGrid1.Cell(1, 20).Text = "ZrO2"
                MyGrid1.Cell(1, 22).Text = "V2O3"
                MyGrid1.Cell(1, 23).Text = "NiO"
                MyGrid1.Cell(1, 24).Text = "CoO"
                MyGrid1.Cell(1, 25).Text = "BaO"
                MyGrid1.Cell(1, 26).Text = "SrO"
                MyGrid1.Cell(1, 27).Text = "Rb2O"
                MyGrid1.Cell(1, 31).Text = "Total"
                MyGrid1.Cell(1, 32).Text = "K2O+Na2O"
                MyGrid1.Cell(1, 33).Text = "FeOt"
                MyGrid1.Cell(1, 34).Text = "MgRatio"
                MyGrid1.Cell(1, 35).Text = "Felsic Index"
                MyGrid1.Cell(1, 36).Text = "Mafic Index"
                MyGrid1.Cell(1, 37).Text = "SIndex"
                MyGrid1.Cell(1, 38).Text = "Rb"
                MyGrid1.Cell(1, 39).Text = "Cs"
                MyGrid1.Cell(1, 40).Text = "Sr"
                MyGrid1.Cell(1, 41).Text = "Ba"
                MyGrid1.Cell(1, 42).Text = "Y"
                MyGrid1.Cell(1, 43).Text = "Zr"
                MyGrid1.Cell(1, 44).Text = "Hf"
                MyGrid1.Cell(1, 45).Text = "V"
                MyGrid1.Cell(1, 46).Text = "Nb"
                MyGrid1.Cell(1, 47).Text = "Ta"
                MyGrid1.Cell(1, 48).Text = "Cr"
                MyGrid1.Cell(1, 49).Text = "Co"
                MyGrid1.Cell(1, 50).Text = "Ni"
                MyGrid1.Cell(1, 51).Text = "Cu"
                MyGrid1.Cell(1, 52).Text = "Zn"
                MyGrid1.Cell(1, 53).Text = "Ga"
                MyGrid1.Cell(1, 54).Text = "As"
                MyGrid1.Cell(1, 55).Text = "Mo"
                MyGrid1.Cell(1, 56).Text = "W"
                MyGrid1.Cell(1, 57).Text = "Ru"
                MyGrid1.Cell(1, 58).Text = "Rh"
                MyGrid1.Cell(1, 59).Text = "Pd"
                MyGrid1.Cell(1, 60).Text = "Re"
                MyGrid1.Cell(1, 61).Text = "Os"
                MyGrid1.Cell(1, 62).Text = "Ir"
                MyGrid1.Cell(1, 63).Text = "Pt"
                MyGrid1.Cell(1, 64).Text = "Ag"
                MyGrid1.Cell(1, 65).Text = "Sn"
                MyGrid1.Cell(1, 66).Text = "Sb"
                MyGrid1.Cell(1, 67).Text = "Au"
                MyGrid1.Cell(1, 68).Text = "Hg"
                MyGrid1.Cell(1, 69).Text = "Pb"
                MyGrid1.Cell(1, 70).Text = "Bi"
                MyGrid1.Cell(1, 71).Text = "La"
                MyGrid1.Cell(1, 72).Text = "Ce"
                MyGrid1.Cell(1, 73).Text = "Pr"
                MyGrid1.Cell(1, 74).Text = "Th"
                MyGrid1.Cell(1, 75).Text = "Pa"
                MyGrid1.Cell(1, 76).Text = "U"
                MyGrid1.Cell(1, 77).Text = "Nd"
                MyGrid1.Cell(1, 78).Text = "Pm"
                MyGrid1.Cell(1, 79).Text = "Sm"
                MyGrid1.Cell(1, 80).Text = "Eu"
                MyGrid1.Cell(1, 81).Text = "Gd"
                MyGrid1.Cell(1, 82).Text = "Tb"
                MyGrid1.Cell(1, 83).Text = "Dy"
                MyGrid1.Cell(1, 84).Text = "Ho"
                MyGrid1.Cell(1, 85).Text = "Er"
                MyGrid1.Cell(1, 86).Text = "Tm"
                MyGrid1.Cell(1, 87).Text = "Yb"
                MyGrid1.Cell(1, 88).Text = "Lu"
                MyGrid1.Cell(1, 89).Text = "Trace1"
                MyGrid1.Cell(1, 90).Text = "Trace2"
                MyGrid1.Cell(1, 91).Text = "Trace3"
                MyGrid1.Cell(1, 92).Text = "Trace4"
                MyGrid1.Cell(1, 93).Text = "Trace5"
                MyGrid1.Cell(1, 31).Text = "Total"
            End If
        End If
        Exit Sub
Err1:
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub
    ''' <summary>
    ''' Puts headings into row 0 of DataB before Writetofile saves it. When ClassPlutonic,
    ''' ClassVolc, ClassUMafic or NormCalc1 is set, the current ColTitle entries 1 to 100 are
    ''' copied. Otherwise, for ClassTAS or ShowNorms1, AddHeadings writes the fixed chemistry
    ''' headings. When none of the flags is set, row 0 is left as it is.
    ''' </summary>
    Public Sub AddHeadings2()
        Dim Num2 As Short
        If ClassPlutonic Or ClassVolc Or ClassUMafic Or NormCalc1 Then
            ColTitle(0) = "Sample #"
            Num2 = 0
            ' Only cell (0, 0) is written by this loop; Num2 just counts the passes.
            Do
                DataB(0, 0) = ""
                Num2 = Num2 + 1
            Loop Until Num2 > 100
            Num2 = 1
            Do
                ' DataB must already have a row 0 and ColTitle must hold at least 101 entries,
                ' which the grid read routines ensure.
                DataB(Num2, 0) = ColTitle(Num2)
                Num2 = Num2 + 1
            Loop Until Num2 > 100
        ElseIf ClassTAS Or ShowNorms1 Then
            Num2 = 0
            Do
                DataB(0, 0) = ""
                Num2 = Num2 + 1
            Loop Until Num2 > 100
            AddHeadings()
        End If
    End Sub
    ''' <summary>
    ''' Writes the fixed chemistry headings into row 0 of DataB, using the same column layout as
    ''' PlaceHead. The sample, name, symbol and colour headings go wherever SampleCol, NameCol,
    ''' SymbolCol and ColorCol point. A column number of 0 sends its heading to cell (0, 0), which
    ''' Writetofile does not save.
    ''' </summary>
    Sub AddHeadings()
        ' If DataB is Nothing or has no row 0, the first assignment fails and the handler returns
        ' with no headings written.
        On Error GoTo Err1
        DataB(SampleCol, 0) = "Sample #"
        DataB(NameCol, 0) = "Rockname"
        DataB(SymbolCol, 0) = "Symbol"
        DataB(ColorCol, 0) = "Color"
        DataB(5, 0) = "SiO2"
        DataB(6, 0) = "TiO2"
        DataB(7, 0) = "Al2O3"
        DataB(8, 0) = "Fe2O3"
        DataB(9, 0) = "FeO"
        DataB(10, 0) = "MnO"
        DataB(11, 0) = "MgO"
        DataB(12, 0) = "CaO"
        DataB(13, 0) = "Na2O"
        DataB(14, 0) = "K2O"
        DataB(16, 0) = "H2O+"
        DataB(17, 0) = "H2O-"
        DataB(15, 0) = "P2O5"
        DataB(18, 0) = "CO2"
        DataB(19, 0) = "Other"
        DataB(29, 0) = "Cl"
        DataB(28, 0) = "F"
        DataB(30, 0) = "S"
        DataB(21, 0) = "Cr2O3"
        DataB(20, 0) = "ZrO2"
        DataB(22, 0) = "V2O3"
        DataB(23, 0) = "NiO"
        DataB(24, 0) = "CoO"
        DataB(25, 0) = "BaO"
        DataB(26, 0) = "SrO"
        DataB(27, 0) = "Rb2O"
        DataB(31, 0) = "Total"
        DataB(32, 0) = "K2O+Na2O"
        DataB(33, 0) = "FeOt"
        DataB(34, 0) = "MgRatio"
        DataB(35, 0) = "Felsic Index"
        DataB(36, 0) = "Mafic Index"
        DataB(37, 0) = "SIndex"
        DataB(38, 0) = "Rb"
        DataB(39, 0) = "Cs"
        DataB(40, 0) = "Sr"
        DataB(41, 0) = "Ba"
        DataB(42, 0) = "Y"
        DataB(43, 0) = "Zr"
        DataB(44, 0) = "Hf"
        DataB(45, 0) = "V"
        DataB(46, 0) = "Nb"
        DataB(47, 0) = "Ta"
        DataB(48, 0) = "Cr"
        DataB(49, 0) = "Co"
        DataB(50, 0) = "Ni"
        DataB(51, 0) = "Cu"
        DataB(52, 0) = "Zn"
        DataB(53, 0) = "Ga"
        DataB(54, 0) = "As"
        DataB(55, 0) = "Mo"
        DataB(56, 0) = "W"
        DataB(57, 0) = "Ru"
        DataB(58, 0) = "Rh"
        DataB(59, 0) = "Pd"
        DataB(60, 0) = "Re"
        DataB(61, 0) = "Os"
        DataB(62, 0) = "Ir"
        DataB(63, 0) = "Pt"
        DataB(64, 0) = "Ag"
        DataB(65, 0) = "Sn"
        DataB(66, 0) = "Sb"
        DataB(67, 0) = "Au"
        DataB(68, 0) = "Hg"
        DataB(69, 0) = "Pb"
        DataB(70, 0) = "Bi"
        DataB(71, 0) = "La"
        DataB(72, 0) = "Ce"
        DataB(73, 0) = "Pr"
        DataB(74, 0) = "Th"
        DataB(75, 0) = "Pa"
        DataB(76, 0) = "U"
        DataB(77, 0) = "Nd"
        DataB(78, 0) = "Pm"
        DataB(79, 0) = "Sm"
        DataB(80, 0) = "Eu"
        DataB(81, 0) = "Gd"
        DataB(82, 0) = "Tb"
        DataB(83, 0) = "Dy"
        DataB(84, 0) = "Ho"
        DataB(85, 0) = "Er"
        DataB(86, 0) = "Tm"
        DataB(87, 0) = "Yb"
        DataB(88, 0) = "Lu"
        DataB(89, 0) = "Trace1"
        DataB(90, 0) = "Trace2"
        DataB(91, 0) = "Trace3"
        DataB(92, 0) = "Trace4"
        DataB(93, 0) = "Trace5"
        Exit Sub
Err1:
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub
    ''' <summary>
    ''' Rescales each row's three plotted values to percentages of their sum and writes them back
    ''' into DataB. A row with a non-zero X uses X, Y and Z; a row whose X is 0 uses the alternate
    ''' value in Min4 instead. When Calcfromfile1 is set, ConvertXYZ2 does the same work on values
    ''' taken from DataB columns 5 to 8.
    ''' </summary>
    Sub ConvertXYZ()
        Cursor.Current = Cursors.WaitCursor
        If Calcfromfile1 = True Then
            ConvertXYZ2()
            Exit Sub
        End If
        Dim Num2 As Long
        Dim Temp As Single
        For Num2 = 1 To Num
            ReDim Preserve XVal(Num2)
            If Min1(Num2) <> 0 Then
                ' Values 2, 3 and 5 become 20, 30 and 50. A row whose values sum to 0 divides 0 by
                ' 0 in Single arithmetic, which yields NaN rather than raising an error.
                Temp = Min1(Num2) + Min2(Num2) + Min3(Num2)
                Min1(Num2) = 100 * (Min1(Num2) / Temp)
                Min2(Num2) = 100 * (Min2(Num2) / Temp)
                Min3(Num2) = 100 * (Min3(Num2) / Temp)
                Min4(Num2) = 0
            Else
                ' With X = 0, an alternate value of 1, Y of 1 and Z of 2 give 25, 25 and 50, and X
                ' stays 0.
                Temp = Min4(Num2) + Min2(Num2) + Min3(Num2)
                Min4(Num2) = 100 * (Min4(Num2) / Temp)
                Min2(Num2) = 100 * (Min2(Num2) / Temp)
                Min3(Num2) = 100 * (Min3(Num2) / Temp)
                Min1(Num2) = 0
            End If
            ' The Single results are converted to text at full precision as they are stored.
            ' PlaceConvertText later rounds them.
            DataB(XCol, Num2) = Min1(Num2)
            DataB(YCol, Num2) = Min2(Num2)
            DataB(ZCol, Num2) = Min3(Num2)
            ' The alternate column is written only for rows that used it, so rows with an X value
            ' keep whatever text was there.
            If Min4(Num2) > 0 Then
                DataB(Z2Col, Num2) = Min4(Num2)
            End If
        Next Num2
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' File-based variant of ConvertXYZ, for data loaded by Readfromfile. The arrays are grown to
    ''' Num and filled from DataB columns 5 to 8 before the same percentage rescaling.
    ''' </summary>
    Sub ConvertXYZ2()
        Cursor.Current = Cursors.WaitCursor
        Dim Num2 As Long
        Dim Temp As Single
        For Num2 = 1 To Num
            ReDim Preserve XVal(Num2)
            ReDim Preserve Min1(Num2)
            ReDim Preserve Min2(Num2)
            ReDim Preserve Min3(Num2)
            ReDim Preserve Min4(Num2)
            Min1(Num2) = Val(DataB(5, Num2))
            Min2(Num2) = Val(DataB(6, Num2))
            Min3(Num2) = Val(DataB(7, Num2))
            Min4(Num2) = Val(DataB(8, Num2))
            If Min1(Num2) <> 0 Then
                Temp = Min1(Num2) + Min2(Num2) + Min3(Num2)
                Min1(Num2) = 100 * (Min1(Num2) / Temp)
                Min2(Num2) = 100 * (Min2(Num2) / Temp)
                Min3(Num2) = 100 * (Min3(Num2) / Temp)
                Min4(Num2) = 0
            Else
                Temp = Min4(Num2) + Min2(Num2) + Min3(Num2)
                Min4(Num2) = 100 * (Min4(Num2) / Temp)
                Min2(Num2) = 100 * (Min2(Num2) / Temp)
                Min3(Num2) = 100 * (Min3(Num2) / Temp)
                Min1(Num2) = 0
            End If
            DataB(XCol, Num2) = Min1(Num2)
            DataB(YCol, Num2) = Min2(Num2)
            DataB(ZCol, Num2) = Min3(Num2)
            If Min4(Num2) > 0 Then
                DataB(Z2Col, Num2) = Min4(Num2)
            End If
        Next Num2
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Opens a new sheet and writes the rescaled data into it: headings from ColTitle, then each
    ''' data row with the X, Y, Z and alternate values rounded to whole numbers. ConvertXYZ must
    ''' have run first, because this routine reads Min1 to Min4 and then clears them together with
    ''' DataB, Symbol and Color.
    ''' </summary>
    Sub PlaceConvertText()
        On Error GoTo Err1
        Dim Num2 As Long
        Dim Num3 As Long
        GenNew()
        Cursor.Current = Cursors.WaitCursor
        If Not (Main Is Nothing) Then
            Dim grid1 As FlexCell.Grid
            grid1 = MDIForm1.ActiveMdiChild.ActiveControl
            If Not (grid1 Is Nothing) Then
                grid1.Rows = Num + 2
                For Num3 = 1 To NumCols
                    grid1.Cell(1, Num3).Text = ColTitle(Num3)
                Next
                For Num2 = 1 To Num
                    ' "##0" rounds to whole numbers, so three equal shares of 33.33 each print as
                    ' 33 and the row no longer adds up to 100.
                    DataB(XCol, Num2) = Format(Min1(Num2), "##0")
                    DataB(YCol, Num2) = Format(Min2(Num2), "##0")
                    DataB(ZCol, Num2) = Format(Min3(Num2), "##0")
                    ' A zero alternate value, or any value when Z2Col is 100 or more, leaves that
                    ' column's text unchanged.
                    If Z2Col < 100 And Min4(Num2) <> 0 Then
                        DataB(Z2Col, Num2) = Format(Min4(Num2), "##0")
                    End If
                    For Num3 = 1 To NumCols
                        Dim k1 As String
                        k1 = DataB(Num3, Num2)
                        ' DataB row Num2 goes to grid row Num2 + 1, below the heading row.
                        grid1.Cell(Num2 + 1, Num3).Text = k1
                    Next
                Next
            End If
        End If
        FState(Val(MDIForm1.ActiveMdiChild.Tag)).Edit1 = True
        FState(Val(MDIForm1.ActiveMdiChild.Tag)).Convert = True
        Cursor.Current = Cursors.Default
        MDIForm1.UndoToolStripMenuItem.Enabled = False
        DataB = Nothing
        Min1 = Nothing
        Min2 = Nothing
        Min3 = Nothing
        Symbol = Nothing
        Color = Nothing
        Exit Sub
Err1:
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub
    ''' <summary>
    ''' Rewrites DataB columns 5 to NumCols of every row with Prec1 decimal places; columns 1 to 4
    ''' are not touched. Each cell passes through Val first, so at Prec1 = 2, "7" becomes "7.00" and
    ''' an empty or non-numeric cell becomes "0.00".
    ''' </summary>
    Sub FormatData()
        Dim Num1 As Long
        Dim Num2 As Short
        Dim Num3 As Decimal
        For Num1 = 1 To Num
            For Num2 = 5 To NumCols
                If Prec1 = 0 Then
                    DataB(Num2, Num1) = Format(Val(DataB(Num2, Num1)), "######0")
                ElseIf Prec1 = 1 Then
                    DataB(Num2, Num1) = Format(Val(DataB(Num2, Num1)), "######0.0")
                ElseIf Prec1 = 2 Then
                    DataB(Num2, Num1) = Format(Val(DataB(Num2, Num1)), "######0.00")
                ElseIf Prec1 = 3 Then
                    DataB(Num2, Num1) = Format(Val(DataB(Num2, Num1)), "######0.000")
                ElseIf Prec1 = 4 Then
                    DataB(Num2, Num1) = Format(Val(DataB(Num2, Num1)), "######0.0000")
                ElseIf Prec1 = 5 Then
                    DataB(Num2, Num1) = Format(Val(DataB(Num2, Num1)), "######0.00000")
                ElseIf Prec1 = 6 Then
                    DataB(Num2, Num1) = Format(Val(DataB(Num2, Num1)), "######0.000000")
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Computes statistics of Min1(1 To Num). The values are sorted ascending in place, then the
    ''' maximum, minimum, median, sum, mean and sample standard deviation are stored in the module
    ''' fields. The sort reorders Min1, so afterwards Min1 no longer lines up with the rows of
    ''' DataB.
    ''' </summary>
    Sub CalcStats1()
        Dim Temp1 As Single
        Dim Num1 As Long
        Dim Count1 As Short
        On Error GoTo Err1
        Dim Num7 As Single
        Dim Num3 As Short
        Dim Num2 As Short
        Dim Half1 As Single
        Dim Mean As Single
        Dim Variance As Single
        ' Bubble sort as in GenSort1: each pass carries the smallest remaining value up to
        ' position Num1, and a pass with no swap ends the sort early.
        For Num1 = 2 To Num
            For Num2 = Num To Num1 Step -1
                If Min1(Num2 - 1) > Min1(Num2) Then
                    Temp1 = Min1(Num2 - 1)
                    Min1(Num2 - 1) = Min1(Num2)
                    Min1(Num2) = Temp1
                    Count1 = 1
                End If
            Next Num2
            If Count1 = 0 Then
                Num1 = Num
            Else
                Count1 = 0
            End If
        Next Num1
        MaxVal1 = Min1(Num)
        MinVal1 = Min1(1)
        ' For an even count the median averages the two middle values; for an odd count it takes
        ' the middle one. Sorted 1, 2, 3, 4 gives Half1 = 2 and a median of 2.5; five values give
        ' Half1 = 2.5 and the median Min1(3).
        Half1 = Num / 2
        If Half1 - Fix(Half1) = 0 Then
            Median1 = (Min1(Half1) + Min1(Half1 + 1)) / 2
        Else
            Median1 = Min1(Half1 + 0.5)
        End If
        Mean = 0
        For Num1 = 1 To Num
            Mean = Mean + Min1(Num1)
        Next
        Sum1 = Mean
        Mean1 = Mean / Num
        Variance = 0
        For Num1 = 1 To Num
            Variance = Variance + (Mean1 - Min1(Num1)) ^ 2
        Next
        ' The divisor Num - 1 gives the sample standard deviation. For 1, 2, 3, 4 the mean is 2.5
        ' and the squared deviations sum to 5; the root of 5 / 3 is about 1.29. With one value the
        ' divisor is 0 and Single arithmetic yields NaN.
        StdDev1 = (Variance / (Num - 1)) ^ 0.5
        Exit Sub
Err1:
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub
    ''' <summary>
    ''' Saves the active grid to Filename1 in the format chosen by Filter1. Value 1 is the grid's
    ''' own format, 2 and 3 write tab-separated text, and 4 to 8 use the grid's CSV, Excel, XML, PDF
    ''' and HTML exports. Only Filter1 = 2 adds the file to the recent-file menu. The window title
    ''' and flags are updated after the Try, even when the save failed.
    ''' </summary>
    Sub SaveAs1(ByVal Filename1, ByVal Filter1)
        Cursor.Current = Cursors.WaitCursor
        Dim FileNumber As Integer
        If Not (Main Is Nothing) Then
            Try
                Dim MyGrid1 As FlexCell.Grid
                MyGrid1 = MDIForm1.ActiveMdiChild.ActiveControl
                If Not (MyGrid1 Is Nothing) Then
                    Select Case Filter1
                        Case 1
                            MyGrid1.SaveFile(Filename1)
                        Case 2, 3 'Comma Separated, Tab delimited or spaced
                            ' Delimiter1 is the module field, so saving as text also leaves the
                            ' shared delimiter set to a tab for later reads.
                            Delimiter1 = vbTab
                            Dim fs As New System.IO.FileStream(Filename1, FileMode.Create)
                            Dim objWriter As New System.IO.StreamWriter(fs)
                            Dim num1 As Long
                            Dim num2 As Long
                            Dim Temp1 As String
                            MyGrid1.AutoRedraw = False
                            For num1 = 1 To MyGrid1.Rows - 1
                                Temp1 = ""
                                ' Every line holds exactly 100 fields, columns 1 to 100, joined by
                                ' 99 tabs, with empty cells included. Grid rows 1 to Rows - 1 are
                                ' written, headings first.
                                For num2 = 0 To 99
                                    If num2 = 0 Then
                                        Temp1 = MyGrid1.Cell(num1, num2 + 1).Text
                                    Else
                                        Temp1 = Temp1 + vbTab + MyGrid1.Cell(num1, num2 + 1).Text
                                    End If
                                Next
                                objWriter.WriteLine(Temp1)
                            Next
                            objWriter.Close()
                            fs.Close()

                            MyGrid1.AutoRedraw = True
                            MyGrid1.Refresh()
                        Case 4
                            MyGrid1.ExportToCSV(Filename1, False, False)
                        Case 5
                            MyGrid1.ExportToExcel(Filename1, False, False)
                        Case 6
                            MyGrid1.ExportToXML(Filename1)
                        Case 7
                            MyGrid1.ExportToPDF(Filename1)
                        Case 8
                            MyGrid1.ExportToHTML(Filename1)
                    End Select
                End If
            Catch ex As Exception
                MessageBox.Show(Err.Description, "Save Error", MessageBoxButtons.OK)
            End Try
        End If
        If Filter1 = 2 Then
            UpDateMenu(Filename1)
        End If
        MDIForm1.ActiveMdiChild.Text = "Sheet" & NewFile & "-" & Filename1
        FState(MDIForm1.ActiveMdiChild.Tag).Edit1 = False
        FState(MDIForm1.ActiveMdiChild.Tag).Save1 = False
        Enable1()
        OpenFile = -1
        Cursor.Current = Cursors.Default
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Copies ColTitle(0 To 100) into row 0 of DataB for modal output. ReDim Preserve guarantees
    ''' 101 entries without losing any headings already set, so the copy cannot run past the end.
    ''' </summary>
    Sub AddHeadingsModal()
        Dim Num1 As Short
        ReDim Preserve ColTitle(100)
        Num1 = 0
        Do
            DataB(Num1, 0) = ColTitle(Num1)
            Num1 = Num1 + 1
        Loop Until Num1 > 100
    End Sub
    ''' <summary>
    ''' Writes DataB to a CSV file next to the source data. Outside batch mode the folder comes from
    ''' Filename1. A "class" or "norm" subfolder is created and made the current directory, and the
    ''' file is named after the source with "-class.csv" or "-norm.csv" added. For
    ''' "C:\data\rocks.csv" with NormCalc1 off, this writes "rocks-class.csv" in "C:\data\class".
    ''' </summary>
    Sub Writetofile()
        Dim File1 As String
        If Usebatchfiles = False Then
            CalcFolder1 = System.IO.Path.GetDirectoryName(Filename1)
        End If
        ' Filename1 is a module field, so from here on it holds only the new file name, not the
        ' source path.
        Filename1 = System.IO.Path.GetFileNameWithoutExtension(Filename1)
        If NormCalc1 = False Then
            System.IO.Directory.CreateDirectory(CalcFolder1 & "\class")
            ' The file below is opened by its bare name, so it lands in the directory set here.
            ' This changes the current directory of the whole process.
            System.IO.Directory.SetCurrentDirectory(CalcFolder1 & "\class")
            Filename1 = Filename1 & "-class.csv"
        Else
            System.IO.Directory.CreateDirectory(CalcFolder1 & "\norm")
            System.IO.Directory.SetCurrentDirectory(CalcFolder1 & "\norm")
            Filename1 = Filename1 & "-norm.csv"
        End If
        ' Headings for row 0 are chosen before writing, because the file starts with DataB row 0.
        If CalcModalClass = False Then
            AddHeadings2()
        Else
            AddHeadingsModal()
        End If
        ' Filter1 is forced to 3, so the comma branch always runs.
        Filter1 = 3

        Cursor.Current = Cursors.WaitCursor
        Dim FileNumber As Integer
        Try
            Select Case Filter1
                Case 1
                Case 2, 3
                    Delimiter1 = ","
                    Dim fs As New System.IO.FileStream(Filename1, FileMode.Create)
                    Dim objWriter As New System.IO.StreamWriter(fs)
                    Dim num1 As Long
                    Dim num2 As Long
                    Dim Temp1 As String
                    ' Rows 0 to Num are written, headings first, each as columns 1 to 100 joined
                    ' by commas; the fields are not quoted.
                    For num1 = 0 To Num
                        Temp1 = ""
                        For num2 = 0 To 99
                            If num2 = 0 Then
                                Temp1 = DataB(num2 + 1, num1)
                            Else
                                Temp1 = Temp1 + "," + DataB(num2 + 1, num1)
                            End If
                        Next
                        objWriter.WriteLine(Temp1)
                    Next
                    objWriter.Close()
                    fs.Close()
            End Select
            ' In batch mode the success message appears only once, when the count of processed
            ' files reaches NumFilesDir.
            If Usebatchfiles = True Then
                NumProcFiles = NumProcFiles + 1
                If NumProcFiles = NumFilesDir Then
                    MessageBox.Show((CStr(NumProcFiles)) & " Processed Files Successfully Saved", "Success", MessageBoxButtons.OK)
                End If
            Else
                MessageBox.Show("Processed File Successfully Saved", "Success", MessageBoxButtons.OK)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Save Error", MessageBoxButtons.OK)
        End Try
    End Sub
    ''' <summary>
    ''' Writes DataB rows 1 to Num, columns 1 to 100, into every CSV file at the top level of
    ''' CalcFolder1. FileMode.Create truncates each file first, so all of them end up with the same
    ''' content and no heading row.
    ''' </summary>
    Sub Writefilebatch()
        Filter1 = 3
        Dim ius = System.IO.Directory.GetFiles(CalcFolder1, "*.CSV", IO.SearchOption.TopDirectoryOnly)
        Cursor.Current = Cursors.WaitCursor
        Try
            For Each CsvFile As String In ius
                Select Case Filter1
                    Case 1
                    Case 2, 3
                        Delimiter1 = ","
                        Dim fs As New System.IO.FileStream(CsvFile, FileMode.Create)
                        Dim objWriter As New System.IO.StreamWriter(fs)
                        Dim num1 As Long
                        Dim num2 As Long
                        Dim Temp1 As String
                        For num1 = 1 To Num
                            Temp1 = ""
                            For num2 = 0 To 99
                                If num2 = 0 Then
                                    Temp1 = DataB(num2 + 1, num1)
                                Else
                                    Temp1 = Temp1 + "," + DataB(num2 + 1, num1)
                                End If
                            Next
                            objWriter.WriteLine(Temp1)
                        Next
                        objWriter.Close()
                        fs.Close()
                End Select
            Next
            MessageBox.Show("Success", "Processed Files Successfully Saved", MessageBoxButtons.OK)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Save File Error", MessageBoxButtons.OK)
        End Try
    End Sub
    ''' <summary>
    ''' Reads every CSV file at the top level of CalcFolder1 into DataB, splitting lines on
    ''' Delimiter1. Num1 is not reset between files, so only the first line of the first file is
    ''' skipped and each later file's lines are appended after the earlier ones. Num is recomputed
    ''' after each file as the rows stored minus 2.
    ''' </summary>
    Sub Readfilebatch()
        Filter1 = 3
        Dim ius = System.IO.Directory.GetFiles(CalcFolder1, "*.CSV", IO.SearchOption.TopDirectoryOnly)
        Cursor.Current = Cursors.WaitCursor
        Dim FileNumber As Integer
        Dim MyData As String
        Dim Num1 As Long
        Dim Dim1 As Short
        Dim Num2 As Long
        Try
            For Each CsvFile As String In ius
                Select Case Filter1
                    Case 1
                    Case 2, 3 'Comma Separated, Tab delimited or spaced
                        Dim fs As New System.IO.FileStream(CsvFile, FileMode.Open)
                        Dim objReader As New System.IO.StreamReader(fs)
                        Dim StringArray
                        Do While objReader.EndOfStream = False
                            If Num1 = 0 Then
                                objReader.ReadLine() 'skip first line
                            End If
                            ' The lines are split on the current Delimiter1, which Writetofile and
                            ' Writefilebatch set to a comma.
                            StringArray = Split(objReader.ReadLine(), Delimiter1)
                            Num1 = Num1 + 1
                            ReDim Preserve DataB(100, Num1)
                            Dim1 = UBound(StringArray)
                            If Dim1 > 101 Then Dim1 = 101
                            For Num2 = 0 To Dim1
                                DataB(Num2 + 1, Num1) = StringArray(Num2)
                            Next
                        Loop
                        Num = Num1 - 2
                        objReader.Close()
                        fs.Close()
                End Select
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Read File Error", MessageBoxButtons.OK)
        End Try
    End Sub
    ''' <summary>
    ''' Opens Filename1 into a new sheet in the format chosen by Filter1. Value 1 is the grid's own
    ''' format, 2 to 4 are delimited text split on Delimiter1, 5 reads the first worksheet of a
    ''' workbook through Excel automation, and 6 is the grid's XML format. The parameters hide the
    ''' module fields of the same names. Only Filter1 = 2 adds the file to the recent-file menu.
    ''' </summary>
    Sub Open1(ByVal Filename1, ByVal Delimiter1, ByVal Skip1, ByVal Filter1)
        Dim Num2 As Long
        Dim Num1 As Long
        Dim Dim1 As Short
        GenNew()
        Cursor.Current = Cursors.WaitCursor
        If Not (Main Is Nothing) Then
            Try
                Dim grid1 As FlexCell.Grid
                grid1 = MDIForm1.ActiveMdiChild.ActiveControl
                If Not (grid1 Is Nothing) Then
                    Select Case Filter1
                        Case 1
                            grid1.OpenFile(Filename1)
                        Case 2, 3, 4 'Comma Separated, Tab delimited or spaced
                            Dim fs As New System.IO.FileStream(Filename1, FileMode.Open)
                            Dim objReader As New System.IO.StreamReader(fs)
                            Dim StringArray
                            Num2 = 0
                            grid1.AutoRedraw = False
                            grid1.Rows = 1
                            grid1.Cols = 102
                            Do While objReader.EndOfStream = False
                                StringArray = Split(objReader.ReadLine(), Delimiter1)
                                Num2 = Num2 + 1
                                grid1.Rows = grid1.Rows + 1
                                Dim1 = UBound(StringArray)
                                If Dim1 > 101 Then Dim1 = 101
                                For Num1 = 0 To Dim1
                                    ' Lines numbered below Skip1 get a grid row but no text. With
                                    ' Skip1 = 2, the first line leaves row 1 empty and the second
                                    ' line fills row 2.
                                    If Num2 < Skip1 Then
                                        Exit For
                                    End If
                                    grid1.Cell(Num2, Num1 + 1).Text = StringArray(Num1)
                                Next
                            Loop
                            objReader.Close()
                            fs.Close()
                        Case 5
                            Dim myExcel As Microsoft.Office.Interop.Excel.Application
                            ' CreateObject needs Excel registered on the machine; otherwise it
                            ' throws and the Catch shows the message.
                            myExcel = CreateObject("Excel.Application")
                            Dim myBook As Microsoft.Office.Interop.Excel.Workbook
                            myBook = myExcel.Workbooks.Open(Filename1)
                            myExcel.Visible = False
                            Dim MySheet
                            MySheet = myBook.Worksheets(1)
                            grid1.Cols = 102
                            grid1.Rows = 1
                            Dim Num3 As Integer
                            Num2 = 1
                            Do
                                grid1.Rows = grid1.Rows + 1
                                Dim Thisname As String
                                Dim ThisRow3 As String
                                ThisRow3 = ""
                                For Num1 = 1 To 101
                                    ' Worksheet row n goes to grid row n, columns 1 to 101. Empty
                                    ' cells give Nothing, which adds nothing to ThisRow3.
                                    Thisname = MySheet.Cells(Num2, Num1).Value
                                    grid1.Cell(Num2, Num1).Text = Thisname
                                    ThisRow3 = ThisRow3 + Thisname
                                Next
                                ' The first worksheet row whose 101 cells are all empty ends the
                                ' import; 35000 rows is the upper limit.
                                If ThisRow3 = "" Then
                                    Exit Do
                                End If
                                Num2 = Num2 + 1
                            Loop Until Num2 > 35000
                            ' Closing without saving leaves the source workbook unchanged, and
                            ' Quit ends the hidden instance started above.
                            myBook.Close(False)
                            myExcel.Quit()
                            myExcel = Nothing
                            myBook = Nothing
                        Case 6
                            grid1.LoadFromXML(Filename1)
                    End Select
                    grid1.AutoRedraw = True
                    grid1.Refresh()
                    If grid1.Rows < 2 Then grid1.Rows = 2
                    grid1.Cols = 101
                End If
            Catch ex As Exception
                MessageBox.Show(Err.Description, "Open Error", MessageBoxButtons.OK)
            End Try
        End If
        If Filter1 = 2 Then
            UpDateMenu(Filename1)
        End If
        MDIForm1.ActiveMdiChild.Text = "Sheet" & NewFile & "-" & Filename1
        FState(MDIForm1.ActiveMdiChild.Tag).Edit1 = False
        FState(MDIForm1.ActiveMdiChild.Tag).Save1 = False
        Enable1()
        OpenFile = -1
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Moves the origin of gr so that the picture rectangle is centred in the margin rectangle. The
    ''' transform is reset first, so any earlier transform on gr is lost and scaling must be added
    ''' after this call. Margins at 100,100 sized 600 by 800 and a picture at 0,0 sized 400 by 400
    ''' give dx = 200 and dy = 300, placing the picture at 200..600 by 300..700.
    ''' </summary>
    Sub CenterPictureInMargins(ByVal gr As System.Drawing.Graphics, ByVal picture_bounds As RectangleF, ByVal margin_bounds As RectangleF)


        gr.ResetTransform()

        Dim dx As Single
        Dim dy As Single

        dx = margin_bounds.Left - picture_bounds.Left + (margin_bounds.Width - picture_bounds.Width) / 2.0F
        dy = margin_bounds.Top - picture_bounds.Top + (margin_bounds.Height - picture_bounds.Height) / 2.0F
        gr.TranslateTransform(dx, dy)

    End Sub
    ''' <summary>
    ''' Works out a scale window that frames the object spanning X1..X2 and Y1..Y2 with a margin,
    ''' stretched to the Height1/Width1 ratio of the output and to Conv1. The result is returned
    ''' through ScaleWidth1, ScaleHeight1, ScaleTop1 and Scaleleft1. All parameters are ByRef, so
    ''' the caller's Margin1 comes back doubled.
    ''' </summary>
    Sub ScaleObject(ByRef X1, ByRef Y1, ByRef X2, ByRef Y2, ByRef Conv1, ByRef Margin1, ByRef Width1, ByRef Height1, ByRef ScaleWidth1, ByRef ScaleHeight1, ByRef ScaleTop1, ByRef Scaleleft1)
        On Error GoTo Err1
        Dim JustifyMargin1 As Integer
        Dim WidthLeft As Single
        Dim HeightLeft As Single
        Dim MyWidth As Single
        Dim Myheight As Single
        Dim Temp1 As Single
        Dim ZoomHeightMult1 As Single
        Dim ZoomWidthMult1 As Single
        Dim Temp2 As Single
        Dim Temp3 As Single
        Dim Temp4 As Single
        Dim GraphSizeChange1 As Single
        Margin1 = Margin1 * 2
        Dim ObjectMaxXDiff As Single
        Dim ObjectMaxYDiff As Single
        Dim ObjectColWidth As Single
        Dim ObjectHeightWidth As Single
        Dim ObjectWidthCm1 As Single
        Dim ObjectHeightCm1 As Single
        ObjectMaxXDiff = X2 - X1
        ObjectMaxYDiff = Y2 - Y1
        ' Each side gets the margin fraction added, so a 10-unit object with Margin1 = 0.1
        ' (doubled to 0.2) becomes 12 units.
        ObjectColWidth = ObjectMaxXDiff * Margin1 + ObjectMaxXDiff
        ObjectHeightWidth = ObjectMaxYDiff * Margin1 + ObjectMaxYDiff
        ' The axis the output is longer on is stretched by the aspect ratio. Width1 100 and
        ' Height1 200 give Temp1 = 2, so a 12-unit height becomes 24 while the width stays 12.
        GraphSizeChange1 = (Height1 / Width1)
        If GraphSizeChange1 > 1 Then
            Temp1 = GraphSizeChange1
            Temp2 = 1
        Else
            Temp2 = 1 / (GraphSizeChange1)
            Temp1 = 1
        End If
        ' A Conv1 above 1 enlarges the height by Conv1 - 1, a Conv1 below 1 enlarges the width by
        ' 1/Conv1 - 1, and exactly 1 changes neither.
        If Conv1 > 1 Then
            Temp3 = Conv1 - 1
            Temp4 = 0
        Else
            Temp4 = 1 / Conv1 - 1
            Temp3 = 0
        End If
        ScaleWidth1 = ObjectColWidth + ObjectColWidth * Temp4 * Temp2
        ScaleHeight1 = (ObjectHeightWidth + ObjectHeightWidth * Temp3) * (Temp1)
        ' The window is centred on the object. For X 0..10 and Y 0..10 with a 12 by 24 window,
        ' Scaleleft1 is -1 and ScaleTop1 is -7, so the window spans -1..11 and -7..17 around the
        ' centre 5,5.
        ScaleTop1 = Y1 + (Math.Abs(ScaleHeight1 / 2) - Math.Abs(ObjectMaxYDiff / 2))
        Scaleleft1 = X1 - (Math.Abs(ScaleWidth1 / 2) - Math.Abs(ObjectMaxXDiff / 2))
        ' A reversed X range (X2 < X1) moves the left edge to the other side of X1, and Y2 > Y1
        ' moves the top below Y1, so the window stays centred whichever way the axes run.
        If ObjectMaxXDiff < 0 Then
            Scaleleft1 = X1 + (Math.Abs(ScaleWidth1 / 2) - Math.Abs(ObjectMaxXDiff / 2))
        End If
        If ObjectMaxYDiff > 0 Then
            ScaleTop1 = Y1 - (Math.Abs(ScaleHeight1 / 2) - Math.Abs(ObjectMaxYDiff / 2))
        End If
        Exit Sub
Err1:
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub
    Sub ConvertToPixels(ByVal UserX1, ByVal UserY1, ByVal UserX2, ByVal UserY2, ByVal UserWidth1, ByVal UserHeight1, ByVal PageX1, ByVal PageY1, ByVal PageX2, ByVal PageY2, ByVal PageWidth1, ByVal PageHeight1)
        Dim WidthLeft As Single
        Dim HeightLeft As Single
        Dim MyWidth As Single
        Dim Myheight As Single
        Dim Conv1 As Single
        Dim Conv2 As Single
        Dim Xdiff As Single
        Dim Ydiff As Single
    End Sub
    ''' <summary>
    ''' Names each data row from its composition. The name goes into the NameCol column of DataB, a
    ''' factor into FE2O3Ratio1, and a silica class text into column 85. It reads SiO2 from column
    ''' 5, TiO2 from 6, MgO from 11 and total alkalis from 32, so DataB must already hold those
    ''' columns; column 32 is not computed here. Rows that meet no rule keep their previous name.
    ''' </summary>
    Sub EquationsOfLeBAS()
        Dim Num1(,) As Single
        Dim i As Long
        On Error GoTo err1
        ReDim FE2O3Ratio1(Num)
        Dim se As Single
        Dim ts As Single
        Dim pi As Single
        Dim ib As Single
        Dim iif As Single
        Dim pc As Single
        Dim tep As Single
        Dim phoneme As Single
        Dim tebas As Single
        Dim trach As Single
        ReDim Num1(42, Num)
        For i = 1 To Num
            ' High-MgO rows are tested first and take precedence. SiO2 from 30 up to 52, alkalis
            ' under 2 and MgO of 18 or more give Meimechite when TiO2 is 1 or more, and Komatiite
            ' otherwise.
            If Val(DataB(5, i)) >= 30 And Val(DataB(5, i)) < 52 And Val(DataB(32, i)) < 2 And Val(DataB(11, i)) >= 18 Then
                If Val(DataB(6, i)) >= 1 Then
                    DataB(NameCol, i) = "Meimechite"
                ElseIf Val(DataB(6, i)) < 1 Then
                    DataB(NameCol, i) = "Komatiite"
                End If
                If Val(DataB(5, i)) >= 45 Then
                    FE2O3Ratio1(i) = 0.2
                Else
                    FE2O3Ratio1(i) = 0.15
                End If
            ElseIf Val(DataB(5, i)) >= 52 And Val(DataB(11, i)) >= 8 And Val(DataB(6, i)) < 0.5 Then
                DataB(NameCol, i) = "Boninite"
                FE2O3Ratio1(i) = 0.3
                If Val(DataB(5, i)) >= 63 Then
                    FE2O3Ratio1(i) = 0.4
                ElseIf Val(DataB(5, i)) >= 57 Then
                    FE2O3Ratio1(i) = 0.35
                End If
            Else
                ' The picrite test uses If, not ElseIf, so the exact-point tests below can still
                ' rename such a row.
                If Val(DataB(5, i)) >= 30 And Val(DataB(5, i)) < 52 And Val(DataB(32, i)) < 3 And Val(DataB(11, i)) >= 12 Then
                    DataB(NameCol, i) = "Picrite"
                    If Val(DataB(5, i)) >= 45 Then
                        FE2O3Ratio1(i) = 0.2
                    Else
                        FE2O3Ratio1(i) = 0.15
                    End If
                End If
                ' These tests match only rows whose SiO2 and alkali values equal the listed points
                ' exactly; for example, SiO2 45 with alkalis 5 gives Basanite with factor 0.2.
                If Val(DataB(5, i)) = 41 And Val(DataB(32, i)) = 3 Then
                    DataB(NameCol, i) = "Foidite"
                    FE2O3Ratio1(i) = 0.15
                ElseIf Val(DataB(5, i)) = 45 And Val(DataB(32, i)) = 3 Then
                    DataB(NameCol, i) = "Picrobasalt"
                    FE2O3Ratio1(i) = 0.15
                ElseIf Val(DataB(5, i)) = 45 And Val(DataB(32, i)) = 5 Then
                    DataB(NameCol, i) = "Basanite"
                    FE2O3Ratio1(i) = 0.2
                ElseIf Val(DataB(5, i)) = 52 And Val(DataB(32, i)) = 5 Then
                    DataB(NameCol, i) = "Basalt"
                    FE2O3Ratio1(i) = 0.2
                ElseIf Val(DataB(5, i)) = 57 And Val(DataB(32, i)) = 5.9 Then
                    DataB(NameCol, i) = "Basaltic Andesite"
                    FE2O3Ratio1(i) = 0.3
                Else
                    If Val(DataB(5, i)) = 63 And Val(DataB(32, i)) = 7 Then
                        DataB(NameCol, i) = "Andesite"
                        FE2O3Ratio1(i) = 0.35
                    End If
                    If Val(DataB(5, i)) = 69 And Val(DataB(32, i)) = 8 Then
                        DataB(NameCol, i) = "Dacite"
                        FE2O3Ratio1(i) = 0.4
                    ElseIf Val(DataB(5, i)) = 49.4 And Val(DataB(32, i)) = 7.3 Then
                        DataB(NameCol, i) = "Tephrite"
                        FE2O3Ratio1(i) = 0.3
                    ElseIf Val(DataB(5, i)) = 53 And Val(DataB(32, i)) = 9.3 Then
                        DataB(NameCol, i) = "Phono-tephrite"
                        FE2O3Ratio1(i) = 0.35
                    ElseIf Val(DataB(5, i)) = 57.6 And Val(DataB(32, i)) = 11.7 Then
                        DataB(NameCol, i) = "Tephri-phonolite"
                        FE2O3Ratio1(i) = 0.4
                    ElseIf Val(DataB(5, i)) = 41 And Val(DataB(32, i)) = 6 Then
                        DataB(NameCol, i) = "Foidite"
                        FE2O3Ratio1(i) = 0.2
                    ElseIf Val(DataB(5, i)) = 41 And Val(DataB(32, i)) = 7 Then
                        DataB(NameCol, i) = "Foidite"
                        FE2O3Ratio1(i) = 0.2
                    ElseIf Val(DataB(5, i)) = 45 And Val(DataB(32, i)) = 9.4 Then
                        DataB(NameCol, i) = "Foidite"
                        FE2O3Ratio1(i) = 0.3
                    ElseIf Val(DataB(5, i)) = 48.4 And Val(DataB(32, i)) = 11.5 Then
                        DataB(NameCol, i) = "Foidite"
                        FE2O3Ratio1(i) = 0.4
                    ElseIf Val(DataB(5, i)) = 52.5 And Val(DataB(32, i)) = 14 Then
                        DataB(NameCol, i) = "Foidite"
                        FE2O3Ratio1(i) = 0.4
                    ElseIf Val(DataB(5, i)) = 48.06 And Val(DataB(32, i)) = 16 Then
                        DataB(NameCol, i) = "Foidite"
                        FE2O3Ratio1(i) = 0.4
                    ElseIf Val(DataB(5, i)) = 65.72 And Val(DataB(32, i)) = 16 Then
                        DataB(NameCol, i) = "Phonolite"
                        FE2O3Ratio1(i) = 0.5
                    ElseIf Val(DataB(5, i)) = 69 And Val(DataB(32, i)) = 16 Then
                        DataB(NameCol, i) = "Trachyte"
                        FE2O3Ratio1(i) = 0.5
                    Else
                        ' The variables below describe the sloping field boundaries. Names such as
                        ' se, iif and pc hold the SiO2 value at which a boundary line reaches the
                        ' row's alkali value. Names such as abba, a5 and a6 hold the alkali value
                        ' of a line at the row's SiO2. Both kinds serve as limits in the tests
                        ' that follow.
                        Dim abba, a5, a6, A7, a8, x1, x2, x3, x4, g1, x6, di, tra As Single
                        Dim x1b, x2b, x3b, x4b, g1b As Single
                        Dim abti, ibti, im, pic, ibi, is1, ph1, tph As Single
                        Dim ph, ph2, ph3, ph4, ph5, ph6, ph7, ph8 As Single
                        Dim tr, tr2, tr3, tr4, tr5, syn As Single
                        ' For alkalis of 5, se is (5 + 4.36) / 0.18 = 52: the SiO2 at which the
                        ' line alkalis = 0.18 SiO2 - 4.36 reaches 5.
                        se = (((Val(DataB(32, i)) - -4.36) / 0.18))
                        Num1(1, i) = se
                        ts = (((Val(DataB(32, i)) - -4.55) / 0.1833333333333))
                        Num1(2, i) = ts
                        pi = (((Val(DataB(32, i)) - -3.5) / 0.16666666666667))
                        Num1(3, i) = pi
                        ib = (((Val(DataB(32, i)) - 77) / -1))
                        Num1(4, i) = ib
                        iif = (((Val(DataB(32, i)) - -17.6) / 0.6))
                        Num1(5, i) = iif
                        pc = (((Val(DataB(32, i)) - -18.39411765) / 0.6176470588))
                        Num1(6, i) = pc
                        tep = (((Val(DataB(32, i)) - -18.01219512195) / 0.609756097561))
                        Num1(7, i) = tep
                        phoneme = (((Val(DataB(32, i)) - -18.52272727273) / 0.5227272727273))
                        Num1(8, i) = phoneme
                        tebas = (((Val(DataB(32, i)) - -18.35217391304) / 0.5217391304348))
                        Num1(9, i) = tebas
                        trach = (((Val(DataB(32, i)) - -18.79411765) / 0.5294117647))
                        Num1(10, i) = trach
                        x1 = (((Val(DataB(32, i)) - 37.67647059) / -0.4509803922))
                        Num1(11, i) = x1
                        x2 = (((Val(DataB(32, i)) - 30.87727272) / -0.477272727))
                        Num1(12, i) = x2
                        x3 = (((Val(DataB(32, i)) - 34.64782606) / -0.478260869))
                        Num1(13, i) = x3
                        x4 = (((Val(DataB(32, i)) - 51) / -0.884615384))
                        Num1(14, i) = x4
                        g1 = (((Val(DataB(32, i)) - 54.35) / -0.85))
                        Num1(15, i) = g1
                        x6 = (((Val(DataB(32, i)) - 61.83333334) / -0.8703703704))
                        Num1(16, i) = x6
                        di = (((Val(DataB(32, i)) - -20.144444444445) / 0.555555555556))
                        Num1(17, i) = di
                        tra = (((Val(DataB(32, i)) - 37.64864865) / -0.4504504505))
                        Num1(18, i) = tra
                        abti = (((Val(DataB(32, i)) - -18.80932203) / 0.5296610169))
                        Num1(19, i) = abti
                        ibti = (((Val(DataB(32, i)) - 17.08823529) / -0.0588232941))
                        Num1(20, i) = ibti
                        im = (((Val(DataB(32, i)) - 17.3125) / -0.0625))
                        Num1(21, i) = im
                        ' At SiO2 55 this line gives 0.18 * 55 - 4.36 = 5.54 alkalis. A row with
                        ' SiO2 55, alkalis 4 and MgO under 8 lies below it and under 5.9, so
                        ' further down it is named Basaltic Andesite with factor 0.3.
                        abba = (0.18 * Val(DataB(5, i)) + -4.36)
                        Num1(21, i) = abba
                        a5 = (0.1833333333333 * Val(DataB(5, i)) + -4.55)
                        Num1(22, i) = a5
                        a6 = (0.16666666666667 * Val(DataB(5, i)) + -3.5)
                        Num1(23, i) = a6
                        A7 = (-1 * Val(DataB(5, i)) + 77)
                        Num1(24, i) = A7
                        a8 = (0.6 * Val(DataB(5, i)) + -17.6)
                        Num1(25, i) = a8
                        x1b = (0.625 * Val(DataB(5, i)) + -18.75)
                        Num1(26, i) = x1b
                        x2b = (0.609756097561 * Val(DataB(5, i)) + -18.01219512195)
                        Num1(27, i) = x2b
                        x3b = (0.5227272727273 * Val(DataB(5, i)) + -18.52272727273)
                        Num1(28, i) = x3b
                        x4b = (0.5217391304348 * Val(DataB(5, i)) + -18.35217391304)
                        Num1(29, i) = x4b
                        g1b = (0.5294117647 * Val(DataB(5, i)) + -18.79411765)
                        Num1(30, i) = g1b
                        ph = (-0.4509803922 * Val(DataB(5, i)) + 37.677647059)
                        Num1(31, i) = ph
                        ph2 = (-0.477272727 * Val(DataB(5, i)) + 30.87727272)
                        Num1(32, i) = ph2
                        ph3 = (-0.478260869 * Val(DataB(5, i)) + 34.64782606)
                        Num1(33, i) = ph3
                        ph4 = (-0.8846153846 * Val(DataB(5, i)) + 51)
                        Num1(34, i) = ph4
                        ph5 = (-0.85 * Val(DataB(5, i)) + 54.35)
                        Num1(35, i) = ph5
                        ph6 = (-0.8703703704 * Val(DataB(5, i)) + 61.83333334)
                        Num1(30, i) = ph6
                        ph7 = (0.555555555556 * Val(DataB(5, i)) + -20.144444444445)
                        Num1(30, i) = ph7
                        ph8 = (-0.4504504505 * Val(DataB(5, i)) + 37.64864865)
                        Num1(38, i) = ph8
                        tr = (-0.0588232941 * Val(DataB(5, i)) + 17.08822329)
                        Num1(40, i) = tr
                        tr2 = (-0.0625 * Val(DataB(5, i)) + 17.3125)
                        Num1(41, i) = tr2
                        ' Rows below 35 percent SiO2 are always named Foidite here, as are rows
                        ' from 35 to 41 with alkalis under 7. The factor rises with the alkalis,
                        ' and GoTo 20 skips the remaining field tests. A SiO2 of 0, as from an
                        ' empty cell, fails the 0.001 limit and every later test, so such a row
                        ' gets no name.
                        If Val(DataB(5, i)) < 35 And Val(DataB(5, i)) >= 0.001 Then
                            If Val(DataB(32, i)) < 3 Then
                                DataB(NameCol, i) = "Foidite"
                                FE2O3Ratio1(i) = 0.15
                                GoTo 20
                            ElseIf Val(DataB(32, i)) >= 3 And Val(DataB(32, i)) < 7 Then
                                DataB(NameCol, i) = "Foidite"
                                FE2O3Ratio1(i) = 0.2
                                GoTo 20
                            ElseIf Val(DataB(32, i)) >= 7 And Val(DataB(32, i)) < 10 Then
                                DataB(NameCol, i) = "Foidite"
                                FE2O3Ratio1(i) = 0.3
                                GoTo 20
                            ElseIf Val(DataB(32, i)) >= 10 Then
                                DataB(NameCol, i) = "Foidite"
                                FE2O3Ratio1(i) = 0.4
                                GoTo 20
                            End If
                        End If
                        If Val(DataB(5, i)) >= 35 And Val(DataB(5, i)) < 41 Then
                            If Val(DataB(32, i)) < 3 Then
                                DataB(NameCol, i) = "Foidite"
                                FE2O3Ratio1(i) = 0.15
                                GoTo 20
                            ElseIf Val(DataB(32, i)) >= 3 And Val(DataB(32, i)) < 7 Then
                                DataB(NameCol, i) = "Foidite"
                                FE2O3Ratio1(i) = 0.2
                                GoTo 20
                            End If
                        End If
                        ' Each remaining field is tested by its SiO2 range, its alkali range and
                        ' the boundary values computed above; the first branch of the chain that
                        ' matches decides the name.
                        If Val(DataB(5, i)) >= 35 And Val(DataB(5, i)) < iif AndAlso (Val(DataB(32, i)) >= 7 And Val(DataB(32, i)) < 9.4) Then
                            DataB(NameCol, i) = "Foidite"
                            FE2O3Ratio1(i) = 0.3
                        ElseIf Val(DataB(5, i)) >= 35 And Val(DataB(5, i)) < pc AndAlso (Val(DataB(32, i)) >= 9.4 And Val(DataB(32, i)) < 10) Then
                            DataB(NameCol, i) = "Foidite"
                            FE2O3Ratio1(i) = 0.3
                        ElseIf Val(DataB(5, i)) >= 35 And Val(DataB(5, i)) < pc And Val(DataB(5, i)) < 48.4 AndAlso (Val(DataB(32, i)) >= 10 And Val(DataB(32, i)) < 11.5) Then
                            DataB(NameCol, i) = "Foidite"
                            FE2O3Ratio1(i) = 0.4
                        ElseIf Val(DataB(5, i)) >= 35 And Val(DataB(5, i)) < tep And Val(DataB(5, i)) < 52.5 AndAlso (Val(DataB(32, i)) >= 11.5 And Val(DataB(32, i)) < 14) Then
                            DataB(NameCol, i) = "Foidite"
                            FE2O3Ratio1(i) = 0.4
                        ElseIf Val(DataB(5, i)) >= 35 And Val(DataB(5, i)) < tra And Val(DataB(5, i)) < 52.5 AndAlso (Val(DataB(32, i)) >= 14 And Val(DataB(32, i)) < 16) Then
                            DataB(NameCol, i) = "Foidite"
                            FE2O3Ratio1(i) = 0.4
                        ElseIf Val(DataB(5, i)) >= 41 And Val(DataB(5, i)) < 45 AndAlso Val(DataB(32, i)) < 3 Then
                            DataB(NameCol, i) = "Picrobasalt"
                            FE2O3Ratio1(i) = 0.15
                        Else
                            ' Inside this Else the basanite tests are separate If blocks, so a
                            ' matching branch of the chain that follows can still replace their
                            ' result.
                            If Val(DataB(5, i)) >= 41 And Val(DataB(5, i)) < 45 AndAlso (Val(DataB(32, i)) >= 3 And Val(DataB(32, i)) < 6) Then
                                DataB(NameCol, i) = "Basanite"
                                FE2O3Ratio1(i) = 0.2
                            End If
                            If Val(DataB(5, i)) >= 45 And Val(DataB(5, i)) < phoneme AndAlso (Val(DataB(32, i)) >= 5 And Val(DataB(32, i)) < 6) Then
                                DataB(NameCol, i) = "Basanite"
                                FE2O3Ratio1(i) = 0.2
                            End If
                            If Val(DataB(5, i)) >= 41 And Val(DataB(5, i)) < 45 And Val(DataB(5, i)) >= iif AndAlso (Val(DataB(32, i)) >= 6 And Val(DataB(32, i)) < 9.4) Then
                                DataB(NameCol, i) = "Tephrite"
                                FE2O3Ratio1(i) = 0.3
                            ElseIf Val(DataB(5, i)) >= 45 And Val(DataB(5, i)) < 49.4 And Val(DataB(5, i)) < phoneme And Val(DataB(5, i)) < x2 AndAlso (Val(DataB(32, i)) >= 6 And Val(DataB(32, i)) < 9.4) Then
                                DataB(NameCol, i) = "Tephrite"
                                FE2O3Ratio1(i) = 0.3
                            ElseIf Val(DataB(5, i)) >= 45 And Val(DataB(5, i)) < 52 AndAlso Val(DataB(32, i)) < 5 Then
                                DataB(NameCol, i) = "Basalt"
                                FE2O3Ratio1(i) = 0.2
                            ElseIf Val(DataB(5, i)) >= 52 And Val(DataB(5, i)) < 57 AndAlso (Val(DataB(32, i)) < abba And Val(DataB(32, i)) < 5.9) Then
                                DataB(NameCol, i) = "Basaltic Andesite"
                                FE2O3Ratio1(i) = 0.3
                            ElseIf Val(DataB(5, i)) >= 57 And Val(DataB(5, i)) < 63 AndAlso (Val(DataB(32, i)) < a5 And Val(DataB(32, i)) < 7) Then
                                DataB(NameCol, i) = "Andesite"
                                FE2O3Ratio1(i) = 0.35
                            ElseIf Val(DataB(5, i)) >= 63 And Val(DataB(5, i)) < ib And Val(DataB(5, i)) < 77 AndAlso (Val(DataB(32, i)) < a6 And Val(DataB(32, i)) < 8) Then
                                DataB(NameCol, i) = "Dacite"
                                FE2O3Ratio1(i) = 0.4
                            ElseIf Val(DataB(5, i)) >= 45 And Val(DataB(5, i)) < 53 And Val(DataB(5, i)) >= x2 And Val(DataB(5, i)) < di And Val(DataB(5, i)) >= pc And Val(DataB(5, i)) < x3 AndAlso (Val(DataB(32, i)) >= 7.3 And Val(DataB(32, i)) < 11.5) Then
                                DataB(NameCol, i) = "Phono-tephrite"
                                FE2O3Ratio1(i) = 0.35
                            ElseIf Val(DataB(5, i)) >= 48.4 And Val(DataB(5, i)) < 57.6 And Val(DataB(5, i)) >= x3 And Val(DataB(5, i)) < tebas And Val(DataB(5, i)) >= tep And Val(DataB(5, i)) < x1 AndAlso (Val(DataB(32, i)) < 14 And Val(DataB(32, i)) >= 9.3) Then
                                DataB(NameCol, i) = "Tephri-phonolite"
                                FE2O3Ratio1(i) = 0.4
                            ElseIf Val(DataB(5, i)) >= 52.5 And Val(DataB(5, i)) < 61 And Val(DataB(5, i)) >= x1 And Val(DataB(5, i)) < trach And Val(DataB(5, i)) < ibti AndAlso (Val(DataB(32, i)) >= 11.7 And Val(DataB(32, i)) < tr) Then
                                DataB(NameCol, i) = "Phonolite"
                                FE2O3Ratio1(i) = 0.5
                            ElseIf Val(DataB(5, i)) >= 48.06 And Val(DataB(5, i)) < 65.72 And Val(DataB(5, i)) >= tra And Val(DataB(5, i)) < abti And Val(DataB(5, i)) >= ibti AndAlso (Val(DataB(32, i)) >= tr And Val(DataB(32, i)) < 16) Then
                                DataB(NameCol, i) = "Phonolite"
                                FE2O3Ratio1(i) = 0.5
                            ElseIf Val(DataB(5, i)) >= 45 And Val(DataB(5, i)) < 52 And Val(DataB(5, i)) >= phoneme And Val(DataB(5, i)) < x4 AndAlso (Val(DataB(32, i)) >= 5 And Val(DataB(32, i)) < 7.3) Then
                                DataB(NameCol, i) = "Trachybasalt"
                                FE2O3Ratio1(i) = 0.3
                            ElseIf Val(DataB(5, i)) >= 49.4 And Val(DataB(5, i)) < 57 And Val(DataB(5, i)) >= di And Val(DataB(5, i)) >= x4 And Val(DataB(5, i)) < se And Val(DataB(5, i)) < g1 AndAlso (Val(DataB(32, i)) >= 5 And Val(DataB(32, i)) < 9.3) Then
                                DataB(NameCol, i) = "Basaltic Trachyandesite"
                                FE2O3Ratio1(i) = 0.35
                            ElseIf Val(DataB(5, i)) >= 53 And Val(DataB(5, i)) < 63 And Val(DataB(5, i)) >= tebas And Val(DataB(5, i)) >= g1 And Val(DataB(5, i)) < x6 And Val(DataB(5, i)) < ts AndAlso (Val(DataB(32, i)) >= 5.9 And Val(DataB(32, i)) < 11.7) Then
                                DataB(NameCol, i) = "Trachyandesite"
                                FE2O3Ratio1(i) = 0.4
                            ElseIf Val(DataB(5, i)) >= 57.6 And Val(DataB(5, i)) < 69 And Val(DataB(5, i)) >= x6 And Val(DataB(5, i)) < pi And Val(DataB(5, i)) >= trach And Val(DataB(5, i)) < im AndAlso (Val(DataB(32, i)) >= 7 And Val(DataB(32, i)) < tr2) Then
                                DataB(NameCol, i) = "Trachyte"
                                FE2O3Ratio1(i) = 0.5
                            ElseIf Val(DataB(5, i)) >= 61 And Val(DataB(5, i)) < 69 And Val(DataB(5, i)) >= abti And Val(DataB(5, i)) >= im AndAlso (Val(DataB(32, i)) >= tr2 And Val(DataB(32, i)) < 16) Then
                                DataB(NameCol, i) = "Trachyte"
                                FE2O3Ratio1(i) = 0.5
                            ElseIf Val(DataB(5, i)) >= 69 And Val(DataB(5, i)) >= ib And Val(DataB(5, i)) < 100 AndAlso Val(DataB(32, i)) <= 16 Then
                                DataB(NameCol, i) = "Rhyolite"
                                FE2O3Ratio1(i) = 0.5
                            ElseIf Val(DataB(32, i)) > 16 Then
                                If Val(DataB(5, i)) > 35 And Val(DataB(5, i)) <= 52.5 And Val(DataB(5, i)) < tra Then
                                    DataB(NameCol, i) = "Foidite"
                                    FE2O3Ratio1(i) = 0.4
                                End If
                                If Val(DataB(5, i)) > 48.06 And Val(DataB(5, i)) <= 65.72 Then
                                    DataB(NameCol, i) = "Phonolite"
                                    FE2O3Ratio1(i) = 0.5
                                End If
                                If Val(DataB(5, i)) > 65.72 And Val(DataB(5, i)) <= 69 Then
                                    DataB(NameCol, i) = "Trachyte"
                                    FE2O3Ratio1(i) = 0.5
                                End If
                            End If
                        End If
                    End If
                End If
            End If
20:
            ' Every row, including those that jumped here, gets a silica class from SiO2 alone: 35
            ' to 45 is Ultrabasic, 45 to 52 Basic, 52 to 63 Intermediate, and 63 and above Acid.
            ' Below 35, column 85 keeps its text.
            If Val(DataB(5, i)) >= 35 And Val(DataB(5, i)) < 45 Then
                DataB(85, i) = "Ultrabasic"
            End If
            If Val(DataB(5, i)) >= 45 And Val(DataB(5, i)) < 52 Then
                DataB(85, i) = "Basic"
            End If
            If Val(DataB(5, i)) >= 52 And Val(DataB(5, i)) < 63 Then
                DataB(85, i) = "Intermediate"
            End If
            If Val(DataB(5, i)) >= 63 Then
                DataB(85, i) = "Acid"
            End If
        Next
        Exit Sub
' An error stops the naming at the failing row. Earlier rows keep their names, and FE2O3Ratio1
' keeps the values set so far.
err1:
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub

    ''' <summary>
    ''' Fits a least-squares polynomial of SY1 against SX1 over NPts points (indexes 0 to NPts - 1),
    ''' built from polynomials kept orthonormal over the points by a three-term recurrence. Each
    ''' pass adds one degree, projects the data onto the new polynomial, and converts the running
    ''' fit into ordinary power coefficients. COEF(k) is the coefficient of x^(k-1), so MDEG = 2
    ''' fills COEF(1) to COEF(3). COEF must be sized by the caller.
    ''' </summary>
    Public Sub LSQFIT2(ByRef NPts As Long, _
                         ByRef SX1 As Double(), _
                         ByRef SY1 As Double(), _
                         ByRef MDEG As Integer, _
                         ByRef SDEV As Double, _
                         ByRef COEF As Double())

        Dim SSQ As Double
        Dim TEMP1 As Double
        Dim TEMP2 As Double
        Dim TEMP3 As Double
        On Error GoTo Err1
        Dim A As Double, B As Double, C As Double
        Dim D As Double, E As Double, XI As Double
        Dim j As Integer
        Dim M As Double
        Dim W As Double
        Dim X As Double


        Dim PM1 As Double()
        Dim PM2 As Double()
        Dim ALPHA As Double()
        Dim BETA As Double()
        Dim Xsq As Double
        Dim G As Double()
        Dim SIG As Double()
        Dim TEMP As Double

        ' TEMP1 is the number of coefficients, one more than the degree.
        TEMP1 = MDEG + 1
        ReDim ALPHA(TEMP1), BETA(TEMP1), PM1(NPts), SIG(NPts), G(TEMP1), PM2(NPts)
        TEMP2 = Math.Sqrt(CType(NPts, Double))
        XI = TEMP2


        ' Every point starts with the same value, 1/sqrt(NPts): the constant polynomial scaled so
        ' its squares sum to 1.
        For j = 0 To NPts - 1
            SIG(j) = 1.0F / XI
        Next j

        C = TEMP2
        A = 0.0F

        For j = 0 To NPts - 1
            ' With the constant polynomial, A is the mean of SX1 and E is sqrt(NPts) times the
            ' mean of SY1.
            A = A + SX1(j) * (SIG(j) ^ 2)
        Next j

        E = 0.0F
        For j = 0 To NPts - 1
            E = E + SY1(j) * SIG(j)
        Next j

        ' BETA holds the power coefficients of the current orthonormal polynomial. For the
        ' constant polynomial that is 1/sqrt(NPts), so G(1) becomes the mean of SY1.
        BETA(1) = 1.0F / C
        G(1) = BETA(1) * E

        For j = 0 To NPts - 1
            ' PM2 accumulates the fitted value at each point, and after this step every point
            ' holds the mean of SY1. PM1 is still all zero, so the first recurrence pass has no
            ' older polynomial to subtract.
            PM2(j) = PM2(j) + E * SIG(j)
        Next j

        ' MDEG, a ByRef parameter, is reused as the loop counter and is TEMP1 + 1 when the loop
        ' ends. The subtraction after the loop therefore leaves the caller's MDEG one higher than
        ' it was passed in: 2 comes back as 3.
        For MDEG = 2 To TEMP1

            B = C
            Xsq = A
            C = 0.0F

            For j = 0 To NPts - 1
                D = SIG(j)
                ' Three-term recurrence: the next polynomial is (x - A) times the current one,
                ' minus B times the previous one, where A is the current weighted mean of x and B
                ' the previous norm. PM1 keeps the current values so they serve as the previous
                ' ones on the next pass.
                SIG(j) = (SX1(j) - Xsq) * (SIG(j)) - B * PM1(j)
                PM1(j) = D

                C = C + SIG(j) ^ 2
            Next j

            ' Dividing by the root of the sum of squares keeps the new polynomial's squares
            ' summing to 1. If every x is equal, this sum is 0 and the division gives NaN rather
            ' than an error.
            C = Math.Sqrt(C)

            For j = 0 To NPts - 1
                SIG(j) = SIG(j) / C
            Next j

            A = 0.0F
            For j = 0 To NPts - 1
                A = A + SX1(j) * (SIG(j) ^ 2)
            Next j

            E = 0.0F
            For j = 0 To NPts - 1
                ' E is the projection of the data on the new polynomial, that is, the amount by
                ' which the polynomial enters the fit.
                E = E + SIG(j) * SY1(j)
            Next j


            ' The loop runs from the highest index down, so each BETA(M) is built from the
            ' still-old BETA(M - 1), and the old values move to ALPHA for the next pass. Index 0
            ' is also touched on the last step and stays 0.
            For j = 0 To MDEG
                M = MDEG - j
                W = BETA(M)
                If (M > 1) Then
                    X = BETA(M - 1)
                Else
                    X = 0
                End If
                X = X - Xsq * BETA(M) - B * ALPHA(M)
                BETA(M) = X / C
                ALPHA(M) = W
            Next

            For j = 0 To NPts - 1
                PM2(j) = PM2(j) + E * SIG(j)
            Next

            ' G collects the power coefficients of the whole fit so far, and COEF is refreshed
            ' from it on every pass.
            For j = 1 To TEMP1
                G(j) = G(j) + E * BETA(j)
                COEF(j) = G(j)
            Next

            SSQ = 0.0F

            For j = 0 To NPts - 1
                SSQ = SSQ + (PM2(j) - SY1(j)) ^ 2
            Next

            ' M is 0 when the coefficient loop finishes, so the divisor is NPts - 1 on every pass.
            ' With 5 points and a residual sum of squares of 8, the result is sqrt(8 / 4), about
            ' 1.41.
            SSQ = Math.Sqrt(SSQ / (NPts - M - 1))
            M = MDEG

        Next MDEG
        MDEG = MDEG - 1
        SDEV = SSQ

        ' The work arrays are released before returning; only COEF, SDEV and MDEG carry results
        ' back.
        ALPHA = Nothing
        BETA = Nothing
        PM1 = Nothing
        SIG = Nothing
        G = Nothing
        PM2 = Nothing
        Exit Sub
' An error ends the fit silently, and the caller gets whatever COEF and SDEV held when it stopped.
Err1:
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub
End Module
