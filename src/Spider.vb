' Defines the Windows Forms window behind this class, combining designer-style disposal, toolbar
' and menu item fields, and a large set of class-level working fields of every common value type,
' arrays and charting objects. Field initializers run when an instance is created, before the
' constructor body, so the fixed-size arrays and the two-dimensional grids are allocated before
' the constructor calls InitializeComponent. Arrays declared without a size stay Nothing until
' code sizes them with ReDim or assigns them. Disposal releases the component container first and
' then passes control to the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Spider
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Runs from Dispose() with disposing True, or from finalization with disposing False; only the
    ''' True path touches managed components, because during finalization those objects may already
    ''' have been collected.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' AndAlso short-circuits, so the Nothing test protects the call below when no container
        ' was ever created, for example when a form has no components that need one.
        If disposing AndAlso components IsNot Nothing Then
            ' Disposing the container disposes every component that was added to it, so those
            ' components need no separate cleanup here.
            components.Dispose()
        End If
        ' Called on both paths and after the container is released, so the base form always frees
        ' its window handle and child controls even when components is Nothing.
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' These toolbar items are declared without WithEvents, so a Handles clause cannot attach to
    ''' them; any event wiring has to use AddHandler.
    ''' </summary>
    Private ToolStripLabel4 As ToolStripLabel
    Private ToolStripLabel5 As ToolStripLabel
    Private ToolStripLabel6 As ToolStripLabel
    Private ToolStripLabel7 As ToolStripLabel
    Private ToolStripLabel8 As ToolStripLabel
    Private ToolStripLabel9 As ToolStripLabel
    ''' <summary>
    ''' A text box hosted on the tool strip; its Text is Nothing until it is created and configured.
    ''' </summary>
    Private ToolStripTextBox1 As ToolStripTextBox
    ''' <summary>
    ''' Menu items numbered from 24 to 74, with one separator, kept as private fields so code in
    ''' this class can reach them after the menus are built.
    ''' </summary>
    Private ToolStripMenuItem24 As ToolStripMenuItem
    Private ToolStripMenuItem30 As ToolStripMenuItem
    Private ToolStripMenuItem31 As ToolStripMenuItem
    Private ToolStripMenuItem32 As ToolStripMenuItem
    Private ToolStripMenuItem33 As ToolStripMenuItem
    Private ToolStripMenuItem34 As ToolStripMenuItem
    Private ToolStripMenuItem35 As ToolStripMenuItem
    Private ToolStripMenuItem36 As ToolStripMenuItem
    Private ToolStripMenuItem37 As ToolStripMenuItem
    Private ToolStripMenuItem38 As ToolStripMenuItem
    Private ToolStripMenuItem39 As ToolStripMenuItem
    Private ToolStripMenuItem40 As ToolStripMenuItem
    Private ToolStripMenuItem41 As ToolStripMenuItem
    Private ToolStripMenuItem42 As ToolStripMenuItem
    Private ToolStripMenuItem43 As ToolStripMenuItem
    Private ToolStripMenuItem44 As ToolStripMenuItem
    Private ToolStripMenuItem45 As ToolStripMenuItem
    Private ToolStripMenuItem46 As ToolStripMenuItem
    Private ToolStripMenuItem47 As ToolStripMenuItem
    Private ToolStripMenuItem48 As ToolStripMenuItem
    Private ToolStripMenuItem49 As ToolStripMenuItem
    Private ToolStripMenuItem50 As ToolStripMenuItem
    ''' <summary>
    ''' A separator item takes no click action and only groups the neighbouring menu items visually.
    ''' </summary>
    Private ToolStripSeparator20 As ToolStripSeparator
    Private ToolStripMenuItem51 As ToolStripMenuItem
    Private ToolStripMenuItem52 As ToolStripMenuItem
    Private ToolStripMenuItem53 As ToolStripMenuItem
    Private ToolStripMenuItem54 As ToolStripMenuItem
    Private ToolStripMenuItem55 As ToolStripMenuItem
    Private ToolStripMenuItem56 As ToolStripMenuItem
    Private ToolStripMenuItem57 As ToolStripMenuItem
    Private ToolStripMenuItem58 As ToolStripMenuItem
    Private ToolStripMenuItem59 As ToolStripMenuItem
    Private ToolStripMenuItem60 As ToolStripMenuItem
    Private ToolStripMenuItem61 As ToolStripMenuItem
    Private ToolStripMenuItem62 As ToolStripMenuItem
    Private ToolStripMenuItem63 As ToolStripMenuItem
    Private ToolStripMenuItem64 As ToolStripMenuItem
    Private ToolStripMenuItem65 As ToolStripMenuItem
    Private ToolStripMenuItem66 As ToolStripMenuItem
    Private ToolStripMenuItem67 As ToolStripMenuItem
    Private ToolStripMenuItem68 As ToolStripMenuItem
    Private ToolStripMenuItem69 As ToolStripMenuItem
    Private ToolStripMenuItem70 As ToolStripMenuItem
    Private ToolStripMenuItem71 As ToolStripMenuItem
    Private ToolStripMenuItem72 As ToolStripMenuItem
    Private ToolStripMenuItem73 As ToolStripMenuItem
    Private ToolStripMenuItem74 As ToolStripMenuItem

    ''' <summary>
    ''' Class-level Dim declares Private fields. Integers and Longs start at 0, Booleans at False,
    ''' and Strings at Nothing until assigned.
    ''' </summary>
    Dim intValue1 As Integer
    Dim intValue2 As Integer
    Dim flag1 As Boolean
    Dim intValue3 As Integer

    ''' <summary>
    ''' Arrays declared with empty parentheses, such as this one, are Nothing until sized, so
    ''' reading Length or an element before a ReDim throws NullReferenceException.
    ''' </summary>
    Dim values1() As Single
    ''' <summary>
    ''' A VB bound gives the highest index, not the count: (20) allocates 21 elements, indices 0 to
    ''' 20, all starting at 0.
    ''' </summary>
    Dim values2(20) As Single
    Dim values3() As Single
    Dim values4() As Single
    Dim longValues1() As Long
    Dim longValues2() As Long
    Dim longValue1 As Long
    ''' <summary>
    ''' Upper bound 25 gives 26 Long slots, indices 0 to 25.
    ''' </summary>
    Dim longValues3(25) As Long
    Dim longValues4() As Long
    Dim longValues5() As Long
    Dim longValues6() As Long
    Dim longValues7() As Long
    ''' <summary>
    ''' Color is a structure, so single Color fields start as Color.Empty, while Color arrays stay
    ''' Nothing until sized.
    ''' </summary>
    Dim colors1() As System.Drawing.Color
    Dim value1 As Single
    Dim value2 As Single
    Dim intValue4 As Integer
    Dim text1 As String
    Dim longValue2 As Long
    Dim value3 As Single
    Dim flag2 As Boolean
    Dim text2 As String
    ''' <summary>
    ''' Twenty string slots (0 to 19) that start as Nothing rather than empty strings, so string
    ''' methods called on an unfilled slot throw.
    ''' </summary>
    Dim texts1(19) As String
    Dim texts2(21) As String
    Dim values5() As Single
    Dim values6() As Single
    Dim values7() As Single
    Dim texts3() As String
    Dim intValue5 As Integer
    Dim texts4() As String
    Dim flag3 As Boolean
    Dim flag4 As Boolean
    Dim flag5 As Boolean
    Dim intValue6 As Integer
    Dim intValue7 As Integer
    Dim intValue8 As Integer
    Dim texts5() As String
    Dim value4 As Single
    Dim value5 As Single
    Dim value6 As Single
    Dim value7 As Single
    Dim values8() As Single
    Dim values9() As Single
    Dim values10() As Single
    Dim values11() As Single
    Dim colors2() As System.Drawing.Color
    Dim intValue9 As Integer
    Dim intValue10 As Integer
    Dim value8 As Single
    Dim value9 As Single
    Dim intValues1() As Integer
    Dim intValues2() As Integer
    Dim intValues3() As Integer
    Dim intValues4() As Integer
    Dim colors3() As System.Drawing.Color
    Dim values12() As Single
    Dim values13() As Single
    Dim flags1() As Boolean
    ''' <summary>
    ''' DashStyle is an enum; left unassigned it holds 0, which is DashStyle.Solid.
    ''' </summary>
    Dim dashStyle1 As Drawing2D.DashStyle
    Dim dashStyles1() As Drawing2D.DashStyle
    Dim texts6() As String
    Dim value10 As Single
    Dim flag6 As Boolean
    Dim flag7 As Boolean
    Dim flag8 As Boolean
    Dim intValue11 As Integer
    Dim flag9 As Boolean
    Dim flag10 As Boolean
    Dim flag11 As Boolean
    Dim flag12 As Boolean
    Dim values14() As Single
    Dim colors4() As System.Drawing.Color
    Dim text3 As String
    Dim text4 As String

    Dim flag13 As Boolean
    ''' <summary>
    ''' Twenty Single slots, 0 to 19, allocated when the form is constructed.
    ''' </summary>
    Dim values15(19) As Single
    Dim values16(19) As Single
    Dim doubleValues1() As Double
    Dim text5 As String
    Dim doubleValues2() As Double
    Dim doubleValues3() As Double
    Dim doubleValues4() As Double
    Dim doubleValues5() As Double
    Dim texts7() As String
    Dim values17() As Single
    Dim flags2() As Boolean
    Dim flags3() As Boolean
    Dim flags4() As Boolean
    Dim colors5() As System.Drawing.Color
    Dim values18() As Single
    Dim values19() As Single
    Dim text6 As String
    Dim value11 As Single
    Dim flag14 As Boolean
    Dim flag15 As Boolean
    Dim flag16 As Boolean
    ''' <summary>
    ''' Font fields start as Nothing. A Font holds a native GDI+ resource, so fonts created into
    ''' these fields are released only if code disposes them, and Dispose above does not touch them.
    ''' </summary>
    Dim font1 As System.Drawing.Font
    Dim fontValue2 As System.Drawing.Font
    Dim colorValue1 As System.Drawing.Color
    Dim color2 As System.Drawing.Color
    Dim text7 As String
    Dim flag17 As Boolean
    Dim value12 As Single
    Dim flag18 As Boolean
    Dim color3 As System.Drawing.Color
    Dim flag19 As Boolean
    Dim flag20 As Boolean
    Dim value13 As Single
    Dim value14 As Single
    ''' <summary>
    ''' Five string slots, indices 0 to 4.
    ''' </summary>
    Dim texts8(4) As String
    Dim color4 As Color
    Dim color5 As Color
    Dim flag21 As Boolean
    Dim text8 As String
    Dim flag22 As Boolean
    Dim flag23 As Boolean
    Dim values20() As Single
    Dim values21() As Single
    Dim values22() As Single
    Dim values23() As Single
    Dim values24() As Single
    Dim values25() As Single
    Dim values26() As Single
    Dim intValue12 As Integer
    Dim color6 As System.Drawing.Color
    Dim intValue13 As Integer
    Dim flag24 As Boolean
    Dim flag25 As Boolean
    Dim intValue14 As Integer
    Dim flag26 As Boolean
    Dim value15 As Single
    Dim value16 As Single
    Dim value17 As Single
    Dim value18 As Single
    Dim value19 As Single
    Dim flag27 As Boolean
    Dim flag28 As Boolean
    Dim value20 As Single
    Dim value21 As Single
    Dim value22 As Single
    Dim value23 As Single
    Dim value24 As Single
    Dim value25 As Single
    Dim values27() As Single
    Dim values28() As Single
    Dim values29() As Single
    Dim values30() As Single
    Dim intValue15 As Integer
    Dim values31() As Single
    Dim values32() As Single
    Dim longValue3 As Long
    Dim flag29 As Boolean
    Dim flag30 As Boolean
    Dim value26 As Single
    Dim value27 As Single
    Dim value28 As Single
    Dim value29 As Single
    Dim value30 As Single
    Dim value31 As Single
    Dim value32 As Single
    Dim value33 As Single
    Dim value34 As Single
    Dim text9 As String
    Dim flag31 As Boolean
    Dim flag32 As Boolean
    Dim value35 As Single
    Dim value36 As Single
    Dim value37 As Single
    Dim value38 As Single
    Dim flag33 As Boolean
    Dim value39 As Single
    ''' <summary>
    ''' An array of Font references; each element is Nothing until filled.
    ''' </summary>
    Dim fonts1() As Font
    Dim colors6() As Color
    Dim texts9() As String
    Dim values33() As Single
    Dim values34() As Single
    Dim intValue16 As Integer
    Dim flag34 As Boolean
    Dim flag35 As Boolean
    Dim font3 As Font
    Dim value40 As Single
    Dim value41 As Single
    Dim value42 As Single
    Dim value43 As Single
    Dim value44 As Single
    Dim value45 As Single
    Dim value46 As Single
    Dim value47 As Single
    Dim value48 As Single
    Dim value49 As Single
    Dim value50 As Single
    Dim value51 As Single
    Dim value52 As Single
    Dim value53 As Single
    Dim intValue17 As Integer
    Dim intValue18 As Integer
    Dim intValue19 As Integer
    Dim intValue20 As Integer
    Dim value54 As Single
    Dim value55 As Single
    Dim value56 As Single
    Dim value57 As Single
    Dim value58 As Single
    Dim value59 As Single
    Dim value60 As Single
    Dim value61 As Single
    Dim value62 As Single
    Dim value63 As Single
    Dim value64 As Single
    Dim value65 As Single
    Dim value66 As Single
    Dim flag36 As Boolean
    Dim intValue21 As Integer
    Dim flag37 As Boolean
    Dim value67 As Single
    Dim value68 As Single
    Dim font4 As Font
    Dim values35() As Single
    Dim values36() As Single
    Dim values37() As Single
    Dim texts10() As String
    Dim fonts2() As Font
    Dim value69 As Single
    Dim colors7() As Color
    Dim flag38 As Boolean
    Dim flag39 As Boolean
    Dim flags5() As Boolean
    Dim intValue22 As Integer
    Dim values38() As Single
    Dim values39() As Single
    Dim values40() As Single
    Dim values41() As Single
    Dim colors8() As Color
    Dim values42() As Single
    Dim values43() As Single
    Dim values44() As Single
    Dim values45() As Single
    Dim flag40 As Boolean
    Dim flag41 As Boolean
    Dim intValues5() As Integer
    Dim colors9() As Color
    Dim intValue23 As Integer
    Dim values46() As Single
    Dim values47() As Single
    Dim values48() As Single
    Dim values49() As Single
    ''' <summary>
    ''' Each grid spans 1001 by 5001 Singles, which is 5,006,001 values of 4 bytes, about 20 MB. The
    ''' four grids together take about 80 MB, allocated for every instance as soon as it is created,
    ''' whether or not the grids are used.
    ''' </summary>
    Dim grid1(1000, 5000) As Single
    Dim grid2(1000, 5000) As Single
    Dim grid3(1000, 5000) As Single
    Dim grid4(1000, 5000) As Single
    Dim values50() As Single
    Dim font5 As Font
    Dim flag42 As Boolean
    Dim intValue24 As Integer
    ''' <summary>
    ''' Another 21-element Single array, indices 0 to 20, pre-sized like values52, values53 and
    ''' values54.
    ''' </summary>
    Dim values51(20) As Single
    Dim values52(20) As Single
    Dim intValue25 As Integer
    Dim values53(20) As Single
    Dim values54(20) As Single
    Dim flag43 As Boolean
    Dim flag44 As Boolean
    Dim texts11() As String
    Dim intValue26 As Integer
    Dim text10 As String
    Dim values55() As Single
    Dim values56() As Single
    Dim values57() As Single
    Dim texts12() As String
    Dim values58() As Single
    Dim value70 As Single
    Dim text11 As String
    ''' <summary>
    ''' 101 Single slots, indices 0 to 100.
    ''' </summary>
    Dim values59(100) As Single
    Dim value71 As Single
    Dim value72 As Single
    Dim flag45 As Boolean
    Dim intValue27 As Integer
    Dim flag46 As Boolean
    Dim flag47 As Boolean
    Dim value73 As Single
    Dim value74 As Single
    Dim value75 As Single
    ''' <summary>
    ''' A Short only spans -32768 to 32767; assigning a larger value raises OverflowException under
    ''' default checking.
    ''' </summary>
    Dim shortValue1 As Short
    Dim flag48 As Boolean
    Dim flag49 As Boolean
    Dim longValue4 As Long
    Dim value76 As Single
    Dim value77 As Single
    Dim longValue5 As Long
    ''' <summary>
    ''' The second bound is computed from Num when the instance is created. CInt rounds halves to
    ''' even, so 2.5 gives 2 and 3.5 gives 4, and a value outside the Integer range throws
    ''' OverflowException before the constructor body runs. A bound of -1 gives a zero-length second
    ''' dimension. Elements are Object and start as Nothing.
    ''' </summary>
    Dim cells1(100, CInt(Num)) As Object
    Dim flag50 As Boolean
    Dim flag51 As Boolean
    Dim flag52 As Boolean
    Dim flag53 As Boolean
    ''' <summary>
    ''' Arrays of TeeChart rectangle tools that stay Nothing until sized; each element is an empty
    ''' reference until a tool object is created and assigned.
    ''' </summary>
    Dim rectangleTools1() As Steema.TeeChart.Tools.RectangleTool
    Dim rectangleTools2() As Steema.TeeChart.Tools.RectangleTool
    Dim rectangleTools3() As Steema.TeeChart.Tools.RectangleTool
    ''' <summary>
    ''' Single TeeChart annotation and callout references, both Nothing until assigned.
    ''' </summary>
    Dim annotation2 As Steema.TeeChart.Tools.Annotation
    Dim callout1 As Steema.TeeChart.Tools.AnnotationCallout
    ''' <summary>
    ''' TeeChart line series references; the array has no size until code sets one.
    ''' </summary>
    Dim lines1() As Steema.TeeChart.Styles.Line

    ''' <summary>
    ''' The constructor's only step is InitializeComponent, and every field initializer above has
    ''' already run, including the large grid allocations, by the time it is called.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
