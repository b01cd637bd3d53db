Partial Class MDIForm1
    Inherits System.Windows.Forms.Form

    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents FileMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintSetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPrintPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UndoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DeleteRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsertRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem17 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator29 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SetNumberOfRowsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator32 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ViewTextFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuModal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CalcModalClassificationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem33 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QAPPlutonicToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FAPPLutonicToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QAPVolcanicToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FAPVolcanicToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MaficToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlagPxOlToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlagOPxCPxToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlagPxHblToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UltramaficToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OlOpxCpxToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OlPxHblToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SandstonesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QtzClayFeldsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WackesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents InsertHeadingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CharnockitesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MelilitesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlutonicToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VolcanicToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GeneralPlutonicToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QAPPlutonicToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FAPPlutonicToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FAPPlutonicToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GabbroicToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlagPxOlToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlagPxHblToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlagOpxCpxToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UltramaficToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OlOpxCpxToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OlPxHblToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QAPFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QAPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FAPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SandstonesQtzClayFeldsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SandstonesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ArenitesQtzFEldsRFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WackesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModalHeadingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IgneousToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PyroclasticsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MixedPyroEpiclasticsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MetamorphicToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SedimentaryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LimestonesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IgneousRocksToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormatToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PyroclasticEpiclasticToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormatToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MetamorphicRocksToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormatToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SedimentaryRocksToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormatToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LimestonesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormatToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OreMineralsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormatToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGeochem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TotalAnalysesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents H2OWholeRockToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TotalInclH2OToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TotalExclH2OToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Recalculate100VolatileeFreeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LOIWholeRockToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TotalIncH2OToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TotalExcH2oToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Recalc100VolatileFreeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecalcToANewSumToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CalcChemicalClassificationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents InsertWholeRockHeadingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsertMultiElementHeadingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConvertToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WtToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MolToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VolToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem21 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WtToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VolToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WtToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MolToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AdjustFeRatioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MetamorphicIndicesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DefineColumnsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem31 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem27 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem32 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GridToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveRightToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveDownToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnHeadersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LettersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NumbersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem34 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem30 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatisticsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents InsertXYHeadingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsertDiamindHeadingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem28 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsertTernaryHeadingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator21 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ColorsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AssignColorsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColorsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutoColorsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SymbolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AssignSymbolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutoSymbolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SymbolsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator22 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ConvertToCoordsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator23 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RestoreAllSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDatabases As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DatabaseOptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator34 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator35 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem25 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem22 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem23 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem24 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator33 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EconomicMinerasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GeochemicalDatabaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MineralsAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MineralsRockFormingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RocksToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents XRDMineralsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTables As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem38 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConglomeratesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConglomeratesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DynamometamorphicToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LamprophyresToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LimestonesToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MeteoritesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MudstonesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PhosphoritesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PyroclasticsToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SubdivisionsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VolcaniclasticsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GeneralRockClassificationGSLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator24 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GrainSizeIgneousAndMetamorphicToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GrainSizeSedimentaryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RoundnessToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem36 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem37 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VolumeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator25 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BirefringenceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PeriodicTableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem35 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RockColorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator26 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AgeSymbolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MapSymbols1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MapSymbols2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PaleontologyMapSymbolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SedimentarySymbolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimeScaleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CenozoicToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MesozoicToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PaleozoicToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrecambrianToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPlot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem19 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClassificationPlotToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DiscriminationPlotToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LogPlotToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem29 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpiderPlotToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TernaryDiamondPlotToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents XYPlotToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWindows As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CascadeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TileVerticalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TileHorizontalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ArrangeIconsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlotWindowsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContentsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator28 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator27 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem26 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator31 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator30 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents NewToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents OpenToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents butSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents butPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents butPrintPreview As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel5 As System.Windows.Forms.ToolStripStatusLabel
    Private components As System.ComponentModel.IContainer
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents ToolStripMenuItem39 As ToolStripMenuItem

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MDIForm1))
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.FileMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPrintPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.DeleteRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InsertRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem17 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem18 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator29 = New System.Windows.Forms.ToolStripSeparator()
        Me.SetNumberOfRowsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator32 = New System.Windows.Forms.ToolStripSeparator()
        Me.ViewTextFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuModal = New System.Windows.Forms.ToolStripMenuItem()
        Me.CalcModalClassificationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem33 = New System.Windows.Forms.ToolStripMenuItem()
        Me.QAPPlutonicToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FAPPLutonicToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QAPVolcanicToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FAPVolcanicToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MaficToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlagPxOlToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlagOPxCPxToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlagPxHblToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.UltramaficToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OlOpxCpxToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OlPxHblToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SandstonesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QtzClayFeldsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WackesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.InsertHeadingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CharnockitesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MelilitesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlutonicToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VolcanicToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GeneralPlutonicToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QAPPlutonicToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FAPPlutonicToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FAPPlutonicToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GabbroicToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlagPxOlToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlagPxHblToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlagOpxCpxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UltramaficToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OlOpxCpxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OlPxHblToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.QAPFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QAPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FAPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SandstonesQtzClayFeldsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SandstonesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArenitesQtzFEldsRFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WackesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModalHeadingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IgneousToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PyroclasticsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MixedPyroEpiclasticsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MetamorphicToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SedimentaryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LimestonesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IgneousRocksToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FormatToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PyroclasticEpiclasticToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FormatToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MetamorphicRocksToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FormatToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SedimentaryRocksToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FormatToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LimestonesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FormatToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OreMineralsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FormatToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGeochem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TotalAnalysesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.H2OWholeRockToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TotalInclH2OToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TotalExclH2OToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Recalculate100VolatileeFreeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LOIWholeRockToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TotalIncH2OToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TotalExcH2oToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Recalc100VolatileFreeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecalcToANewSumToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CalcChemicalClassificationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.InsertWholeRockHeadingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InsertMultiElementHeadingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConvertToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.WtToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem21 = New System.Windows.Forms.ToolStripMenuItem()
        Me.WtToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.VolToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.WtToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MolToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.AdjustFeRatioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.MetamorphicIndicesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.DefineColumnsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem31 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem27 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem32 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.GridToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveRightToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveDownToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColumnHeadersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LettersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NumbersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem34 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem30 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatisticsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.InsertXYHeadingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.InsertDiamindHeadingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem28 = New System.Windows.Forms.ToolStripMenuItem()
        Me.InsertTernaryHeadingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.ColorsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AssignColorsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColorsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutoColorsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SymbolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AssignSymbolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutoSymbolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SymbolsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.ConvertToCoordsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.RestoreAllSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDatabases = New System.Windows.Forms.ToolStripMenuItem()
        Me.DatabaseOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator34 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator35 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem25 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem22 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem23 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem24 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator33 = New System.Windows.Forms.ToolStripSeparator()
        Me.EconomicMinerasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GeochemicalDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MineralsAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MineralsRockFormingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RocksToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.XRDMineralsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTables = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem38 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConglomeratesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConglomeratesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DynamometamorphicToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LamprophyresToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LimestonesToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MeteoritesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MudstonesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PhosphoritesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PyroclasticsToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SubdivisionsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.VolcaniclasticsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GeneralRockClassificationGSLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator()
        Me.GrainSizeIgneousAndMetamorphicToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GrainSizeSedimentaryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RoundnessToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem36 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem37 = New System.Windows.Forms.ToolStripMenuItem()
        Me.VolumeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator()
        Me.BirefringenceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PeriodicTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem35 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RockColorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator26 = New System.Windows.Forms.ToolStripSeparator()
        Me.AgeSymbolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MapSymbols1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MapSymbols2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PaleontologyMapSymbolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SedimentarySymbolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimeScaleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CenozoicToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MesozoicToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PaleozoicToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrecambrianToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPlot = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem19 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClassificationPlotToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DiscriminationPlotToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogPlotToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem29 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpiderPlotToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TernaryDiamondPlotToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.XYPlotToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWindows = New System.Windows.Forms.ToolStripMenuItem()
        Me.CascadeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TileVerticalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TileHorizontalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArrangeIconsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlotWindowsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator28 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator27 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem26 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator31 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator30 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.butSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.butPrint = New System.Windows.Forms.ToolStripButton()
        Me.butPrintPreview = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel5 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.ToolStripMenuItem39 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenu, Me.mnuEdit, Me.mnuModal, Me.mnuGeochem, Me.mnuOptions, Me.mnuDatabases, Me.mnuTables, Me.mnuPlot, Me.mnuWindows, Me.HelpMenu})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.MdiWindowListItem = Me.mnuWindows
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(753, 24)
        Me.MenuStrip.TabIndex = 5
        Me.MenuStrip.Text = "MenuStrip"
        '
        'FileMenu
        '
        Me.FileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.OpenToolStripMenuItem, Me.ToolStripSeparator3, Me.mnuImport, Me.ToolStripSeparator10, Me.mnuSave, Me.mnuSaveAs, Me.ToolStripSeparator4, Me.PrintSetupToolStripMenuItem, Me.mnuPrintPreview, Me.PrintToolStripMenuItem, Me.ToolStripSeparator5, Me.ExitToolStripMenuItem, Me.ToolStripSeparator9, Me.ToolStripMenuItem7, Me.ToolStripMenuItem8, Me.ToolStripMenuItem9, Me.ToolStripMenuItem10})
        Me.FileMenu.ImageTransparentColor = System.Drawing.SystemColors.ActiveBorder
        Me.FileMenu.Name = "FileMenu"
        Me.FileMenu.Size = New System.Drawing.Size(37, 20)
        Me.FileMenu.Text = "&File"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Image = CType(resources.GetObject("NewToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NewToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.N Or System.Windows.Forms.Keys.Control), System.Windows.Forms.Keys)
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.NewToolStripMenuItem.Text = "&New"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Image = CType(resources.GetObject("OpenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpenToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.O Or System.Windows.Forms.Keys.Control), System.Windows.Forms.Keys)
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.OpenToolStripMenuItem.Text = "&Open..."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(161, 6)
        '
        'mnuImport
        '
        Me.mnuImport.Name = "mnuImport"
        Me.mnuImport.Size = New System.Drawing.Size(164, 22)
        Me.mnuImport.Text = "Import &Text File..."
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(161, 6)
        '
        'mnuSave
        '
        Me.mnuSave.Enabled = False
        Me.mnuSave.Image = CType(resources.GetObject("mnuSave.Image"), System.Drawing.Image)
        Me.mnuSave.ImageTransparentColor = System.Drawing.Color.Black
        Me.mnuSave.Name = "mnuSave"
        Me.mnuSave.ShortcutKeys = CType((System.Windows.Forms.Keys.S Or System.Windows.Forms.Keys.Control), System.Windows.Forms.Keys)
        Me.mnuSave.Size = New System.Drawing.Size(164, 22)
        Me.mnuSave.Text = "&Save"
        Me.mnuSave.Visible = False
        '
        'mnuSaveAs
        '
        Me.mnuSaveAs.Name = "mnuSaveAs"
        Me.mnuSaveAs.Size = New System.Drawing.Size(164, 22)
        Me.mnuSaveAs.Text = "Save &As..."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(161, 6)
        '
        'PrintSetupToolStripMenuItem
        '
        Me.PrintSetupToolStripMenuItem.Name = "PrintSetupToolStripMenuItem"
        Me.PrintSetupToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.PrintSetupToolStripMenuItem.Text = "Page Set&up..."
        '
        'mnuPrintPreview
        '
        Me.mnuPrintPreview.Image = CType(resources.GetObject("mnuPrintPreview.Image"), System.Drawing.Image)
        Me.mnuPrintPreview.ImageTransparentColor = System.Drawing.Color.Black
        Me.mnuPrintPreview.Name = "mnuPrintPreview"
        Me.mnuPrintPreview.Size = New System.Drawing.Size(164, 22)
        Me.mnuPrintPreview.Text = "Print Pre&view..."
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Image = CType(resources.GetObject("PrintToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PrintToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.P Or System.Windows.Forms.Keys.Control), System.Windows.Forms.Keys)
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.PrintToolStripMenuItem.Text = "&Print..."
        Me.PrintToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(161, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(161, 6)
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(164, 22)
        Me.ToolStripMenuItem7.Text = " "
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(164, 22)
        Me.ToolStripMenuItem8.Text = " "
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(164, 22)
        Me.ToolStripMenuItem9.Text = " "
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(164, 22)
        Me.ToolStripMenuItem10.Text = " "
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UndoToolStripMenuItem, Me.ToolStripSeparator6, Me.CutToolStripMenuItem, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem, Me.ToolStripSeparator11, Me.DeleteRowToolStripMenuItem, Me.InsertRowToolStripMenuItem, Me.ToolStripSeparator7, Me.ToolStripMenuItem17, Me.ToolStripMenuItem18, Me.ToolStripSeparator29, Me.SetNumberOfRowsToolStripMenuItem, Me.ToolStripSeparator32, Me.ViewTextFileToolStripMenuItem})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(39, 20)
        Me.mnuEdit.Text = "&Edit"
        '
        'UndoToolStripMenuItem
        '
        Me.UndoToolStripMenuItem.Enabled = False
        Me.UndoToolStripMenuItem.Image = CType(resources.GetObject("UndoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UndoToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
        Me.UndoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Z Or System.Windows.Forms.Keys.Control), System.Windows.Forms.Keys)
        Me.UndoToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.UndoToolStripMenuItem.Text = "&Undo"
        Me.UndoToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(188, 6)
        Me.ToolStripSeparator6.Visible = False
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.Image = CType(resources.GetObject("CutToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CutToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        Me.CutToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.X Or System.Windows.Forms.Keys.Control), System.Windows.Forms.Keys)
        Me.CutToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.CutToolStripMenuItem.Text = "Cu&t"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Image = CType(resources.GetObject("CopyToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopyToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.C Or System.Windows.Forms.Keys.Control), System.Windows.Forms.Keys)
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.CopyToolStripMenuItem.Text = "&Copy"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Image = CType(resources.GetObject("PasteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PasteToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.V Or System.Windows.Forms.Keys.Control), System.Windows.Forms.Keys)
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.PasteToolStripMenuItem.Text = "&Paste"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(188, 6)
        '
        'DeleteRowToolStripMenuItem
        '
        Me.DeleteRowToolStripMenuItem.Name = "DeleteRowToolStripMenuItem"
        Me.DeleteRowToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.DeleteRowToolStripMenuItem.Text = "&Delete Row(s)"
        '
        'InsertRowToolStripMenuItem
        '
        Me.InsertRowToolStripMenuItem.Name = "InsertRowToolStripMenuItem"
        Me.InsertRowToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.InsertRowToolStripMenuItem.Text = "&Insert Row(s)"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(188, 6)
        '
        'ToolStripMenuItem17
        '
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem17.Size = New System.Drawing.Size(191, 22)
        Me.ToolStripMenuItem17.Text = "Search..."
        '
        'ToolStripMenuItem18
        '
        Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        Me.ToolStripMenuItem18.Size = New System.Drawing.Size(191, 22)
        Me.ToolStripMenuItem18.Text = "Sort..."
        '
        'ToolStripSeparator29
        '
        Me.ToolStripSeparator29.Name = "ToolStripSeparator29"
        Me.ToolStripSeparator29.Size = New System.Drawing.Size(188, 6)
        '
        'SetNumberOfRowsToolStripMenuItem
        '
        Me.SetNumberOfRowsToolStripMenuItem.Name = "SetNumberOfRowsToolStripMenuItem"
        Me.SetNumberOfRowsToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.SetNumberOfRowsToolStripMenuItem.Text = "Set &Number of Rows..."
        '
        'ToolStripSeparator32
        '
        Me.ToolStripSeparator32.Name = "ToolStripSeparator32"
        Me.ToolStripSeparator32.Size = New System.Drawing.Size(188, 6)
        '
        'ViewTextFileToolStripMenuItem
        '
        Me.ViewTextFileToolStripMenuItem.Name = "ViewTextFileToolStripMenuItem"
        Me.ViewTextFileToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.ViewTextFileToolStripMenuItem.Text = "View Text File..."
        '
        'mnuModal
        '
        Me.mnuModal.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CalcModalClassificationToolStripMenuItem, Me.ToolStripSeparator12, Me.InsertHeadingsToolStripMenuItem, Me.ModalHeadingsToolStripMenuItem, Me.ReportsToolStripMenuItem})
        Me.mnuModal.Name = "mnuModal"
        Me.mnuModal.Size = New System.Drawing.Size(53, 20)
        Me.mnuModal.Text = "&Modal"
        '
        'CalcModalClassificationToolStripMenuItem
        '
        Me.CalcModalClassificationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem33, Me.QAPPlutonicToolStripMenuItem, Me.FAPPLutonicToolStripMenuItem, Me.QAPVolcanicToolStripMenuItem, Me.FAPVolcanicToolStripMenuItem, Me.MaficToolStripMenuItem, Me.UltramaficToolStripMenuItem, Me.SandstonesToolStripMenuItem})
        Me.CalcModalClassificationToolStripMenuItem.Name = "CalcModalClassificationToolStripMenuItem"
        Me.CalcModalClassificationToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.CalcModalClassificationToolStripMenuItem.Text = "&Calc Modal Classification"
        '
        'ToolStripMenuItem33
        '
        Me.ToolStripMenuItem33.Name = "ToolStripMenuItem33"
        Me.ToolStripMenuItem33.Size = New System.Drawing.Size(152, 22)
        Me.ToolStripMenuItem33.Text = "File Processing"
        Me.ToolStripMenuItem33.Visible = False
        '
        'QAPPlutonicToolStripMenuItem
        '
        Me.QAPPlutonicToolStripMenuItem.Name = "QAPPlutonicToolStripMenuItem"
        Me.QAPPlutonicToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.QAPPlutonicToolStripMenuItem.Text = "&QAP Plutonic"
        '
        'FAPPLutonicToolStripMenuItem
        '
        Me.FAPPLutonicToolStripMenuItem.Name = "FAPPLutonicToolStripMenuItem"
        Me.FAPPLutonicToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.FAPPLutonicToolStripMenuItem.Text = "&FAP Plutonic"
        '
        'QAPVolcanicToolStripMenuItem
        '
        Me.QAPVolcanicToolStripMenuItem.Name = "QAPVolcanicToolStripMenuItem"
        Me.QAPVolcanicToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.QAPVolcanicToolStripMenuItem.Text = "QAP &Volcanic"
        '
        'FAPVolcanicToolStripMenuItem
        '
        Me.FAPVolcanicToolStripMenuItem.Name = "FAPVolcanicToolStripMenuItem"
        Me.FAPVolcanicToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.FAPVolcanicToolStripMenuItem.Text = "F&AP Volcanic"
        '
        'MaficToolStripMenuItem
        '
        Me.MaficToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlagPxOlToolStripMenuItem1, Me.PlagOPxCPxToolStripMenuItem1, Me.PlagPxHblToolStripMenuItem1})
        Me.MaficToolStripMenuItem.Name = "MaficToolStripMenuItem"
        Me.MaficToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.MaficToolStripMenuItem.Text = "&Mafic"
        '
        'PlagPxOlToolStripMenuItem1
        '
        Me.PlagPxOlToolStripMenuItem1.Name = "PlagPxOlToolStripMenuItem1"
        Me.PlagPxOlToolStripMenuItem1.Size = New System.Drawing.Size(140, 22)
        Me.PlagPxOlToolStripMenuItem1.Text = "PlagPx&Ol"
        '
        'PlagOPxCPxToolStripMenuItem1
        '
        Me.PlagOPxCPxToolStripMenuItem1.Name = "PlagOPxCPxToolStripMenuItem1"
        Me.PlagOPxCPxToolStripMenuItem1.Size = New System.Drawing.Size(140, 22)
        Me.PlagOPxCPxToolStripMenuItem1.Text = "PlagOpx&Cpx"
        '
        'PlagPxHblToolStripMenuItem1
        '
        Me.PlagPxHblToolStripMenuItem1.Name = "PlagPxHblToolStripMenuItem1"
        Me.PlagPxHblToolStripMenuItem1.Size = New System.Drawing.Size(140, 22)
        Me.PlagPxHblToolStripMenuItem1.Text = "PlagPx&Hbl"
        '
        'UltramaficToolStripMenuItem
        '
        Me.UltramaficToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OlOpxCpxToolStripMenuItem1, Me.OlPxHblToolStripMenuItem1})
        Me.UltramaficToolStripMenuItem.Name = "UltramaficToolStripMenuItem"
        Me.UltramaficToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.UltramaficToolStripMenuItem.Text = "&Ultramafic"
        '
        'OlOpxCpxToolStripMenuItem1
        '
        Me.OlOpxCpxToolStripMenuItem1.Name = "OlOpxCpxToolStripMenuItem1"
        Me.OlOpxCpxToolStripMenuItem1.Size = New System.Drawing.Size(129, 22)
        Me.OlOpxCpxToolStripMenuItem1.Text = "OlOpx&Cpx"
        '
        'OlPxHblToolStripMenuItem1
        '
        Me.OlPxHblToolStripMenuItem1.Name = "OlPxHblToolStripMenuItem1"
        Me.OlPxHblToolStripMenuItem1.Size = New System.Drawing.Size(129, 22)
        Me.OlPxHblToolStripMenuItem1.Text = "OlPx&Hbl"
        '
        'SandstonesToolStripMenuItem
        '
        Me.SandstonesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.QtzClayFeldsToolStripMenuItem, Me.WackesToolStripMenuItem1})
        Me.SandstonesToolStripMenuItem.Name = "SandstonesToolStripMenuItem"
        Me.SandstonesToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.SandstonesToolStripMenuItem.Text = "&Sandstones"
        '
        'QtzClayFeldsToolStripMenuItem
        '
        Me.QtzClayFeldsToolStripMenuItem.Name = "QtzClayFeldsToolStripMenuItem"
        Me.QtzClayFeldsToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.QtzClayFeldsToolStripMenuItem.Text = "&QtzClayFelds"
        '
        'WackesToolStripMenuItem1
        '
        Me.WackesToolStripMenuItem1.Name = "WackesToolStripMenuItem1"
        Me.WackesToolStripMenuItem1.Size = New System.Drawing.Size(142, 22)
        Me.WackesToolStripMenuItem1.Text = "&Wackes"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(204, 6)
        '
        'InsertHeadingsToolStripMenuItem
        '
        Me.InsertHeadingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CharnockitesToolStripMenuItem, Me.MelilitesToolStripMenuItem, Me.GeneralPlutonicToolStripMenuItem, Me.GabbroicToolStripMenuItem, Me.UltramaficToolStripMenuItem1, Me.ToolStripMenuItem12, Me.SandstonesQtzClayFeldsToolStripMenuItem, Me.SandstonesToolStripMenuItem1, Me.ArenitesQtzFEldsRFToolStripMenuItem, Me.WackesToolStripMenuItem})
        Me.InsertHeadingsToolStripMenuItem.Name = "InsertHeadingsToolStripMenuItem"
        Me.InsertHeadingsToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.InsertHeadingsToolStripMenuItem.Text = "&Add Headings"
        '
        'CharnockitesToolStripMenuItem
        '
        Me.CharnockitesToolStripMenuItem.Name = "CharnockitesToolStripMenuItem"
        Me.CharnockitesToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.CharnockitesToolStripMenuItem.Text = "&Charnockites"
        '
        'MelilitesToolStripMenuItem
        '
        Me.MelilitesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlutonicToolStripMenuItem, Me.VolcanicToolStripMenuItem})
        Me.MelilitesToolStripMenuItem.Name = "MelilitesToolStripMenuItem"
        Me.MelilitesToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.MelilitesToolStripMenuItem.Text = "&Melilites"
        '
        'PlutonicToolStripMenuItem
        '
        Me.PlutonicToolStripMenuItem.Name = "PlutonicToolStripMenuItem"
        Me.PlutonicToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.PlutonicToolStripMenuItem.Text = "&Plutonic"
        '
        'VolcanicToolStripMenuItem
        '
        Me.VolcanicToolStripMenuItem.Name = "VolcanicToolStripMenuItem"
        Me.VolcanicToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.VolcanicToolStripMenuItem.Text = "&Volcanic"
        '
        'GeneralPlutonicToolStripMenuItem
        '
        Me.GeneralPlutonicToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.QAPPlutonicToolStripMenuItem1, Me.FAPPlutonicToolStripMenuItem1, Me.FAPPlutonicToolStripMenuItem2})
        Me.GeneralPlutonicToolStripMenuItem.Name = "GeneralPlutonicToolStripMenuItem"
        Me.GeneralPlutonicToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.GeneralPlutonicToolStripMenuItem.Text = "General &Plutonic"
        '
        'QAPPlutonicToolStripMenuItem1
        '
        Me.QAPPlutonicToolStripMenuItem1.Name = "QAPPlutonicToolStripMenuItem1"
        Me.QAPPlutonicToolStripMenuItem1.Size = New System.Drawing.Size(104, 22)
        Me.QAPPlutonicToolStripMenuItem1.Text = "&QAPF"
        '
        'FAPPlutonicToolStripMenuItem1
        '
        Me.FAPPlutonicToolStripMenuItem1.Name = "FAPPlutonicToolStripMenuItem1"
        Me.FAPPlutonicToolStripMenuItem1.Size = New System.Drawing.Size(104, 22)
        Me.FAPPlutonicToolStripMenuItem1.Text = "&QA&P"
        '
        'FAPPlutonicToolStripMenuItem2
        '
        Me.FAPPlutonicToolStripMenuItem2.Name = "FAPPlutonicToolStripMenuItem2"
        Me.FAPPlutonicToolStripMenuItem2.Size = New System.Drawing.Size(104, 22)
        Me.FAPPlutonicToolStripMenuItem2.Text = "&FAP"
        '
        'GabbroicToolStripMenuItem
        '
        Me.GabbroicToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlagPxOlToolStripMenuItem, Me.PlagPxHblToolStripMenuItem, Me.PlagOpxCpxToolStripMenuItem})
        Me.GabbroicToolStripMenuItem.Name = "GabbroicToolStripMenuItem"
        Me.GabbroicToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.GabbroicToolStripMenuItem.Text = "&Gabbroic"
        '
        'PlagPxOlToolStripMenuItem
        '
        Me.PlagPxOlToolStripMenuItem.Name = "PlagPxOlToolStripMenuItem"
        Me.PlagPxOlToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.PlagPxOlToolStripMenuItem.Text = "&PlagPxOl"
        '
        'PlagPxHblToolStripMenuItem
        '
        Me.PlagPxHblToolStripMenuItem.Name = "PlagPxHblToolStripMenuItem"
        Me.PlagPxHblToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.PlagPxHblToolStripMenuItem.Text = "PlagPx&Hbl"
        '
        'PlagOpxCpxToolStripMenuItem
        '
        Me.PlagOpxCpxToolStripMenuItem.Name = "PlagOpxCpxToolStripMenuItem"
        Me.PlagOpxCpxToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.PlagOpxCpxToolStripMenuItem.Text = "PlagOpx&Cpx"
        '
        'UltramaficToolStripMenuItem1
        '
        Me.UltramaficToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OlOpxCpxToolStripMenuItem, Me.OlPxHblToolStripMenuItem})
        Me.UltramaficToolStripMenuItem1.Name = "UltramaficToolStripMenuItem1"
        Me.UltramaficToolStripMenuItem1.Size = New System.Drawing.Size(221, 22)
        Me.UltramaficToolStripMenuItem1.Text = "&Ultramafic"
        '
        'OlOpxCpxToolStripMenuItem
        '
        Me.OlOpxCpxToolStripMenuItem.Name = "OlOpxCpxToolStripMenuItem"
        Me.OlOpxCpxToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.OlOpxCpxToolStripMenuItem.Text = "&OlOpxCpx"
        '
        'OlPxHblToolStripMenuItem
        '
        Me.OlPxHblToolStripMenuItem.Name = "OlPxHblToolStripMenuItem"
        Me.OlPxHblToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.OlPxHblToolStripMenuItem.Text = "OlPx&Hbl"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.QAPFToolStripMenuItem, Me.QAPToolStripMenuItem, Me.FAPToolStripMenuItem})
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(221, 22)
        Me.ToolStripMenuItem12.Text = "&Volcanic"
        '
        'QAPFToolStripMenuItem
        '
        Me.QAPFToolStripMenuItem.Name = "QAPFToolStripMenuItem"
        Me.QAPFToolStripMenuItem.Size = New System.Drawing.Size(104, 22)
        Me.QAPFToolStripMenuItem.Text = "&QAPF"
        '
        'QAPToolStripMenuItem
        '
        Me.QAPToolStripMenuItem.Name = "QAPToolStripMenuItem"
        Me.QAPToolStripMenuItem.Size = New System.Drawing.Size(104, 22)
        Me.QAPToolStripMenuItem.Text = "QA&P"
        '
        'FAPToolStripMenuItem
        '
        Me.FAPToolStripMenuItem.Name = "FAPToolStripMenuItem"
        Me.FAPToolStripMenuItem.Size = New System.Drawing.Size(104, 22)
        Me.FAPToolStripMenuItem.Text = "&FAP"
        '
        'SandstonesQtzClayFeldsToolStripMenuItem
        '
        Me.SandstonesQtzClayFeldsToolStripMenuItem.Name = "SandstonesQtzClayFeldsToolStripMenuItem"
        Me.SandstonesQtzClayFeldsToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.SandstonesQtzClayFeldsToolStripMenuItem.Text = "&Sandstones Qtz/Clay/Felds"
        '
        'SandstonesToolStripMenuItem1
        '
        Me.SandstonesToolStripMenuItem1.Name = "SandstonesToolStripMenuItem1"
        Me.SandstonesToolStripMenuItem1.Size = New System.Drawing.Size(221, 22)
        Me.SandstonesToolStripMenuItem1.Text = "Sandstones Qtz/Felds/&Lithic"
        '
        'ArenitesQtzFEldsRFToolStripMenuItem
        '
        Me.ArenitesQtzFEldsRFToolStripMenuItem.Name = "ArenitesQtzFEldsRFToolStripMenuItem"
        Me.ArenitesQtzFEldsRFToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.ArenitesQtzFEldsRFToolStripMenuItem.Text = "&Arenites Qtz/Felds/RF"
        '
        'WackesToolStripMenuItem
        '
        Me.WackesToolStripMenuItem.Name = "WackesToolStripMenuItem"
        Me.WackesToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.WackesToolStripMenuItem.Text = "&Wackes Clay 15-75%"
        '
        'ModalHeadingsToolStripMenuItem
        '
        Me.ModalHeadingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IgneousToolStripMenuItem, Me.PyroclasticsToolStripMenuItem, Me.MixedPyroEpiclasticsToolStripMenuItem, Me.MetamorphicToolStripMenuItem, Me.SedimentaryToolStripMenuItem, Me.LimestonesToolStripMenuItem})
        Me.ModalHeadingsToolStripMenuItem.Name = "ModalHeadingsToolStripMenuItem"
        Me.ModalHeadingsToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.ModalHeadingsToolStripMenuItem.Text = "&Modal Headings"
        '
        'IgneousToolStripMenuItem
        '
        Me.IgneousToolStripMenuItem.Name = "IgneousToolStripMenuItem"
        Me.IgneousToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.IgneousToolStripMenuItem.Text = "&Igneous"
        '
        'PyroclasticsToolStripMenuItem
        '
        Me.PyroclasticsToolStripMenuItem.Name = "PyroclasticsToolStripMenuItem"
        Me.PyroclasticsToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.PyroclasticsToolStripMenuItem.Text = "&Pyroclastics"
        '
        'MixedPyroEpiclasticsToolStripMenuItem
        '
        Me.MixedPyroEpiclasticsToolStripMenuItem.Name = "MixedPyroEpiclasticsToolStripMenuItem"
        Me.MixedPyroEpiclasticsToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.MixedPyroEpiclasticsToolStripMenuItem.Text = "&Mixed Pyro/Epiclastics"
        '
        'MetamorphicToolStripMenuItem
        '
        Me.MetamorphicToolStripMenuItem.Name = "MetamorphicToolStripMenuItem"
        Me.MetamorphicToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.MetamorphicToolStripMenuItem.Text = "Metamorphic"
        '
        'SedimentaryToolStripMenuItem
        '
        Me.SedimentaryToolStripMenuItem.Name = "SedimentaryToolStripMenuItem"
        Me.SedimentaryToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.SedimentaryToolStripMenuItem.Text = "Sedimentary"
        '
        'LimestonesToolStripMenuItem
        '
        Me.LimestonesToolStripMenuItem.Name = "LimestonesToolStripMenuItem"
        Me.LimestonesToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.LimestonesToolStripMenuItem.Text = "Limestones"
        '
        'ReportsToolStripMenuItem
        '
        Me.ReportsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IgneousRocksToolStripMenuItem, Me.PyroclasticEpiclasticToolStripMenuItem, Me.MetamorphicRocksToolStripMenuItem, Me.SedimentaryRocksToolStripMenuItem, Me.LimestonesToolStripMenuItem1, Me.OreMineralsToolStripMenuItem})
        Me.ReportsToolStripMenuItem.Name = "ReportsToolStripMenuItem"
        Me.ReportsToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.ReportsToolStripMenuItem.Text = "&Reports"
        '
        'IgneousRocksToolStripMenuItem
        '
        Me.IgneousRocksToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem1, Me.FormatToolStripMenuItem1})
        Me.IgneousRocksToolStripMenuItem.Name = "IgneousRocksToolStripMenuItem"
        Me.IgneousRocksToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.IgneousRocksToolStripMenuItem.Text = "Igneous Rocks"
        '
        'NewToolStripMenuItem1
        '
        Me.NewToolStripMenuItem1.Name = "NewToolStripMenuItem1"
        Me.NewToolStripMenuItem1.Size = New System.Drawing.Size(112, 22)
        Me.NewToolStripMenuItem1.Text = "&New"
        '
        'FormatToolStripMenuItem1
        '
        Me.FormatToolStripMenuItem1.Name = "FormatToolStripMenuItem1"
        Me.FormatToolStripMenuItem1.Size = New System.Drawing.Size(112, 22)
        Me.FormatToolStripMenuItem1.Text = "&Format"
        '
        'PyroclasticEpiclasticToolStripMenuItem
        '
        Me.PyroclasticEpiclasticToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem3, Me.FormatToolStripMenuItem3})
        Me.PyroclasticEpiclasticToolStripMenuItem.Name = "PyroclasticEpiclasticToolStripMenuItem"
        Me.PyroclasticEpiclasticToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.PyroclasticEpiclasticToolStripMenuItem.Text = "Pyroclastic/Epiclastic"
        '
        'NewToolStripMenuItem3
        '
        Me.NewToolStripMenuItem3.Name = "NewToolStripMenuItem3"
        Me.NewToolStripMenuItem3.Size = New System.Drawing.Size(112, 22)
        Me.NewToolStripMenuItem3.Text = "&New"
        '
        'FormatToolStripMenuItem3
        '
        Me.FormatToolStripMenuItem3.Name = "FormatToolStripMenuItem3"
        Me.FormatToolStripMenuItem3.Size = New System.Drawing.Size(112, 22)
        Me.FormatToolStripMenuItem3.Text = "&Format"
        '
        'MetamorphicRocksToolStripMenuItem
        '
        Me.MetamorphicRocksToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem6, Me.FormatToolStripMenuItem6})
        Me.MetamorphicRocksToolStripMenuItem.Name = "MetamorphicRocksToolStripMenuItem"
        Me.MetamorphicRocksToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.MetamorphicRocksToolStripMenuItem.Text = "Metamorphic Rocks"
        '
        'NewToolStripMenuItem6
        '
        Me.NewToolStripMenuItem6.Name = "NewToolStripMenuItem6"
        Me.NewToolStripMenuItem6.Size = New System.Drawing.Size(112, 22)
        Me.NewToolStripMenuItem6.Text = "&New"
        '
        'FormatToolStripMenuItem6
        '
        Me.FormatToolStripMenuItem6.Name = "FormatToolStripMenuItem6"
        Me.FormatToolStripMenuItem6.Size = New System.Drawing.Size(112, 22)
        Me.FormatToolStripMenuItem6.Text = "&Format"
        '
        'SedimentaryRocksToolStripMenuItem
        '
        Me.SedimentaryRocksToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem2, Me.FormatToolStripMenuItem2})
        Me.SedimentaryRocksToolStripMenuItem.Name = "SedimentaryRocksToolStripMenuItem"
        Me.SedimentaryRocksToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.SedimentaryRocksToolStripMenuItem.Text = "Sedimentary Rocks"
        '
        'NewToolStripMenuItem2
        '
        Me.NewToolStripMenuItem2.Name = "NewToolStripMenuItem2"
        Me.NewToolStripMenuItem2.Size = New System.Drawing.Size(112, 22)
        Me.NewToolStripMenuItem2.Text = "&New"
        '
        'FormatToolStripMenuItem2
        '
        Me.FormatToolStripMenuItem2.Name = "FormatToolStripMenuItem2"
        Me.FormatToolStripMenuItem2.Size = New System.Drawing.Size(112, 22)
        Me.FormatToolStripMenuItem2.Text = "&Format"
        '
        'LimestonesToolStripMenuItem1
        '
        Me.LimestonesToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem5, Me.FormatToolStripMenuItem5})
        Me.LimestonesToolStripMenuItem1.Name = "LimestonesToolStripMenuItem1"
        Me.LimestonesToolStripMenuItem1.Size = New System.Drawing.Size(185, 22)
        Me.LimestonesToolStripMenuItem1.Text = "Limestones"
        '
        'NewToolStripMenuItem5
        '
        Me.NewToolStripMenuItem5.Name = "NewToolStripMenuItem5"
        Me.NewToolStripMenuItem5.Size = New System.Drawing.Size(112, 22)
        Me.NewToolStripMenuItem5.Text = "&New"
        '
        'FormatToolStripMenuItem5
        '
        Me.FormatToolStripMenuItem5.Name = "FormatToolStripMenuItem5"
        Me.FormatToolStripMenuItem5.Size = New System.Drawing.Size(112, 22)
        Me.FormatToolStripMenuItem5.Text = "&Format"
        '
        'OreMineralsToolStripMenuItem
        '
        Me.OreMineralsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem4, Me.FormatToolStripMenuItem4})
        Me.OreMineralsToolStripMenuItem.Name = "OreMineralsToolStripMenuItem"
        Me.OreMineralsToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.OreMineralsToolStripMenuItem.Text = "Ore Minerals"
        '
        'NewToolStripMenuItem4
        '
        Me.NewToolStripMenuItem4.Name = "NewToolStripMenuItem4"
        Me.NewToolStripMenuItem4.Size = New System.Drawing.Size(112, 22)
        Me.NewToolStripMenuItem4.Text = "&New"
        '
        'FormatToolStripMenuItem4
        '
        Me.FormatToolStripMenuItem4.Name = "FormatToolStripMenuItem4"
        Me.FormatToolStripMenuItem4.Size = New System.Drawing.Size(112, 22)
        Me.FormatToolStripMenuItem4.Text = "&Format"
        '
        'mnuGeochem
        '
        Me.mnuGeochem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TotalAnalysesToolStripMenuItem, Me.RecalcToANewSumToolStripMenuItem, Me.CalcChemicalClassificationToolStripMenuItem, Me.ToolStripSeparator13, Me.InsertWholeRockHeadingsToolStripMenuItem, Me.InsertMultiElementHeadingsToolStripMenuItem, Me.ConvertToolStripMenuItem, Me.ToolStripSeparator14, Me.ToolStripMenuItem6, Me.ToolStripMenuItem21, Me.ToolStripMenuItem11, Me.ToolStripSeparator15, Me.AdjustFeRatioToolStripMenuItem, Me.ToolStripSeparator16, Me.MetamorphicIndicesToolStripMenuItem})
        Me.mnuGeochem.Name = "mnuGeochem"
        Me.mnuGeochem.Size = New System.Drawing.Size(70, 20)
        Me.mnuGeochem.Text = "&Geochem"
        '
        'TotalAnalysesToolStripMenuItem
        '
        Me.TotalAnalysesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.H2OWholeRockToolStripMenuItem, Me.LOIWholeRockToolStripMenuItem})
        Me.TotalAnalysesToolStripMenuItem.Name = "TotalAnalysesToolStripMenuItem"
        Me.TotalAnalysesToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.TotalAnalysesToolStripMenuItem.Text = "&Total Analyses"
        '
        'H2OWholeRockToolStripMenuItem
        '
        Me.H2OWholeRockToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TotalInclH2OToolStripMenuItem, Me.TotalExclH2OToolStripMenuItem, Me.Recalculate100VolatileeFreeToolStripMenuItem})
        Me.H2OWholeRockToolStripMenuItem.Name = "H2OWholeRockToolStripMenuItem"
        Me.H2OWholeRockToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.H2OWholeRockToolStripMenuItem.Text = "&H2O Whole Rock"
        '
        'TotalInclH2OToolStripMenuItem
        '
        Me.TotalInclH2OToolStripMenuItem.Name = "TotalInclH2OToolStripMenuItem"
        Me.TotalInclH2OToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.TotalInclH2OToolStripMenuItem.Text = "Total &Incl. H2O and CO2"
        '
        'TotalExclH2OToolStripMenuItem
        '
        Me.TotalExclH2OToolStripMenuItem.Name = "TotalExclH2OToolStripMenuItem"
        Me.TotalExclH2OToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.TotalExclH2OToolStripMenuItem.Text = "Total &Excl. H2O and CO2"
        '
        'Recalculate100VolatileeFreeToolStripMenuItem
        '
        Me.Recalculate100VolatileeFreeToolStripMenuItem.Name = "Recalculate100VolatileeFreeToolStripMenuItem"
        Me.Recalculate100VolatileeFreeToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.Recalculate100VolatileeFreeToolStripMenuItem.Text = "&Recalculate 100% Volatilee Free"
        Me.Recalculate100VolatileeFreeToolStripMenuItem.Visible = False
        '
        'LOIWholeRockToolStripMenuItem
        '
        Me.LOIWholeRockToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TotalIncH2OToolStripMenuItem, Me.TotalExcH2oToolStripMenuItem, Me.Recalc100VolatileFreeToolStripMenuItem})
        Me.LOIWholeRockToolStripMenuItem.Name = "LOIWholeRockToolStripMenuItem"
        Me.LOIWholeRockToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.LOIWholeRockToolStripMenuItem.Text = "&LOI Whole Rock"
        Me.LOIWholeRockToolStripMenuItem.Visible = False
        '
        'TotalIncH2OToolStripMenuItem
        '
        Me.TotalIncH2OToolStripMenuItem.Name = "TotalIncH2OToolStripMenuItem"
        Me.TotalIncH2OToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.TotalIncH2OToolStripMenuItem.Text = "Total &Incl. LOI"
        '
        'TotalExcH2oToolStripMenuItem
        '
        Me.TotalExcH2oToolStripMenuItem.Name = "TotalExcH2oToolStripMenuItem"
        Me.TotalExcH2oToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.TotalExcH2oToolStripMenuItem.Text = "Total &Excl. LOI"
        '
        'Recalc100VolatileFreeToolStripMenuItem
        '
        Me.Recalc100VolatileFreeToolStripMenuItem.Name = "Recalc100VolatileFreeToolStripMenuItem"
        Me.Recalc100VolatileFreeToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.Recalc100VolatileFreeToolStripMenuItem.Text = "&Recalc 100% Volatile Free"
        Me.Recalc100VolatileFreeToolStripMenuItem.Visible = False
        '
        'RecalcToANewSumToolStripMenuItem
        '
        Me.RecalcToANewSumToolStripMenuItem.Name = "RecalcToANewSumToolStripMenuItem"
        Me.RecalcToANewSumToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.RecalcToANewSumToolStripMenuItem.Text = "&Recalc to a New Sum..."
        '
        'CalcChemicalClassificationToolStripMenuItem
        '
        Me.CalcChemicalClassificationToolStripMenuItem.Name = "CalcChemicalClassificationToolStripMenuItem"
        Me.CalcChemicalClassificationToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.CalcChemicalClassificationToolStripMenuItem.Text = "&Calc Chemical Classification..."
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(229, 6)
        '
        'InsertWholeRockHeadingsToolStripMenuItem
        '
        Me.InsertWholeRockHeadingsToolStripMenuItem.Name = "InsertWholeRockHeadingsToolStripMenuItem"
        Me.InsertWholeRockHeadingsToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.InsertWholeRockHeadingsToolStripMenuItem.Text = "Add &Whole Rock Headings"
        '
        'InsertMultiElementHeadingsToolStripMenuItem
        '
        Me.InsertMultiElementHeadingsToolStripMenuItem.Name = "InsertMultiElementHeadingsToolStripMenuItem"
        Me.InsertMultiElementHeadingsToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.InsertMultiElementHeadingsToolStripMenuItem.Text = "Add &Multi Element Headings"
        '
        'ConvertToolStripMenuItem
        '
        Me.ConvertToolStripMenuItem.Name = "ConvertToolStripMenuItem"
        Me.ConvertToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.ConvertToolStripMenuItem.Text = "Con&vert..."
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(229, 6)
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WtToolStripMenuItem, Me.MolToolStripMenuItem, Me.VolToolStripMenuItem})
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(232, 22)
        Me.ToolStripMenuItem6.Text = "CIPW Norm (Classic)"
        '
        'WtToolStripMenuItem
        '
        Me.WtToolStripMenuItem.Name = "WtToolStripMenuItem"
        Me.WtToolStripMenuItem.Size = New System.Drawing.Size(114, 22)
        Me.WtToolStripMenuItem.Text = "wt%..."
        '
        'MolToolStripMenuItem
        '
        Me.MolToolStripMenuItem.Name = "MolToolStripMenuItem"
        Me.MolToolStripMenuItem.Size = New System.Drawing.Size(114, 22)
        Me.MolToolStripMenuItem.Text = "mol%..."
        '
        'VolToolStripMenuItem
        '
        Me.VolToolStripMenuItem.Name = "VolToolStripMenuItem"
        Me.VolToolStripMenuItem.Size = New System.Drawing.Size(114, 22)
        Me.VolToolStripMenuItem.Text = "vol%"
        '
        'ToolStripMenuItem21
        '
        Me.ToolStripMenuItem21.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WtToolStripMenuItem3, Me.VolToolStripMenuItem1})
        Me.ToolStripMenuItem21.Name = "ToolStripMenuItem21"
        Me.ToolStripMenuItem21.Size = New System.Drawing.Size(232, 22)
        Me.ToolStripMenuItem21.Text = "IUGS CIPW Norm"
        '
        'WtToolStripMenuItem3
        '
        Me.WtToolStripMenuItem3.Name = "WtToolStripMenuItem3"
        Me.WtToolStripMenuItem3.Size = New System.Drawing.Size(100, 22)
        Me.WtToolStripMenuItem3.Text = "wt%"
        '
        'VolToolStripMenuItem1
        '
        Me.VolToolStripMenuItem1.Name = "VolToolStripMenuItem1"
        Me.VolToolStripMenuItem1.Size = New System.Drawing.Size(100, 22)
        Me.VolToolStripMenuItem1.Text = "vol%"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WtToolStripMenuItem2, Me.MolToolStripMenuItem2})
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(232, 22)
        Me.ToolStripMenuItem11.Text = "Alkali-Carb Norm"
        '
        'WtToolStripMenuItem2
        '
        Me.WtToolStripMenuItem2.Name = "WtToolStripMenuItem2"
        Me.WtToolStripMenuItem2.Size = New System.Drawing.Size(114, 22)
        Me.WtToolStripMenuItem2.Text = "wt%..."
        '
        'MolToolStripMenuItem2
        '
        Me.MolToolStripMenuItem2.Name = "MolToolStripMenuItem2"
        Me.MolToolStripMenuItem2.Size = New System.Drawing.Size(114, 22)
        Me.MolToolStripMenuItem2.Text = "mol%..."
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(229, 6)
        '
        'AdjustFeRatioToolStripMenuItem
        '
        Me.AdjustFeRatioToolStripMenuItem.Name = "AdjustFeRatioToolStripMenuItem"
        Me.AdjustFeRatioToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.AdjustFeRatioToolStripMenuItem.Text = "&Adjust Fe Ratio..."
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(229, 6)
        '
        'MetamorphicIndicesToolStripMenuItem
        '
        Me.MetamorphicIndicesToolStripMenuItem.Name = "MetamorphicIndicesToolStripMenuItem"
        Me.MetamorphicIndicesToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.MetamorphicIndicesToolStripMenuItem.Text = "M&etamorphic Indices"
        '
        'mnuOptions
        '
        Me.mnuOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DefineColumnsToolStripMenuItem, Me.ToolStripMenuItem31, Me.ToolStripMenuItem27, Me.ToolStripMenuItem32, Me.ToolStripSeparator17, Me.GridToolStripMenuItem, Me.ToolStripSeparator19, Me.ToolStripMenuItem34, Me.ToolStripMenuItem30, Me.FormatToolStripMenuItem, Me.StatisticsToolStripMenuItem, Me.ToolStripSeparator20, Me.InsertXYHeadingsToolStripMenuItem, Me.ToolStripMenuItem20, Me.InsertDiamindHeadingsToolStripMenuItem, Me.ToolStripMenuItem28, Me.InsertTernaryHeadingsToolStripMenuItem, Me.ToolStripSeparator21, Me.ColorsToolStripMenuItem, Me.SymbolsToolStripMenuItem, Me.ToolStripSeparator22, Me.ConvertToCoordsToolStripMenuItem, Me.ToolStripSeparator23, Me.RestoreAllSettingsToolStripMenuItem})
        Me.mnuOptions.Name = "mnuOptions"
        Me.mnuOptions.Size = New System.Drawing.Size(61, 20)
        Me.mnuOptions.Text = "&Options"
        '
        'DefineColumnsToolStripMenuItem
        '
        Me.DefineColumnsToolStripMenuItem.Name = "DefineColumnsToolStripMenuItem"
        Me.DefineColumnsToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.DefineColumnsToolStripMenuItem.Text = "De&fine Columns (XY)..."
        '
        'ToolStripMenuItem31
        '
        Me.ToolStripMenuItem31.Name = "ToolStripMenuItem31"
        Me.ToolStripMenuItem31.Size = New System.Drawing.Size(274, 22)
        Me.ToolStripMenuItem31.Text = "Define Columns (Bar Chart)..."
        '
        'ToolStripMenuItem27
        '
        Me.ToolStripMenuItem27.Name = "ToolStripMenuItem27"
        Me.ToolStripMenuItem27.Size = New System.Drawing.Size(274, 22)
        Me.ToolStripMenuItem27.Text = "Define Columns (Pie Chart)..."
        '
        'ToolStripMenuItem32
        '
        Me.ToolStripMenuItem32.Name = "ToolStripMenuItem32"
        Me.ToolStripMenuItem32.Size = New System.Drawing.Size(274, 22)
        Me.ToolStripMenuItem32.Text = "Define Columns (Ternary or Diamond)"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(271, 6)
        '
        'GridToolStripMenuItem
        '
        Me.GridToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MoveRightToolStripMenuItem, Me.MoveDownToolStripMenuItem, Me.ColumnHeadersToolStripMenuItem})
        Me.GridToolStripMenuItem.Name = "GridToolStripMenuItem"
        Me.GridToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.GridToolStripMenuItem.Text = "&Grid"
        '
        'MoveRightToolStripMenuItem
        '
        Me.MoveRightToolStripMenuItem.Name = "MoveRightToolStripMenuItem"
        Me.MoveRightToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.MoveRightToolStripMenuItem.Text = "Move &Right"
        '
        'MoveDownToolStripMenuItem
        '
        Me.MoveDownToolStripMenuItem.Name = "MoveDownToolStripMenuItem"
        Me.MoveDownToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.MoveDownToolStripMenuItem.Text = "Move &Down"
        '
        'ColumnHeadersToolStripMenuItem
        '
        Me.ColumnHeadersToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LettersToolStripMenuItem, Me.NumbersToolStripMenuItem})
        Me.ColumnHeadersToolStripMenuItem.Enabled = False
        Me.ColumnHeadersToolStripMenuItem.Name = "ColumnHeadersToolStripMenuItem"
        Me.ColumnHeadersToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.ColumnHeadersToolStripMenuItem.Text = "Column Headers"
        Me.ColumnHeadersToolStripMenuItem.Visible = False
        '
        'LettersToolStripMenuItem
        '
        Me.LettersToolStripMenuItem.Checked = True
        Me.LettersToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.LettersToolStripMenuItem.Name = "LettersToolStripMenuItem"
        Me.LettersToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.LettersToolStripMenuItem.Text = "Letters"
        '
        'NumbersToolStripMenuItem
        '
        Me.NumbersToolStripMenuItem.Name = "NumbersToolStripMenuItem"
        Me.NumbersToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.NumbersToolStripMenuItem.Text = "Numbers"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(271, 6)
        '
        'ToolStripMenuItem34
        '
        Me.ToolStripMenuItem34.Name = "ToolStripMenuItem34"
        Me.ToolStripMenuItem34.Size = New System.Drawing.Size(274, 22)
        Me.ToolStripMenuItem34.Text = "File Processing..."
        '
        'ToolStripMenuItem30
        '
        Me.ToolStripMenuItem30.Name = "ToolStripMenuItem30"
        Me.ToolStripMenuItem30.Size = New System.Drawing.Size(274, 22)
        Me.ToolStripMenuItem30.Text = "Normalize..."
        '
        'FormatToolStripMenuItem
        '
        Me.FormatToolStripMenuItem.Name = "FormatToolStripMenuItem"
        Me.FormatToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.FormatToolStripMenuItem.Text = "&Format..."
        '
        'StatisticsToolStripMenuItem
        '
        Me.StatisticsToolStripMenuItem.Name = "StatisticsToolStripMenuItem"
        Me.StatisticsToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.StatisticsToolStripMenuItem.Text = "&Statistics..."
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(271, 6)
        '
        'InsertXYHeadingsToolStripMenuItem
        '
        Me.InsertXYHeadingsToolStripMenuItem.Name = "InsertXYHeadingsToolStripMenuItem"
        Me.InsertXYHeadingsToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.InsertXYHeadingsToolStripMenuItem.Text = "Add X&Y Headings"
        '
        'ToolStripMenuItem20
        '
        Me.ToolStripMenuItem20.Name = "ToolStripMenuItem20"
        Me.ToolStripMenuItem20.Size = New System.Drawing.Size(274, 22)
        Me.ToolStripMenuItem20.Text = "Add Bar Chart Headings"
        '
        'InsertDiamindHeadingsToolStripMenuItem
        '
        Me.InsertDiamindHeadingsToolStripMenuItem.Name = "InsertDiamindHeadingsToolStripMenuItem"
        Me.InsertDiamindHeadingsToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.InsertDiamindHeadingsToolStripMenuItem.Text = "Add D&iamond Headings"
        '
        'ToolStripMenuItem28
        '
        Me.ToolStripMenuItem28.Name = "ToolStripMenuItem28"
        Me.ToolStripMenuItem28.Size = New System.Drawing.Size(274, 22)
        Me.ToolStripMenuItem28.Text = "Add Pie Chart Headings"
        '
        'InsertTernaryHeadingsToolStripMenuItem
        '
        Me.InsertTernaryHeadingsToolStripMenuItem.Name = "InsertTernaryHeadingsToolStripMenuItem"
        Me.InsertTernaryHeadingsToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.InsertTernaryHeadingsToolStripMenuItem.Text = "Add Ter&nary Headings"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(271, 6)
        '
        'ColorsToolStripMenuItem
        '
        Me.ColorsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AssignColorsToolStripMenuItem, Me.ColorsToolStripMenuItem1, Me.AutoColorsToolStripMenuItem})
        Me.ColorsToolStripMenuItem.Name = "ColorsToolStripMenuItem"
        Me.ColorsToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.ColorsToolStripMenuItem.Text = "Colo&rs"
        '
        'AssignColorsToolStripMenuItem
        '
        Me.AssignColorsToolStripMenuItem.Name = "AssignColorsToolStripMenuItem"
        Me.AssignColorsToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.AssignColorsToolStripMenuItem.Text = "&Assign Colors"
        '
        'ColorsToolStripMenuItem1
        '
        Me.ColorsToolStripMenuItem1.Name = "ColorsToolStripMenuItem1"
        Me.ColorsToolStripMenuItem1.Size = New System.Drawing.Size(146, 22)
        Me.ColorsToolStripMenuItem1.Text = "&Colors..."
        '
        'AutoColorsToolStripMenuItem
        '
        Me.AutoColorsToolStripMenuItem.Name = "AutoColorsToolStripMenuItem"
        Me.AutoColorsToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.AutoColorsToolStripMenuItem.Text = "Auto Colors"
        Me.AutoColorsToolStripMenuItem.Visible = False
        '
        'SymbolsToolStripMenuItem
        '
        Me.SymbolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AssignSymbolsToolStripMenuItem, Me.AutoSymbolsToolStripMenuItem, Me.SymbolsToolStripMenuItem1})
        Me.SymbolsToolStripMenuItem.Name = "SymbolsToolStripMenuItem"
        Me.SymbolsToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.SymbolsToolStripMenuItem.Text = "Sym&bols"
        '
        'AssignSymbolsToolStripMenuItem
        '
        Me.AssignSymbolsToolStripMenuItem.Name = "AssignSymbolsToolStripMenuItem"
        Me.AssignSymbolsToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.AssignSymbolsToolStripMenuItem.Text = "&Assign Symbols"
        '
        'AutoSymbolsToolStripMenuItem
        '
        Me.AutoSymbolsToolStripMenuItem.Name = "AutoSymbolsToolStripMenuItem"
        Me.AutoSymbolsToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.AutoSymbolsToolStripMenuItem.Text = "A&uto Symbols"
        '
        'SymbolsToolStripMenuItem1
        '
        Me.SymbolsToolStripMenuItem1.Name = "SymbolsToolStripMenuItem1"
        Me.SymbolsToolStripMenuItem1.Size = New System.Drawing.Size(157, 22)
        Me.SymbolsToolStripMenuItem1.Text = "&Symbols..."
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(271, 6)
        '
        'ConvertToCoordsToolStripMenuItem
        '
        Me.ConvertToCoordsToolStripMenuItem.Name = "ConvertToCoordsToolStripMenuItem"
        Me.ConvertToCoordsToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.ConvertToCoordsToolStripMenuItem.Text = "Convert to Co&ords"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(271, 6)
        '
        'RestoreAllSettingsToolStripMenuItem
        '
        Me.RestoreAllSettingsToolStripMenuItem.Name = "RestoreAllSettingsToolStripMenuItem"
        Me.RestoreAllSettingsToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.RestoreAllSettingsToolStripMenuItem.Text = "R&estore All Settings"
        '
        'mnuDatabases
        '
        Me.mnuDatabases.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DatabaseOptionsToolStripMenuItem, Me.ToolStripSeparator34, Me.ToolStripMenuItem13, Me.ToolStripSeparator35, Me.ToolStripMenuItem25, Me.ToolStripMenuItem22, Me.ToolStripMenuItem23, Me.ToolStripMenuItem24, Me.ToolStripSeparator33, Me.EconomicMinerasToolStripMenuItem, Me.GeochemicalDatabaseToolStripMenuItem, Me.MineralsAllToolStripMenuItem, Me.MineralsRockFormingToolStripMenuItem, Me.RocksToolStripMenuItem, Me.XRDMineralsToolStripMenuItem})
        Me.mnuDatabases.Name = "mnuDatabases"
        Me.mnuDatabases.Size = New System.Drawing.Size(72, 20)
        Me.mnuDatabases.Text = "&Databases"
        '
        'DatabaseOptionsToolStripMenuItem
        '
        Me.DatabaseOptionsToolStripMenuItem.Name = "DatabaseOptionsToolStripMenuItem"
        Me.DatabaseOptionsToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.DatabaseOptionsToolStripMenuItem.Text = "Database Options..."
        '
        'ToolStripSeparator34
        '
        Me.ToolStripSeparator34.Name = "ToolStripSeparator34"
        Me.ToolStripSeparator34.Size = New System.Drawing.Size(201, 6)
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(204, 22)
        Me.ToolStripMenuItem13.Text = "IMA Mineral List..."
        '
        'ToolStripSeparator35
        '
        Me.ToolStripSeparator35.Name = "ToolStripSeparator35"
        Me.ToolStripSeparator35.Size = New System.Drawing.Size(201, 6)
        '
        'ToolStripMenuItem25
        '
        Me.ToolStripMenuItem25.Name = "ToolStripMenuItem25"
        Me.ToolStripMenuItem25.Size = New System.Drawing.Size(204, 22)
        Me.ToolStripMenuItem25.Text = "Geolbases..."
        '
        'ToolStripMenuItem22
        '
        Me.ToolStripMenuItem22.Name = "ToolStripMenuItem22"
        Me.ToolStripMenuItem22.Size = New System.Drawing.Size(204, 22)
        Me.ToolStripMenuItem22.Text = "Mindat..."
        '
        'ToolStripMenuItem23
        '
        Me.ToolStripMenuItem23.Name = "ToolStripMenuItem23"
        Me.ToolStripMenuItem23.Size = New System.Drawing.Size(204, 22)
        Me.ToolStripMenuItem23.Text = "RRuff..."
        '
        'ToolStripMenuItem24
        '
        Me.ToolStripMenuItem24.Name = "ToolStripMenuItem24"
        Me.ToolStripMenuItem24.Size = New System.Drawing.Size(204, 22)
        Me.ToolStripMenuItem24.Text = "Webmineral..."
        '
        'ToolStripSeparator33
        '
        Me.ToolStripSeparator33.Name = "ToolStripSeparator33"
        Me.ToolStripSeparator33.Size = New System.Drawing.Size(201, 6)
        '
        'EconomicMinerasToolStripMenuItem
        '
        Me.EconomicMinerasToolStripMenuItem.Name = "EconomicMinerasToolStripMenuItem"
        Me.EconomicMinerasToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.EconomicMinerasToolStripMenuItem.Text = "Economic Minerals"
        '
        'GeochemicalDatabaseToolStripMenuItem
        '
        Me.GeochemicalDatabaseToolStripMenuItem.Name = "GeochemicalDatabaseToolStripMenuItem"
        Me.GeochemicalDatabaseToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.GeochemicalDatabaseToolStripMenuItem.Text = "Geochemical Database"
        '
        'MineralsAllToolStripMenuItem
        '
        Me.MineralsAllToolStripMenuItem.Name = "MineralsAllToolStripMenuItem"
        Me.MineralsAllToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.MineralsAllToolStripMenuItem.Text = "Minerals (All)"
        '
        'MineralsRockFormingToolStripMenuItem
        '
        Me.MineralsRockFormingToolStripMenuItem.Name = "MineralsRockFormingToolStripMenuItem"
        Me.MineralsRockFormingToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.MineralsRockFormingToolStripMenuItem.Text = "Minerals (Rock Forming)"
        '
        'RocksToolStripMenuItem
        '
        Me.RocksToolStripMenuItem.Name = "RocksToolStripMenuItem"
        Me.RocksToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.RocksToolStripMenuItem.Text = "Rocks"
        '
        'XRDMineralsToolStripMenuItem
        '
        Me.XRDMineralsToolStripMenuItem.Name = "XRDMineralsToolStripMenuItem"
        Me.XRDMineralsToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.XRDMineralsToolStripMenuItem.Text = "XRD Minerals"
        '
        'mnuTables
        '
        Me.mnuTables.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem38, Me.ConglomeratesToolStripMenuItem, Me.ToolStripSeparator24, Me.GrainSizeIgneousAndMetamorphicToolStripMenuItem, Me.GrainSizeSedimentaryToolStripMenuItem, Me.RoundnessToolStripMenuItem, Me.ToolStripMenuItem36, Me.ToolStripMenuItem39, Me.ToolStripMenuItem37, Me.VolumeToolStripMenuItem, Me.ToolStripSeparator25, Me.BirefringenceToolStripMenuItem, Me.PeriodicTableToolStripMenuItem, Me.ToolStripMenuItem4, Me.ToolStripMenuItem5, Me.ToolStripMenuItem35, Me.RockColorToolStripMenuItem, Me.ToolStripSeparator26, Me.AgeSymbolsToolStripMenuItem, Me.MapSymbols1ToolStripMenuItem, Me.MapSymbols2ToolStripMenuItem, Me.PaleontologyMapSymbolsToolStripMenuItem, Me.SedimentarySymbolsToolStripMenuItem, Me.TimeScaleToolStripMenuItem})
        Me.mnuTables.Name = "mnuTables"
        Me.mnuTables.Size = New System.Drawing.Size(51, 20)
        Me.mnuTables.Text = "&Tables"
        '
        'ToolStripMenuItem38
        '
        Me.ToolStripMenuItem38.Name = "ToolStripMenuItem38"
        Me.ToolStripMenuItem38.Size = New System.Drawing.Size(276, 22)
        Me.ToolStripMenuItem38.Text = "Ore Deposits"
        '
        'ConglomeratesToolStripMenuItem
        '
        Me.ConglomeratesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConglomeratesToolStripMenuItem1, Me.DynamometamorphicToolStripMenuItem1, Me.LamprophyresToolStripMenuItem1, Me.LimestonesToolStripMenuItem3, Me.MeteoritesToolStripMenuItem1, Me.MudstonesToolStripMenuItem1, Me.PhosphoritesToolStripMenuItem1, Me.PyroclasticsToolStripMenuItem2, Me.SubdivisionsToolStripMenuItem1, Me.VolcaniclasticsToolStripMenuItem, Me.GeneralRockClassificationGSLToolStripMenuItem})
        Me.ConglomeratesToolStripMenuItem.Name = "ConglomeratesToolStripMenuItem"
        Me.ConglomeratesToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.ConglomeratesToolStripMenuItem.Text = "&Rock Tables"
        '
        'ConglomeratesToolStripMenuItem1
        '
        Me.ConglomeratesToolStripMenuItem1.Name = "ConglomeratesToolStripMenuItem1"
        Me.ConglomeratesToolStripMenuItem1.Size = New System.Drawing.Size(239, 22)
        Me.ConglomeratesToolStripMenuItem1.Text = "Conglomerates"
        '
        'DynamometamorphicToolStripMenuItem1
        '
        Me.DynamometamorphicToolStripMenuItem1.Name = "DynamometamorphicToolStripMenuItem1"
        Me.DynamometamorphicToolStripMenuItem1.Size = New System.Drawing.Size(239, 22)
        Me.DynamometamorphicToolStripMenuItem1.Text = "Dynamometamorphic"
        '
        'LamprophyresToolStripMenuItem1
        '
        Me.LamprophyresToolStripMenuItem1.Name = "LamprophyresToolStripMenuItem1"
        Me.LamprophyresToolStripMenuItem1.Size = New System.Drawing.Size(239, 22)
        Me.LamprophyresToolStripMenuItem1.Text = "Lamprophyres"
        '
        'LimestonesToolStripMenuItem3
        '
        Me.LimestonesToolStripMenuItem3.Name = "LimestonesToolStripMenuItem3"
        Me.LimestonesToolStripMenuItem3.Size = New System.Drawing.Size(239, 22)
        Me.LimestonesToolStripMenuItem3.Text = "Limestones"
        '
        'MeteoritesToolStripMenuItem1
        '
        Me.MeteoritesToolStripMenuItem1.Name = "MeteoritesToolStripMenuItem1"
        Me.MeteoritesToolStripMenuItem1.Size = New System.Drawing.Size(239, 22)
        Me.MeteoritesToolStripMenuItem1.Text = "Meteorites"
        '
        'MudstonesToolStripMenuItem1
        '
        Me.MudstonesToolStripMenuItem1.Name = "MudstonesToolStripMenuItem1"
        Me.MudstonesToolStripMenuItem1.Size = New System.Drawing.Size(239, 22)
        Me.MudstonesToolStripMenuItem1.Text = "Mudstones"
        '
        'PhosphoritesToolStripMenuItem1
        '
        Me.PhosphoritesToolStripMenuItem1.Name = "PhosphoritesToolStripMenuItem1"
        Me.PhosphoritesToolStripMenuItem1.Size = New System.Drawing.Size(239, 22)
        Me.PhosphoritesToolStripMenuItem1.Text = "Phosphorites"
        '
        'PyroclasticsToolStripMenuItem2
        '
        Me.PyroclasticsToolStripMenuItem2.Name = "PyroclasticsToolStripMenuItem2"
        Me.PyroclasticsToolStripMenuItem2.Size = New System.Drawing.Size(239, 22)
        Me.PyroclasticsToolStripMenuItem2.Text = "Pyroclastics"
        '
        'SubdivisionsToolStripMenuItem1
        '
        Me.SubdivisionsToolStripMenuItem1.Name = "SubdivisionsToolStripMenuItem1"
        Me.SubdivisionsToolStripMenuItem1.Size = New System.Drawing.Size(239, 22)
        Me.SubdivisionsToolStripMenuItem1.Text = "Subdivisions"
        '
        'VolcaniclasticsToolStripMenuItem
        '
        Me.VolcaniclasticsToolStripMenuItem.Name = "VolcaniclasticsToolStripMenuItem"
        Me.VolcaniclasticsToolStripMenuItem.Size = New System.Drawing.Size(239, 22)
        Me.VolcaniclasticsToolStripMenuItem.Text = "Volcaniclastics"
        '
        'GeneralRockClassificationGSLToolStripMenuItem
        '
        Me.GeneralRockClassificationGSLToolStripMenuItem.Name = "GeneralRockClassificationGSLToolStripMenuItem"
        Me.GeneralRockClassificationGSLToolStripMenuItem.Size = New System.Drawing.Size(239, 22)
        Me.GeneralRockClassificationGSLToolStripMenuItem.Text = "General Rock Classification GSL"
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        Me.ToolStripSeparator24.Size = New System.Drawing.Size(273, 6)
        '
        'GrainSizeIgneousAndMetamorphicToolStripMenuItem
        '
        Me.GrainSizeIgneousAndMetamorphicToolStripMenuItem.Name = "GrainSizeIgneousAndMetamorphicToolStripMenuItem"
        Me.GrainSizeIgneousAndMetamorphicToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.GrainSizeIgneousAndMetamorphicToolStripMenuItem.Text = "Grain Size (&Igneous and Metamorphic)"
        '
        'GrainSizeSedimentaryToolStripMenuItem
        '
        Me.GrainSizeSedimentaryToolStripMenuItem.Name = "GrainSizeSedimentaryToolStripMenuItem"
        Me.GrainSizeSedimentaryToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.GrainSizeSedimentaryToolStripMenuItem.Text = "Grain Size (Sedimentary)"
        '
        'RoundnessToolStripMenuItem
        '
        Me.RoundnessToolStripMenuItem.Name = "RoundnessToolStripMenuItem"
        Me.RoundnessToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.RoundnessToolStripMenuItem.Text = "Roundness"
        '
        'ToolStripMenuItem36
        '
        Me.ToolStripMenuItem36.Name = "ToolStripMenuItem36"
        Me.ToolStripMenuItem36.Size = New System.Drawing.Size(276, 22)
        Me.ToolStripMenuItem36.Text = "Rock Hardness"
        '
        'ToolStripMenuItem37
        '
        Me.ToolStripMenuItem37.Name = "ToolStripMenuItem37"
        Me.ToolStripMenuItem37.Size = New System.Drawing.Size(276, 22)
        Me.ToolStripMenuItem37.Text = "Weathering and Alteration"
        '
        'VolumeToolStripMenuItem
        '
        Me.VolumeToolStripMenuItem.Name = "VolumeToolStripMenuItem"
        Me.VolumeToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.VolumeToolStripMenuItem.Text = "Volume"
        '
        'ToolStripSeparator25
        '
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        Me.ToolStripSeparator25.Size = New System.Drawing.Size(273, 6)
        '
        'BirefringenceToolStripMenuItem
        '
        Me.BirefringenceToolStripMenuItem.Name = "BirefringenceToolStripMenuItem"
        Me.BirefringenceToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.BirefringenceToolStripMenuItem.Text = "Birefringence"
        '
        'PeriodicTableToolStripMenuItem
        '
        Me.PeriodicTableToolStripMenuItem.Name = "PeriodicTableToolStripMenuItem"
        Me.PeriodicTableToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.PeriodicTableToolStripMenuItem.Text = "Periodic Table"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(276, 22)
        Me.ToolStripMenuItem4.Text = "XRF Energy Table of the Elements"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(276, 22)
        Me.ToolStripMenuItem5.Text = "List of Elements"
        '
        'ToolStripMenuItem35
        '
        Me.ToolStripMenuItem35.Name = "ToolStripMenuItem35"
        Me.ToolStripMenuItem35.Size = New System.Drawing.Size(276, 22)
        Me.ToolStripMenuItem35.Text = "Rock Color GSL"
        '
        'RockColorToolStripMenuItem
        '
        Me.RockColorToolStripMenuItem.Name = "RockColorToolStripMenuItem"
        Me.RockColorToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.RockColorToolStripMenuItem.Text = "Rock Color"
        '
        'ToolStripSeparator26
        '
        Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
        Me.ToolStripSeparator26.Size = New System.Drawing.Size(273, 6)
        '
        'AgeSymbolsToolStripMenuItem
        '
        Me.AgeSymbolsToolStripMenuItem.Name = "AgeSymbolsToolStripMenuItem"
        Me.AgeSymbolsToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.AgeSymbolsToolStripMenuItem.Text = "Age symbols"
        '
        'MapSymbols1ToolStripMenuItem
        '
        Me.MapSymbols1ToolStripMenuItem.Name = "MapSymbols1ToolStripMenuItem"
        Me.MapSymbols1ToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.MapSymbols1ToolStripMenuItem.Text = "Map Symbols 1"
        '
        'MapSymbols2ToolStripMenuItem
        '
        Me.MapSymbols2ToolStripMenuItem.Name = "MapSymbols2ToolStripMenuItem"
        Me.MapSymbols2ToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.MapSymbols2ToolStripMenuItem.Text = "Map Symbols 2"
        '
        'PaleontologyMapSymbolsToolStripMenuItem
        '
        Me.PaleontologyMapSymbolsToolStripMenuItem.Name = "PaleontologyMapSymbolsToolStripMenuItem"
        Me.PaleontologyMapSymbolsToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.PaleontologyMapSymbolsToolStripMenuItem.Text = "Paleontology Map Symbols"
        '
        'SedimentarySymbolsToolStripMenuItem
        '
        Me.SedimentarySymbolsToolStripMenuItem.Name = "SedimentarySymbolsToolStripMenuItem"
        Me.SedimentarySymbolsToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.SedimentarySymbolsToolStripMenuItem.Text = "Sedimentary Symbols"
        '
        'TimeScaleToolStripMenuItem
        '
        Me.TimeScaleToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CenozoicToolStripMenuItem, Me.MesozoicToolStripMenuItem, Me.PaleozoicToolStripMenuItem, Me.PrecambrianToolStripMenuItem})
        Me.TimeScaleToolStripMenuItem.Name = "TimeScaleToolStripMenuItem"
        Me.TimeScaleToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.TimeScaleToolStripMenuItem.Text = "Time Scale"
        '
        'CenozoicToolStripMenuItem
        '
        Me.CenozoicToolStripMenuItem.Name = "CenozoicToolStripMenuItem"
        Me.CenozoicToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.CenozoicToolStripMenuItem.Text = "Cenozoic"
        '
        'MesozoicToolStripMenuItem
        '
        Me.MesozoicToolStripMenuItem.Name = "MesozoicToolStripMenuItem"
        Me.MesozoicToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.MesozoicToolStripMenuItem.Text = "Mesozoic"
        '
        'PaleozoicToolStripMenuItem
        '
        Me.PaleozoicToolStripMenuItem.Name = "PaleozoicToolStripMenuItem"
        Me.PaleozoicToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.PaleozoicToolStripMenuItem.Text = "Paleozoic"
        '
        'PrecambrianToolStripMenuItem
        '
        Me.PrecambrianToolStripMenuItem.Name = "PrecambrianToolStripMenuItem"
        Me.PrecambrianToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.PrecambrianToolStripMenuItem.Text = "Precambrian"
        '
        'mnuPlot
        '
        Me.mnuPlot.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem19, Me.ClassificationPlotToolStripMenuItem, Me.DiscriminationPlotToolStripMenuItem, Me.LogPlotToolStripMenuItem, Me.ToolStripMenuItem29, Me.SpiderPlotToolStripMenuItem, Me.TernaryDiamondPlotToolStripMenuItem, Me.XYPlotToolStripMenuItem})
        Me.mnuPlot.Name = "mnuPlot"
        Me.mnuPlot.Size = New System.Drawing.Size(40, 20)
        Me.mnuPlot.Text = "&Plot"
        '
        'ToolStripMenuItem19
        '
        Me.ToolStripMenuItem19.Name = "ToolStripMenuItem19"
        Me.ToolStripMenuItem19.Size = New System.Drawing.Size(190, 22)
        Me.ToolStripMenuItem19.Text = "Bar Chart"
        '
        'ClassificationPlotToolStripMenuItem
        '
        Me.ClassificationPlotToolStripMenuItem.Name = "ClassificationPlotToolStripMenuItem"
        Me.ClassificationPlotToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.ClassificationPlotToolStripMenuItem.Text = "Classification Plot"
        '
        'DiscriminationPlotToolStripMenuItem
        '
        Me.DiscriminationPlotToolStripMenuItem.Name = "DiscriminationPlotToolStripMenuItem"
        Me.DiscriminationPlotToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.DiscriminationPlotToolStripMenuItem.Text = "Discrimination Plot"
        '
        'LogPlotToolStripMenuItem
        '
        Me.LogPlotToolStripMenuItem.Name = "LogPlotToolStripMenuItem"
        Me.LogPlotToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.LogPlotToolStripMenuItem.Text = "Log Plot"
        '
        'ToolStripMenuItem29
        '
        Me.ToolStripMenuItem29.Name = "ToolStripMenuItem29"
        Me.ToolStripMenuItem29.Size = New System.Drawing.Size(190, 22)
        Me.ToolStripMenuItem29.Text = "Pie Chart"
        '
        'SpiderPlotToolStripMenuItem
        '
        Me.SpiderPlotToolStripMenuItem.Name = "SpiderPlotToolStripMenuItem"
        Me.SpiderPlotToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.SpiderPlotToolStripMenuItem.Text = "Spider Plot"
        '
        'TernaryDiamondPlotToolStripMenuItem
        '
        Me.TernaryDiamondPlotToolStripMenuItem.Name = "TernaryDiamondPlotToolStripMenuItem"
        Me.TernaryDiamondPlotToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.TernaryDiamondPlotToolStripMenuItem.Text = "Ternary/Diamond Plot"
        '
        'XYPlotToolStripMenuItem
        '
        Me.XYPlotToolStripMenuItem.Name = "XYPlotToolStripMenuItem"
        Me.XYPlotToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.XYPlotToolStripMenuItem.Text = "XY Plot"
        '
        'mnuWindows
        '
        Me.mnuWindows.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CascadeToolStripMenuItem, Me.TileVerticalToolStripMenuItem, Me.TileHorizontalToolStripMenuItem, Me.CloseAllToolStripMenuItem, Me.ArrangeIconsToolStripMenuItem, Me.PlotWindowsToolStripMenuItem})
        Me.mnuWindows.Name = "mnuWindows"
        Me.mnuWindows.Size = New System.Drawing.Size(68, 20)
        Me.mnuWindows.Text = "&Windows"
        '
        'CascadeToolStripMenuItem
        '
        Me.CascadeToolStripMenuItem.Name = "CascadeToolStripMenuItem"
        Me.CascadeToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.CascadeToolStripMenuItem.Text = "&Cascade"
        '
        'TileVerticalToolStripMenuItem
        '
        Me.TileVerticalToolStripMenuItem.Name = "TileVerticalToolStripMenuItem"
        Me.TileVerticalToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.TileVerticalToolStripMenuItem.Text = "Tile &Vertical"
        '
        'TileHorizontalToolStripMenuItem
        '
        Me.TileHorizontalToolStripMenuItem.Name = "TileHorizontalToolStripMenuItem"
        Me.TileHorizontalToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.TileHorizontalToolStripMenuItem.Text = "Tile &Horizontal"
        '
        'CloseAllToolStripMenuItem
        '
        Me.CloseAllToolStripMenuItem.Name = "CloseAllToolStripMenuItem"
        Me.CloseAllToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.CloseAllToolStripMenuItem.Text = "C&lose All"
        '
        'ArrangeIconsToolStripMenuItem
        '
        Me.ArrangeIconsToolStripMenuItem.Name = "ArrangeIconsToolStripMenuItem"
        Me.ArrangeIconsToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.ArrangeIconsToolStripMenuItem.Text = "&Arrange Icons"
        '
        'PlotWindowsToolStripMenuItem
        '
        Me.PlotWindowsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ListToolStripMenuItem})
        Me.PlotWindowsToolStripMenuItem.Name = "PlotWindowsToolStripMenuItem"
        Me.PlotWindowsToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.PlotWindowsToolStripMenuItem.Text = "More Windows"
        '
        'ListToolStripMenuItem
        '
        Me.ListToolStripMenuItem.Name = "ListToolStripMenuItem"
        Me.ListToolStripMenuItem.Size = New System.Drawing.Size(92, 22)
        Me.ListToolStripMenuItem.Text = "List"
        '
        'HelpMenu
        '
        Me.HelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContentsToolStripMenuItem, Me.ToolStripSeparator28, Me.ToolStripMenuItem14, Me.ToolStripSeparator8, Me.ToolStripMenuItem15, Me.ToolStripMenuItem16, Me.ToolStripSeparator27, Me.ToolStripMenuItem2, Me.ToolStripMenuItem26, Me.ToolStripSeparator31, Me.ToolStripMenuItem3, Me.ToolStripMenuItem1, Me.ToolStripSeparator30, Me.AboutToolStripMenuItem})
        Me.HelpMenu.Name = "HelpMenu"
        Me.HelpMenu.Size = New System.Drawing.Size(44, 20)
        Me.HelpMenu.Text = "&Help"
        '
        'ContentsToolStripMenuItem
        '
        Me.ContentsToolStripMenuItem.Name = "ContentsToolStripMenuItem"
        Me.ContentsToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.F1 Or System.Windows.Forms.Keys.Control), System.Windows.Forms.Keys)
        Me.ContentsToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.ContentsToolStripMenuItem.Text = "&Contents"
        '
        'ToolStripSeparator28
        '
        Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
        Me.ToolStripSeparator28.Size = New System.Drawing.Size(218, 6)
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(221, 22)
        Me.ToolStripMenuItem14.Text = "Rock Classification Wizard..."
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(218, 6)
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(221, 22)
        Me.ToolStripMenuItem15.Text = "Internet Home Page..."
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(221, 22)
        Me.ToolStripMenuItem16.Text = "Update..."
        '
        'ToolStripSeparator27
        '
        Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
        Me.ToolStripSeparator27.Size = New System.Drawing.Size(218, 6)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(221, 22)
        Me.ToolStripMenuItem2.Text = "Demo Data Geochem..."
        '
        'ToolStripMenuItem26
        '
        Me.ToolStripMenuItem26.Name = "ToolStripMenuItem26"
        Me.ToolStripMenuItem26.Size = New System.Drawing.Size(221, 22)
        Me.ToolStripMenuItem26.Text = "Demo Data Modal..."
        '
        'ToolStripSeparator31
        '
        Me.ToolStripSeparator31.Name = "ToolStripSeparator31"
        Me.ToolStripSeparator31.Size = New System.Drawing.Size(218, 6)
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(221, 22)
        Me.ToolStripMenuItem3.Text = "Deactivate..."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(221, 22)
        Me.ToolStripMenuItem1.Text = "Register..."
        '
        'ToolStripSeparator30
        '
        Me.ToolStripSeparator30.Name = "ToolStripSeparator30"
        Me.ToolStripSeparator30.Size = New System.Drawing.Size(218, 6)
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.AboutToolStripMenuItem.Text = "&About ..."
        '
        'ToolStrip
        '
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripButton, Me.OpenToolStripButton, Me.butSave, Me.ToolStripSeparator1, Me.butPrint, Me.butPrintPreview, Me.ToolStripSeparator2, Me.HelpToolStripButton})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(753, 25)
        Me.ToolStrip.TabIndex = 6
        Me.ToolStrip.Text = "ToolStrip"
        '
        'NewToolStripButton
        '
        Me.NewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NewToolStripButton.Image = CType(resources.GetObject("NewToolStripButton.Image"), System.Drawing.Image)
        Me.NewToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.NewToolStripButton.Name = "NewToolStripButton"
        Me.NewToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.NewToolStripButton.Text = "New"
        '
        'OpenToolStripButton
        '
        Me.OpenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OpenToolStripButton.Image = CType(resources.GetObject("OpenToolStripButton.Image"), System.Drawing.Image)
        Me.OpenToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.OpenToolStripButton.Name = "OpenToolStripButton"
        Me.OpenToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.OpenToolStripButton.Text = "Open"
        '
        'butSave
        '
        Me.butSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butSave.Image = CType(resources.GetObject("butSave.Image"), System.Drawing.Image)
        Me.butSave.ImageTransparentColor = System.Drawing.Color.Black
        Me.butSave.Name = "butSave"
        Me.butSave.Size = New System.Drawing.Size(23, 22)
        Me.butSave.Text = "Save"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'butPrint
        '
        Me.butPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butPrint.Image = CType(resources.GetObject("butPrint.Image"), System.Drawing.Image)
        Me.butPrint.ImageTransparentColor = System.Drawing.Color.Black
        Me.butPrint.Name = "butPrint"
        Me.butPrint.Size = New System.Drawing.Size(23, 22)
        Me.butPrint.Text = "Print"
        '
        'butPrintPreview
        '
        Me.butPrintPreview.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butPrintPreview.Image = CType(resources.GetObject("butPrintPreview.Image"), System.Drawing.Image)
        Me.butPrintPreview.ImageTransparentColor = System.Drawing.Color.Black
        Me.butPrintPreview.Name = "butPrintPreview"
        Me.butPrintPreview.Size = New System.Drawing.Size(23, 22)
        Me.butPrintPreview.Text = "Print Preview"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'HelpToolStripButton
        '
        Me.HelpToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HelpToolStripButton.Image = CType(resources.GetObject("HelpToolStripButton.Image"), System.Drawing.Image)
        Me.HelpToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.HelpToolStripButton.Name = "HelpToolStripButton"
        Me.HelpToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.HelpToolStripButton.Text = "Help"
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel, Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel3, Me.ToolStripStatusLabel4, Me.ToolStripStatusLabel5})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 431)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(753, 22)
        Me.StatusStrip.TabIndex = 7
        Me.StatusStrip.Text = "StatusStrip"
        '
        'ToolStripStatusLabel
        '
        Me.ToolStripStatusLabel.Name = "ToolStripStatusLabel"
        Me.ToolStripStatusLabel.Size = New System.Drawing.Size(39, 17)
        Me.ToolStripStatusLabel.Text = "Status"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(31, 17)
        Me.ToolStripStatusLabel1.Text = "Type"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(33, 17)
        Me.ToolStripStatusLabel2.Text = "Row:"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(57, 17)
        Me.ToolStripStatusLabel3.Text = "RowNum"
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.Size = New System.Drawing.Size(25, 17)
        Me.ToolStripStatusLabel4.Text = "Col"
        '
        'ToolStripStatusLabel5
        '
        Me.ToolStripStatusLabel5.Name = "ToolStripStatusLabel5"
        Me.ToolStripStatusLabel5.Size = New System.Drawing.Size(52, 17)
        Me.ToolStripStatusLabel5.Text = "ColNum"
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'ToolStripMenuItem39
        '
        Me.ToolStripMenuItem39.Name = "ToolStripMenuItem39"
        Me.ToolStripMenuItem39.Size = New System.Drawing.Size(276, 22)
        Me.ToolStripMenuItem39.Text = "Mohs Hardness"
        '
        'MDIForm1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(753, 453)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.StatusStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "MDIForm1"
        Me.Text = "MDIForm1"
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
