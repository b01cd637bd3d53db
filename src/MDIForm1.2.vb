' Partial form class that resets the program's shared settings to their defaults. The constructor
' builds the controls first, so `Init1` can then write to the four recent-file menu items. `Init1`
' fills the column positions, fonts, colours, file slots and a 14-entry colour palette. Any
' runtime error in it jumps straight to the end.
Partial Public Class MDIForm1
    Inherits System.Windows.Forms.Form

    Dim ᙇᙂ As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The designer's component container is released only when disposing from code, not from
        ' the finalizer.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Public Sub Init1()
        ' After an error, values set before the failing line stay set, and the cursor reset is
        ' skipped.
        On Error GoTo L0
        ConvtoVolume = False
        BordSize1 = 1.0!
        SymbSize1 = 30.0!
        SymbolSolid = True
        SampleCol = 1
        NameCol = 2
        SymbolCol = 3
        ColorCol = 4
        XCol = 5
        YCol = 6
        ZCol = 7
        Z2Col = 8
        ' The bar-chart columns reuse the same positions 5 to 7 as X, Y and Z.
        XColBar = 5
        YColBar = 6
        ZColBar = 7
        ValueFormat1 = "#,##0.00"
        AxesTitle(0) = "A"
        AxesTitle(1) = "B"
        AxesTitle(2) = "C"
        Prec1 = 3
        MRight = False
        DTables = -1
        DefaultColor = QBColor(0)
        FontColor1 = QBColor(0)
        CIPW.FR = 0.1!
        CalcLeBas = False
        View = False
        Fieldlines1 = True
        NamedFile = 0
        NewFile = 0
        NoLabels = True
        Tickmarks1 = True
        DisplayLabels1 = True
        GraphSize1 = "Medium"
        AxesFont1 = "Microsoft Sans Serif"
        AxesFontSize1 = 6
        AxesFontBold1 = False
        AxesFontItalic1 = False
        AxesFontColor1 = QBColor(0)
        AxesTFontColor1 = QBColor(0)
        AxesTFont1 = "Arial"
        AxesTFontSize1 = 10
        AxesTFontBold1 = True
        AxesTFontItalic1 = False
        TitleFont1 = "Arial"
        TitleFontSize1 = 8
        TitleFontBold1 = True
        TitleFontItalic1 = False
        TitleColor1 = QBColor(0)
        SpreadFont1 = "Arial"
        SpreadFontSize = 6
        SpreadFontBold = True
        SpreadFontItalic = False
        ' All four slots become empty, and their menu items still stay visible with blank text.
        Filen(1) = ""
        Filen(2) = ""
        Filen(3) = ""
        Filen(4) = ""
        ToolStripMenuItem7.Text = Filen(1)
        ToolStripMenuItem7.Visible = True
        ToolStripMenuItem8.Text = Filen(2)
        ToolStripMenuItem8.Visible = True
        ToolStripMenuItem9.Text = Filen(3)
        ToolStripMenuItem9.Visible = True
        ToolStripMenuItem10.Text = Filen(4)
        ToolStripMenuItem10.Visible = True
        ' Entries are packed colour integers in the layout `RGB` uses (red + green·256 +
        ' blue·65536), so `RGB(0,0,128)` = 8388608.
        ColSet1(1) = 0
        ColSet1(8) = RGB(0, 0, 128)
        ColSet1(3) = 16711680
        ColSet1(6) = 16777088
        ColSet1(5) = 8421376
        ColSet1(2) = 4227072
        ColSet1(4) = 8388736
        ColSet1(9) = 65535
        ColSet1(10) = 12632256
        ColSet1(11) = 16711935
        ColSet1(12) = 65280
        ColSet1(13) = 128
        ColSet1(14) = RGB(128, 128, 128)
        ColSet1(7) = 4227200

        ' The cursor is restored only when every assignment above succeeds.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
L0:
    End Sub

End Class
