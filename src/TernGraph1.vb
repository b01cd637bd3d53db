' Declares a Windows Forms window. It is built from a toolbar, a menu strip, a panel, a
' DataGridView, a FlexCell grid, a TeeChart chart with a Points series and several drawing tools,
' two scroll bars, and dialogs for fonts, colours, saving, printing, print preview and page setup.
' A long run of private working fields follows: scalar settings, arrays that stay Nothing until
' assigned, small fixed arrays, and four large two-dimensional Single buffers that are created
' with every instance. The constructor calls InitializeComponent. Dispose releases the components
' container and then hands off to the base form.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports Steema.TeeChart
Imports Steema.TeeChart.Styles

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class TernGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ឝ is the only object that Dispose releases by itself. Child controls are freed by the base
    ''' form, but a component that is not a control is freed here only if it was added to this
    ''' container.
    ''' </summary>
    Private ឝ As System.ComponentModel.IContainer
    Private ឞ As System.Windows.Forms.ToolStrip
    Private ស As System.Windows.Forms.Panel
    Private ហ As System.Windows.Forms.DataGridView
    Private ឡ As System.Windows.Forms.MenuStrip
    Private អ As System.Windows.Forms.ToolStripButton
    Private ឣ As System.Windows.Forms.ToolStripMenuItem
    Private ឤ As System.Windows.Forms.ToolStripMenuItem
    Private ឥ As System.Windows.Forms.ToolStripMenuItem
    Private ឦ As System.Windows.Forms.ToolStripMenuItem
    Private ឧ As System.Windows.Forms.ToolStripButton
    Private ឨ As System.Windows.Forms.ToolStripSeparator
    Private ឩ As System.Windows.Forms.ToolStripButton
    Private ឪ As System.Windows.Forms.ToolStripButton
    Private ឫ As System.Windows.Forms.ToolStripButton
    Private ឬ As System.Windows.Forms.ToolStripButton
    Private ឭ As System.Windows.Forms.ToolStripButton
    Private ឮ As System.Windows.Forms.ToolStripButton
    Private ឯ As System.Windows.Forms.ToolStripSeparator
    Private ឰ As System.Windows.Forms.ToolStripLabel
    Private ឱ As System.Windows.Forms.ToolStripLabel
    Private ឲ As System.Windows.Forms.ToolStripLabel
    Private alz As System.Windows.Forms.ToolStripLabel
    Private ama As System.Windows.Forms.ToolStripLabel
    Private amb As System.Windows.Forms.ToolStripLabel
    Private amc As System.Windows.Forms.ToolStripLabel
    Private amd As System.Windows.Forms.ToolStripLabel
    Private ame As System.Windows.Forms.ToolStripSeparator
    Private amf As System.Windows.Forms.ToolStripSeparator
    Private amg As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' amh is the only editable item among the strip fields. Its Text is always a String, so any
    ''' numeric reading of it must parse that String and decide what empty text means.
    ''' </summary>
    Private amh As System.Windows.Forms.ToolStripTextBox
    Private ami As System.Windows.Forms.ToolStripMenuItem
    Private amj As System.Windows.Forms.ToolStripMenuItem
    Private amk As System.Windows.Forms.ToolStripSeparator
    Private aml As System.Windows.Forms.ToolStripMenuItem
    Private amm As System.Windows.Forms.ToolStripMenuItem
    Private amn As System.Windows.Forms.ToolStripMenuItem
    Private amo As System.Windows.Forms.ToolStripSeparator
    Private amp As System.Windows.Forms.ToolStripMenuItem
    Private amq As System.Windows.Forms.ToolStripMenuItem
    Private amr As System.Windows.Forms.ToolStripMenuItem
    Private ams As System.Windows.Forms.ToolStripSeparator
    Private amt As System.Windows.Forms.ToolStripMenuItem
    Private amu As System.Windows.Forms.ToolStripSeparator
    Private ៗ As System.Windows.Forms.ToolStripMenuItem
    Private amv As System.Windows.Forms.ToolStripMenuItem
    Private amw As System.Windows.Forms.ToolStripMenuItem
    Private amx As System.Windows.Forms.ToolStripSeparator
    Private amy As System.Windows.Forms.ToolStripMenuItem
    Private amz As System.Windows.Forms.ToolStripMenuItem
    Private ana As System.Windows.Forms.ToolStripSeparator
    Private anb As System.Windows.Forms.ToolStripMenuItem
    Private anc As System.Windows.Forms.ToolStripSeparator
    Private ane As System.Windows.Forms.ToolStripMenuItem
    Private anf As System.Windows.Forms.ToolStripMenuItem
    Private ang As System.Windows.Forms.ToolStripMenuItem
    Private anh As System.Windows.Forms.ToolStripMenuItem
    Private ani As System.Windows.Forms.ToolStripMenuItem
    Private anj As System.Windows.Forms.ToolStripMenuItem
    Private ank As System.Windows.Forms.ToolStripSeparator
    Private anl As System.Windows.Forms.ToolStripMenuItem
    Private anm As System.Windows.Forms.ToolStripSeparator
    Private ann As System.Windows.Forms.ToolStripMenuItem
    Private ano As System.Windows.Forms.ToolStripMenuItem
    Private anp As System.Windows.Forms.ToolStripSeparator
    Private anq As System.Windows.Forms.ToolStripMenuItem
    Private anr As System.Windows.Forms.ToolStripSeparator
    Private ans As System.Windows.Forms.ToolStripMenuItem
    Private ant As System.Windows.Forms.ToolStripSeparator
    Private anu As System.Windows.Forms.ToolStripMenuItem
    Private anv As System.Windows.Forms.ToolStripMenuItem
    Private anw As System.Windows.Forms.ToolStripSeparator
    Private ᠵ As System.Windows.Forms.ToolStripMenuItem
    Private anx As System.Windows.Forms.ToolStripSeparator
    Private any As System.Windows.Forms.ToolStripMenuItem
    Private anz As System.Windows.Forms.ToolStripMenuItem
    Private aoa As System.Windows.Forms.ToolStripMenuItem
    Private aob As System.Windows.Forms.ToolStripMenuItem
    Private aoc As System.Windows.Forms.ToolStripMenuItem
    Private aod As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' aoe and aof return the user's choice only through their Font and Color properties, and only
    ''' after ShowDialog returns DialogResult.OK. On Cancel those properties keep whatever they held
    ''' before the dialog opened.
    ''' </summary>
    Private aoe As System.Windows.Forms.FontDialog
    Private aof As System.Windows.Forms.ColorDialog
    Private aog As System.Windows.Forms.ToolStripMenuItem
    Private aoh As System.Windows.Forms.ToolStripMenuItem
    Private aoi As System.Windows.Forms.ToolStripMenuItem
    Private aoj As System.Windows.Forms.ToolStripMenuItem
    Private aok As System.Windows.Forms.ToolStripButton
    Private ᠾ As System.Windows.Forms.ToolStripButton
    Private aol As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' aon and aoo are two separate PrintDocument instances. Page settings or event handlers given
    ''' to one do not carry over to the other, so a dialog affects only the document it is pointed
    ''' at.
    ''' </summary>
    Private aom As System.Windows.Forms.PrintDialog
    Private aon As System.Drawing.Printing.PrintDocument
    Private aoo As System.Drawing.Printing.PrintDocument
    Private aop As System.Windows.Forms.PrintPreviewDialog
    Private aoq As System.Windows.Forms.PageSetupDialog
    Private aor As System.Windows.Forms.ToolStripButton
    Private aos As System.Windows.Forms.ToolStripSeparator
    Private ᠳ As System.Windows.Forms.ToolStripMenuItem
    Private aot As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' aou is a FlexCell.Grid kept alongside the DataGridView ហ. They are independent controls, so
    ''' values placed in one never show up in the other unless they are copied across.
    ''' </summary>
    Private aou As FlexCell.Grid
    Private aov As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' aow is the single TChart declared on the form. ᠣ is a Points series, so its values are drawn
    ''' as separate markers with no connecting lines.
    ''' </summary>
    Private aow As Steema.TeeChart.TChart
    ''' <summary>
    ''' Six DrawLine tool fields are declared: aox, aoy and ᠤ through ᠧ. Each is its own tool object
    ''' with its own set of lines.
    ''' </summary>
    Private aox As Steema.TeeChart.Tools.DrawLine
    Private aoy As Steema.TeeChart.Tools.DrawLine
    ''' <summary>
    ''' ᠠ is a single RectangleTool. ᝈᙂ, ᝉᙂ and ᝊᙂ further down are arrays of the same type, and
    ''' they must be sized before any element can be set.
    ''' </summary>
    Private ᠠ As Steema.TeeChart.Tools.RectangleTool
    Private ᠡ As System.Windows.Forms.ToolStripSeparator
    Private ᠢ As System.Windows.Forms.ToolStripMenuItem
    Private ᠣ As Steema.TeeChart.Styles.Points
    Private ᠤ As Steema.TeeChart.Tools.DrawLine
    Private ᠥ As Steema.TeeChart.Tools.DrawLine
    Private ᠦ As Steema.TeeChart.Tools.DrawLine
    Private ᠧ As Steema.TeeChart.Tools.DrawLine
    Private ᠨ As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A Rotate tool lets the mouse turn a three-dimensional chart view. It has no visible effect
    ''' while the chart is drawn flat.
    ''' </summary>
    Private ᠩ As Steema.TeeChart.Tools.Rotate
    Private ᠪ As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A LegendScrollBar scrolls the legend once its entries no longer fit in the space the legend
    ''' is given.
    ''' </summary>
    Private ᠫ As Steema.TeeChart.Tools.LegendScrollBar
    Private ᠬ As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' ᠭ only returns a chosen path through FileName. It writes nothing, so a file appears only if
    ''' other code saves to that path.
    ''' </summary>
    Private ᠭ As System.Windows.Forms.SaveFileDialog
    Private ᠮ As System.Windows.Forms.ToolStripMenuItem
    Private ᠯ As System.Windows.Forms.ToolStripMenuItem
    Private ᠰ As System.Windows.Forms.ToolStripMenuItem
    Private ᠱ As System.Windows.Forms.ToolStripSeparator
    Private ᠲ As System.Windows.Forms.ToolStripMenuItem
    Private ᡵ As System.Windows.Forms.ToolStripMenuItem
    Private ᡂ As System.Windows.Forms.ToolStripMenuItem
    Private ᡃ As System.Windows.Forms.ToolStripSeparator
    Private ᡄ As System.Windows.Forms.ToolStripMenuItem
    Private ᡅ As System.Windows.Forms.ToolStripSeparator
    Private ᡆ As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' ᡇ is vertical and ᡈ is horizontal. When the user drags either one, Value stops at Maximum
    ''' minus LargeChange plus 1, not at Maximum. For example, with Maximum 100 and LargeChange 10,
    ''' dragging reaches only 91.
    ''' </summary>
    Private ᡇ As System.Windows.Forms.VScrollBar
    Private ᡈ As System.Windows.Forms.HScrollBar
    Private ᡉ As System.Windows.Forms.ToolStripMenuItem
    Private ᡊ As System.Windows.Forms.ToolStripMenuItem
    Private ᡋ As System.Windows.Forms.ToolStripMenuItem
    Private ᡘ As System.Windows.Forms.ToolStripMenuItem
    Private ᡍ As System.Windows.Forms.ToolStripMenuItem
    Private ᡎ As System.Windows.Forms.ToolStripMenuItem
    Private ᡏ As System.Windows.Forms.ToolStripMenuItem

#Region "Variable"

    ''' <summary>
    ''' Class-level Dim fields are Private. Until assigned, each holds its type's default: 0 for
    ''' numbers, False for Boolean, Nothing for String, arrays and Font, and Color.Empty for Color.
    ''' </summary>
    Dim aoz As Integer
    Dim ᡑ As Integer
    Dim ᡒ As Boolean
    Dim ᡓ As Integer
    ''' <summary>
    ''' ᡔ has no bounds and stays Nothing until an array is assigned, so indexing it earlier throws
    ''' NullReferenceException. ᡕ(20) is allocated at construction with 21 zeroed elements, indexes
    ''' 0 to 20, because a VB bound is the last index, not a count.
    ''' </summary>
    Dim ᡔ As Single()
    Dim ᡕ(20) As Single
    Dim ᡖ As Single()
    Dim ᡗ As Single()
    ''' <summary>
    ''' ᡀ, ᡳ and the other Long fields are 64-bit. Values copied from them into Integer fields
    ''' overflow above 2,147,483,647.
    ''' </summary>
    Dim ᡀ As Long()
    Dim ᡳ As Long()
    Dim ᡚ As Long
    ''' <summary>
    ''' ᡛ(25) holds 26 Long values, indexes 0 through 25, all starting at 0.
    ''' </summary>
    Dim ᡛ(25) As Long
    Dim ᡙ As Long()
    Dim ᡝ As Long()
    Dim ᡞ As Long()
    Dim ᡟ As Long()
    Dim ᡠ As System.Drawing.Color()
    Dim ᡡ As Single
    Dim ᡢ As Single
    Dim ᡣ As Integer
    Dim ᡤ As String
    Dim ᡥ As Long
    Dim ᡦ As Single
    Dim ᡧ As Boolean
    Dim ᡨ As String
    ''' <summary>
    ''' ᡩ(19) has 20 slots and ᡪ(21) has 22. Every slot starts as Nothing, not an empty string.
    ''' </summary>
    Dim ᡩ(19) As String
    Dim ᡪ(21) As String
    Dim ᡫ As Single()
    Dim ᡬ As Single()
    Dim ᡭ As Single()
    Dim ᡮ As String()
    Dim ᡯ As Integer
    Dim ᡰ As String()
    Dim ᡱ As Boolean
    Dim ᡲ As Boolean
    Dim ᢵ As Boolean
    Dim ᢂ As Integer
    Dim ᢃ As Integer
    Dim ᢄ As Integer
    Dim apa As String()
    Dim apb As Single
    Dim ᢇ As Single
    Dim ᢈ As Single
    Dim ᢉ As Single
    Dim ᢊ As Single()
    Dim ᢋ As Single()
    Dim ᢘ As Single()
    Dim ᢍ As Single()
    Dim ᢎ As System.Drawing.Color()
    Dim ᢏ As Integer
    Dim ᢾ As Integer
    Dim ᢑ As Single
    Dim ᢒ As Single
    Dim ᢓ As Integer()
    Dim ᢔ As Integer()
    Dim ᢕ As Integer()
    Dim ᢖ As Integer()
    Dim ᢗ As System.Drawing.Color()
    Dim ᢀ As Single()
    Dim ᢳ As Single()
    Dim ᢚ As Boolean()
    ''' <summary>
    ''' ᢛ starts as DashStyle.Solid, the enum's zero value. ᢙ is an array of the same type that
    ''' stays Nothing until assigned.
    ''' </summary>
    Dim ᢛ As System.Drawing.Drawing2D.DashStyle
    Dim ᢙ As System.Drawing.Drawing2D.DashStyle()
    Dim ᢝ As String()
    Dim ᢞ As Single
    Dim ᢟ As Boolean
    Dim ᢠ As Boolean
    Dim ᢡ As Boolean
    Dim ᢢ As Integer
    Dim ᢣ As Boolean
    Dim ᢤ As Boolean
    Dim ᢥ As Boolean
    Dim ᢦ As Boolean
    Dim ᢧ As Single()
    Dim ᢨ As System.Drawing.Color()
    Dim apc As String
    Dim ᢪ As String
    Dim apd As Boolean
    ''' <summary>
    ''' ape and apf are each 20 Singles, indexes 0 to 19, both created and zeroed with the form.
    ''' </summary>
    Dim ape(19) As Single
    Dim apf(19) As Single
    Dim apg As Double()
    Dim aph As String
    Dim ᢰ As Double()
    Dim ᢱ As Double()
    Dim ᢲ As Double()
    Dim ᣵ As Double()
    Dim ᣂ As String()
    Dim ᣃ As Single()
    Dim ᣄ As Boolean()
    Dim ᣅ As Boolean()
    Dim ᣆ As Boolean()
    Dim ᣇ As System.Drawing.Color()
    Dim ᣈ As Single()
    Dim ᣉ As Single()
    Dim ᣊ As String
    Dim ᣋ As Single
    Dim ᣘ As Boolean
    Dim ᣍ As Boolean
    Dim ᣎ As Boolean
    Dim ᣏ As System.Drawing.Font
    Dim api As System.Drawing.Font
    Dim ᣑ As System.Drawing.Color
    Dim ᣒ As System.Drawing.Color
    Dim ᣓ As String
    Dim ᣔ As Boolean
    Dim ᣕ As Single
    Dim ᣖ As Boolean
    Dim ᣗ As System.Drawing.Color
    Dim ᣀ As Boolean
    Dim ᣳ As Boolean
    Dim ᣚ As Integer
    Dim ᣛ As Integer
    ''' <summary>
    ''' ᣙ(4) gives five String slots, indexes 0 to 4.
    ''' </summary>
    Dim ᣙ(4) As String
    Dim ᣝ As System.Drawing.Color
    Dim ᣞ As System.Drawing.Color
    Dim ᣟ As Boolean
    Dim ᣠ As String
    Dim ᣡ As Boolean
    Dim ᣢ As Boolean
    Dim ᣣ As Single()
    Dim ᣤ As Single()
    Dim ᣥ As Single()
    Dim ᣦ As Single()
    Dim ᣧ As Single()
    Dim ᣨ As Single()
    Dim ᣩ As Single()
    Dim ᣪ As Integer
    Dim ᣫ As System.Drawing.Color
    Dim ᣬ As Integer
    Dim ᣭ As Boolean
    Dim ᣮ As Boolean
    Dim ᣯ As Integer
    Dim ᣰ As Boolean
    Dim ᣱ As Single
    Dim ᣲ As Single
    Dim apj As Single
    Dim ᤂ As Single
    Dim ᤃ As Single
    Dim ᤄ As Single
    Dim ᤅ As Single
    Dim ᤆ As Single
    Dim ᤇ As Single
    Dim ᤈ As Boolean
    Dim ᤉ As Boolean
    Dim ᤊ As Single
    Dim ᤋ As Single
    Dim ᤘ As Single
    Dim ᤍ As Single
    Dim ᤎ As Single
    Dim ᤏ As Single
    Dim apk As Single()
    Dim ᤑ As Single()
    Dim ᤒ As Single()
    Dim ᤓ As Single()
    Dim ᤔ As Integer
    Dim ᤕ As Single()
    Dim ᤖ As Single()
    Dim ᤗ As Long
    Dim ᤀ As Boolean
    Dim apl As Boolean
    Dim ᤚ As Single
    Dim ᤛ As Single
    Dim ᤙ As Single
    Dim ᤝ As Single
    Dim ᤞ As Single
    Dim apm As Single
    Dim apn As Single
    Dim apo As String
    Dim app As Boolean
    Dim apq As Boolean
    Dim apr As Single
    Dim aps As Single
    Dim apt As Single
    Dim apu As Single
    Dim apv As Boolean
    Dim apw As Single
    Dim apx As System.Drawing.Font()
    Dim apy As System.Drawing.Color()
    Dim apz As String()
    Dim aqa As Single()
    Dim aqb As Single()
    Dim aqc As Integer
    Dim aqd As Boolean
    Dim aqe As Boolean
    Dim aqf As System.Drawing.Font
    Dim aqg As Single
    Dim aqh As Single
    Dim aqi As Single
    Dim aqj As Single
    Dim aqk As Single
    Dim aql As Single
    Dim aqm As Single
    Dim aqn As Single
    Dim aqo As Single
    Dim aqp As Single
    Dim aqq As Single
    Dim ᥘ As Single
    Dim aqr As Single
    Dim aqs As Single
    Dim aqt As Integer
    Dim aqu As Integer
    Dim ᥑ As Integer
    Dim ᥒ As Integer
    Dim ᥓ As Single
    Dim ᥔ As Single
    Dim ᥕ As Single
    Dim ᥖ As Single
    Dim ᥗ As Single
    Dim aqv As Single
    Dim ᥳ As Single
    Dim ᥚ As Single
    Dim ᥛ As Single
    Dim ᥙ As Single
    Dim ᥝ As Single
    Dim ᥞ As Single
    Dim ᥟ As Single
    Dim ᥠ As Boolean
    Dim ᥡ As Integer
    Dim ᥢ As Boolean
    Dim ᥣ As Single
    Dim ᥤ As Single
    Dim ᥥ As System.Drawing.Font
    Dim ᥦ As Single()
    Dim ᥧ As Single()
    Dim ᥨ As Single()
    Dim ᥩ As String()
    Dim ᥪ As System.Drawing.Font()
    Dim ᥫ As Single
    Dim ᥬ As System.Drawing.Color()
    Dim ᥭ As Boolean
    Dim aqw As Boolean
    Dim aqx As Boolean()
    Dim ᥰ As Integer
    Dim ᥱ As Single()
    Dim ᥲ As Single()
    Dim ᙵᙂ As Single()
    Dim ᙂᙂ As Single()
    Dim ᙃᙂ As System.Drawing.Color()
    Dim ᙄᙂ As Single()
    Dim ᙅᙂ As Single()
    Dim ᙆᙂ As Single()
    Dim ᙇᙂ As Single()
    Dim ᙈᙂ As Boolean
    Dim ᙉᙂ As Boolean
    Dim ᙊᙂ As Integer()
    Dim ᙋᙂ As System.Drawing.Color()
    Dim ᙘᙂ As Integer
    Dim ᙍᙂ As Single()
    Dim ᙎᙂ As Single()
    Dim ᙏᙂ As Single()
    Dim ᙾᙂ As Single()
    ''' <summary>
    ''' ᙑᙂ, ᙒᙂ, ᙓᙂ and ᙔᙂ each have bounds 1000 and 5000, which gives 1001 × 5001 = 5,006,001
    ''' Singles. At 4 bytes each that is 20,024,004 bytes per array, or about 80 MB for the four.
    ''' All of it is allocated for every form instance and lives on the large object heap until the
    ''' form is collected. An index above 1000 or 5000 throws IndexOutOfRangeException.
    ''' </summary>
    Dim ᙑᙂ(1000, 5000) As Single
    Dim ᙒᙂ(1000, 5000) As Single
    Dim ᙓᙂ(1000, 5000) As Single
    Dim ᙔᙂ(1000, 5000) As Single
    Dim ᙕᙂ As Single()
    Dim ᙖᙂ As System.Drawing.Font
    Dim ᙗᙂ As Boolean
    Dim ᙀᙂ As Integer
    ''' <summary>
    ''' ᙳᙂ, ᙚᙂ, ᙙᙂ and ᙝᙂ are declared with bound 20, so each has 21 Singles, the same length as ᡕ.
    ''' </summary>
    Dim ᙳᙂ(20) As Single
    Dim ᙚᙂ(20) As Single
    Dim ᙛᙂ As Integer
    Dim ᙙᙂ(20) As Single
    Dim ᙝᙂ(20) As Single
    Dim ᙞᙂ As Boolean
    Dim ᙟᙂ As Boolean
    Dim ᙠᙂ As String()
    Dim ᙡᙂ As Integer
    Dim ᙢᙂ As String
    Dim ᙣᙂ As Single()
    Dim ᙤᙂ As Single()
    ''' <summary>
    ''' ᙥᙂ and ᙦᙂ each hold four Singles, indexes 0 to 3.
    ''' </summary>
    Dim ᙥᙂ(3) As Single
    Dim ᙦᙂ(3) As Single
    Dim ᙧᙂ As Boolean
    Dim ᙨᙂ As Boolean
    Dim ᙩᙂ As Single
    Dim ᙪᙂ As Boolean
    Dim ᙫᙂ As Single
    Dim ᙬᙂ As Single
    Dim aqy As Single
    Dim aqz As Single
    Dim ᙯᙂ As Boolean
    Dim ᙰᙂ As Boolean
    Dim ᙱᙂ As Boolean
    Dim ᙲᙂ As Long
    Dim ara As Single
    Dim ᝂᙂ As Single
    Dim ᝃᙂ As Long
    Dim ᝄᙂ As Boolean
    Dim ᝅᙂ As Boolean
    Dim ᝆᙂ As Boolean
    Dim ᝇᙂ As Boolean
    ''' <summary>
    ''' The three RectangleTool arrays start as Nothing. Even after ReDim, every element stays
    ''' Nothing until a tool object is created and stored in it.
    ''' </summary>
    Dim ᝈᙂ As Steema.TeeChart.Tools.RectangleTool()
    Dim ᝉᙂ As Steema.TeeChart.Tools.RectangleTool()
    Dim ᝊᙂ As Steema.TeeChart.Tools.RectangleTool()
    Dim ᝋᙂ As Steema.TeeChart.Tools.Annotation
    Dim arb As Steema.TeeChart.Tools.Annotation
    ''' <summary>
    ''' ᝍᙂ(3) is allocated with four Annotation slots, but each slot is Nothing until an Annotation
    ''' is created. ᝋᙂ, arb and ᝎᙂ are single references that start as Nothing.
    ''' </summary>
    Dim ᝍᙂ(3) As Steema.TeeChart.Tools.Annotation
    Dim ᝎᙂ As Steema.TeeChart.Tools.AnnotationCallout
#End Region

    ''' <summary>
    ''' VB runs the field initializers after the implicit base constructor and before this body. The
    ''' bounded arrays, including the roughly 80 MB of buffers, therefore exist before
    ''' InitializeComponent starts, and an OutOfMemoryException there is raised out of New.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this method when Just My Code is on.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True on an explicit Dispose or Close and False from the finalizer, where
        ' managed objects must not be touched. AndAlso skips the call when ឝ is Nothing.
        If disposing AndAlso ឝ IsNot Nothing Then
            ឝ.Dispose()
        End If
        ' The base call runs whether or not ឝ existed. It frees the window handle and the child
        ' controls, so it must not be skipped.
        MyBase.Dispose(disposing)
    End Sub
End Class
