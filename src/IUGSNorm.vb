''' <summary>
''' Computes a CIPW-style normative mineral calculation for every sample row in the shared DataB
''' table and then shows the results in a new grid window. CalcCIPWIUGS1 reads the analysed oxides
''' and turns them into molar amounts. It allocates those amounts to normative minerals in a fixed
''' order, removes silica deficits step by step, converts back to weights and derives several
''' chemical indices. It then overwrites DataB columns 5 to 73 with the formatted results and sets
''' the module-level MaxCount and LastCol. PlaceNormIUGS must run after it, because it reads those
''' two fields and DataB to size and fill the grid of a newly created child form. The constants
''' build every molecular weight from the atomic weights, so the norm and its weight corrections
''' share one set of values.
''' </summary>
Module IUGSNorm
    Public Enum ERecalculate
        kWaterCO2Free = 1
        kWithWaterCO2 = 2
        kDontRecalculate = 3
    End Enum
    ''' <summary>
    ''' Chooses how CalcCIPWIUGS1 disposes of CO2. kCO2AsOthers puts its weight back into the Other
    ''' column. kCO2AsNaCarb forms sodium carbonate first and passes any leftover on to calcite,
    ''' magnesite and siderite. kCO2AsCaMgFeCarb skips the sodium step and goes straight to the
    ''' three carbonates.
    ''' </summary>
    Public Enum ECO2Usage
        kCO2AsOthers = 1
        kCO2AsNaCarb = 2
        kCO2AsCaMgFeCarb = 3
    End Enum

    ''' <summary>
    ''' Holds 29 fields, matching numOxides: the 26 analysed components followed by Total, OxEq and
    ''' TAlk.
    ''' </summary>
    Public Class SOxideNames
        Public SiO2 As Double
        Public TiO2 As Double
        Public Al2O3 As Double
        Public Fe2O3 As Double
        Public FeO As Double
        Public MnO As Double
        Public MgO As Double
        Public CaO As Double
        Public Na2O As Double
        Public K2O As Double
        Public P2O5 As Double
        Public H2OPlus As Double
        Public H2OMinus As Double
        Public CO2 As Double
        Public Other As Double
        Public ZrO2 As Double
        Public Cr2O3 As Double
        Public V2O3 As Double
        Public NiO As Double
        Public CoO As Double
        Public BaO As Double
        Public SrO As Double
        Public Rb2O As Double
        Public F As Double
        Public Cl As Double
        Public S As Double
        Public Total As Double
        Public OxEq As Double
        Public TAlk As Double
    End Class

    ''' <summary>
    ''' Holds 46 fields, matching numNormValues. They follow the same order as norm columns 1 to 46
    ''' that CalcCIPWIUGS1 writes, from Q through SiUnd, with orth standing for the "or" column.
    ''' </summary>
    Public Class SNormNames
        Public Q As Double
        Public C As Double
        Public Z As Double
        Public orth As Double
        Public ab As Double
        Public an As Double
        Public ne As Double
        Public lc As Double
        Public kp As Double
        Public hl As Double
        Public nc As Double
        Public ac As Double
        Public ns As Double
        Public ks As Double
        Public di As Double
        Public hy As Double
        Public wo As Double
        Public ol As Double
        Public cs As Double
        Public cm As Double
        Public hm As Double
        Public mt As Double
        Public il As Double
        Public tn As Double
        Public pf As Double
        Public ru As Double
        Public ap As Double
        Public hap As Double
        Public fr As Double
        Public pr As Double
        Public cc As Double
        Public mag As Double
        Public sid As Double
        Public H2OPlus As Double
        Public H2OMinus As Double
        Public Other As Double
        Public Fsd As Double
        Public exP2O5 As Double
        Public exCO2 As Double
        Public exCr2O3 As Double
        Public exF As Double
        Public exCl As Double
        Public exS As Double
        Public Total As Double
        Public MgRatio As Double
        Public SiUnd As Double
    End Class

    Public Class SLine
        Public m, c As Double
    End Class
    Public Const reportEveryNth As Double = 200

    ' Atomic or molecular weights of elements or compounds
    Public Const atWt_Si As Double = 28.086
    Public Const atWt_Ti As Double = 47.9
    Public Const atWt_Al As Double = 26.98154
    Public Const atWt_Fe As Double = 55.847
    Public Const atWt_Mn As Double = 54.938
    Public Const atWt_Mg As Double = 24.305
    Public Const atWt_Ca As Double = 40.08
    Public Const atWt_Na As Double = 22.98977
    Public Const atWt_K As Double = 39.098
    Public Const atWt_P As Double = 30.97376
    Public Const atWt_H As Double = 1.0079
    Public Const atWt_C As Double = 12.011
    Public Const atWt_Zr As Double = 91.22
    Public Const atWt_Cr As Double = 51.996
    Public Const atWt_V As Double = 50.9414
    Public Const atWt_Ni As Double = 58.71
    Public Const atWt_Co As Double = 58.9332
    Public Const atWt_Ba As Double = 137.34
    Public Const atWt_Sr As Double = 87.62
    Public Const atWt_Rb As Double = 85.4678
    Public Const atWt_F As Double = 18.9984
    Public Const atWt_Cl As Double = 35.453
    Public Const atWt_S As Double = 32.06
    ''' <summary>
    ''' Every atomic weight here feeds the molecular weights and correction factors below at compile
    ''' time, so changing one value shifts all constants that depend on it.
    ''' </summary>
    Public Const atWt_O As Double = 15.9994

    ' Oxygen equivalents of F, Cl and S
    Public Const oxyEquiv_F As Double = 0.5 * atWt_O / atWt_F
    ''' <summary>
    ''' Each value is half an oxygen atom's weight per atom of the element. For F that is 0.5 ×
    ''' 15.9994 / 18.9984 ≈ 0.4211.
    ''' </summary>
    Public Const oxyEquiv_Cl As Double = 0.5 * atWt_O / atWt_Cl
    Public Const oxyEquiv_S As Double = 0.5 * atWt_O / atWt_S

    ' Molecular weights of oxides, salts, and normative minerals
    Public Const molWt_SiO2 As Double = atWt_Si + 2 * atWt_O
    Public Const molWt_TiO2 As Double = atWt_Ti + 2 * atWt_O
    ''' <summary>
    ''' Two-cation oxides are weighed per single cation: Al + 1.5 O = 26.98154 + 23.9991 ≈ 50.9806.
    ''' A wt% divided by this therefore gives moles of Al, and every norm step counts cation units
    ''' on that basis.
    ''' </summary>
    Public Const molWt_Al2O3 As Double = atWt_Al + 1.5 * atWt_O
    Public Const molWt_Fe2O3 As Double = atWt_Fe + 1.5 * atWt_O
    Public Const molWt_FeO As Double = atWt_Fe + atWt_O
    Public Const molWt_MnO As Double = atWt_Mn + atWt_O
    Public Const molWt_MgO As Double = atWt_Mg + atWt_O
    Public Const molWt_CaO As Double = atWt_Ca + atWt_O
    Public Const molWt_Na2O As Double = atWt_Na + 0.5 * atWt_O
    Public Const molWt_K2O As Double = atWt_K + 0.5 * atWt_O
    Public Const molWt_P2O5 As Double = atWt_P + 2.5 * atWt_O
    ''' <summary>
    ''' This is weighed per H atom: 1.0079 + 0.5 × 15.9994 = 9.0076, the same value as the literal
    ''' 9.0076 used for water in CalcCIPWIUGS1.
    ''' </summary>
    Public Const molWt_H2OPlus As Double = atWt_H + 0.5 * atWt_O
    Public Const molWt_CO2 As Double = atWt_C + 2 * atWt_O
    Public Const molWt_ZrO2 As Double = atWt_Zr + 2 * atWt_O
    Public Const molWt_Cr2O3 As Double = atWt_Cr + 1.5 * atWt_O
    Public Const molWt_V2O3 As Double = atWt_V + 1.5 * atWt_O
    Public Const molWt_NiO As Double = atWt_Ni + atWt_O
    Public Const molWt_CoO As Double = atWt_Co + atWt_O
    Public Const molWt_BaO As Double = atWt_Ba + atWt_O
    Public Const molWt_SrO As Double = atWt_Sr + atWt_O
    Public Const molWt_Rb2O As Double = atWt_Rb + 0.5 * atWt_O
    Public Const molWt_F As Double = atWt_F
    Public Const molWt_Cl As Double = atWt_Cl
    Public Const molWt_S As Double = atWt_S
    Public Const molWt_Q As Double = molWt_SiO2
    Public Const molWt_C As Double = molWt_Al2O3
    Public Const molWt_Z As Double = molWt_ZrO2 + molWt_SiO2
    ''' <summary>
    ''' Orthoclase is one K unit, one Al unit and three Si: 47.0977 + 50.9806 + 3 × 60.0848 ≈
    ''' 278.33. The other feldspathoid and pyroxene weights are built the same way, so nOr and its
    ''' relatives count K, Na or Ca units.
    ''' </summary>
    Public Const molWt_or As Double = molWt_K2O + molWt_Al2O3 + 3 * molWt_SiO2
    Public Const molWt_ab As Double = molWt_Na2O + molWt_Al2O3 + 3 * molWt_SiO2
    Public Const molWt_an As Double = molWt_CaO + 2 * molWt_Al2O3 + 2 * molWt_SiO2
    Public Const molWt_ne As Double = molWt_Na2O + molWt_Al2O3 + molWt_SiO2
    Public Const molWt_lc As Double = molWt_K2O + molWt_Al2O3 + 2 * molWt_SiO2
    Public Const molWt_kp As Double = molWt_K2O + molWt_Al2O3 + molWt_SiO2
    Public Const molWt_hl As Double = atWt_Na + atWt_Cl
    ''' <summary>
    ''' The carbonate and metasilicates carry two alkali units each. The norm matches this by taking
    ''' half of any spare alkali, for example nKs = 0.5 × leftover K.
    ''' </summary>
    Public Const molWt_nc As Double = 2 * molWt_Na2O + molWt_CO2
    Public Const molWt_ac As Double = molWt_Na2O + molWt_Fe2O3 + 2 * molWt_SiO2
    Public Const molWt_ns As Double = 2 * molWt_Na2O + molWt_SiO2
    Public Const molWt_ks As Double = 2 * molWt_K2O + molWt_SiO2
    Public Const molWt_di As Double = molWt_CaO + molWt_MgO + 2 * molWt_SiO2
    Public Const molWt_hy As Double = molWt_MgO + molWt_SiO2
    Public Const molWt_wo As Double = molWt_CaO + molWt_SiO2
    Public Const molWt_ol As Double = 2 * molWt_MgO + molWt_SiO2
    Public Const molWt_cs As Double = 2 * molWt_CaO + molWt_SiO2
    Public Const molWt_cm As Double = molWt_FeO + 2 * molWt_Cr2O3
    Public Const molWt_hm As Double = molWt_Fe2O3
    Public Const molWt_mt As Double = molWt_FeO + 2 * molWt_Fe2O3
    Public Const molWt_il As Double = molWt_FeO + molWt_TiO2
    Public Const molWt_tn As Double = molWt_CaO + molWt_TiO2 + molWt_SiO2
    Public Const molWt_pf As Double = molWt_CaO + molWt_TiO2
    Public Const molWt_ru As Double = molWt_TiO2
    ''' <summary>
    ''' Apatite is 5 Ca units and 3 P units plus one F, minus half an oxygen. The apatite step
    ''' consumes exactly 5 Ca, 3 P and 1 F per unit.
    ''' </summary>
    Public Const molWt_ap As Double = 5 * molWt_CaO + 3 * molWt_P2O5 + atWt_F - 0.5 * atWt_O
    Public Const molWt_hap As Double = 5 * molWt_CaO + 3 * molWt_P2O5 + molWt_H2OPlus
    Public Const molWt_fl As Double = atWt_Ca + 2 * atWt_F
    Public Const molWt_py As Double = atWt_Fe + 2 * atWt_S
    Public Const molWt_cc As Double = molWt_CaO + molWt_CO2
    Public Const molWt_mag As Double = molWt_MgO + molWt_CO2
    Public Const molWt_sid As Double = molWt_FeO + molWt_CO2
    Public Const molWt_h2p As Double = molWt_H2OPlus
    Public Const molWt_fsd As Double = molWt_SiO2
    ''' <summary>
    ''' Each correction factor is the extra weight per mole when a minor oxide is counted as its
    ''' host. For Rb in K: (85.4678 + 7.9997) − (39.098 + 7.9997) = 46.3698.
    ''' </summary>
    Public Const Rb_K_CorFac As Double = molWt_Rb2O - molWt_K2O
    Public Const Sr_Ca_CorFac As Double = molWt_SrO - molWt_CaO
    Public Const Ba_Ca_CorFac As Double = molWt_BaO - molWt_CaO
    Public Const V_Fe3_CorFac As Double = molWt_V2O3 - molWt_Fe2O3
    Public Const Co_Fe2_CorFac As Double = molWt_CoO - molWt_FeO
    Public Const Ni_Fe2_CorFac As Double = molWt_NiO - molWt_FeO
    Public Const Mn_Fe2_CorFac As Double = molWt_MnO - molWt_FeO
    Public Const Fe2_Mg_CorFac As Double = molWt_FeO - molWt_MgO
    ''' <summary>
    ''' This is the FeO weight per Fe divided by the FeO1.5 weight per Fe: 71.8464 / 79.8461 ≈
    ''' 0.8998.
    ''' </summary>
    Public Const FeFac As Double = molWt_FeO / molWt_Fe2O3
    Public Const tabChar As SByte = 9
    Public Const bellChar As SByte = 0
    Public Const sixAst As String = "******  "
    Public Const warnMess As String = "WARNING - "
    Public Const warnSpaces As String = "          "
    ''' <summary>
    ''' Leftover P2O5 at or below this value is set to zero, and each silica-deficit step runs only
    ''' while the remaining deficit exceeds it.
    ''' </summary>
    Public Const kVerySmall As Double = 1.0E-10
    ' Number of output files
    Public Const numOutputFiles As Integer = 6

    Public Const numTableCols As Integer = 10

    ' Number of oxides
    Public Const numOxides As Integer = 29

    ' Number of norm values
    Public Const numNormValues As Integer = 46

    Public Const lenFileName As Integer = 256

    Public Const lenSpecName As Integer = 256

    Public Const lenOptName As Integer = 32
    Public Const lenRootName As Integer = 128

    Public Const lenTextInput As Integer = 256

    ''' <summary>
    ''' CalcCIPWIUGS1 sets these to Num and 69, and PlaceNormIUGS reads them to size and fill the
    ''' grid. Until a calculation has run both are 0, so the grid gets two rows and only the first
    ''' StartCol columns.
    ''' </summary>
    Dim MaxCount As Long
    Dim LastCol As Long

    ''' <summary>
    ''' Opens a new child form and copies the titles and DataB rows left by CalcCIPWIUGS1 into its
    ''' grid. It then releases the per-sample plotting arrays and marks the new form as edited but
    ''' not saved.
    ''' </summary>
    Public Sub PlaceNormIUGS()
        Dim Idummy As Short
        Dim Count As Long
        Dim Count1 As Short
        Dim DummyS As String
        Dim Grid As FlexCell.Grid
        On Error GoTo Err_Renamed

        Call Enable1()
        ' Builds the name for the result file from the active caption. It searches the first 20
        ' characters for "-", keeps the text after it, drops four trailing characters and appends
        ' "-n.rok". For example, "Data - rock.rok" has its dash at position 6 and length 15, so
        ' Idummy is 9; " rock.rok" then becomes " rock-n.rok".
        Filename1 = MDIForm1.ActiveMdiChild.Text
        For Count = 1 To 20
            If CStr(Mid(MDIForm1.ActiveMdiChild.Text, Count, 1)) = "-" Then
                Idummy = Len(Filename1)
                Idummy = Idummy - Count
                Filename1 = Right(MDIForm1.ActiveMdiChild.Text, Idummy)
                Exit For
            End If
        Next Count
        ' If no dash was found, Idummy stays 0 and Filename1 becomes empty. The same happens when
        ' four or fewer characters follow the dash.
        If Idummy > 4 Then
            Idummy = Len(Filename1)
            Filename1 = Left(Filename1, Idummy - 4)
            Filename1 = Filename1 & "-n.rok"
        Else
            Filename1 = ""
        End If

        NamedFile = True

        ' Grows Main and FState by one slot and places the new form at the new upper bound.
        ArrayCount = UBound(Main) + 1
        ReDim Preserve FState(ArrayCount)
        ReDim Preserve Main(ArrayCount)
        Main(ArrayCount) = New Main1
        Main(ArrayCount).MdiParent = MDIForm1
        Main(ArrayCount).Show()
        FState(ArrayCount).Save1 = False
        FState(ArrayCount).Edit1 = False
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' The tag holds the array index of the form, and Val(Tag) maps the active form back to its
        ' FState entry.
        MDIForm1.ActiveMdiChild.Tag = ArrayCount

        FState(Val(MDIForm1.ActiveMdiChild.Tag)).GraphType = "Not Defined"

        If Not Main Is Nothing Then
            ' If the active control is some other type, CType raises an error and control jumps to
            ' Err_Renamed. In that case the grid stays empty and the wait cursor is not reset.
            Grid = CType(MDIForm1.ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If Not Grid Is Nothing Then
                ' Row 1 holds the titles and sample n goes to row n + 1, so MaxCount + 2 rows
                ' cover indices 0 to MaxCount + 1.
                Grid.Rows = MaxCount + 2

                ' Copies all StartCol + LastCol columns, 73 after a norm run, so the rock-type
                ' column at 73 is included.
                For Count = 1 To LastCol + StartCol
                    Grid.Cell(1, Count).Text = ColTitle(Count)
                Next Count
                For Count = 1 To MaxCount
                    For Count1 = 1 To LastCol + StartCol
                        DummyS = DataB(Count1, Count)
                        Grid.Cell(Count + 1, Count1).Text = DummyS
                    Next Count1
                Next Count
            End If
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default

        ' Erase sets these arrays to Nothing, so code that reads Min1 and the others afterwards
        ' must refill them first.
        Erase Min1
        Erase Min2
        Erase Min3
        Erase Symbol
        Erase Color
        FState(Val(MDIForm1.ActiveMdiChild.Tag)).Edit1 = True
' Any runtime error lands here and leaves the sub without a message.
Err_Renamed:
    End Sub

    ''' <summary>
    ''' Writes, for each of the Num samples in DataB, the 46 norm values and indices from column 47
    ''' onward into DataChem1 columns 1 to 68. It then copies them back into DataB as formatted
    ''' text, along with a rock type derived from SiO2. The AFM, CMAS, alkali and index values use
    ''' the oxides as entered; the norm itself restarts from the raw DataB values. Minor oxides are
    ''' folded into their host oxides, and their extra mass comes back through the CorFac weight
    ''' corrections. Any runtime error shows one message box and sets Cancel1 to -1.
    ''' </summary>
    Public Sub CalcCIPWIUGS1(ByVal CO2usage As ECO2Usage)
        Dim Kalsilite As Single
        Dim Kaliophilite As Single
        Dim AlkSum() As Single
        Dim FeOTot() As Single
        Dim MgNum() As Single
        Dim SolidIdx() As Single
        Dim FelsicIdx() As Single
        Dim MaficIdx() As Single
        Dim RockType() As String
        On Error GoTo CalcCIPO_Error
        ' Title k + StartCol labels DataChem1 column k, which ends up in DataB column k + 4.
        ' Titles 1 to 4 name the leading sample columns.
        ColTitle = Nothing
        ReDim ColTitle(101)
        StartCol = 4
        ColTitle(1) = "Sample #"
        ColTitle(2) = "Rockname"
        ColTitle(3) = "Symbol"
        ColTitle(4) = "Color"

        ColTitle(1 + StartCol) = "Q"
        ColTitle(2 + StartCol) = "C"
        ColTitle(3 + StartCol) = "Z"
        ColTitle(4 + StartCol) = "or"
        ColTitle(5 + StartCol) = "ab"
        ColTitle(6 + StartCol) = "an"
        ColTitle(7 + StartCol) = "ne"
        ColTitle(8 + StartCol) = "lc"
        ColTitle(9 + StartCol) = "kp"
        ColTitle(10 + StartCol) = "hl"
        ColTitle(11 + StartCol) = "nc"
        ColTitle(12 + StartCol) = "ac"
        ColTitle(13 + StartCol) = "ns"
        ColTitle(14 + StartCol) = "ks"
        ColTitle(15 + StartCol) = "di"
        ColTitle(16 + StartCol) = "hy"
        ColTitle(17 + StartCol) = "wo"
        ColTitle(18 + StartCol) = "ol"
        ColTitle(19 + StartCol) = "cs"
        ColTitle(20 + StartCol) = "cm"
        ColTitle(21 + StartCol) = "hm"
        ColTitle(22 + StartCol) = "mt"
        ColTitle(23 + StartCol) = "il"
        ColTitle(24 + StartCol) = "tn"
        ColTitle(25 + StartCol) = "pf"
        ColTitle(26 + StartCol) = "ru"
        ColTitle(27 + StartCol) = "ap"
        ColTitle(28 + StartCol) = "hap"
        ColTitle(29 + StartCol) = "fr"
        ColTitle(30 + StartCol) = "pr"
        ColTitle(31 + StartCol) = "cc"
        ColTitle(32 + StartCol) = "mag"
        ColTitle(33 + StartCol) = "sid"
        ColTitle(34 + StartCol) = "H2O+"
        ColTitle(35 + StartCol) = "H2O-"
        ColTitle(36 + StartCol) = "Other"
        ColTitle(37 + StartCol) = "Fsd"
        ColTitle(38 + StartCol) = "P2O5+"
        ColTitle(39 + StartCol) = "CO2+"
        ColTitle(40 + StartCol) = "Cr2O3+"
        ColTitle(41 + StartCol) = "F+"
        ColTitle(42 + StartCol) = "Cl+"
        ColTitle(43 + StartCol) = "S+"
        ColTitle(44 + StartCol) = "Total"
        ColTitle(45 + StartCol) = "MgFe"
        ColTitle(46 + StartCol) = "SiUnd"
        ' Titles 47 onward label the derived values: AFM (47–49), Q-M-L (50–52), Q-Ab-Or (53–55),
        ' CMAS (56–59), then the single indices.
        ColTitle(47 + StartCol) = "A"
        ColTitle(48 + StartCol) = "F"
        ColTitle(49 + StartCol) = "M"
        ColTitle(50 + StartCol) = "Q"
        ColTitle(51 + StartCol) = "M"
        ColTitle(52 + StartCol) = "L"
        ColTitle(53 + StartCol) = "Q"
        ColTitle(54 + StartCol) = "Ab"
        ColTitle(55 + StartCol) = "Or"
        ColTitle(56 + StartCol) = "C"
        ColTitle(57 + StartCol) = "M"
        ColTitle(58 + StartCol) = "A"
        ColTitle(59 + StartCol) = "S"
        ColTitle(60 + StartCol) = "DIndex"
        ColTitle(61 + StartCol) = "ARatio"
        ColTitle(62 + StartCol) = "Larsen Index"
        ColTitle(63 + StartCol) = "SIndex"
        ColTitle(64 + StartCol) = "K2O+Na2O"
        ColTitle(65 + StartCol) = "FeOt"
        ColTitle(66 + StartCol) = "MgRatio"
        ColTitle(67 + StartCol) = "Felsic Index"
        ColTitle(68 + StartCol) = "Mafic Index"
        ColTitle(69 + StartCol) = "Silica Grade"
        On Error GoTo CalcCIPO_Error
        Dim Oxide() As Single             ' analysed oxides in wt. %
        Dim Iplot As Long
        Dim Count As Long
        Dim totnw As Single
        Dim nortot As Single
        Dim totalox As Single
        Dim MolSum As Single
        Dim plag As Single
        Dim Total10 As Single
        Dim QAxis As Single
        Dim DIndex As Single
        Dim OxideNorm() As Single
        Dim OxideMol() As Single
        Dim qadj1 As Single
        Dim FspSum As Single
        Dim LAxis As Single
        Dim MAxis As Single
        Dim AxisSum As Single
        Dim MolSiO2 As Single
        Dim MolTiO2 As Single
        Dim MolAl2O3 As Single
        Dim MolFe2O3 As Single
        Dim MolFeO As Single
        Dim MolMnO As Single
        Dim MolMgO As Single
        Dim MolCaO As Single
        Dim MolNa2O As Single
        Dim MolK2O As Single
        Dim MolP2O5 As Single
        Dim MolCr2O3 As Single
        Dim MolNiO As Single
        Dim AlkRatio As Single
        Dim LarsenIdx As Single
        Dim DataChem1(Num, 100) As Object
        ' These values are shared with PlaceNormIUGS through the module fields.
        LastCol = 69
        MaxCount = Num
        StartCol = 4
        ' Blanks titles 74 to 100 so that no titles from an earlier, wider table remain.
        For Iplot = LastCol + StartCol + 1 To 100
            ColTitle(Iplot) = ""
        Next Iplot
        Dim oxSiO2, oxTiO2, oxAl2O3, oxFe2O3, oxFeO, oxMnO, oxMgO, oxCaO, oxNa2O, oxK2O, oxP2O5, oxH2O As Double
        Dim oxCO2, oxCr2O3, oxV2O3, oxNiO, oxCoO, oxBaO, oxSrO, oxRb2O, oxF, oxCl, oxS As Double
        Dim CorFac() As Double
        Dim SiNeed, SiDef, FeMg As Double
        Dim nQ, nC, nZ, nOr, nAb, nAn, nNe, nLc, nKp, nHl, nNc, nAc, nNs, nKs, nDi, nHy, nWo As Double
        Dim nOl, nCs, nCm, nHm, nMt, nIl, nTn, nPf, nRu, nAp, nHap, nFr, nPr, nCc, nMag, nSid As Double
        Dim nH2OPlus, nH2OMinus, nFsd, exP2O5, exCO2, exCr2O3, exF, exCl, exS As Double
        Dim nOther, NormTotal, SiUnd, MgRatio As Double
        Dim DummyA, DummyM, DummyF, TotAFM As Single
        Dim CmasC, CmasM, CmasA, CmasS As Single
        Dim OxTotal, WtH2OMinus, WtOther As Double
        For Iplot = 1 To Num
            ' The per-sample arrays are re-created on each pass so that no values carry over from
            ' the previous sample.
            ReDim Oxide(25)
            ReDim OxideNorm(25)
            ReDim OxideMol(25)
            ' Clears the whole result row. Values written only under a condition, such as Q-Ab-Or
            ' in 53 to 55, therefore stay 0 otherwise.
            For Count = 1 To 100
                DataChem1(Iplot, Count) = 0
            Next Count
            ReDim CorFac(12)
            nQ = 0
            nC = 0
            nZ = 0
            nOr = 0
            nAb = 0
            nAn = 0
            nNe = 0
            nLc = 0
            nKp = 0
            nHl = 0
            nNc = 0
            nAc = 0
            nNs = 0
            nKs = 0
            nDi = 0
            nHy = 0
            nWo = 0
            nOl = 0
            nCs = 0
            nCm = 0
            nHm = 0
            nMt = 0
            nIl = 0
            nTn = 0
            nPf = 0
            nRu = 0
            nAp = 0
            nHap = 0
            nFr = 0
            nPr = 0
            nCc = 0
            nMag = 0
            nSid = 0
            nH2OPlus = 0
            nH2OMinus = 0
            nFsd = 0
            exP2O5 = 0
            exCO2 = 0
            exCr2O3 = 0
            exF = 0
            exCl = 0
            exS = 0
            nOther = 0
            NormTotal = 0
            SiUnd = 0
            MgRatio = 0
            ' Oxide(1) to Oxide(11) take DataB columns 5 to 15 in order. The minor components are
            ' then taken out of column order: CO2 from 18, Cl from 29, F from 28, S from 30, Other
            ' from 19, Cr2O3 from 21, ZrO2 from 20, H2O+ from 16, H2O− from 17, and column 50 into
            ' Oxide(21).
            Oxide(1) = Val(DataB(5, Iplot))
            Oxide(2) = Val(DataB(6, Iplot))
            Oxide(3) = Val(DataB(7, Iplot))
            Oxide(4) = Val(DataB(8, Iplot))
            Oxide(5) = Val(DataB(9, Iplot))
            Oxide(6) = Val(DataB(10, Iplot))
            Oxide(7) = Val(DataB(11, Iplot))
            Oxide(8) = Val(DataB(12, Iplot))
            Oxide(9) = Val(DataB(13, Iplot))
            Oxide(10) = Val(DataB(14, Iplot))
            Oxide(11) = Val(DataB(15, Iplot))
            Oxide(12) = Val(DataB(18, Iplot))
            Oxide(13) = Val(DataB(29, Iplot))
            Oxide(14) = Val(DataB(28, Iplot))
            Oxide(15) = Val(DataB(30, Iplot))
            Oxide(16) = Val(DataB(19, Iplot))
            Oxide(17) = Val(DataB(21, Iplot))
            Oxide(18) = Val(DataB(20, Iplot))
            Oxide(19) = Val(DataB(16, Iplot))
            Oxide(20) = Val(DataB(17, Iplot))
            Oxide(21) = Val(DataB(50, Iplot))
            totnw = Val(0.0)
            For Count = 1 To 20
                totnw = Oxide(Count) + totnw
            Next Count
            ' Format rounds the total to three decimals before it is converted back to Single.
            totnw = CSng(Format(totnw, "###.000"))
            nortot = 0
            For Count = 1 To 20
                nortot = nortot + Oxide(Count)
            Next Count
            ' Removes Oxide(19) and Oxide(20), the two water columns, from the total.
            totalox = nortot - Oxide(19) - Oxide(20)
            'AFM end-members
            DummyA = Oxide(9) + Oxide(10)
            ' AFM uses the oxides before any CalcFr rescaling. A is Na2O + K2O, M is MgO and F is
            ' Fe2O3 / 1.1113 + FeO, each taken as a percent of their sum. If all three are zero,
            ' the Single division yields NaN rather than an error.
            DummyM = Oxide(7)
            DummyF = Oxide(4) / 1.1113 + Oxide(5)
            TotAFM = DummyA + DummyM + DummyF
            DataChem1(Iplot, 47) = 100 * DummyA / TotAFM
            DataChem1(Iplot, 49) = 100 * DummyM / TotAFM
            DataChem1(Iplot, 48) = 100 * DummyF / TotAFM

            ' ReDim Preserve grows each per-sample array by one slot on every pass.
            ReDim Preserve AlkSum(Iplot), FeOTot(Iplot), FelsicIdx(Iplot), MaficIdx(Iplot), MgNum(Iplot), SolidIdx(Iplot), RockType(Iplot)
            AlkSum(Iplot) = Oxide(9) + Oxide(10)
            FeOTot(Iplot) = Oxide(4) / 1.1113 + Oxide(5)
            ' The Mg term is divided by itself plus twice the Fe2O3 term plus the FeO term, and
            ' the ratio is scaled to 100.
            MgNum(Iplot) = 100 * (Oxide(7) / 40.304) / (Oxide(7) / 40.304 + Oxide(4) / 159.6882 * 2 + Oxide(5) / 71.8444)
            ' For example, Na2O 3, K2O 2 and CaO 5 give 5 / (5 + 5) × 100 = 50.
            FelsicIdx(Iplot) = AlkSum(Iplot) / (AlkSum(Iplot) + Oxide(8)) * 100
            MaficIdx(Iplot) = 100 * (Oxide(4) + Oxide(5)) / (Oxide(4) + Oxide(5) + Oxide(7))
            ' MgO as a percent of MgO, both iron oxides and the alkalis.
            SolidIdx(Iplot) = 100 * Oxide(7) / (Oxide(7) + Oxide(4) + Oxide(5) + AlkSum(Iplot))
            DataChem1(Iplot, 63) = SolidIdx(Iplot)
            DataChem1(Iplot, 64) = AlkSum(Iplot)
            DataChem1(Iplot, 65) = FeOTot(Iplot)
            DataChem1(Iplot, 66) = MgNum(Iplot)
            DataChem1(Iplot, 67) = FelsicIdx(Iplot)
            DataChem1(Iplot, 68) = MaficIdx(Iplot)
            ' The lower bounds are inclusive, so SiO2 52.0 is "Intermediate". Below 35 no branch
            ' fires and the entry stays Nothing.
            If Oxide(1) >= 35 And Oxide(1) < 45 Then RockType(Iplot) = "Ultrabasic"
            If Oxide(1) >= 45 And Oxide(1) < 52 Then RockType(Iplot) = "Basic"
            If Oxide(1) >= 52 And Oxide(1) < 63 Then RockType(Iplot) = "Intermediate"
            If Oxide(1) >= 63 Then RockType(Iplot) = "Acid"

            ' The 2 × Na2O form applies only when SiO2 > 50 and K2O/Na2O lies strictly between 1
            ' and 2.5. With Na2O = 0 the ratio is Infinity or NaN, both comparisons fail, and the
            ' general form is used.
            If Oxide(1) > 50 And Oxide(10) / Oxide(9) > 1 And Oxide(10) / Oxide(9) < 2.5 Then
                AlkRatio = (Oxide(3) + Oxide(8) + 2 * Oxide(9)) / (Oxide(3) + Oxide(8) - 2 * Oxide(9))
            Else
                AlkRatio = (Oxide(3) + Oxide(8) + Oxide(9) + Oxide(10)) / (Oxide(3) + Oxide(8) - Oxide(9) - Oxide(10))
            End If
            DataChem1(Iplot, 61) = AlkRatio
            ' One third of SiO2, plus K2O, minus MgO, CaO and the AFM F term.
            LarsenIdx = 1 / 3 * Oxide(1) + (Oxide(10) - Oxide(7) - Oxide(8) - DummyF)
            DataChem1(Iplot, 62) = LarsenIdx

            ' When CalcFr is -1, the total iron is split again using CIPW.FR and the oxides are
            ' rescaled. Only the Oxide array changes, which feeds the CMAS values and VolSio2. The
            ' norm below reads DataB again and does not see this adjustment.
            If CalcFr = -1 Then
                Oxide(0) = 0
                plag = Oxide(4) / 1.1113 + Oxide(5)
                If CIPW.FR > 0.0001 Then
                    Oxide(4) = plag * CIPW.FR * 1.1113
                    If CIPW.FR > 0.0001 Then Oxide(5) = plag * (1 - CIPW.FR)
                End If
                ' The scale keeps the oxide total at totnw after the iron split. For example, with
                ' totnw 100, Fe2O3 2, FeO 8 and FR 0.2: the iron sum is 9.7997, the new Fe2O3 is
                ' 2.178 and the new FeO is 7.8398. That gives qadj1 = 100 / (100 − 10 + 10.018) ≈
                ' 0.99982.
                qadj1 = totnw / (totnw - (Val(DataB(8, Iplot)) + Val(DataB(9, Iplot))) + (Oxide(4) + Oxide(5)))
                Oxide(1) = Oxide(1) * qadj1
                Oxide(2) = Oxide(2) * qadj1
                Oxide(3) = Oxide(3) * qadj1
                Oxide(4) = Oxide(4) * qadj1
                Oxide(5) = Oxide(5) * qadj1
                Oxide(6) = Oxide(6) * qadj1
                Oxide(7) = Oxide(7) * qadj1
                Oxide(8) = Oxide(8) * qadj1
                Oxide(9) = Oxide(9) * qadj1
                Oxide(10) = Oxide(10) * qadj1
                Oxide(11) = Oxide(11) * qadj1
                Oxide(12) = Oxide(12) * qadj1
                Oxide(13) = Oxide(13) * qadj1
                Oxide(14) = Oxide(14) * qadj1
                Oxide(15) = Oxide(15) * qadj1
                Oxide(16) = Oxide(16) * qadj1
                Oxide(17) = Oxide(17) * qadj1
                Oxide(18) = Oxide(18) * qadj1
            End If
            ' These mole amounts use mostly literal divisors and feed only the CMAS terms below.
            MolSiO2 = Oxide(1) / 60.0843
            MolTiO2 = Oxide(2) / 79.8988
            MolAl2O3 = Oxide(3) / 101.9613
            MolFe2O3 = Oxide(4) / 159.688
            MolFeO = Oxide(5) / molWt_FeO
            MolMnO = Oxide(6) / molWt_MnO
            MolMgO = Oxide(7) / molWt_MgO
            MolCaO = Oxide(8) / molWt_CaO
            MolNa2O = Oxide(9) / 61.978
            MolK2O = Oxide(10) / 94.196
            MolP2O5 = Oxide(11) / 141.945
            MolCr2O3 = Oxide(17) / 151.99
            ' The NiO term comes from Oxide(21), which is DataB column 50, and is added to the M
            ' term of CMAS.
            MolNiO = 1.2725928298582125 * Oxide(21) * 0.0001 / 74.6928
            For Count = 1 To 18
                OxideNorm(Count) = Oxide(Count) * 100 / totalox
            Next Count
            OxideMol(1) = Oxide(1) / 60.0843
            OxideMol(2) = Oxide(2) / 79.8988
            OxideMol(3) = Oxide(3) / 50.9806
            OxideMol(4) = Oxide(4) / 79.8461
            OxideMol(5) = Oxide(5) / molWt_FeO
            OxideMol(6) = Oxide(6) / molWt_MnO
            OxideMol(7) = Oxide(7) / molWt_MgO
            OxideMol(8) = Oxide(8) / molWt_CaO
            OxideMol(9) = Oxide(9) / 30.9895
            OxideMol(10) = Oxide(10) / 47.098
            OxideMol(11) = Oxide(11) / 70.9723
            OxideMol(12) = Oxide(12) / molWt_CO2
            OxideMol(13) = Oxide(13) / 35.45
            OxideMol(14) = Oxide(14) / 18.9984
            OxideMol(15) = Oxide(15) / 32.06
            OxideMol(16) = Oxide(16) / 80.06
            OxideMol(17) = Oxide(17) / 151.992
            OxideMol(18) = Oxide(18) / 123.22
            OxideMol(21) = 1.2725928298582125 * Oxide(21) * 0.0001 / 74.6928
            MolSum = 0
            For Count = 1 To 18
                MolSum = MolSum + OxideMol(Count)
            Next Count
            For Count = 1 To 18
                OxideMol(Count) = 100 * OxideMol(Count) / MolSum
            Next Count
            'CMAS end-members
            CmasC = (MolCaO - 3.33 * MolP2O5 + 2 * MolNa2O + 2 * MolK2O) * 56.08
            CmasM = (MolFeO + MolMnO + MolNiO + MolMgO - MolTiO2) * 40.31
            CmasA = (MolAl2O3 + MolCr2O3 + MolFe2O3 + MolNa2O + MolK2O + MolTiO2) * 101.96
            CmasS = (MolSiO2 - 2 * MolNa2O - 2 * MolK2O) * 60.09
            ' Each CMAS coordinate is its term as a percent of the four-term sum, so columns 56 to
            ' 59 add up to 100.
            DataChem1(Iplot, 56) = 100 * (CmasC / (CmasC + CmasM + CmasA + CmasS))
            DataChem1(Iplot, 57) = 100 * (CmasM / (CmasC + CmasM + CmasA + CmasS))
            DataChem1(Iplot, 58) = 100 * (CmasA / (CmasC + CmasM + CmasA + CmasS))
            DataChem1(Iplot, 59) = 100 * (CmasS / (CmasC + CmasM + CmasA + CmasS))

            ' Molecular proportions of the oxides
            oxSiO2 = Val(DataB(5, Iplot)) / 60.0848
            ' The norm works from the DataB values as entered, so changes made to Oxide above do
            ' not reach it. Amounts are moles of cation units, using the per-cation weights.
            oxTiO2 = Val(DataB(6, Iplot)) / 79.8988
            oxAl2O3 = Val(DataB(7, Iplot)) / molWt_Al2O3
            oxFe2O3 = Val(DataB(8, Iplot)) / 79.8461
            oxFeO = Val(DataB(9, Iplot)) / molWt_FeO
            oxMnO = Val(DataB(10, Iplot)) / molWt_MnO
            oxMgO = Val(DataB(11, Iplot)) / molWt_MgO
            oxCaO = Val(DataB(12, Iplot)) / molWt_CaO
            oxNa2O = Val(DataB(13, Iplot)) / molWt_Na2O
            oxK2O = Val(DataB(14, Iplot)) / molWt_K2O
            oxP2O5 = Val(DataB(15, Iplot)) / molWt_P2O5
            ' Water is counted in H units, since 9.0076 matches molWt_H2OPlus.
            oxH2O = Val(DataB(16, Iplot)) / 9.0076
            oxCO2 = Val(DataB(18, Iplot)) / molWt_CO2
            Dim oxZrO2 As Double = Val(DataB(20, Iplot)) / molWt_ZrO2
            oxCr2O3 = Val(DataB(21, Iplot)) / molWt_Cr2O3
            oxV2O3 = Val(DataB(22, Iplot)) / molWt_V2O3
            oxNiO = Val(DataB(23, Iplot)) / molWt_NiO
            oxCoO = Val(DataB(24, Iplot)) / molWt_CoO
            oxBaO = Val(DataB(25, Iplot)) / molWt_BaO
            oxSrO = Val(DataB(26, Iplot)) / molWt_SrO
            oxRb2O = Val(DataB(27, Iplot)) / molWt_Rb2O
            oxF = Val(DataB(28, Iplot)) / 18.9984
            oxCl = Val(DataB(29, Iplot)) / 35.453
            oxS = Val(DataB(30, Iplot)) / 32.06
            ' H2O− and Other stay as weights and pass straight to the output without entering any
            ' mineral.
            WtH2OMinus = Val(DataB(17, Iplot))
            WtOther = Val(DataB(19, Iplot))
            OxTotal = 0
            ' Sums every analysed column except 17 (H2O−) and 19 (Other). The norm weights are
            ' later scaled so that they add up to this total.
            OxTotal = Val(DataB(5, Iplot)) + Val(DataB(6, Iplot)) + Val(DataB(7, Iplot)) + Val(DataB(8, Iplot)) + _
                Val(DataB(9, Iplot)) + Val(DataB(10, Iplot)) + Val(DataB(11, Iplot)) + Val(DataB(12, Iplot)) + _
                Val(DataB(13, Iplot)) + Val(DataB(14, Iplot)) + Val(DataB(15, Iplot)) + Val(DataB(16, Iplot)) + _
                Val(DataB(18, Iplot)) + Val(DataB(20, Iplot)) + Val(DataB(21, Iplot)) + Val(DataB(22, Iplot)) + _
                Val(DataB(23, Iplot)) + Val(DataB(24, Iplot)) + Val(DataB(25, Iplot)) + Val(DataB(26, Iplot)) + _
                Val(DataB(27, Iplot)) + Val(DataB(28, Iplot)) + Val(DataB(29, Iplot)) + Val(DataB(30, Iplot))

            ' Combine minor oxides with the major ones they substitute for
            oxK2O = oxK2O + oxRb2O
            ' Substituting oxides are added to their hosts in moles: Sr and Ba to Ca, V to Fe3+,
            ' and Mn, Ni and Co to Fe2+.
            oxCaO = oxCaO + oxSrO + oxBaO
            oxFe2O3 = oxFe2O3 + oxV2O3
            oxFeO = oxFeO + oxMnO + oxNiO + oxCoO
            ' Each correction factor is the extra weight per host mole caused by the substitutes,
            ' and it is 0 when the host is zero. For example, K 0.1 including Rb 0.001 gives 46.37
            ' × 0.001 / 0.1 ≈ 0.464.
            If oxK2O <> 0 Then
                CorFac(2) = Rb_K_CorFac * oxRb2O / oxK2O
            Else
                CorFac(2) = 0
            End If
            If oxCaO <> 0 Then
                CorFac(3) = (Sr_Ca_CorFac * oxSrO + Ba_Ca_CorFac * oxBaO) / oxCaO
            Else
                CorFac(3) = 0
            End If
            If oxFe2O3 <> 0 Then
                CorFac(4) = V_Fe3_CorFac * oxV2O3 / oxFe2O3
            Else
                CorFac(4) = 0
            End If
            If oxFeO <> 0 Then
                CorFac(5) = (Co_Fe2_CorFac * oxCoO + Ni_Fe2_CorFac * oxNiO + Mn_Fe2_CorFac * oxMnO) / oxFeO
            Else
                CorFac(5) = 0
            End If
            ' Other starts as its own weight. Only the kCO2AsOthers case adds to it.
            nOther = WtOther
            ' Each Zr unit forms one Z unit, which takes one Si in SiNeed.
            nZ = oxZrO2
            ' apatite
            nAp = If(If(0.2 * oxCaO < oxP2O5 / 3, 0.2 * oxCaO, oxP2O5 / 3) < oxF, If(0.2 * oxCaO < oxP2O5 / 3, 0.2 * oxCaO, oxP2O5 / 3), oxF)
            ' Apatite is the smallest of Ca/5, P/3 and F. For example, Ca 0.2, P 0.03 and F 0.05
            ' give nAp 0.01, leaving Ca 0.15, P 0 and F 0.04.
            oxCaO = oxCaO - 5 * nAp
            oxP2O5 = oxP2O5 - 3 * nAp
            ' Clears rounding residue so that a nearly exhausted P does not leave a tiny excess or
            ' hydroxyapatite.
            If oxP2O5 <= kVerySmall Then oxP2O5 = 0
            oxF = oxF - nAp
            ' fluorite
            nFr = If(0.5 * oxF < oxCaO, 0.5 * oxF, oxCaO)
            ' Fluorite takes two F per Ca. Continuing the example: nFr = min(0.02, 0.15) = 0.02,
            ' leaving Ca 0.13 and F 0.
            oxCaO = oxCaO - nFr
            oxF = oxF - 2 * nFr
            ' hydroxyapatite
            nHap = If(0.2 * oxCaO < oxP2O5 / 3, 0.2 * oxCaO, oxP2O5 / 3)
            ' Hydroxyapatite takes the P left over once F is used up, and one H unit of water for
            ' each unit formed.
            oxCaO = oxCaO - 5 * nHap
            oxP2O5 = oxP2O5 - 3 * nHap
            If oxP2O5 <= kVerySmall Then oxP2O5 = 0
            oxH2O = oxH2O - nHap
            ' halite
            nHl = If(oxNa2O < oxCl, oxNa2O, oxCl)
            ' Halite pairs one Na unit with one Cl. Any leftover Cl is reported later as exCl.
            oxNa2O = oxNa2O - nHl
            oxCl = oxCl - nHl
            ' pyrite
            nPr = If(0.5 * oxS < oxFeO, 0.5 * oxS, oxFeO)
            ' Pyrite uses two S per Fe2+. Any leftover S becomes exS.
            oxFeO = oxFeO - nPr
            oxS = oxS - 2 * nPr
            ' There is no Case Else. Any other value leaves CO2 unallocated, and it is reported as
            ' exCO2.
            Select Case CO2usage
                Case ECO2Usage.kCO2AsCaMgFeCarb
                    nCc = If(oxCaO < oxCO2, oxCaO, oxCO2)
                    oxCaO = oxCaO - nCc
                    oxCO2 = oxCO2 - nCc
                    nMag = If(oxMgO < oxCO2, oxMgO, oxCO2)
                    oxMgO = oxMgO - nMag
                    oxCO2 = oxCO2 - nMag
                    nSid = If(oxFeO < oxCO2, oxFeO, oxCO2)
                    oxFeO = oxFeO - nSid
                    oxCO2 = oxCO2 - nSid
                Case ECO2Usage.kCO2AsOthers
                    ' Adds the CO2 weight to Other and sets the molar CO2 to zero, so exCO2 ends
                    ' at 0 and no carbonates form.
                    nOther = WtOther + oxCO2 * molWt_CO2
                    oxCO2 = 0
                Case ECO2Usage.kCO2AsNaCarb
                    ' Sodium carbonate takes two Na units per CO2. For example, Na 0.1 and CO2
                    ' 0.08 give nNc 0.05, leaving Na 0 and 0.03 CO2 for the carbonates below.
                    nNc = If(0.5 * oxNa2O < oxCO2, 0.5 * oxNa2O, oxCO2)
                    oxNa2O = oxNa2O - 2 * nNc
                    oxCO2 = oxCO2 - nNc
                    ' Leftover CO2 fills calcite, then magnesite, then siderite, each limited by
                    ' its cation.
                    If oxCO2 > kVerySmall Then
                        nCc = If(oxCaO < oxCO2, oxCaO, oxCO2)
                        oxCaO = oxCaO - nCc
                        oxCO2 = oxCO2 - nCc
                        nMag = If(oxMgO < oxCO2, oxMgO, oxCO2)
                        oxMgO = oxMgO - nMag
                        oxCO2 = oxCO2 - nMag
                        nSid = If(oxFeO < oxCO2, oxFeO, oxCO2)
                        oxFeO = oxFeO - nSid
                        oxCO2 = oxCO2 - nSid
                    End If
            End Select
            ' chromite
            nCm = If(oxFeO < 0.5 * oxCr2O3, oxFeO, 0.5 * oxCr2O3)
            ' Chromite takes two Cr units per Fe2+. Any Cr left over is reported as exCr2O3.
            oxFeO = oxFeO - nCm
            oxCr2O3 = oxCr2O3 - 2 * nCm
            ' ilmenite
            nIl = If(oxFeO < oxTiO2, oxFeO, oxTiO2)
            ' Ilmenite pairs Fe2+ with Ti one to one. The Ti left over goes to titanite and
            ' rutile.
            oxFeO = oxFeO - nIl
            oxTiO2 = oxTiO2 - nIl
            ' orthoclase and potassium metasilicate
            nOr = If(oxK2O < oxAl2O3, oxK2O, oxAl2O3)
            ' Orthoclase is limited by K or Al. K is not reduced here, because nKs takes half of
            ' whatever K exceeds nOr; for example, K 0.12 and Al 0.10 give nOr 0.10 and nKs 0.01.
            oxAl2O3 = oxAl2O3 - nOr
            nKs = 0.5 * (oxK2O - nOr)
            ' albite
            nAb = If(oxNa2O < oxAl2O3, oxNa2O, oxAl2O3)
            ' Albite uses the Al left after orthoclase, so Na beyond that goes on to acmite.
            oxAl2O3 = oxAl2O3 - nAb
            oxNa2O = oxNa2O - nAb
            ' acmite and sodium metasilicate
            nAc = If(oxFe2O3 < oxNa2O, oxFe2O3, oxNa2O)
            ' Acmite pairs Na with Fe3+. Half of the Na left over becomes sodium metasilicate.
            oxFe2O3 = oxFe2O3 - nAc
            nNs = 0.5 * (oxNa2O - nAc)
            ' anorthite and corundum
            nAn = If(0.5 * oxAl2O3 < oxCaO, 0.5 * oxAl2O3, oxCaO)
            ' Anorthite takes two Al per Ca, and any Al left becomes corundum. For example, Al
            ' 0.05 and Ca 0.1 give nAn 0.025, C 0 and Ca 0.075.
            nC = oxAl2O3 - 2 * nAn
            oxCaO = oxCaO - nAn
            ' titanite and rutile
            nTn = If(oxTiO2 < oxCaO, oxTiO2, oxCaO)
            ' Titanite pairs Ti with the remaining Ca, and the Ti left over becomes rutile.
            oxCaO = oxCaO - nTn
            nRu = oxTiO2 - nTn
            ' magnetite and haematite
            nMt = If(oxFeO < 0.5 * oxFe2O3, oxFeO, 0.5 * oxFe2O3)
            ' Magnetite takes one Fe2+ and two Fe3+ units, and the Fe3+ left over becomes
            ' haematite.
            oxFeO = oxFeO - nMt
            nHm = oxFe2O3 - 2 * nMt
            ' diopside, wollastonite and hypersthene
            FeMg = oxFeO + oxMgO
            ' Fe2+ and Mg are pooled. Diopside takes one pooled unit per Ca, surplus Ca becomes
            ' wollastonite and the surplus pool becomes hypersthene.
            nDi = If(FeMg < oxCaO, FeMg, oxCaO)
            nWo = oxCaO - nDi
            nHy = FeMg - nDi
            ' Silica needed: one Si each for or, ab, ns, ks, tn, wo, Z and hy, plus two more each
            ' for or, ab, an, ac and di. For example, nOr 0.01 alone needs 0.03.
            SiNeed = nOr + nAb + nNs + nKs + nTn + nWo + nZ + nHy + 2 * (nOr + nAb + nAn + nAc + nDi)
            ' Any silica beyond the need becomes quartz.
            If oxSiO2 > SiNeed Then
                nQ = oxSiO2 - SiNeed
                SiUnd = 0
            Else
                ' silica deficient: desilicate step by step
                nQ = 0
                ' The deficit is recorded as an SiO2 weight before the minerals are desilicated
                ' one after another.
                SiDef = SiNeed - oxSiO2
                SiUnd = SiDef * 60.0848
                SiNeed = 0.5 * nHy
                ' Two hy become one ol, which frees one Si per ol, limited by half the hy.
                nOl = If(SiNeed < SiDef, SiNeed, SiDef)
                nHy = nHy - 2 * nOl
                SiDef = SiDef - nOl
                If SiDef > kVerySmall Then
                    ' Each titanite turned into perovskite frees one Si.
                    nPf = If(SiDef < nTn, SiDef, nTn)
                    nTn = nTn - nPf
                    SiDef = SiDef - nPf
                    If SiDef > kVerySmall Then
                        ' Each nepheline made from albite frees two Si. nNe is half the deficit,
                        ' capped at the available albite.
                        nNe = 0.5 * SiDef
                        If SiDef > 2 * nAb Then nNe = nAb
                        nAb = nAb - nNe
                        SiDef = SiDef - 2 * nNe
                        If SiDef > kVerySmall Then
                            ' Each orthoclase turned into leucite frees one Si.
                            nLc = If(SiDef < nOr, SiDef, nOr)
                            nOr = nOr - nLc
                            SiDef = SiDef - nLc
                            If SiDef > kVerySmall Then
                                ' Two wo become one cs, which frees one Si per cs, limited by half
                                ' the wo.
                                nCs = If(SiDef < 0.5 * nWo, SiDef, 0.5 * nWo)
                                nWo = nWo - 2 * nCs
                                SiDef = SiDef - nCs
                                If SiDef > kVerySmall Then
                                    ' Diopside splits into equal amounts of cs and ol. Each unit
                                    ' moved frees two Si, limited by the available di.
                                    SiNeed = 0.5 * If(SiDef < nDi, SiDef, nDi)
                                    nCs = nCs + SiNeed
                                    nOl = nOl + SiNeed
                                    nDi = nDi - 2 * SiNeed
                                    SiDef = SiDef - 2 * SiNeed
                                    If SiDef > kVerySmall Then
                                        ' Each leucite turned into kaliophilite frees one Si.
                                        nKp = If(SiDef < nLc, SiDef, nLc)
                                        nLc = nLc - nKp
                                        SiDef = SiDef - nKp
                                        If SiDef > kVerySmall Then
                                            ' Any deficit left after every step is recorded as a
                                            ' negative amount.
                                            nFsd = -SiDef
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' Multi-cation minerals need multiples of the host corrections: cs has 2 Ca, mt has 2
            ' Fe3+ and 1 Fe2+, and ap has 5 Ca.
            CorFac(6) = CorFac(3) + CorFac(3)
            CorFac(7) = 2 * CorFac(4) + CorFac(5)
            CorFac(8) = 5 * CorFac(3)
            ' FeMg is reused as the Fe fraction of the pool. For example, FeO 0.3 and MgO 0.7 give
            ' 0.3, MgRatio 70 and CorFac(10) = (31.542 + CorFac(5)) × 0.3. With no pool, both stay
            ' 0.
            If FeMg > kVerySmall Then
                FeMg = oxFeO / FeMg
                CorFac(10) = (Fe2_Mg_CorFac + CorFac(5)) * FeMg
                MgRatio = 100 * (1 - FeMg)
            Else
                MgRatio = 0
                CorFac(10) = 0
            End If
            ' di adds the Ca correction to the pooled one, ol has two pooled units, and ks has two
            ' K.
            CorFac(9) = CorFac(10) + CorFac(3)
            CorFac(11) = CorFac(10) + CorFac(10)
            CorFac(12) = CorFac(2) + CorFac(2)

            ' Convert molecular amounts to weights
            nQ *= 60.0848
            ' Each mineral amount becomes a weight: units × (unit weight + correction for
            ' substituted ions).
            nC *= molWt_C
            nZ *= molWt_Z
            nOr *= molWt_or + CorFac(2)
            nAb *= molWt_ab
            nAn *= molWt_an + CorFac(3)
            nNe *= molWt_ne
            nLc *= molWt_lc + CorFac(2)
            nKp *= molWt_kp + CorFac(2)
            nHl *= molWt_hl
            nNc *= molWt_nc
            nAc *= molWt_ac + CorFac(4)
            nNs *= molWt_ns
            nKs *= molWt_ks + CorFac(12)
            nDi *= molWt_di + CorFac(9)
            nHy *= molWt_hy + CorFac(10)
            nWo *= molWt_wo + CorFac(3)
            nOl *= molWt_ol + CorFac(11)
            nCs *= molWt_cs + CorFac(6)
            nCm *= molWt_cm + CorFac(5)
            nHm *= 79.8461 + CorFac(4)
            nMt *= molWt_mt + CorFac(7)
            nIl *= molWt_il + CorFac(5)
            nTn *= molWt_tn + CorFac(3)
            nPf *= molWt_pf + CorFac(3)
            nRu *= 79.8988
            nAp *= molWt_ap + CorFac(8)
            nHap *= molWt_hap + CorFac(8)
            nFr *= molWt_fl + CorFac(3)
            nPr *= molWt_py + CorFac(5)
            nCc *= molWt_cc + CorFac(3)
            nMag *= molWt_mag
            nSid *= molWt_sid + CorFac(5)
            ' Water is converted back to weight from its leftover H units.
            nH2OPlus = oxH2O * 9.0076
            nH2OMinus = WtH2OMinus
            nFsd *= 60.0848
            ' Any leftover excess components are converted back to weights at their oxide or
            ' element weights.
            exP2O5 = oxP2O5 * molWt_P2O5
            exCO2 = oxCO2 * molWt_CO2
            exCr2O3 = oxCr2O3 * molWt_Cr2O3
            exF = oxF * 18.9984
            exCl = oxCl * 35.453
            exS = oxS * 32.06

            'Identify small negative calculated percentages as
            'zero to correct roundoff or superfluous component.
            If nQ < 0.001 Or nQ > 100 Then nQ = 0
            ' Each value below 0.001, including negatives, or above 100 is set to 0 before the
            ' totals are formed.
            If nC < 0.001 Or nC > 100 Then nC = 0
            If nZ < 0.001 Or nZ > 100 Then nZ = 0
            If nOr < 0.001 Or nOr > 100 Then nOr = 0
            If nAb < 0.001 Or nAb > 100 Then nAb = 0
            If nAn < 0.001 Or nAn > 100 Then nAn = 0
            If nNe < 0.001 Or nNe > 100 Then nNe = 0
            If nLc < 0.001 Or nLc > 100 Then nLc = 0
            If nKp < 0.001 Or nKp > 100 Then nKp = 0
            If nHl < 0.001 Or nHl > 100 Then nHl = 0
            If nNc < 0.001 Or nNc > 100 Then nNc = 0
            If nAc < 0.001 Or nAc > 100 Then nAc = 0
            If nNs < 0.001 Or nNs > 100 Then nNs = 0
            If nKs < 0.001 Or nKs > 100 Then nKs = 0
            If nDi < 0.001 Or nDi > 100 Then nDi = 0
            If nHy < 0.001 Or nHy > 100 Then nHy = 0
            If nWo < 0.001 Or nWo > 100 Then nWo = 0
            If nOl < 0.001 Or nOl > 100 Then nOl = 0
            If nCs < 0.001 Or nCs > 100 Then nCs = 0
            If nCm < 0.001 Or nCm > 100 Then nCm = 0
            If nHm < 0.001 Or nHm > 100 Then nHm = 0
            If nMt < 0.001 Or nMt > 100 Then nMt = 0
            If nIl < 0.001 Or nIl > 100 Then nIl = 0
            If nTn < 0.001 Or nTn > 100 Then nTn = 0
            If nPf < 0.001 Or nPf > 100 Then nPf = 0
            If nRu < 0.001 Or nRu > 100 Then nRu = 0
            If nAp < 0.001 Or nAp > 100 Then nAp = 0
            If nHap < 0.001 Or nHap > 100 Then nHap = 0
            If nFr < 0.001 Or nFr > 100 Then nFr = 0
            If nPr < 0.001 Or nPr > 100 Then nPr = 0
            If nCc < 0.001 Or nCc > 100 Then nCc = 0
            If nMag < 0.001 Or nMag > 100 Then nMag = 0
            If nSid < 0.001 Or nSid > 100 Then nSid = 0
            If nH2OPlus < 0.001 Or nH2OPlus > 100 Then nH2OPlus = 0
            If nH2OMinus < 0.001 Or nH2OMinus > 100 Then nH2OMinus = 0
            If nFsd < 0.001 Or nFsd > 100 Then nFsd = 0
            If exP2O5 < 0.001 Or exP2O5 > 100 Then exP2O5 = 0
            If exCO2 < 0.001 Or exCO2 > 100 Then exCO2 = 0
            If exCr2O3 < 0.001 Or exCr2O3 > 100 Then exCr2O3 = 0
            If exF < 0.001 Or exF > 100 Then exF = 0
            If exCl < 0.001 Or exCl > 100 Then exCl = 0
            If exS < 0.001 Or exS > 100 Then exS = 0

            NormTotal = 0
            ' The sum divided by OxTotal becomes a scale factor. For example, weights summing to
            ' 99 against an OxTotal of 100 give 0.99, and dividing each weight by it brings the
            ' sum to 100. Other is not part of this sum.
            NormTotal = nQ + nC + nZ + nOr + nAb + nAn + nNe + nLc + nKp + nHl
            NormTotal = NormTotal + nNc + nAc + nNs + nKs + nDi + nHy + nWo + nOl + nCs + nCm
            NormTotal = NormTotal + nHm + nMt + nIl + nTn + nPf + nRu + nAp
            NormTotal = NormTotal + nHap + nFr + nPr + nCc + nMag + nSid + nH2OPlus + nH2OMinus
            NormTotal = NormTotal + nFsd + exP2O5 + exCO2 + exCr2O3 + exF + exCl + exS
            NormTotal /= OxTotal
            nQ /= NormTotal
            nC /= NormTotal
            nZ /= NormTotal
            nOr /= NormTotal
            nAb /= NormTotal
            nAn /= NormTotal
            nNe /= NormTotal
            nLc /= NormTotal
            nKp /= NormTotal
            nHl /= NormTotal
            nNc /= NormTotal
            nAc /= NormTotal
            nNs /= NormTotal
            nKs /= NormTotal
            nDi /= NormTotal
            nHy /= NormTotal
            nWo /= NormTotal
            nOl /= NormTotal
            nCs /= NormTotal
            nCm /= NormTotal
            nHm /= NormTotal
            nMt /= NormTotal
            nIl /= NormTotal
            nTn /= NormTotal
            nPf /= NormTotal
            nRu /= NormTotal
            nAp /= NormTotal
            nHap /= NormTotal
            nFr /= NormTotal
            nPr /= NormTotal
            nCc /= NormTotal
            nMag /= NormTotal
            nSid /= NormTotal
            nH2OPlus /= NormTotal
            nH2OMinus /= NormTotal
            nFsd /= NormTotal
            exP2O5 /= NormTotal
            exCO2 /= NormTotal
            exCr2O3 /= NormTotal
            exF /= NormTotal
            exCl /= NormTotal
            exS /= NormTotal
            NormTotal = 0
            ' After scaling, this recomputed sum equals OxTotal, give or take rounding, and is
            ' stored as the Total column.
            NormTotal = nQ + nC + nZ + nOr + nAb + nAn + nNe + nLc + nKp + nHl
            NormTotal = NormTotal + nNc + nAc + nNs + nKs + nDi + nHy + nWo + nOl + nCs + nCm
            NormTotal = NormTotal + nHm + nMt + nIl + nTn + nPf + nRu + nAp
            NormTotal = NormTotal + nHap + nFr + nPr + nCc + nMag + nSid + nH2OPlus + nH2OMinus
            NormTotal = NormTotal + nFsd + exP2O5 + exCO2 + exCr2O3 + exF + exCl + exS
            ' ConvtoVolume chooses between volume and weight output for columns 1 to 43.
            If ConvtoVolume Then
                ' Convert to vol.%ages
                DataChem1(Iplot, 1) = nQ / 2.65
                ' Each mineral weight is divided by its own fixed factor. The water, Other, Fsd
                ' and excess columns 34 to 43 are zeroed.
                DataChem1(Iplot, 2) = nC / 3.98
                DataChem1(Iplot, 3) = nZ / 4.56
                DataChem1(Iplot, 4) = nOr / 2.56
                DataChem1(Iplot, 5) = nAb / 2.62
                DataChem1(Iplot, 6) = nAn / 2.76
                DataChem1(Iplot, 7) = nNe / 2.56
                DataChem1(Iplot, 8) = nLc / 2.49
                DataChem1(Iplot, 9) = nKp / 2.58
                DataChem1(Iplot, 10) = nHl / 2.17
                DataChem1(Iplot, 11) = nNc / 2.54
                DataChem1(Iplot, 12) = nAc / 3.6
                DataChem1(Iplot, 13) = nNs / 2.4
                DataChem1(Iplot, 14) = nKs / 2.5
                DataChem1(Iplot, 15) = nDi / 3.22
                DataChem1(Iplot, 16) = nHy / 3.21
                DataChem1(Iplot, 17) = nWo / 2.86
                DataChem1(Iplot, 18) = nOl / 3.22
                DataChem1(Iplot, 19) = nCs / 3.27
                DataChem1(Iplot, 20) = nCm / 5.09
                DataChem1(Iplot, 21) = nHm / 5.25
                DataChem1(Iplot, 22) = nMt / 5.2
                DataChem1(Iplot, 23) = nIl / 4.75
                DataChem1(Iplot, 24) = nTn / 3.5
                DataChem1(Iplot, 25) = nPf / 4
                DataChem1(Iplot, 26) = nRu / 4.2
                DataChem1(Iplot, 27) = nAp / 3.2
                DataChem1(Iplot, 28) = nHap / 3.2
                DataChem1(Iplot, 29) = nFr / 3.18
                DataChem1(Iplot, 30) = nPr / 4.99
                DataChem1(Iplot, 31) = nCc / 2.71
                DataChem1(Iplot, 32) = nMag / 3.01
                DataChem1(Iplot, 33) = nSid / 3.932
                DataChem1(Iplot, 34) = 0
                DataChem1(Iplot, 35) = 0
                DataChem1(Iplot, 36) = 0
                DataChem1(Iplot, 37) = 0
                DataChem1(Iplot, 38) = 0
                DataChem1(Iplot, 39) = 0
                DataChem1(Iplot, 40) = 0
                DataChem1(Iplot, 41) = 0
                DataChem1(Iplot, 42) = 0
                DataChem1(Iplot, 43) = 0
                'sum up the volumes
                Total10 = 0
                ' Rescales minerals 1 to 33 to 100, so the Total written to column 44 is 100.
                For Count = 1 To 33
                    Total10 = Total10 + DataChem1(Iplot, Count)
                Next Count
                For Count = 1 To 33
                    DataChem1(Iplot, Count) = DataChem1(Iplot, Count) / Total10 * 100
                Next Count
                Total10 = 0
                For Count = 1 To 33
                    Total10 = Total10 + DataChem1(Iplot, Count)
                Next Count
                DataChem1(Iplot, 44) = Total10
                DataChem1(Iplot, 45) = MgRatio
                DataChem1(Iplot, 46) = SiUnd
            Else
                ' Weight mode keeps the scaled values as they are, including Other and the excess
                ' components.
                DataChem1(Iplot, 1) = nQ
                DataChem1(Iplot, 2) = nC
                DataChem1(Iplot, 3) = nZ
                DataChem1(Iplot, 4) = nOr
                DataChem1(Iplot, 5) = nAb
                DataChem1(Iplot, 6) = nAn
                DataChem1(Iplot, 7) = nNe
                DataChem1(Iplot, 8) = nLc
                DataChem1(Iplot, 9) = nKp
                DataChem1(Iplot, 10) = nHl
                DataChem1(Iplot, 11) = nNc
                DataChem1(Iplot, 12) = nAc
                DataChem1(Iplot, 13) = nNs
                DataChem1(Iplot, 14) = nKs
                DataChem1(Iplot, 15) = nDi
                DataChem1(Iplot, 16) = nHy
                DataChem1(Iplot, 17) = nWo
                DataChem1(Iplot, 18) = nOl
                DataChem1(Iplot, 19) = nCs
                DataChem1(Iplot, 20) = nCm
                DataChem1(Iplot, 21) = nHm
                DataChem1(Iplot, 22) = nMt
                DataChem1(Iplot, 23) = nIl
                DataChem1(Iplot, 24) = nTn
                DataChem1(Iplot, 25) = nPf
                DataChem1(Iplot, 26) = nRu
                DataChem1(Iplot, 27) = nAp
                DataChem1(Iplot, 28) = nHap
                DataChem1(Iplot, 29) = nFr
                DataChem1(Iplot, 30) = nPr
                DataChem1(Iplot, 31) = nCc
                DataChem1(Iplot, 32) = nMag
                DataChem1(Iplot, 33) = nSid
                DataChem1(Iplot, 34) = nH2OPlus
                DataChem1(Iplot, 35) = nH2OMinus
                DataChem1(Iplot, 36) = nOther
                DataChem1(Iplot, 37) = nFsd
                DataChem1(Iplot, 38) = exP2O5
                DataChem1(Iplot, 39) = exCO2
                DataChem1(Iplot, 40) = exCr2O3
                DataChem1(Iplot, 41) = exF
                DataChem1(Iplot, 42) = exCl
                DataChem1(Iplot, 43) = exS
                DataChem1(Iplot, 44) = NormTotal
                DataChem1(Iplot, 45) = MgRatio
                DataChem1(Iplot, 46) = SiUnd
            End If
            ' The per-sample plotting arrays grow by one slot on each pass, with ReDim Preserve
            ' keeping earlier samples.
            ReDim Preserve VolQtz(Iplot), VolKf(Iplot), VolAn(Iplot), VolMafics(Iplot), VolOl(Iplot), VolSio2(Iplot), VolAb(Iplot), _
                VolNeph(Iplot), VolLeuc(Iplot), VolPlag(Iplot), VolHbl(Iplot), VolCPx(Iplot), VolOPx(Iplot)
            ReDim Preserve VolMafics(Iplot), VolOl(Iplot), VolCs(Iplot), VolKal(Iplot), VolPyroxenes(Iplot), VolMaficsPlag(Iplot)
            ' Min1 to Min4 are filled only when Calcfromfile1 is False.
            If Not Calcfromfile1 Then
                ' Store normative data for each sample here
                Min1(Iplot) = nQ
                Min2(Iplot) = nOr
                Min3(Iplot) = nAb + nAn
                Min4(Iplot) = nNe + nLc
            End If
            VolAn(Iplot) = nAn
            VolAb(Iplot) = nAb
            VolNeph(Iplot) = nNe
            VolLeuc(Iplot) = nLc
            ' Sums every Fe-, Mg-, Ca-, Ti-, Cr-bearing and phosphate mineral together with
            ' corundum and calcite.
            VolMafics(Iplot) = nAc + nHy + nWo + nOl + nDi + nTn + nRu + nHm + nMt + nIl + nCm + nAp + nC + nCc
            VolOl(Iplot) = nOl
            ' Takes SiO2 from Oxide, so it reflects any CalcFr rescaling.
            VolSio2(Iplot) = Oxide(1)
            VolPlag(Iplot) = nAb + nAn
            VolMaficsPlag(Iplot) = VolMafics(Iplot) + nAb + nAn
            VolPyroxenes(Iplot) = nDi + nWo + nAc + nHy
            VolOl(Iplot) = nOl
            VolHbl(Iplot) = 0
            VolCPx(Iplot) = nAc + nDi + nWo
            VolOPx(Iplot) = nHy
            VolQtz(Iplot) = nQ
            VolKf(Iplot) = nOr
            ' Q - M - L coordinates
            QAxis = nQ + nOl / 3 - (nMt + nIl + nHm) - 2 * ((nNe + Kalsilite) / 3) - nLc / 4
            ' Q is offset by 100, then L and M are turned into percents of their sum and all three
            ' normalised to 100. For example, Q 10 → 110, with L 60 and M 40, gives Q 52.38, M
            ' 19.05 and L 28.57.
            MAxis = nDi + nHy + 4 * nOl / 3 + 2 * (nMt + nIl + nHm) + nWo + nAc
            LAxis = nOr + nAb + nAn + 5 * (nNe + Kalsilite) / 3 + 5 * (nLc / 4)
            QAxis = 100 + QAxis
            ' The 0.0001 keeps the division finite when both L and M are zero.
            AxisSum = LAxis + MAxis + 0.0001
            LAxis = LAxis / AxisSum * 100
            MAxis = MAxis / AxisSum * 100
            AxisSum = QAxis + MAxis + LAxis
            QAxis = QAxis * 100 / AxisSum
            MAxis = MAxis * 100 / AxisSum
            LAxis = LAxis * 100 / AxisSum
            DataChem1(Iplot, 50) = QAxis
            DataChem1(Iplot, 51) = MAxis
            DataChem1(Iplot, 52) = LAxis
            ' Differentiation index
            DIndex = nQ + nOr + nAb + nNe + Kaliophilite + nLc
            ' The sum of the felsic minerals, stored as DIndex.
            DataChem1(Iplot, 60) = DIndex
            ' Q-Ab-Or is filled only when nQ < 0 or Q + Ab + Or > 60. Otherwise columns 53 to 55
            ' keep the 0 from the row reset.
            If nQ < 0 Or nQ + nAb + nOr > 60 Then
                FspSum = nQ + nAb + nOr + 0.0001
                DataChem1(Iplot, 53) = 100 * nQ / FspSum
                DataChem1(Iplot, 54) = 100 * nAb / FspSum
                DataChem1(Iplot, 55) = 100 * nOr / FspSum
            End If
        Next Iplot
        ' Column 73 gets the rock-type title, which replaces "Silica Grade" wherever it was set
        ' earlier.
        ColTitle(LastCol + StartCol) = "Silica Grade"
        ' This runs only after every sample has succeeded, so an error in the sample loop leaves
        ' DataB unchanged. It replaces DataB columns 5 to 73, including the input oxides, with
        ' text in "##0.000" format.
        For Iplot = 1 To Num
            For Count = 1 To LastCol
                DataB(Count + 4, Iplot) = Format(DataChem1(Iplot, Count), "##0.000")
            Next Count
            ' Column 73 holds DataChem1 column 69, which is never set, and is overwritten here
            ' with the rock-type text.
            DataB(LastCol + StartCol, Iplot) = RockType(Iplot)
        Next Iplot
        ' Resetting CalcFr means the iron re-split applies to this run only.
        CalcFr = 0
        Erase Oxide
        Erase OxideNorm
        Erase OxideMol
        Exit Sub
' Reached from any runtime error, in any sample or in the write-back.
CalcCIPO_Error:

        MsgBox("Error Calculating Norm, Check Data", MsgBoxStyle.Exclamation, "Error Calculating Norm")
        Cancel1 = -1
    End Sub
    ''' <summary>
    ''' Rounds a positive value in place to two decimals, and leaves zero and negative values
    ''' unchanged.
    ''' </summary>
    Public Sub Fudge(ByRef inValue As Double)

        'Fudge rounds inValue to two decimal places
        Dim Ivalue As Integer

        If inValue > 0 Then
            ' Adds 0.5 to the value × 100 and truncates. For example, 3.14159 → 314.659 → 314 →
            ' 3.14. Values above about 21,474,836 overflow Integer in CInt and raise an
            ' OverflowException.
            Ivalue = CInt(Fix((inValue * 100) + 0.5))
            inValue = Ivalue / 100
        End If

    End Sub

End Module
