' Declares the fields and lifecycle of a Windows Forms window that combines a DataGridView and a
' FlexCell grid, a tool strip and menu strip, font, color, print and save dialogs, and a TeeChart
' chart with point, line and polynomial-fit series plus drawing, annotation, rotate and scroll
' tools. The Drawing2D import supplies the HatchStyle and DashStyle types used by several style
' fields. Construction calls InitializeComponent, and Dispose releases the component container
' before handing off to the base Form. Other members of the class read and write the long list of
' private scalars and arrays declared here.
Imports System.Drawing.Drawing2D

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class XYGraph1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' AndAlso short-circuits, so the container is disposed only on an explicit Dispose
        ' (disposing True) and only if it was created; on the finalizer path (disposing False)
        ' managed components are left alone.
        If disposing AndAlso ឭ IsNot Nothing Then
            ឭ.Dispose()
        End If
        ' The base call runs on every path, including when the container is Nothing, so the Form
        ' still releases its own handle and child controls.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private ឭ As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control and component field below is a reference type and holds Nothing until
    ''' assigned, so touching one before construction finishes raises NullReferenceException.
    ''' </summary>
    Private ឮ As System.Windows.Forms.ToolStrip
    Private ឯ As System.Windows.Forms.Panel
    Private ឰ As System.Windows.Forms.DataGridView
    Private ឱ As System.Windows.Forms.MenuStrip
    Private ឲ As System.Windows.Forms.ToolStripButton
    Private arz As System.Windows.Forms.ToolStripMenuItem
    Private asa As System.Windows.Forms.ToolStripMenuItem
    Private asb As System.Windows.Forms.ToolStripMenuItem
    Private asc As System.Windows.Forms.ToolStripMenuItem
    Private asd As System.Windows.Forms.ToolStripButton
    Private ase As System.Windows.Forms.ToolStripSeparator
    Private asf As System.Windows.Forms.ToolStripButton
    Private asg As System.Windows.Forms.ToolStripButton
    Private ash As System.Windows.Forms.ToolStripButton
    Private asi As System.Windows.Forms.ToolStripButton
    Private asj As System.Windows.Forms.ToolStripButton
    Private ask As System.Windows.Forms.ToolStripButton
    Private asl As System.Windows.Forms.ToolStripSeparator
    Private asm As System.Windows.Forms.ToolStripLabel
    Private asn As System.Windows.Forms.ToolStripLabel
    Private aso As System.Windows.Forms.ToolStripLabel
    Private asp As System.Windows.Forms.ToolStripLabel
    Private asq As System.Windows.Forms.ToolStripLabel
    Private asr As System.Windows.Forms.ToolStripLabel
    Private ass As System.Windows.Forms.ToolStripLabel
    Private ast As System.Windows.Forms.ToolStripLabel
    Private asu As System.Windows.Forms.ToolStripSeparator
    Private ៗ As System.Windows.Forms.ToolStripSeparator
    Private asv As System.Windows.Forms.ToolStripLabel
    Private asw As System.Windows.Forms.ToolStripTextBox
    Private asx As System.Windows.Forms.ToolStripMenuItem
    Private asy As System.Windows.Forms.ToolStripMenuItem
    Private asz As System.Windows.Forms.ToolStripSeparator
    Private ata As System.Windows.Forms.ToolStripMenuItem
    Private atb As System.Windows.Forms.ToolStripMenuItem
    Private atc As System.Windows.Forms.ToolStripMenuItem
    Private atd As System.Windows.Forms.ToolStripSeparator
    Private ate As System.Windows.Forms.ToolStripMenuItem
    Private atf As System.Windows.Forms.ToolStripMenuItem
    Private atg As System.Windows.Forms.ToolStripMenuItem
    Private ath As System.Windows.Forms.ToolStripSeparator
    Private ati As System.Windows.Forms.ToolStripMenuItem
    Private atj As System.Windows.Forms.ToolStripSeparator
    Private atk As System.Windows.Forms.ToolStripMenuItem
    Private atl As System.Windows.Forms.ToolStripMenuItem
    Private atm As System.Windows.Forms.ToolStripMenuItem
    Private atn As System.Windows.Forms.ToolStripSeparator
    Private ato As System.Windows.Forms.ToolStripMenuItem
    Private atp As System.Windows.Forms.ToolStripMenuItem
    Private atq As System.Windows.Forms.ToolStripSeparator
    Private atr As System.Windows.Forms.ToolStripMenuItem
    Private ats As System.Windows.Forms.ToolStripSeparator
    Private att As System.Windows.Forms.ToolStripMenuItem
    Private atu As System.Windows.Forms.ToolStripMenuItem
    Private atv As System.Windows.Forms.ToolStripMenuItem
    Private ᠵ As System.Windows.Forms.ToolStripMenuItem
    Private atw As System.Windows.Forms.ToolStripMenuItem
    Private atx As System.Windows.Forms.ToolStripMenuItem
    Private aty As System.Windows.Forms.ToolStripMenuItem
    Private atz As System.Windows.Forms.ToolStripSeparator
    Private aua As System.Windows.Forms.ToolStripMenuItem
    Private aub As System.Windows.Forms.ToolStripSeparator
    Private auc As System.Windows.Forms.ToolStripMenuItem
    Private aud As System.Windows.Forms.ToolStripMenuItem
    Private aue As System.Windows.Forms.ToolStripSeparator
    Private auf As System.Windows.Forms.ToolStripSeparator
    Private aug As System.Windows.Forms.ToolStripMenuItem
    Private auh As System.Windows.Forms.ToolStripMenuItem
    Private aui As System.Windows.Forms.ToolStripSeparator
    Private auj As System.Windows.Forms.ToolStripMenuItem
    Private ᠾ As System.Windows.Forms.ToolStripMenuItem
    Private auk As System.Windows.Forms.ToolStripSeparator
    Private aul As System.Windows.Forms.ToolStripMenuItem
    Private aum As System.Windows.Forms.ToolStripSeparator
    Private aun As System.Windows.Forms.ToolStripMenuItem
    Private auo As System.Windows.Forms.ToolStripMenuItem
    Private aup As System.Windows.Forms.ToolStripMenuItem
    Private auq As System.Windows.Forms.ToolStripMenuItem
    Private aur As System.Windows.Forms.ToolStripMenuItem
    Private ᠳ As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The FontDialog and ColorDialog are held as fields, so one instance of each can be reused
    ''' across calls instead of being recreated.
    ''' </summary>
    Private aus As System.Windows.Forms.FontDialog
    Private aut As System.Windows.Forms.ColorDialog
    Private auu As System.Windows.Forms.ToolStripMenuItem
    Private auv As System.Windows.Forms.ToolStripMenuItem
    Private auw As System.Windows.Forms.ToolStripMenuItem
    Private aux As System.Windows.Forms.ToolStripMenuItem
    Private ᠠ As System.Windows.Forms.ToolStripButton
    Private ᠡ As System.Windows.Forms.ToolStripButton
    Private ᠢ As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The print dialog, two PrintDocument objects, the preview dialog and the page setup dialog
    ''' are separate fields, so each PrintDocument can carry its own page settings and PrintPage
    ''' handling.
    ''' </summary>
    Private ᠣ As System.Windows.Forms.PrintDialog
    Private ᠤ As System.Drawing.Printing.PrintDocument
    Private ᠥ As System.Drawing.Printing.PrintDocument
    Private ᠦ As System.Windows.Forms.PrintPreviewDialog
    Private ᠧ As System.Windows.Forms.PageSetupDialog
    Private ᠨ As System.Windows.Forms.ToolStripButton
    Private ᠩ As System.Windows.Forms.ToolStripSeparator
    Private ᠪ As System.Windows.Forms.ToolStripMenuItem
    Private ᠫ As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A FlexCell.Grid sits beside the DataGridView field, so the form holds two independent grid
    ''' controls whose contents are not linked by any code shown here.
    ''' </summary>
    Private ᠬ As FlexCell.Grid
    Private ᠭ As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The TeeChart control hosts the Points and Line series and the DrawLine, Annotation,
    ''' Rectangle, Rotate, LegendScrollBar and AxisScroll tools declared around it.
    ''' </summary>
    Private ᠮ As Steema.TeeChart.TChart
    Private ᠯ As Steema.TeeChart.Styles.Points
    Private ᠰ As Steema.TeeChart.Tools.DrawLine
    Private ᠱ As Steema.TeeChart.Tools.DrawLine
    Private ᠲ As Steema.TeeChart.Tools.DrawLine
    Private ᡵ As Steema.TeeChart.Tools.Annotation
    Private ᡂ As Steema.TeeChart.Tools.RectangleTool
    Private ᡃ As Steema.TeeChart.Tools.Rotate
    Private ᡄ As Steema.TeeChart.Tools.DrawLine
    Private ᡅ As Steema.TeeChart.Tools.DrawLine
    Private ᡆ As System.Windows.Forms.ToolStripMenuItem
    Private ᡇ As System.Windows.Forms.ToolStripMenuItem
    Private ᡈ As Steema.TeeChart.Tools.DrawLine
    Private ᡉ As System.Windows.Forms.ToolStripMenuItem
    Private ᡊ As Steema.TeeChart.Tools.LegendScrollBar
    Private ᡋ As System.Windows.Forms.ToolStripMenuItem
    Private ᡘ As System.Windows.Forms.ToolStripSeparator
    Private ᡍ As System.Windows.Forms.ToolStripMenuItem
    Private ᡎ As Steema.TeeChart.Styles.Line
    Private ᡏ As Steema.TeeChart.Styles.Line
    ''' <summary>
    ''' The PolyFitting function computes a polynomial curve from another series; it needs a source
    ''' series and an owning series before it yields points.
    ''' </summary>
    Private auy As Steema.TeeChart.Functions.PolyFitting
    ''' <summary>
    ''' The two SaveFileDialog fields are kept apart, so each keeps its own filter and last path
    ''' between uses.
    ''' </summary>
    Private ᡑ As System.Windows.Forms.SaveFileDialog
    Private ᡒ As System.Windows.Forms.SaveFileDialog
    Private ᡓ As System.Windows.Forms.ToolStripMenuItem
    Private ᡔ As System.Windows.Forms.ToolStripMenuItem
    Private ᡕ As System.Windows.Forms.ToolStripMenuItem
    Private ᡖ As System.Windows.Forms.ToolStripSeparator
    Private ᡗ As System.Windows.Forms.ToolStripSeparator
    Private ᡀ As System.Windows.Forms.ToolStripMenuItem
    Private ᡳ As System.Windows.Forms.ToolStripMenuItem
    Private ᡚ As System.Windows.Forms.ToolStripMenuItem
    Private ᡛ As System.Windows.Forms.ToolStripSeparator
    Private ᡙ As System.Windows.Forms.ToolStripMenuItem
    Private ᡝ As System.Windows.Forms.ToolStripMenuItem
    Private ᡞ As System.Windows.Forms.ToolStripMenuItem
    Private ᡟ As System.Windows.Forms.ToolStripMenuItem
    Private ᡠ As System.Windows.Forms.ToolStripMenuItem
    Private ᡡ As System.Windows.Forms.ToolStripSeparator
    Private ᡢ As System.Windows.Forms.ToolStripMenuItem
    Private ᡣ As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' The HScrollBar and VScrollBar are plain WinForms controls, separate from the chart's own
    ''' AxisScroll tool.
    ''' </summary>
    Private ᡤ As System.Windows.Forms.HScrollBar
    Private ᡥ As System.Windows.Forms.VScrollBar
    Private ᡦ As System.Windows.Forms.ToolStripMenuItem
    Private ᡧ As System.Windows.Forms.ToolStripMenuItem
    Private ᡨ As System.Windows.Forms.ToolStripMenuItem
    Private ᡩ As System.Windows.Forms.ToolStripMenuItem
    Private ᡪ As System.Windows.Forms.ToolStripMenuItem
    Private ᡫ As Steema.TeeChart.Tools.AxisScroll
    Private ᡬ As System.Windows.Forms.ToolStripMenuItem
    Private ᡭ As System.Windows.Forms.ToolStripMenuItem
    Private ᡮ As System.Windows.Forms.ToolStripMenuItem
    Private ᡯ As System.Windows.Forms.ToolStripMenuItem
    Private ᡰ As System.Windows.Forms.ToolStripMenuItem
    Private ᡱ As System.Windows.Forms.ToolStripMenuItem
    Private ᡲ As System.Windows.Forms.ToolStripMenuItem
    Private ᢵ As System.Windows.Forms.ToolStripMenuItem
    Private ᢂ As System.Windows.Forms.ToolStripMenuItem
    Private ᢃ As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' From here on the fields are form state rather than controls; numeric fields start at zero,
    ''' Booleans at False, and references and unsized arrays at Nothing until assigned or ReDim'd.
    ''' </summary>
    Private ᢄ As Integer
    Private auz As Integer
    Private ava As Boolean
    Private ᢇ As Integer
    Private ᢈ() As Single
    ''' <summary>
    ''' VB array bounds are upper indexes, so ᢉ(20) allocates 21 Singles (indexes 0 to 20), all
    ''' zero, when the instance is created.
    ''' </summary>
    Private ᢉ(20) As Single
    Private ᢊ() As Single
    Private ᢋ() As Single
    ''' <summary>
    ''' Each name in this comma list has its own As clause, so both are independent Int64 arrays
    ''' that stay Nothing until sized.
    ''' </summary>
    Private ᢘ() As Int64, ᢍ() As Int64
    Private ᢎ As Int64
    ''' <summary>
    ''' ᢏ(25) holds 26 Int64 values at indexes 0 to 25, allocated zeroed with the instance.
    ''' </summary>
    Private ᢏ(25) As Int64
    Private ᢾ() As Int64, ᢑ() As Int64, ᢒ() As Int64, ᢓ() As Int64
    Private ᢔ() As System.Drawing.Color
    Private ᢕ As Single, ᢖ As Single
    Private ᢗ As Integer
    Private ᢀ As String
    Private ᢳ As Long
    Private ᢚ As Single

    ' -------------AVI--------------
    Dim ᢛ As Boolean, ᢙ As String
    ''' <summary>
    ''' ᢝ(19) has 20 elements and ᢞ(21) has 22; the elements are Nothing, not empty strings, until
    ''' assigned, so string operations on them need a Nothing check.
    ''' </summary>
    Dim ᢝ(19) As String, ᢞ(21) As String
    Dim ᢟ() As Single, ᢠ() As Single, ᢡ() As Single, ᢢ() As String
    Dim ᢣ As Int32, ᢤ() As String
    Dim ᢥ As Boolean, ᢦ As Boolean, ᢧ As Boolean
    Private ᢨ As Int32
    Private avb As Int32
    Private ᢪ As Integer
    Private avc() As String
    Private avd As Single, ave As Single, avf As Single, avg As Single
    ''' <summary>
    ''' In VB one trailing As clause applies to every name in the list, so all four of these are
    ''' Single arrays, not just the last.
    ''' </summary>
    Private ᢰ(), ᢱ(), ᢲ(), ᣵ() As Single
    Private ᣂ() As Color
    Private ᣃ As Integer
    Private ᣄ As Integer
    Private ᣅ As Single
    Private ᣆ As Single
    ''' <summary>
    ''' The same As rule makes all four of these Integer arrays.
    ''' </summary>
    Private ᣇ(), ᣈ(), ᣉ(), ᣊ() As Integer
    Private ᣋ() As Color
    Private ᣘ(), ᣍ() As Single
    Private ᣎ() As Double
    Private ᣏ() As Double
    Private avh() As Double
    Private ᣑ() As Double
    Private ᣒ() As Boolean
    Private ᣓ As Boolean
    Private ᣔ As Boolean
    Private ᣕ() As Boolean
    Private ᣖ() As System.Drawing.Color
    ''' <summary>
    ''' An unassigned HatchStyle takes the enum's zero member, HatchStyle.Horizontal, so code that
    ''' reads it before assignment draws that pattern.
    ''' </summary>
    Private ᣗ As HatchStyle
    Private ᣀ() As HatchStyle
    ''' <summary>
    ''' An unassigned DashStyle likewise takes its zero member, DashStyle.Solid.
    ''' </summary>
    Private ᣳ As DashStyle
    Private ᣚ() As DashStyle
    Private ᣛ() As String
    Private ᣙ As Single
    Private ᣝ As Boolean
    Private ᣞ As Boolean 'save legends loc to file
    Private ᣟ As Boolean
    Private ᣠ As Integer
    Private ᣡ As Boolean
    Private ᣢ As Boolean
    Private ᣣ As Boolean
    Private ᣤ As Boolean
    Private ᣥ() As Single
    Private ᣦ() As System.Drawing.Color
    Private ᣧ As String
    Private ᣨ As String
    Private ᣩ As Boolean
    Private ᣪ(19) As Single
    Private ᣫ(19) As Single
    Private ᣬ() As Double
    Private ᣭ() As String
    Private ᣮ() As Single
    Private ᣯ() As Boolean
    Private ᣰ() As Boolean
    Private ᣱ() As Boolean
    Private ᣲ() As System.Drawing.Color
    Private avi() As Single
    Private ᤂ() As Single
    Private ᤃ As Single
    Private ᤄ() As Single
    Private ᤅ As Single
    Private ᤆ As String
    Private ᤇ() As Double
    Private ᤈ() As Double
    Private ᤉ() As Double
    Private ᤊ() As Double
    Private ᤋ() As String
    Private ᤘ() As Single
    Private ᤍ() As Boolean
    Private ᤎ() As Boolean
    Private ᤏ() As Boolean
    Private avj() As System.Drawing.Color
    Private ᤑ() As Single
    Private ᤒ() As Single
    Private ᤓ As String
    Private ᤔ As Single
    Private ᤕ As Boolean
    Private ᤖ As Boolean
    Private ᤗ As Boolean
    ''' <summary>
    ''' Two Font fields share one declaration; both are Nothing until set, so any text drawing that
    ''' uses them needs them assigned first.
    ''' </summary>
    Private ᤀ As Font, avk As Font
    Private ᤚ As Color
    Private ᤛ As Color
    Private ᤙ As String
    Private ᤝ As Boolean
    Private ᤞ As Single
    Private avl As Boolean
    Private avm As Color
    Private avn As Boolean
    Private avo As Boolean
    Private avp As Single
    Private avq As Single
    ''' <summary>
    ''' The only field here with an explicit initializer: it creates five elements (indexes 0 to 4),
    ''' each Nothing, before the constructor body runs.
    ''' </summary>
    Private avr() As String = New String(4) {}
    Private avs As Color
    Private avt As Color
    Private avu As Boolean
    Private avv As String
    Private avw As Boolean
    Private avx As Boolean
    Private avy() As Single
    Private avz() As Single
    Private awa() As Single
    Private awb() As Single
    Private awc() As Single
    Private awd() As Single
    Private awe() As Single
    Private awf As Integer
    Private awg As Color
    Private awh As Integer
    Private awi As Boolean
    Private awj As Boolean
    Private awk As Int32
    Private awl As Boolean
    Private awm As Single
    Private awn As Single
    Private awo As Single
    Private awp As Single
    Private ᥘ As Single
    Private awq As Boolean
    Private awr As Boolean
    Private aws As Single
    Private awt As Single
    Private ᥑ As Single
    Private ᥒ As Single
    Private ᥓ As Single
    Private ᥔ As Single
    Private ᥕ() As Single
    Private ᥖ() As Single
    Private ᥗ() As Single
    Private awu() As Single
    Private ᥳ As Integer
    Private ᥚ() As Single
    Private ᥛ() As Single
    Private ᥙ As Long
    Private ᥝ As Boolean
    Private ᥞ As Boolean
    Private ᥟ As Single
    Private ᥠ As Single
    Private ᥡ As Single
    Private ᥢ As Single
    Private ᥣ As Single
    Private ᥤ As Single
    Private ᥥ As Single
    Private ᥦ As Single
    Private ᥧ As Single
    Private ᥨ As String
    Private ᥩ As Boolean
    Private ᥪ As Boolean
    Private ᥫ As Single
    Private ᥬ As Single
    Private ᥭ As Single
    Private awv As Single
    Private aww As Boolean
    Private ᥰ As Single
    Private ᥱ() As String
    Private ᥲ() As Single
    ''' <summary>
    ''' Fields with the two-character names from here on are ordinary private state like the rest;
    ''' their declared types are the only thing shown about them.
    ''' </summary>
    Private ᙵᙂ() As Single
    Private ᙂᙂ As Integer
    Private ᙃᙂ As Boolean
    Private ᙄᙂ As Boolean
    Private ᙅᙂ As System.Drawing.Font
    Private ᙆᙂ As Single
    Private ᙇᙂ As Single
    Private ᙈᙂ As Single
    Private ᙉᙂ As Single
    Private ᙊᙂ As Single
    Private ᙋᙂ As Single
    Private ᙘᙂ As Single
    Private ᙍᙂ As Single
    Private ᙎᙂ As Single
    Private ᙏᙂ As Single
    Private ᙾᙂ As Single
    Private ᙑᙂ As Single
    Private ᙒᙂ As Single
    Private ᙓᙂ As Single
    Private ᙔᙂ As Integer
    Private ᙕᙂ As Integer
    Private ᙖᙂ As Integer
    Private ᙗᙂ As Integer
    Private ᙀᙂ As Single
    Private ᙳᙂ As Single
    Private ᙚᙂ As Single
    Private ᙛᙂ As Single
    Private ᙙᙂ As Single
    Private ᙝᙂ As Single
    Private ᙞᙂ As Single
    Private ᙟᙂ As Single
    Private ᙠᙂ As Single
    Private ᙡᙂ As Single
    Private ᙢᙂ As Single
    Private ᙣᙂ As Single
    Private ᙤᙂ As Single
    Private ᙥᙂ As Boolean
    Private ᙦᙂ As Integer
    Private ᙧᙂ As Boolean
    Private ᙨᙂ As Single
    Private ᙩᙂ As Single
    Private ᙪᙂ As System.Drawing.Font
    Private ᙫᙂ() As Single
    Private ᙬᙂ() As Single
    Private awx() As Single
    Private awy() As String
    Private ᙯᙂ() As System.Drawing.Font
    Private ᙰᙂ As Single
    Private ᙱᙂ() As System.Drawing.Color
    Private ᙲᙂ As Boolean
    Private awz As Boolean
#Region "  Variables Defining Display Properties of Features "

#Region " Variables defining Axis Display properties "
    ''' <summary>
    ''' The axis-display arrays are unsized, so they must be ReDim'd to at least the highest axis
    ''' index used before any element is read or written.
    ''' </summary>
    Private ᝂᙂ() As Boolean
    Private ᝃᙂ As Integer
    Private ᝄᙂ() As Single
    Private ᝅᙂ() As Single
    Private ᝆᙂ() As Single
    Private ᝇᙂ() As Single
    Private ᝈᙂ() As System.Drawing.Color
    Private ᝉᙂ() As Single
    Private ᝊᙂ() As Single
    Private ᝋᙂ() As Single
    Private axa() As Single
    Private ᝍᙂ As Boolean
    Private ᝎᙂ As Boolean
    Private ᝏᙂ() As Integer
    Private axb() As System.Drawing.Color
    Private ᝑᙂ As Integer
    Private axc() As Single
    Private axd() As Single
    Private axe() As Single
    Private axf() As Single
#End Region

#Region " Variables defining Data display properties "
    ''' <summary>
    ''' Each of the four (1000, 5000) Single arrays holds 1001 × 5001 = 5,006,001 elements, about
    ''' 20,024,004 bytes, so these two lines allocate roughly 80 MB for every form instance at
    ''' creation; valid indexes are 0 to 1000 and 0 to 5000.
    ''' </summary>
    Private axg(1000, 5000) As Single, axh(1000, 5000) As Single
    Private ᝀᙂ(1000, 5000) As Single, axi(1000, 5000) As Single
    Private axj() As Single
    Private axk As System.Drawing.Font
    Private axl As Boolean
    Private axm As Integer
    ''' <summary>
    ''' Both arrays have 21 elements, indexes 0 to 20.
    ''' </summary>
    Private axn(20) As Single, axo(20) As Single
    Private ᝠᙂ As Integer
    ''' <summary>
    ''' Two more 21-element Single arrays, allocated zeroed with the instance.
    ''' </summary>
    Private ᝡᙂ(20) As Single, ᝢᙂ(20) As Single
    Private ᝣᙂ As Boolean
    Private ᝤᙂ As Boolean
    Private ᝥᙂ() As String
    Private ᝦᙂ As Integer
    Private ᝧᙂ As String
    Private ᝨᙂ() As Single
    Private ᝩᙂ() As Single
    ''' <summary>
    ''' These Short fields have a range of -32768 to 32767, so assigning a larger Integer raises
    ''' OverflowException under VB's checked conversion.
    ''' </summary>
    Private ᝪᙂ As Short
    Private ᝫᙂ As Boolean
    Private ᝬᙂ As Single
    Private axp As Single
    Private ᝮᙂ As Boolean
    Private ᝯᙂ As Integer
    Private ᝰᙂ As Boolean
    Private axq As String
    Private axr As Boolean
    Private axs As Single
    Private គᙂ As Single
    Private ឃᙂ As Single
    Private ងᙂ As Short
    Private ចᙂ As Boolean
    ''' <summary>
    ''' Int64 fields such as this one start at zero and need no sizing, unlike the arrays above.
    ''' </summary>
    Private ឆᙂ As Int64
    Private ជᙂ As Single
    Private ឈᙂ As Single
    Private ញᙂ As Int64
    Private ដᙂ As Boolean
    Private ឋᙂ As Boolean

    Private មᙂ As Boolean
    Private ឍᙂ As Boolean
#End Region

#Region "Variables defining Annotations display properties"
    ''' <summary>
    ''' The three RectangleTool arrays are Nothing until ReDim'd, and after ReDim their elements are
    ''' still Nothing until each tool is created.
    ''' </summary>
    Private ណᙂ() As Steema.TeeChart.Tools.RectangleTool
    Private តᙂ() As Steema.TeeChart.Tools.RectangleTool
    Private axt() As Steema.TeeChart.Tools.RectangleTool
    ''' <summary>
    ''' ទᙂ holds a TeeChart Annotation, and ធᙂ holds an AnnotationCallout.
    ''' </summary>
    Private ទᙂ As Steema.TeeChart.Tools.Annotation
    Private ធᙂ As Steema.TeeChart.Tools.AnnotationCallout
    ''' <summary>
    ''' This field has an interface type, so it holds whatever object is assigned to it and stays
    ''' Nothing otherwise.
    ''' </summary>
    Private នᙂ As Steema.TeeChart.Drawing.IOpenGL
#End Region
#End Region

    ''' <summary>
    ''' Field initializers, including the large fixed-size arrays and the five-element string array,
    ''' have already run when this body starts. InitializeComponent is called first so that the
    ''' control fields are no longer Nothing before any other code uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
