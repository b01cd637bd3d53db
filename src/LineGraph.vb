' Declares the state of a Windows Forms window that plots data on a TeeChart chart: its tool strip
' and menu items, chart tools, line series, and many form-level fields for variables, axes,
' series, annotations, legend, printing, export and mouse selection. Every field is private to the
' class, so all its methods read and write the same shared state instead of passing values between
' them. The constructor runs InitializeComponent to build the controls, and Dispose releases the
' designer's component container before the base form disposes itself. Most array fields start as
' Nothing and must be sized before use, while a few fixed-size arrays are allocated with each
' instance. Option Strict Off allows implicit narrowing conversions and late binding, such as
' storing a Double result in a Single field without a cast.
Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Public Class LineGraph
	Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These controls are declared without WithEvents, so a Handles clause cannot bind to them; any
    ''' event handler for them has to be attached with AddHandler.
    ''' </summary>
    Private ToolStrip As System.Windows.Forms.ToolStrip
    Private MenuStrip As System.Windows.Forms.MenuStrip
    Private tsbGraph As System.Windows.Forms.ToolStripButton
    Private RotateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private ShowToolsMenu As System.Windows.Forms.ToolStripMenuItem
    Private ShowAnnotationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private AnnotateOnceMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private tsbAnnotate As System.Windows.Forms.ToolStripButton
    Private pdToolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Private tsbMerge As System.Windows.Forms.ToolStripButton
    Private tsbCapture As System.Windows.Forms.ToolStripButton
    Private tsbMoveTitle As System.Windows.Forms.ToolStripButton
    Private tsbMoveLegend As System.Windows.Forms.ToolStripButton
    Private tsbEditChart As System.Windows.Forms.ToolStripButton
    Private tsbEditGrid As System.Windows.Forms.ToolStripButton
    Private labMoveTitle As System.Windows.Forms.ToolStripLabel
    Private labMoveLegend As System.Windows.Forms.ToolStripLabel
    Private labEditChart As System.Windows.Forms.ToolStripLabel
    Private labEditGrid As System.Windows.Forms.ToolStripLabel
    Private labCapture As System.Windows.Forms.ToolStripLabel
    Private labMerge As System.Windows.Forms.ToolStripLabel
    Private labRotate As System.Windows.Forms.ToolStripLabel
    Private labAnnotate As System.Windows.Forms.ToolStripLabel
    Private toolstriptextbox1 As System.Windows.Forms.ToolStripTextBox
    Private RockListMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private GranularDensityMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Private PhaseChangeMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private CustomMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private GranularMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private ShowFreqMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WholeNumberMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private TwoDecimalsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private AutosaveMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private UseColorsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private UseCustomColorsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private UseGreyScaleMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private PointsLinesMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private ShowBarSymbolsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private NoSymbolsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private RectangleMenuItem_1 As System.Windows.Forms.ToolStripMenuItem
    Private CircleMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private TriangleMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private HorizontalDashMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private VerticalDashMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private PointsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private LinesMenuitem As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Private ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Private labTSBMinimize As System.Windows.Forms.ToolStripMenuItem
    Private labTSBMaximize As System.Windows.Forms.ToolStripMenuItem
    Private ItalicToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private UnderlineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Private AntiAliasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private BoldToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private FontMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private FontColorMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private BackColorMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private TitleFontMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private AxisFontMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private tsbPrint As System.Windows.Forms.ToolStripMenuItem
    Private tsbPrintPreview As System.Windows.Forms.ToolStripMenuItem
    Private tsbSave As System.Windows.Forms.ToolStripButton
    Private tsbExport As System.Windows.Forms.ToolStripButton
    Private ExportMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private tsbPageSetup As System.Windows.Forms.ToolStripButton
    Private QualityMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private HighQualityMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private LowQualityMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The DrawLine, Annotation, RectangleTool, Rotate and AxisScroll fields below are TeeChart
    ''' tool types, and the Line fields are TeeChart line series types.
    ''' </summary>
    Private tchart As Steema.TeeChart.TChart
    Private ToolAnnotateOnce As Steema.TeeChart.Tools.DrawLine
    Private ToolModifyAnnotation As Steema.TeeChart.Tools.DrawLine
    Private ToolAddAnnotation As Steema.TeeChart.Tools.DrawLine
    Private ToolAnnotation1 As Steema.TeeChart.Tools.Annotation
    Private ToolMerging As Steema.TeeChart.Tools.RectangleTool
    Private ToolRotate As Steema.TeeChart.Tools.Rotate
    Private ToolCapture2Clipboard As Steema.TeeChart.Tools.DrawLine
    Private ToolCardinalCoordinates As Steema.TeeChart.Tools.DrawLine
    Private ToolMovingStraightLines As Steema.TeeChart.Tools.DrawLine
    ''' <summary>
    ''' Three separate Line series fields, each holding its own series object once one is assigned.
    ''' </summary>
    Private LineSeries1 As Steema.TeeChart.Styles.Line
    Private ChartLineSeries1 As Steema.TeeChart.Styles.Line
    Private ChartLineSeries2 As Steema.TeeChart.Styles.Line
    Private GridDensityMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Private AddPixelPln_Menu As System.Windows.Forms.ToolStripMenuItem
    Private AddPixelPln_All As System.Windows.Forms.ToolStripMenuItem
    Private RemPixelPln_Menu As System.Windows.Forms.ToolStripMenuItem
    Private Column1MenuItem As System.Windows.Forms.ToolStripMenuItem
    Private Column2MenuItem As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Private Column3MenuItem As System.Windows.Forms.ToolStripMenuItem
    Private Column4MenuItem As System.Windows.Forms.ToolStripMenuItem
    Private Column5MenuItem As System.Windows.Forms.ToolStripMenuItem
    Private Column6MenuItem As System.Windows.Forms.ToolStripMenuItem
    Private Column7MenuItem As System.Windows.Forms.ToolStripMenuItem
    Private LineTypeMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Private LineSeriesStyleMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private RectangleMenuItem_0 As System.Windows.Forms.ToolStripMenuItem
    Private SquareMenuItem_3 As System.Windows.Forms.ToolStripMenuItem
    Private DiamondMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private HollowCircleMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Declared with the other chart tools but further down, among the menu items.
    ''' </summary>
    Private ToolAxisScroll As Steema.TeeChart.Tools.AxisScroll
    Private HideLegendMenuitem As System.Windows.Forms.ToolStripMenuItem
    Private SideLegendMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private BottomLegendMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private UseMSChartMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private TrendMethodMenuitem As System.Windows.Forms.ToolStripMenuItem
    Private TrendOption1MenuItem As System.Windows.Forms.ToolStripMenuItem
    Private TrendOption2MenuItem As System.Windows.Forms.ToolStripMenuItem
    Private TrendOption3MenuItem As System.Windows.Forms.ToolStripMenuItem
    Private TrendOption4MenuItem As System.Windows.Forms.ToolStripMenuItem
    Private TrendOption5MenuItem As System.Windows.Forms.ToolStripMenuItem

	''' <summary>
	''' A Dim at class scope declares a private field, so these values persist between calls and are
	''' shared by every method; numeric fields start at 0, Booleans at False and String and object
	''' fields at Nothing.
	''' </summary>
	Dim ix As Integer
	Dim ThisIX As Integer
	Dim DrillDownMode As Boolean
	Dim Maxnm As Integer
	''' <summary>
	''' Declared with no bounds, this array is Nothing until ReDim sizes it, so indexing it first
	''' raises NullReferenceException; a ReDim without Preserve also discards whatever it held.
	''' </summary>
	Dim VarMinAry() As Single
	''' <summary>
	''' VB bounds are inclusive upper indices, so VarAry(20) holds 21 elements, indexed 0 through
	''' 20.
	''' </summary>
	Dim VarAry(20) As Single
	Dim VarMaxAry() As Single
	Dim VarScaleAry() As Single
	''' <summary>
	''' Long is a 64-bit integer in VB.NET, so these date, part and well arrays hold Int64 values.
	''' </summary>
	Dim DatesAry() As Long
	Dim PartAry() As Long
	Dim TotalDateCt As Long
	''' <summary>
	''' 26 elements, indices 0 through 25, allocated when the form is constructed.
	''' </summary>
	Dim FlagAry(25) As Long
	Dim WellAry() As Long
	Dim HeaderDay() As Long
	Dim HeaderWell() As Long
	Dim HeaderPart() As Long
	''' <summary>
	''' An unset Color element equals Color.Empty, not black, until a real color is stored.
	''' </summary>
	Dim LinCol() As System.Drawing.Color
	Dim DateMin As Single
	Dim DateMax As Single
	Dim AxisMin As Integer
	Dim WindowSettingCode As String
	Dim DateCount As Long
	Dim DateSpan As Single
	Dim booCreatedatRuntime As Boolean
	Dim ChartTitle As String
	''' <summary>
	''' 20 names, indices 0 through 19, the same range as varmaxs and varmins; VarAry runs 0 to 20
	''' and varunits 0 to 21, so one index is valid across all of these arrays only from 0 to 19.
	''' </summary>
	Dim VarName(19) As String
	Dim varunits(21) As String
	Dim Ldvars() As Single
	Dim Ldvard() As Single
	Dim Ldvarl() As Single
	Dim Ladvarg() As String
	Dim vdupctr As Integer
	Dim Vdsetupg() As String
	Dim formvded As Boolean
	Dim Max_Num_Vars As Boolean
	Dim Max_Num_AxesX2 As Boolean
	Dim edupctrX2 As Integer
	Dim FixedHeight As Integer
	Dim FixedWidth As Integer
	Dim Ladvardg() As String
	Dim LMarginLeft As Single
	Dim LMarginTop As Single
	Dim LMarginRight As Single
	Dim LMarginBottom As Single
	Dim Laxmin() As Single
	Dim Laxmax() As Single
	Dim Laxinc() As Single
	Dim Laxpos() As Single
	''' <summary>
	''' Like the other unbounded per-axis arrays here, this one must be sized with ReDim before any
	''' element is written.
	''' </summary>
	Dim Laxcol() As System.Drawing.Color
	Dim Laxct As Integer
	Dim Lvarct As Integer
	Dim Leditvarypos As Single
	Dim Leditvarhgt As Single
	Dim Llnscaletypeg() As Integer
	Dim Laxisno() As Integer
	Dim Lvarindex() As Integer
	Dim Lsymbol() As Integer
	Dim Llncolg() As System.Drawing.Color
	Dim Llnthickg() As Single
	Dim Lsymsize() As Single
	Dim Lusevarg() As Boolean
	''' <summary>
	''' Until assigned, DashStyle defaults to its zero member, DashStyle.Solid.
	''' </summary>
	Dim DefaultLineStyle As System.Drawing.Drawing2D.DashStyle
	Dim Llnstyleg() As System.Drawing.Drawing2D.DashStyle
	Dim Ladvarunitsg() As String
	Dim Leditpxaxis As Single
	Dim edvset As Boolean
	Dim efvset As Boolean
	Dim Laydown As Boolean
	Dim SideOk As Integer
	Dim sablnext As Boolean
	Dim sablneed As Boolean
	Dim booSetSizeBack As Boolean
	Dim PlotReady As Boolean
	Dim RowPBy() As Single
	Dim lacspeccolors() As System.Drawing.Color
	Dim LegendTitle As String
	Dim XAxisTitle As String
	Dim ShowLegend As Boolean
	''' <summary>
	''' Indices 0 through 19, one slot per entry of VarName.
	''' </summary>
	Dim varmaxs(19) As Single
	Dim varmins(19) As Single
	Dim TrendSlope() As Double
	Dim TrendName As String
	Dim TrendIntercept() As Double
	Dim TrendX() As Double
	Dim TrendY() As Double
	Dim TrendR2() As Double
	Dim lasc() As String
	Dim laspecialvalues() As Single
	Dim laspecialcolvars() As Boolean
	Dim laspecialcolvarused() As Boolean
	Dim lasymbolvars() As Boolean
	Dim lasymbolcolors() As System.Drawing.Color
	Dim laxmark() As Single
	Dim laymark() As Single
	Dim FontName As String
	Dim FontSize As Single
	Dim FontBold As Boolean
	Dim FontItalic As Boolean
	Dim FontUnderline As Boolean
	''' <summary>
	''' These Font fields are Nothing until a Font is assigned, so code reading their Name or Size
	''' before then fails.
	''' </summary>
	Dim TitleFont As System.Drawing.Font
	Dim AxisFont As System.Drawing.Font
	Dim TitleColor As System.Drawing.Color
	Dim AxisColor As System.Drawing.Color
	Dim SubTitle As String
	Dim UseGreyScale As Boolean
	Dim GridDensity As Single
	Dim UseCustomColors As Boolean
	Dim BackgroundColor As System.Drawing.Color
	Dim AntiAlias As Boolean
	Dim HighQuality As Boolean
	Dim ChartWidth As Single
	Dim ChartHeight As Single
	''' <summary>
	''' Five elements, indices 0 through 4.
	''' </summary>
	Dim bash(4) As String
	Dim GridColor As System.Drawing.Color
	Dim LegendColor As System.Drawing.Color
	Dim AutoSave As Boolean
	Dim SaveFileName As String
	Dim ShowFrequency As Boolean
	Dim ShowBarSymbols As Boolean
	Dim ColumnX() As Single
	Dim ColumnY() As Single
	Dim ColumnWidth() As Single
	Dim ColumnHeight() As Single
	Dim ColumnValue() As Single
	Dim ColumnMin() As Single
	Dim ColumnMax() As Single
	Dim ColumnCount As Integer
	Dim ColumnColor As System.Drawing.Color
	''' <summary>
	''' Starts at 0 until assigned.
	''' </summary>
	Dim DecimalPlaces As Integer
	Dim ShowPoints As Boolean
	Dim ShowLines As Boolean
	Dim SymbolStyle As Integer
	Dim ShowSymbols As Boolean
	Dim PageLeft As Single
	Dim PageTop As Single
	Dim PageWidth As Single
	Dim PageHeight As Single
	Dim PageScale As Single
	Dim PageLandscape As Boolean
	Dim PagePrinted As Boolean
	Dim PrintLeft As Single
	Dim PrintTop As Single
	Dim PrintWidth As Single
	Dim PrintHeight As Single
	Dim PrintScaleX As Single
	Dim PrintScaleY As Single
	''' <summary>
	''' The PixelPln arrays are unbounded like the others, so PixelPlnCount alone says nothing about
	''' their allocated size until they are ReDimmed to match.
	''' </summary>
	Dim PixelPlnX() As Single
	Dim PixelPlnY() As Single
	Dim PixelPlnWidth() As Single
	Dim PixelPlnHeight() As Single
	Dim PixelPlnCount As Integer
	Dim PixelPlnValue() As Single
	Dim PixelPlnDepth() As Single
	Dim PixelPlnDate As Long
	Dim PixelPlnAll As Boolean
	Dim PixelPlnShown As Boolean
	Dim TitleLeft As Single
	Dim TitleTop As Single
	Dim LegendLeft As Single
	Dim LegendTop As Single
	Dim RotateAngle As Single
	Dim RotateElevation As Single
	Dim ZoomPercent As Single
	Dim HorizOffset As Single
	Dim VertOffset As Single
	Dim AnnotationText As String
	Dim AnnotateOnce As Boolean
	Dim AnnotateUsingList As Boolean
	Dim AnnotationX As Single
	Dim AnnotationY As Single
	Dim AnnotationX2 As Single
	Dim AnnotationY2 As Single
	Dim AnnotationMoving As Boolean
	Dim AnnotationAngle As Single
	Dim AnnotationFonts() As System.Drawing.Font
	Dim AnnotationColors() As System.Drawing.Color
	Dim AnnotationTexts() As String
	Dim AnnotationXs() As Single
	Dim AnnotationYs() As Single
	''' <summary>
	''' Starts at 0 and is separate from the annotation arrays, which stay Nothing until sized.
	''' </summary>
	Dim AnnotationCount As Integer
	Dim Merging As Boolean
	Dim Capturing As Boolean
	Dim LegendFont As System.Drawing.Font
	Dim MergeLeft As Single
	Dim MergeTop As Single
	Dim MergeRight As Single
	Dim MergeBottom As Single
	Dim CaptureLeft As Single
	Dim CaptureTop As Single
	Dim CaptureRight As Single
	Dim CaptureBottom As Single
	Dim ScrollMin As Single
	Dim ScrollMax As Single
	Dim ScrollPos As Single
	Dim ScrollStep As Single
	Dim XScale As Single
	Dim YScale As Single
	Dim MouseXStart As Integer
	Dim MouseYStart As Integer
	Dim MouseXEnd As Integer
	Dim MouseYEnd As Integer
	Dim AxisXMin As Single
	Dim AxisXMax As Single
	Dim AxisYMin As Single
	Dim AxisYMax As Single
	Dim AxisXIncrement As Single
	Dim AxisYIncrement As Single
	Dim ChartMarginLeft As Single
	Dim ChartMarginTop As Single
	Dim ChartMarginRight As Single
	Dim ChartMarginBottom As Single
	Dim LegendWidth As Single
	Dim LegendHeight As Single
	Dim OrigXScale As Single
	Dim AxisLogarithmic As Boolean
	Dim AxisCount As Integer
	Dim AxisInverted As Boolean
	Dim AxisLabelAngle As Single
	Dim AxisTitleAngle As Single
	Dim AxisTitleFont As System.Drawing.Font
	Dim AxisStart() As Single
	Dim AxisEnd() As Single
	Dim AxisPosition() As Single
	Dim AxisTitles() As String
	Dim AxisFonts() As System.Drawing.Font
	Dim AxisWidth As Single
	Dim AxisColors() As System.Drawing.Color
	Dim AxisVisible As Boolean
	Dim AxisGridVisible As Boolean
	''' <summary>
	''' Per-series arrays declared without bounds; each is Nothing until sized.
	''' </summary>
	Dim SeriesVisible() As Boolean
	Dim SeriesCount As Integer
	Dim SeriesMin() As Single
	Dim SeriesMax() As Single
	Dim SeriesAverage() As Single
	Dim SeriesTotal() As Single
	Dim SeriesColors() As System.Drawing.Color
	Dim SeriesWidth() As Single
	Dim SeriesScale() As Single
	Dim SeriesOffset() As Single
	Dim SeriesSymbolSize() As Single
	Dim SeriesStacked As Boolean
	Dim SeriesSmoothed As Boolean
	Dim SeriesAxis() As Integer
	Dim SeriesSymbolColors() As System.Drawing.Color
	Dim PointCount As Integer
	Dim PointMin() As Single
	Dim PointMax() As Single
	Dim PointFirst() As Single
	Dim PointLast() As Single
	''' <summary>
	''' Each of these four arrays has 1001 by 5001 Single elements, 5,006,001 values at 4 bytes
	''' each, about 20 MB, so the four together take roughly 80 MB and are allocated as each
	''' instance is created, before the constructor body runs.
	''' </summary>
	Dim PlotX(1000, 5000) As Single
	Dim PlotY(1000, 5000) As Single
	Dim PlotXDisplay(1000, 5000) As Single
	Dim PlotYDisplay(1000, 5000) As Single
	''' <summary>
	''' Unlike the fixed Plot arrays above, this one has no bounds and stays Nothing until sized.
	''' </summary>
	Dim PlotScale() As Single
	Dim LabelFont As System.Drawing.Font
	Dim LabelsVisible As Boolean
	Dim LabelCount As Integer
	''' <summary>
	''' LabelX and LabelY accept indices 0 through 20 only, so with LabelCount at 21 the last valid
	''' index is 20 and index 21 raises IndexOutOfRangeException.
	''' </summary>
	Dim LabelX(20) As Single
	Dim LabelY(20) As Single
	Dim MarkerCount As Integer
	''' <summary>
	''' The same 0-through-20 range applies to MarkerX and MarkerY, while MarkerTexts has no bounds
	''' until sized.
	''' </summary>
	Dim MarkerX(20) As Single
	Dim MarkerY(20) As Single
	Dim MarkersVisible As Boolean
	Dim MarkersMoving As Boolean
	Dim MarkerTexts() As String
	Dim SelectedMarker As Integer
	Dim SelectedSeriesName As String
	''' <summary>
	''' Unbounded coordinate arrays, Nothing until sized.
	''' </summary>
	Dim SelectedX() As Single
	Dim SelectedY() As Single
	Dim SelectionActive As Boolean
	Dim SelectionChanged As Boolean
	Dim DataFileName As String
	Dim DataFolder As String
	Dim ExportFileName As String
	Dim ExportWidth As Single
	Dim ExportHeight As Single
	Dim ExportDone As Boolean
	Dim ExportFormat As Integer
	Dim PrintPreviewMode As Boolean
	Dim PrintLandscape As Boolean
	Dim PrintTitle As String
	Dim PrintInColor As Boolean
	Dim PrintMarginLeft As Single
	Dim PrintMarginTop As Single
	Dim PrintZoom As Single
	''' <summary>
	''' Short is a 16-bit integer, so the value can range from -32768 to 32767.
	''' </summary>
	Dim PrintCopies As Short
	Dim PrintAll As Boolean
	''' <summary>
	''' Long fields starting at 0 until assigned.
	''' </summary>
	Dim PrintPage As Long
	Dim PrintPageWidth As Single
	Dim PrintPageHeight As Single
	Dim PrintPageCount As Long
	''' <summary>
	''' These Boolean fields start as False on each new instance.
	''' </summary>
	Dim IsLoading As Boolean
	Dim IsResizing As Boolean
	Dim IsRedrawing As Boolean
	Dim IsClosing As Boolean
	''' <summary>
	''' Arrays of TeeChart RectangleTool references; sizing one with ReDim yields slots that hold
	''' Nothing until tool objects are stored in them.
	''' </summary>
	Dim MergeRectangles() As Steema.TeeChart.Tools.RectangleTool
	Dim CaptureRectangles() As Steema.TeeChart.Tools.RectangleTool
	Dim PixelPlnRectangles() As Steema.TeeChart.Tools.RectangleTool
	''' <summary>
	''' Both fields start as Nothing until tool objects are assigned.
	''' </summary>
	Dim CursorAnnotation As Steema.TeeChart.Tools.Annotation
	Dim CursorCallout As Steema.TeeChart.Tools.AnnotationCallout

    ''' <summary>
    ''' Field initializers, including the fixed-size arrays above, run before this body, so they
    ''' already exist while InitializeComponent runs; the control fields stay Nothing until
    ''' InitializeComponent assigns them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

	'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True for a Dispose call made from code, so the container is disposed only
        ' then and not from finalization.
        If disposing Then
            ' components stays Nothing when no component was added to it, so the check prevents a
            ' NullReferenceException on Dispose.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' Called whether or not disposing is True, so the base form still releases its own
        ' resources on both paths.
        MyBase.Dispose(disposing)
    End Sub

End Class
