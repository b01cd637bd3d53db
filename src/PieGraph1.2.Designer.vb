Partial Class PieGraph1
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PieGraph1))
		Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
		Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
		Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButton11 = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButton10 = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
		Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
		Me.PointsToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
		Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
		Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
		Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.OpenTemplateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.SaveDiagramAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
		Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
		Me.PrintDiagramToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
		Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.UndoDrawToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
		Me.DeleteAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
		Me.CopyDiagramToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
		Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
		Me.AxesFontToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.AxesLabelFontToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.FontsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
		Me.DiagramColorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.DrawColorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
		Me.SetTitleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
		Me.BoxDraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
		Me.LineDrawToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.InsertTextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.SymbolPenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.SymbolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
		Me.ChartEditorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.BorderSizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
		Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
		Me.DisplayTablesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
		Me.ShowGridToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
		Me.SymbolDescriprtionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
		Me.ChartLegendToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
		Me.TickMarksToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.AxesTitlesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
		Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
		Me.TrueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.FalseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
		Me.DChartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ContentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
		Me.AboutZaldeToToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.FontDialog1 = New System.Windows.Forms.FontDialog()
		Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
		Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
		Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
		Me.PrintDocument2 = New System.Drawing.Printing.PrintDocument()
		Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
		Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
		Me.TChart1 = New Steema.TeeChart.TChart()
		Me.Pie1 = New Steema.TeeChart.Styles.Pie()
		Me.DrawLine1 = New Steema.TeeChart.Tools.DrawLine()
		Me.DrawLine2 = New Steema.TeeChart.Tools.DrawLine()
		Me.RectangleTool1 = New Steema.TeeChart.Tools.RectangleTool()
		Me.DrawLine3 = New Steema.TeeChart.Tools.DrawLine()
		Me.DrawLine4 = New Steema.TeeChart.Tools.DrawLine()
		Me.DrawLine5 = New Steema.TeeChart.Tools.DrawLine()
		Me.DrawLine6 = New Steema.TeeChart.Tools.DrawLine()
		Me.Rotate1 = New Steema.TeeChart.Tools.Rotate()
		Me.LegendScrollBar1 = New Steema.TeeChart.Tools.LegendScrollBar()
		Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
		Me.VScrollBar1 = New System.Windows.Forms.VScrollBar()
		Me.HScrollBar1 = New System.Windows.Forms.HScrollBar()
		Me.DDepthToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem17 = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem18 = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem19 = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStrip1.SuspendLayout()
		Me.MenuStrip1.SuspendLayout()
		Me.SuspendLayout()
		'
		'ToolStrip1
		'
		Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton2, Me.ToolStripSeparator1, Me.ToolStripButton9, Me.ToolStripButton3, Me.ToolStripButton4, Me.ToolStripButton5, Me.ToolStripButton11, Me.ToolStripButton6, Me.ToolStripButton7, Me.ToolStripButton8, Me.ToolStripButton10, Me.ToolStripSeparator2, Me.ToolStripLabel2, Me.PointsToolStripLabel3, Me.ToolStripSeparator4})
		Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
		Me.ToolStrip1.Name = "ToolStrip1"
		Me.ToolStrip1.Size = New System.Drawing.Size(759, 25)
		Me.ToolStrip1.TabIndex = 0
		Me.ToolStrip1.Text = "ToolStrip1"
		'
		'ToolStripButton1
		'
		Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
		Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Silver
		Me.ToolStripButton1.Name = "ToolStripButton1"
		Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
		Me.ToolStripButton1.Text = "ToolStripButton1"
		Me.ToolStripButton1.ToolTipText = "Delete All"
		'
		'ToolStripButton2
		'
		Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
		Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Silver
		Me.ToolStripButton2.Name = "ToolStripButton2"
		Me.ToolStripButton2.Size = New System.Drawing.Size(23, 22)
		Me.ToolStripButton2.Text = "ToolStripButton2"
		Me.ToolStripButton2.ToolTipText = "Undo"
		Me.ToolStripButton2.Visible = False
		'
		'ToolStripSeparator1
		'
		Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
		Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
		'
		'ToolStripButton9
		'
		Me.ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton9.Image = CType(resources.GetObject("ToolStripButton9.Image"), System.Drawing.Image)
		Me.ToolStripButton9.ImageTransparentColor = System.Drawing.Color.Silver
		Me.ToolStripButton9.Name = "ToolStripButton9"
		Me.ToolStripButton9.Size = New System.Drawing.Size(23, 22)
		Me.ToolStripButton9.Text = "Cursor"
		'
		'ToolStripButton3
		'
		Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
		Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButton3.Name = "ToolStripButton3"
		Me.ToolStripButton3.Size = New System.Drawing.Size(23, 22)
		Me.ToolStripButton3.Text = "ToolStripButton3"
		Me.ToolStripButton3.ToolTipText = "Pen Draw"
		Me.ToolStripButton3.Visible = False
		'
		'ToolStripButton4
		'
		Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
		Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Silver
		Me.ToolStripButton4.Name = "ToolStripButton4"
		Me.ToolStripButton4.Size = New System.Drawing.Size(23, 22)
		Me.ToolStripButton4.Text = "ToolStripButton4"
		Me.ToolStripButton4.ToolTipText = "Box Draw"
		'
		'ToolStripButton5
		'
		Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
		Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Silver
		Me.ToolStripButton5.Name = "ToolStripButton5"
		Me.ToolStripButton5.Size = New System.Drawing.Size(23, 22)
		Me.ToolStripButton5.Text = "ToolStripButton5"
		Me.ToolStripButton5.ToolTipText = "Line Draw"
		'
		'ToolStripButton11
		'
		Me.ToolStripButton11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton11.Image = CType(resources.GetObject("ToolStripButton11.Image"), System.Drawing.Image)
		Me.ToolStripButton11.ImageTransparentColor = System.Drawing.Color.Silver
		Me.ToolStripButton11.Name = "ToolStripButton11"
		Me.ToolStripButton11.Size = New System.Drawing.Size(23, 22)
		Me.ToolStripButton11.Text = "Ellipse Draw"
		'
		'ToolStripButton6
		'
		Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton6.Image = CType(resources.GetObject("ToolStripButton6.Image"), System.Drawing.Image)
		Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Silver
		Me.ToolStripButton6.Name = "ToolStripButton6"
		Me.ToolStripButton6.Size = New System.Drawing.Size(23, 22)
		Me.ToolStripButton6.Text = "ToolStripButton6"
		Me.ToolStripButton6.ToolTipText = "Symbol"
		'
		'ToolStripButton7
		'
		Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"), System.Drawing.Image)
		Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Silver
		Me.ToolStripButton7.Name = "ToolStripButton7"
		Me.ToolStripButton7.Size = New System.Drawing.Size(23, 22)
		Me.ToolStripButton7.Text = "ToolStripButton7"
		Me.ToolStripButton7.ToolTipText = "Insert Text"
		'
		'ToolStripButton8
		'
		Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton8.Image = CType(resources.GetObject("ToolStripButton8.Image"), System.Drawing.Image)
		Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Silver
		Me.ToolStripButton8.Name = "ToolStripButton8"
		Me.ToolStripButton8.Size = New System.Drawing.Size(23, 22)
		Me.ToolStripButton8.Text = "ToolStripButton8"
		Me.ToolStripButton8.ToolTipText = "Fonts"
		Me.ToolStripButton8.Visible = False
		'
		'ToolStripButton10
		'
		Me.ToolStripButton10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton10.Image = CType(resources.GetObject("ToolStripButton10.Image"), System.Drawing.Image)
		Me.ToolStripButton10.ImageTransparentColor = System.Drawing.Color.White
		Me.ToolStripButton10.Name = "ToolStripButton10"
		Me.ToolStripButton10.Size = New System.Drawing.Size(23, 22)
		Me.ToolStripButton10.Text = "Color"
		'
		'ToolStripSeparator2
		'
		Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
		Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
		'
		'ToolStripLabel2
		'
		Me.ToolStripLabel2.Name = "ToolStripLabel2"
		Me.ToolStripLabel2.Size = New System.Drawing.Size(54, 22)
		Me.ToolStripLabel2.Text = "Samples:"
		'
		'PointsToolStripLabel3
		'
		Me.PointsToolStripLabel3.Name = "PointsToolStripLabel3"
		Me.PointsToolStripLabel3.Size = New System.Drawing.Size(25, 22)
		Me.PointsToolStripLabel3.Text = "100"
		Me.PointsToolStripLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'ToolStripSeparator4
		'
		Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
		Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
		'
		'MenuStrip1
		'
		Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.OptionsToolStripMenuItem, Me.HelpToolStripMenuItem})
		Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
		Me.MenuStrip1.Name = "MenuStrip1"
		Me.MenuStrip1.Size = New System.Drawing.Size(759, 24)
		Me.MenuStrip1.TabIndex = 3
		Me.MenuStrip1.Text = "MenuStrip1"
		'
		'FileToolStripMenuItem
		'
		Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenTemplateToolStripMenuItem, Me.SaveDiagramAsToolStripMenuItem, Me.ToolStripSeparator7, Me.ToolStripMenuItem2, Me.PrintDiagramToolStripMenuItem, Me.ToolStripMenuItem1, Me.ToolStripSeparator8, Me.CloseToolStripMenuItem})
		Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
		Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
		Me.FileToolStripMenuItem.Text = "File"
		'
		'OpenTemplateToolStripMenuItem
		'
		Me.OpenTemplateToolStripMenuItem.Enabled = False
		Me.OpenTemplateToolStripMenuItem.Name = "OpenTemplateToolStripMenuItem"
		Me.OpenTemplateToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
		Me.OpenTemplateToolStripMenuItem.Text = "Open Template..."
		Me.OpenTemplateToolStripMenuItem.Visible = False
		'
		'SaveDiagramAsToolStripMenuItem
		'
		Me.SaveDiagramAsToolStripMenuItem.Name = "SaveDiagramAsToolStripMenuItem"
		Me.SaveDiagramAsToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
		Me.SaveDiagramAsToolStripMenuItem.Text = "Save Diagram As..."
		'
		'ToolStripSeparator7
		'
		Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
		Me.ToolStripSeparator7.Size = New System.Drawing.Size(168, 6)
		'
		'ToolStripMenuItem2
		'
		Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
		Me.ToolStripMenuItem2.Size = New System.Drawing.Size(171, 22)
		Me.ToolStripMenuItem2.Text = "Print Preview..."
		Me.ToolStripMenuItem2.Visible = False
		'
		'PrintDiagramToolStripMenuItem
		'
		Me.PrintDiagramToolStripMenuItem.Name = "PrintDiagramToolStripMenuItem"
		Me.PrintDiagramToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
		Me.PrintDiagramToolStripMenuItem.Text = "Print Diagram..."
		'
		'ToolStripMenuItem1
		'
		Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
		Me.ToolStripMenuItem1.Size = New System.Drawing.Size(171, 22)
		Me.ToolStripMenuItem1.Text = "Page Setup..."
		Me.ToolStripMenuItem1.Visible = False
		'
		'ToolStripSeparator8
		'
		Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
		Me.ToolStripSeparator8.Size = New System.Drawing.Size(168, 6)
		'
		'CloseToolStripMenuItem
		'
		Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
		Me.CloseToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
		Me.CloseToolStripMenuItem.Text = "Close"
		'
		'EditToolStripMenuItem
		'
		Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UndoDrawToolStripMenuItem, Me.ToolStripMenuItem11, Me.DeleteAllToolStripMenuItem, Me.ToolStripSeparator10, Me.CopyDiagramToolStripMenuItem, Me.ToolStripSeparator11, Me.ToolStripMenuItem13, Me.ToolStripSeparator15, Me.AxesFontToolStripMenuItem, Me.AxesLabelFontToolStripMenuItem, Me.FontsToolStripMenuItem, Me.ToolStripSeparator12, Me.DiagramColorToolStripMenuItem, Me.DrawColorToolStripMenuItem, Me.ToolStripSeparator13, Me.SetTitleToolStripMenuItem, Me.ToolStripSeparator14, Me.BoxDraToolStripMenuItem, Me.ToolStripMenuItem3, Me.LineDrawToolStripMenuItem, Me.InsertTextToolStripMenuItem, Me.SymbolPenToolStripMenuItem, Me.SymbolToolStripMenuItem, Me.ToolStripSeparator3, Me.ChartEditorToolStripMenuItem})
		Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
		Me.EditToolStripMenuItem.Size = New System.Drawing.Size(39, 20)
		Me.EditToolStripMenuItem.Text = "Edit"
		'
		'UndoDrawToolStripMenuItem
		'
		Me.UndoDrawToolStripMenuItem.Name = "UndoDrawToolStripMenuItem"
		Me.UndoDrawToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
		Me.UndoDrawToolStripMenuItem.Text = "Undo Draw"
		'
		'ToolStripMenuItem11
		'
		Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
		Me.ToolStripMenuItem11.Size = New System.Drawing.Size(165, 22)
		Me.ToolStripMenuItem11.Text = "Redo"
		Me.ToolStripMenuItem11.Visible = False
		'
		'DeleteAllToolStripMenuItem
		'
		Me.DeleteAllToolStripMenuItem.Name = "DeleteAllToolStripMenuItem"
		Me.DeleteAllToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
		Me.DeleteAllToolStripMenuItem.Text = "Delete All"
		'
		'ToolStripSeparator10
		'
		Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
		Me.ToolStripSeparator10.Size = New System.Drawing.Size(162, 6)
		'
		'CopyDiagramToolStripMenuItem
		'
		Me.CopyDiagramToolStripMenuItem.Name = "CopyDiagramToolStripMenuItem"
		Me.CopyDiagramToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
		Me.CopyDiagramToolStripMenuItem.Text = "Copy Diagram"
		'
		'ToolStripSeparator11
		'
		Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
		Me.ToolStripSeparator11.Size = New System.Drawing.Size(162, 6)
		'
		'ToolStripMenuItem13
		'
		Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
		Me.ToolStripMenuItem13.Size = New System.Drawing.Size(165, 22)
		Me.ToolStripMenuItem13.Text = "Refresh"
		'
		'ToolStripSeparator15
		'
		Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
		Me.ToolStripSeparator15.Size = New System.Drawing.Size(162, 6)
		Me.ToolStripSeparator15.Visible = False
		'
		'AxesFontToolStripMenuItem
		'
		Me.AxesFontToolStripMenuItem.Enabled = False
		Me.AxesFontToolStripMenuItem.Name = "AxesFontToolStripMenuItem"
		Me.AxesFontToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
		Me.AxesFontToolStripMenuItem.Text = "Axes Title Font..."
		Me.AxesFontToolStripMenuItem.Visible = False
		'
		'AxesLabelFontToolStripMenuItem
		'
		Me.AxesLabelFontToolStripMenuItem.Enabled = False
		Me.AxesLabelFontToolStripMenuItem.Name = "AxesLabelFontToolStripMenuItem"
		Me.AxesLabelFontToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
		Me.AxesLabelFontToolStripMenuItem.Text = "Axes Label Font..."
		Me.AxesLabelFontToolStripMenuItem.Visible = False
		'
		'FontsToolStripMenuItem
		'
		Me.FontsToolStripMenuItem.Name = "FontsToolStripMenuItem"
		Me.FontsToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
		Me.FontsToolStripMenuItem.Text = "Fonts..."
		Me.FontsToolStripMenuItem.Visible = False
		'
		'ToolStripSeparator12
		'
		Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
		Me.ToolStripSeparator12.Size = New System.Drawing.Size(162, 6)
		'
		'DiagramColorToolStripMenuItem
		'
		Me.DiagramColorToolStripMenuItem.Enabled = False
		Me.DiagramColorToolStripMenuItem.Name = "DiagramColorToolStripMenuItem"
		Me.DiagramColorToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
		Me.DiagramColorToolStripMenuItem.Text = "Diagram Color..."
		Me.DiagramColorToolStripMenuItem.Visible = False
		'
		'DrawColorToolStripMenuItem
		'
		Me.DrawColorToolStripMenuItem.Name = "DrawColorToolStripMenuItem"
		Me.DrawColorToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
		Me.DrawColorToolStripMenuItem.Text = "Draw Color..."
		'
		'ToolStripSeparator13
		'
		Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
		Me.ToolStripSeparator13.Size = New System.Drawing.Size(162, 6)
		'
		'SetTitleToolStripMenuItem
		'
		Me.SetTitleToolStripMenuItem.Name = "SetTitleToolStripMenuItem"
		Me.SetTitleToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
		Me.SetTitleToolStripMenuItem.Text = "Set Title..."
		'
		'ToolStripSeparator14
		'
		Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
		Me.ToolStripSeparator14.Size = New System.Drawing.Size(162, 6)
		'
		'BoxDraToolStripMenuItem
		'
		Me.BoxDraToolStripMenuItem.Name = "BoxDraToolStripMenuItem"
		Me.BoxDraToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
		Me.BoxDraToolStripMenuItem.Text = "Box Draw"
		'
		'ToolStripMenuItem3
		'
		Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
		Me.ToolStripMenuItem3.Size = New System.Drawing.Size(165, 22)
		Me.ToolStripMenuItem3.Text = "Ellipse Draw"
		'
		'LineDrawToolStripMenuItem
		'
		Me.LineDrawToolStripMenuItem.Name = "LineDrawToolStripMenuItem"
		Me.LineDrawToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
		Me.LineDrawToolStripMenuItem.Text = "Line Draw"
		'
		'InsertTextToolStripMenuItem
		'
		Me.InsertTextToolStripMenuItem.Name = "InsertTextToolStripMenuItem"
		Me.InsertTextToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
		Me.InsertTextToolStripMenuItem.Text = "Insert Text"
		'
		'SymbolPenToolStripMenuItem
		'
		Me.SymbolPenToolStripMenuItem.Name = "SymbolPenToolStripMenuItem"
		Me.SymbolPenToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
		Me.SymbolPenToolStripMenuItem.Text = "Pen..."
		Me.SymbolPenToolStripMenuItem.Visible = False
		'
		'SymbolToolStripMenuItem
		'
		Me.SymbolToolStripMenuItem.Name = "SymbolToolStripMenuItem"
		Me.SymbolToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
		Me.SymbolToolStripMenuItem.Text = "Symbol..."
		'
		'ToolStripSeparator3
		'
		Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
		Me.ToolStripSeparator3.Size = New System.Drawing.Size(162, 6)
		Me.ToolStripSeparator3.Visible = False
		'
		'ChartEditorToolStripMenuItem
		'
		Me.ChartEditorToolStripMenuItem.Enabled = False
		Me.ChartEditorToolStripMenuItem.Name = "ChartEditorToolStripMenuItem"
		Me.ChartEditorToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
		Me.ChartEditorToolStripMenuItem.Text = "Chart Editor..."
		Me.ChartEditorToolStripMenuItem.Visible = False
		'
		'OptionsToolStripMenuItem
		'
		Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BorderSizeToolStripMenuItem, Me.ToolStripSeparator16, Me.ToolStripMenuItem10, Me.DisplayTablesToolStripMenuItem, Me.ToolStripSeparator17, Me.ShowGridToolStripMenuItem, Me.ToolStripSeparator20, Me.SymbolDescriprtionsToolStripMenuItem, Me.ToolStripMenuItem4, Me.ToolStripSeparator21, Me.TickMarksToolStripMenuItem, Me.AxesTitlesToolStripMenuItem, Me.ToolStripSeparator9, Me.ToolStripMenuItem14, Me.ToolStripMenuItem12, Me.ToolStripSeparator6, Me.DChartToolStripMenuItem, Me.DDepthToolStripMenuItem})
		Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
		Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
		Me.OptionsToolStripMenuItem.Text = "Options"
		'
		'BorderSizeToolStripMenuItem
		'
		Me.BorderSizeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem5, Me.ToolStripMenuItem6, Me.ToolStripMenuItem7, Me.ToolStripMenuItem8, Me.ToolStripMenuItem9})
		Me.BorderSizeToolStripMenuItem.Enabled = False
		Me.BorderSizeToolStripMenuItem.Name = "BorderSizeToolStripMenuItem"
		Me.BorderSizeToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
		Me.BorderSizeToolStripMenuItem.Text = "Border Size"
		Me.BorderSizeToolStripMenuItem.Visible = False
		'
		'ToolStripMenuItem5
		'
		Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
		Me.ToolStripMenuItem5.Size = New System.Drawing.Size(80, 22)
		Me.ToolStripMenuItem5.Text = "1"
		'
		'ToolStripMenuItem6
		'
		Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
		Me.ToolStripMenuItem6.Size = New System.Drawing.Size(80, 22)
		Me.ToolStripMenuItem6.Text = "2"
		'
		'ToolStripMenuItem7
		'
		Me.ToolStripMenuItem7.Checked = True
		Me.ToolStripMenuItem7.CheckState = System.Windows.Forms.CheckState.Checked
		Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
		Me.ToolStripMenuItem7.Size = New System.Drawing.Size(80, 22)
		Me.ToolStripMenuItem7.Text = "3"
		'
		'ToolStripMenuItem8
		'
		Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
		Me.ToolStripMenuItem8.Size = New System.Drawing.Size(80, 22)
		Me.ToolStripMenuItem8.Text = "4"
		'
		'ToolStripMenuItem9
		'
		Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
		Me.ToolStripMenuItem9.Size = New System.Drawing.Size(80, 22)
		Me.ToolStripMenuItem9.Text = "5"
		'
		'ToolStripSeparator16
		'
		Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
		Me.ToolStripSeparator16.Size = New System.Drawing.Size(202, 6)
		Me.ToolStripSeparator16.Visible = False
		'
		'ToolStripMenuItem10
		'
		Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
		Me.ToolStripMenuItem10.Size = New System.Drawing.Size(205, 22)
		Me.ToolStripMenuItem10.Text = "Data Information Display"
		'
		'DisplayTablesToolStripMenuItem
		'
		Me.DisplayTablesToolStripMenuItem.Enabled = False
		Me.DisplayTablesToolStripMenuItem.Name = "DisplayTablesToolStripMenuItem"
		Me.DisplayTablesToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
		Me.DisplayTablesToolStripMenuItem.Text = "Display Tables"
		Me.DisplayTablesToolStripMenuItem.Visible = False
		'
		'ToolStripSeparator17
		'
		Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
		Me.ToolStripSeparator17.Size = New System.Drawing.Size(202, 6)
		Me.ToolStripSeparator17.Visible = False
		'
		'ShowGridToolStripMenuItem
		'
		Me.ShowGridToolStripMenuItem.Enabled = False
		Me.ShowGridToolStripMenuItem.Name = "ShowGridToolStripMenuItem"
		Me.ShowGridToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
		Me.ShowGridToolStripMenuItem.Text = "Show Grid"
		Me.ShowGridToolStripMenuItem.Visible = False
		'
		'ToolStripSeparator20
		'
		Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
		Me.ToolStripSeparator20.Size = New System.Drawing.Size(202, 6)
		'
		'SymbolDescriprtionsToolStripMenuItem
		'
		Me.SymbolDescriprtionsToolStripMenuItem.Enabled = False
		Me.SymbolDescriprtionsToolStripMenuItem.Name = "SymbolDescriprtionsToolStripMenuItem"
		Me.SymbolDescriprtionsToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
		Me.SymbolDescriprtionsToolStripMenuItem.Text = "Symbol Descriptions..."
		Me.SymbolDescriprtionsToolStripMenuItem.Visible = False
		'
		'ToolStripMenuItem4
		'
		Me.ToolStripMenuItem4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ChartLegendToolStripMenuItem})
		Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
		Me.ToolStripMenuItem4.Size = New System.Drawing.Size(205, 22)
		Me.ToolStripMenuItem4.Text = "Legends"
		'
		'ChartLegendToolStripMenuItem
		'
		Me.ChartLegendToolStripMenuItem.Name = "ChartLegendToolStripMenuItem"
		Me.ChartLegendToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
		Me.ChartLegendToolStripMenuItem.Text = "Chart Legend..."
		'
		'ToolStripSeparator21
		'
		Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
		Me.ToolStripSeparator21.Size = New System.Drawing.Size(202, 6)
		Me.ToolStripSeparator21.Visible = False
		'
		'TickMarksToolStripMenuItem
		'
		Me.TickMarksToolStripMenuItem.Checked = True
		Me.TickMarksToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
		Me.TickMarksToolStripMenuItem.Enabled = False
		Me.TickMarksToolStripMenuItem.Name = "TickMarksToolStripMenuItem"
		Me.TickMarksToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
		Me.TickMarksToolStripMenuItem.Text = "Tick Marks"
		Me.TickMarksToolStripMenuItem.Visible = False
		'
		'AxesTitlesToolStripMenuItem
		'
		Me.AxesTitlesToolStripMenuItem.Enabled = False
		Me.AxesTitlesToolStripMenuItem.Name = "AxesTitlesToolStripMenuItem"
		Me.AxesTitlesToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
		Me.AxesTitlesToolStripMenuItem.Text = "Axes Titles"
		Me.AxesTitlesToolStripMenuItem.Visible = False
		'
		'ToolStripSeparator9
		'
		Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
		Me.ToolStripSeparator9.Size = New System.Drawing.Size(202, 6)
		'
		'ToolStripMenuItem14
		'
		Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
		Me.ToolStripMenuItem14.Size = New System.Drawing.Size(205, 22)
		Me.ToolStripMenuItem14.Text = "Chart Size..."
		'
		'ToolStripMenuItem12
		'
		Me.ToolStripMenuItem12.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TrueToolStripMenuItem, Me.FalseToolStripMenuItem})
		Me.ToolStripMenuItem12.Enabled = False
		Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
		Me.ToolStripMenuItem12.Size = New System.Drawing.Size(205, 22)
		Me.ToolStripMenuItem12.Text = "Zoom"
		Me.ToolStripMenuItem12.Visible = False
		'
		'TrueToolStripMenuItem
		'
		Me.TrueToolStripMenuItem.Name = "TrueToolStripMenuItem"
		Me.TrueToolStripMenuItem.Size = New System.Drawing.Size(100, 22)
		Me.TrueToolStripMenuItem.Text = "True"
		'
		'FalseToolStripMenuItem
		'
		Me.FalseToolStripMenuItem.Name = "FalseToolStripMenuItem"
		Me.FalseToolStripMenuItem.Size = New System.Drawing.Size(100, 22)
		Me.FalseToolStripMenuItem.Text = "False"
		'
		'ToolStripSeparator6
		'
		Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
		Me.ToolStripSeparator6.Size = New System.Drawing.Size(202, 6)
		'
		'DChartToolStripMenuItem
		'
		Me.DChartToolStripMenuItem.Name = "DChartToolStripMenuItem"
		Me.DChartToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
		Me.DChartToolStripMenuItem.Text = "3D Chart"
		'
		'HelpToolStripMenuItem
		'
		Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContentsToolStripMenuItem, Me.ToolStripSeparator22, Me.AboutZaldeToToolStripMenuItem})
		Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
		Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
		Me.HelpToolStripMenuItem.Text = "Help"
		'
		'ContentsToolStripMenuItem
		'
		Me.ContentsToolStripMenuItem.Name = "ContentsToolStripMenuItem"
		Me.ContentsToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
		Me.ContentsToolStripMenuItem.Text = "Contents"
		'
		'ToolStripSeparator22
		'
		Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
		Me.ToolStripSeparator22.Size = New System.Drawing.Size(119, 6)
		'
		'AboutZaldeToToolStripMenuItem
		'
		Me.AboutZaldeToToolStripMenuItem.Name = "AboutZaldeToToolStripMenuItem"
		Me.AboutZaldeToToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
		Me.AboutZaldeToToolStripMenuItem.Text = "About..."
		'
		'PrintDialog1
		'
		Me.PrintDialog1.UseEXDialog = True
		'
		'PrintPreviewDialog1
		'
		Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
		Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
		Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
		Me.PrintPreviewDialog1.Enabled = True
		Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
		Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
		Me.PrintPreviewDialog1.Visible = False
		'
		'TChart1
		'
		Me.TChart1.Aspect.Elevation = 315
		Me.TChart1.Aspect.ElevationFloat = 315.0R
		Me.TChart1.Aspect.Orthogonal = False
		Me.TChart1.Aspect.Perspective = 0
		Me.TChart1.Aspect.Rotation = 360
		Me.TChart1.Aspect.RotationFloat = 360.0R
		Me.TChart1.Aspect.View3D = False
		Me.TChart1.Axes.Bottom.Automatic = False
		Me.TChart1.Axes.Bottom.AutomaticMaximum = False
		Me.TChart1.Axes.Bottom.AutomaticMinimum = False
		CType(Me.TChart1.Axes.Bottom.AxisPen, Steema.TeeChart.Drawing.ChartPen).Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.TChart1.Axes.Bottom.Grid.Centered = True
		CType(Me.TChart1.Axes.Bottom.Grid, Steema.TeeChart.Drawing.ChartPen).Style = System.Drawing.Drawing2D.DashStyle.Solid
		CType(Me.TChart1.Axes.Bottom.Grid, Steema.TeeChart.Drawing.ChartPen).Transparency = 100
		CType(Me.TChart1.Axes.Bottom.Grid, Steema.TeeChart.Drawing.ChartPen).Width = 2
		Me.TChart1.Axes.Bottom.Increment = 10.0R
		CType(Me.TChart1.Axes.Bottom.Labels, Steema.TeeChart.Drawing.Shape).Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		CType(Me.TChart1.Axes.Bottom.Labels, Steema.TeeChart.Drawing.Shape).Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.TChart1.Axes.Bottom.Labels.OnAxis = False
		Me.TChart1.Axes.Bottom.Maximum = 78.0R
		Me.TChart1.Axes.Bottom.Minimum = 5.0R
		Me.TChart1.Axes.Bottom.MinorGrid.Visible = True
		Me.TChart1.Axes.Bottom.MinorTickCount = 9
		CType(Me.TChart1.Axes.Bottom.MinorTicks, Steema.TeeChart.Drawing.ChartPen).Color = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.TChart1.Axes.Bottom.MinorTicks.Length = 7
		CType(Me.TChart1.Axes.Bottom.MinorTicks, Steema.TeeChart.Drawing.ChartPen).Width = 2
		Me.TChart1.Axes.Bottom.PositionUnits = Steema.TeeChart.PositionUnits.Pixels
		Me.TChart1.Axes.Bottom.TickOnLabelsOnly = False
		CType(Me.TChart1.Axes.Bottom.Ticks, Steema.TeeChart.Drawing.ChartPen).Color = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		CType(Me.TChart1.Axes.Bottom.Ticks, Steema.TeeChart.Drawing.ChartPen).EndCap = System.Drawing.Drawing2D.LineCap.Round
		Me.TChart1.Axes.Bottom.Ticks.Length = 0
		CType(Me.TChart1.Axes.Bottom.Ticks, Steema.TeeChart.Drawing.ChartPen).Width = 2
		CType(Me.TChart1.Axes.Bottom.TicksInner, Steema.TeeChart.Drawing.ChartPen).Color = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		CType(Me.TChart1.Axes.Bottom.TicksInner, Steema.TeeChart.Drawing.ChartPen).Visible = True
		CType(Me.TChart1.Axes.Bottom.TicksInner, Steema.TeeChart.Drawing.ChartPen).Width = 2
		CType(Me.TChart1.Axes.Bottom.Title, Steema.TeeChart.Drawing.Shape).Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		CType(Me.TChart1.Axes.Bottom.Title, Steema.TeeChart.Drawing.Shape).Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.TChart1.Axes.Bottom.Visible = False
		CType(CType(Me.TChart1.Axes.Depth, Steema.TeeChart.Axis).Labels, Steema.TeeChart.Drawing.Shape).Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		CType(CType(Me.TChart1.Axes.Depth, Steema.TeeChart.Axis).Labels, Steema.TeeChart.Drawing.Shape).Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		CType(Me.TChart1.Axes.Depth, Steema.TeeChart.Axis).MaximumOffset = 5
		CType(Me.TChart1.Axes.Depth, Steema.TeeChart.Axis).MinimumOffset = 5
		CType(CType(Me.TChart1.Axes.Depth, Steema.TeeChart.Axis).Title, Steema.TeeChart.Drawing.Shape).Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		CType(CType(Me.TChart1.Axes.Depth, Steema.TeeChart.Axis).Title, Steema.TeeChart.Drawing.Shape).Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		CType(CType(Me.TChart1.Axes.DepthTop, Steema.TeeChart.Axis).Labels, Steema.TeeChart.Drawing.Shape).Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		CType(CType(Me.TChart1.Axes.DepthTop, Steema.TeeChart.Axis).Labels, Steema.TeeChart.Drawing.Shape).Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		CType(Me.TChart1.Axes.DepthTop, Steema.TeeChart.Axis).MaximumOffset = 5
		CType(Me.TChart1.Axes.DepthTop, Steema.TeeChart.Axis).MinimumOffset = 5
		CType(CType(Me.TChart1.Axes.DepthTop, Steema.TeeChart.Axis).Title, Steema.TeeChart.Drawing.Shape).Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		CType(CType(Me.TChart1.Axes.DepthTop, Steema.TeeChart.Axis).Title, Steema.TeeChart.Drawing.Shape).Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.TChart1.Axes.Left.Grid.Centered = True
		CType(Me.TChart1.Axes.Left.Labels, Steema.TeeChart.Drawing.Shape).Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		CType(Me.TChart1.Axes.Left.Labels, Steema.TeeChart.Drawing.Shape).Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.TChart1.Axes.Left.MaximumOffset = 5
		Me.TChart1.Axes.Left.MinimumOffset = 5
		Me.TChart1.Axes.Left.MinorTickCount = 9
		CType(Me.TChart1.Axes.Left.MinorTicks, Steema.TeeChart.Drawing.ChartPen).Visible = False
		Me.TChart1.Axes.Left.Ticks.Length = 7
		CType(Me.TChart1.Axes.Left.Ticks, Steema.TeeChart.Drawing.ChartPen).Width = 2
		CType(Me.TChart1.Axes.Left.Title, Steema.TeeChart.Drawing.Shape).Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		CType(Me.TChart1.Axes.Left.Title, Steema.TeeChart.Drawing.Shape).Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.TChart1.Axes.Left.Visible = False
		Me.TChart1.Axes.Right.Grid.DrawEvery = 2
		CType(Me.TChart1.Axes.Right.Grid, Steema.TeeChart.Drawing.ChartPen).Visible = False
		CType(Me.TChart1.Axes.Right.Labels, Steema.TeeChart.Drawing.Shape).Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		CType(Me.TChart1.Axes.Right.Labels, Steema.TeeChart.Drawing.Shape).Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.TChart1.Axes.Right.MaximumOffset = 5
		Me.TChart1.Axes.Right.MinimumOffset = 5
		CType(Me.TChart1.Axes.Right.MinorTicks, Steema.TeeChart.Drawing.ChartPen).Visible = False
		Me.TChart1.Axes.Right.Ticks.Length = 7
		CType(Me.TChart1.Axes.Right.Ticks, Steema.TeeChart.Drawing.ChartPen).Width = 2
		CType(Me.TChart1.Axes.Right.Title, Steema.TeeChart.Drawing.Shape).Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		CType(Me.TChart1.Axes.Right.Title, Steema.TeeChart.Drawing.Shape).Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.TChart1.Axes.Right.Visible = False
		CType(Me.TChart1.Axes.Top.Labels, Steema.TeeChart.Drawing.Shape).Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		CType(Me.TChart1.Axes.Top.Labels, Steema.TeeChart.Drawing.Shape).Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.TChart1.Axes.Top.MaximumOffset = 5
		Me.TChart1.Axes.Top.MinimumOffset = 5
		CType(Me.TChart1.Axes.Top.Title, Steema.TeeChart.Drawing.Shape).Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		CType(Me.TChart1.Axes.Top.Title, Steema.TeeChart.Drawing.Shape).Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		CType(Me.TChart1.Footer, Steema.TeeChart.Drawing.Shape).Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		CType(Me.TChart1.Footer, Steema.TeeChart.Drawing.Shape).Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		CType(Me.TChart1.Header, Steema.TeeChart.Drawing.Shape).Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		CType(Me.TChart1.Header, Steema.TeeChart.Drawing.Shape).Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		CType(Me.TChart1.Header, Steema.TeeChart.Drawing.TextShape).TextAlign = System.Drawing.StringAlignment.Center
		CType(Me.TChart1.Legend, Steema.TeeChart.Drawing.Shape).Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		CType(Me.TChart1.Legend, Steema.TeeChart.Drawing.Shape).Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		CType(Me.TChart1.Legend.Title, Steema.TeeChart.Drawing.Shape).Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		CType(Me.TChart1.Legend.Title, Steema.TeeChart.Drawing.Shape).Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		CType(Me.TChart1.Legend, Steema.TeeChart.Drawing.Shape).Visible = False
		Me.TChart1.Location = New System.Drawing.Point(21, 368)
		Me.TChart1.Name = "TChart1"
		CType(Me.TChart1.Panel, Steema.TeeChart.Drawing.Shape).Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		CType(Me.TChart1.Panel, Steema.TeeChart.Drawing.Shape).Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		CType(Me.TChart1.Panel, Steema.TeeChart.Drawing.Shape).Brush.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		CType(Me.TChart1.Panel, Steema.TeeChart.Drawing.Shape).Brush.Gradient.Visible = False
		Me.TChart1.Panning.Allow = Steema.TeeChart.ScrollModes.None
		Me.TChart1.Series.Add(Me.Pie1)
		Me.TChart1.Size = New System.Drawing.Size(535, 535)
		CType(Me.TChart1.SubFooter, Steema.TeeChart.Drawing.Shape).Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		CType(Me.TChart1.SubFooter, Steema.TeeChart.Drawing.Shape).Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		CType(Me.TChart1.SubHeader, Steema.TeeChart.Drawing.Shape).Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		CType(Me.TChart1.SubHeader, Steema.TeeChart.Drawing.Shape).Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.TChart1.TabIndex = 4
		Me.TChart1.Tools.Add(Me.DrawLine1)
		Me.TChart1.Tools.Add(Me.DrawLine2)
		Me.TChart1.Tools.Add(Me.RectangleTool1)
		Me.TChart1.Tools.Add(Me.DrawLine3)
		Me.TChart1.Tools.Add(Me.DrawLine4)
		Me.TChart1.Tools.Add(Me.DrawLine5)
		Me.TChart1.Tools.Add(Me.DrawLine6)
		Me.TChart1.Tools.Add(Me.Rotate1)
		Me.TChart1.Tools.Add(Me.LegendScrollBar1)
		CType(Me.TChart1.Walls.Back, Steema.TeeChart.Drawing.Shape).Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		CType(Me.TChart1.Walls.Back, Steema.TeeChart.Drawing.Shape).Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		CType(Me.TChart1.Walls.Bottom, Steema.TeeChart.Drawing.Shape).Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		CType(Me.TChart1.Walls.Bottom, Steema.TeeChart.Drawing.Shape).Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		CType(Me.TChart1.Walls.Left, Steema.TeeChart.Drawing.Shape).Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		CType(Me.TChart1.Walls.Left, Steema.TeeChart.Drawing.Shape).Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		CType(Me.TChart1.Walls.Right, Steema.TeeChart.Drawing.Shape).Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		CType(Me.TChart1.Walls.Right, Steema.TeeChart.Drawing.Shape).Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.TChart1.Walls.Visible = False
		Me.TChart1.Zoom.Animated = True
		Me.TChart1.Zoom.History = True
		Me.TChart1.Zoom.MouseButton = System.Windows.Forms.MouseButtons.Right
		'
		'Pie1
		'
		Me.Pie1.Brush.Color = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(93, Byte), Integer))
		Me.Pie1.Color = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(163, Byte), Integer))
		CType(Me.Pie1.Frame, Steema.TeeChart.Styles.TFrame).Circled = True
		Me.Pie1.Frame.FrameElementPercents = New Double() {25.0R, 60.0R, 15.0R}
		CType(Me.Pie1.Frame, Steema.TeeChart.Styles.TFrame).OuterBand.Gradient.UseMiddle = False
		Me.Pie1.LabelMember = "Labels"
		Me.Pie1.MarksPie.LegSize = 0
		Me.Pie1.MarksPie.VertCenter = False
		Me.Pie1.MultiPie = Steema.TeeChart.Styles.MultiPies.Automatic
		Me.Pie1.OtherSlice.Color = System.Drawing.Color.Empty
		Me.Pie1.OtherSlice.Style = Steema.TeeChart.Styles.PieOtherStyles.None
		Me.Pie1.OtherSlice.Text = ""
		Me.Pie1.OtherSlice.Value = 0.0R
		Me.Pie1.Title = "pie1"
		Me.Pie1.UniqueCustomRadius = True
		Me.Pie1.XValues.DataMember = "Angle"
		Me.Pie1.XValues.Order = Steema.TeeChart.Styles.ValueListOrder.Ascending
		Me.Pie1.YValues.DataMember = "Pie"
		'
		'DrawLine1
		'
		Me.DrawLine1.Style = Steema.TeeChart.Tools.DrawLineStyle.Line
		'
		'DrawLine2
		'
		Me.DrawLine2.Style = Steema.TeeChart.Tools.DrawLineStyle.Line
		'
		'RectangleTool1
		'
		Me.RectangleTool1.AutoSize = False
		Me.RectangleTool1.Callout.ArrowHead = Steema.TeeChart.Styles.ArrowHeadStyles.None
		Me.RectangleTool1.Callout.ArrowHeadDirection = Steema.TeeChart.Styles.ArrowHeadDirection.FromPoint
		Me.RectangleTool1.Callout.ArrowHeadSize = 8
		CType(Me.RectangleTool1.Callout, Steema.TeeChart.Styles.SeriesPointer).Brush.Color = System.Drawing.Color.Black
		Me.RectangleTool1.Callout.Distance = 0
		CType(Me.RectangleTool1.Callout, Steema.TeeChart.Styles.SeriesPointer).Draw3D = False
		CType(Me.RectangleTool1.Callout, Steema.TeeChart.Styles.SeriesPointer).SizeDouble = 0.0R
		CType(Me.RectangleTool1.Callout, Steema.TeeChart.Styles.SeriesPointer).SizeUnits = Steema.TeeChart.Styles.PointerSizeUnits.Pixels
		Me.RectangleTool1.Callout.XPosition = 0
		Me.RectangleTool1.Callout.YPosition = 0
		Me.RectangleTool1.Callout.ZPosition = 0
		Me.RectangleTool1.Cursor = System.Windows.Forms.Cursors.Hand
		Me.RectangleTool1.Height = 50
		Me.RectangleTool1.Left = 10
		CType(Me.RectangleTool1.Shape, Steema.TeeChart.Drawing.Shape).Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		CType(Me.RectangleTool1.Shape, Steema.TeeChart.Drawing.Shape).Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		CType(Me.RectangleTool1.Shape, Steema.TeeChart.Drawing.Shape).Bottom = 60
		CType(Me.RectangleTool1.Shape, Steema.TeeChart.Drawing.Shape).Brush.Color = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.RectangleTool1.Shape.CustomPosition = True
		CType(Me.RectangleTool1.Shape, Steema.TeeChart.Drawing.TextShape).Font.Brush.Color = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		CType(Me.RectangleTool1.Shape, Steema.TeeChart.Drawing.Shape).Left = 10
		CType(Me.RectangleTool1.Shape, Steema.TeeChart.Drawing.Shape).Pen.Transparency = 75
		CType(Me.RectangleTool1.Shape, Steema.TeeChart.Drawing.Shape).Right = 60
		CType(Me.RectangleTool1.Shape, Steema.TeeChart.Drawing.Shape).Shadow.Brush.Color = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
		CType(Me.RectangleTool1.Shape, Steema.TeeChart.Drawing.Shape).Shadow.Visible = False
		CType(Me.RectangleTool1.Shape, Steema.TeeChart.Drawing.Shape).Top = 10
		Me.RectangleTool1.Top = 10
		Me.RectangleTool1.Width = 50
		'
		'DrawLine3
		'
		Me.DrawLine3.Style = Steema.TeeChart.Tools.DrawLineStyle.Line
		'
		'DrawLine4
		'
		Me.DrawLine4.Style = Steema.TeeChart.Tools.DrawLineStyle.Line
		'
		'DrawLine5
		'
		Me.DrawLine5.Style = Steema.TeeChart.Tools.DrawLineStyle.Line
		'
		'DrawLine6
		'
		Me.DrawLine6.Style = Steema.TeeChart.Tools.DrawLineStyle.Line
		'
		'LegendScrollBar1
		'
		CType(Me.LegendScrollBar1, Steema.TeeChart.Tools.ScrollBar).Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		CType(Me.LegendScrollBar1, Steema.TeeChart.Tools.ScrollBar).Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		CType(Me.LegendScrollBar1, Steema.TeeChart.Tools.ScrollBar).Bevel.Outer = Steema.TeeChart.Drawing.BevelStyles.Raised
		CType(Me.LegendScrollBar1, Steema.TeeChart.Tools.ScrollBar).DrawStyle = Steema.TeeChart.Tools.ScrollBarDrawStyle.Always
		CType(Me.LegendScrollBar1, Steema.TeeChart.Tools.ScrollBar).Horizontal = False
		CType(Me.LegendScrollBar1, Steema.TeeChart.Tools.ScrollBar).Pen.Color = System.Drawing.SystemColors.WindowFrame
		CType(Me.LegendScrollBar1, Steema.TeeChart.Tools.ScrollBar).Position = 0
		CType(Me.LegendScrollBar1, Steema.TeeChart.Tools.ScrollBar).Size = 18
		CType(Me.LegendScrollBar1, Steema.TeeChart.Tools.ScrollBar).ThumbBrush.Color = System.Drawing.Color.Silver
		'
		'VScrollBar1
		'
		Me.VScrollBar1.Location = New System.Drawing.Point(392, 130)
		Me.VScrollBar1.Name = "VScrollBar1"
		Me.VScrollBar1.Size = New System.Drawing.Size(20, 55)
		Me.VScrollBar1.TabIndex = 5
		'
		'HScrollBar1
		'
		Me.HScrollBar1.Location = New System.Drawing.Point(327, 283)
		Me.HScrollBar1.Name = "HScrollBar1"
		Me.HScrollBar1.Size = New System.Drawing.Size(33, 20)
		Me.HScrollBar1.TabIndex = 6
		'
		'DDepthToolStripMenuItem
		'
		Me.DDepthToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem15, Me.ToolStripMenuItem16, Me.ToolStripMenuItem17, Me.ToolStripMenuItem18, Me.ToolStripMenuItem19})
		Me.DDepthToolStripMenuItem.Name = "DDepthToolStripMenuItem"
		Me.DDepthToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
		Me.DDepthToolStripMenuItem.Text = "3D Depth"
		'
		'ToolStripMenuItem16
		'
		Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
		Me.ToolStripMenuItem16.Size = New System.Drawing.Size(152, 22)
		Me.ToolStripMenuItem16.Text = "1"
		'
		'ToolStripMenuItem17
		'
		Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
		Me.ToolStripMenuItem17.Size = New System.Drawing.Size(152, 22)
		Me.ToolStripMenuItem17.Text = "2"
		'
		'ToolStripMenuItem18
		'
		Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
		Me.ToolStripMenuItem18.Size = New System.Drawing.Size(152, 22)
		Me.ToolStripMenuItem18.Text = "3"
		'
		'ToolStripMenuItem19
		'
		Me.ToolStripMenuItem19.Name = "ToolStripMenuItem19"
		Me.ToolStripMenuItem19.Size = New System.Drawing.Size(152, 22)
		Me.ToolStripMenuItem19.Text = "4"
		'
		'ToolStripMenuItem15
		'
		Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
		Me.ToolStripMenuItem15.Size = New System.Drawing.Size(152, 22)
		Me.ToolStripMenuItem15.Text = "0"
		'
		'PieGraph1
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.ClientSize = New System.Drawing.Size(759, 584)
		Me.Controls.Add(Me.HScrollBar1)
		Me.Controls.Add(Me.VScrollBar1)
		Me.Controls.Add(Me.TChart1)
		Me.Controls.Add(Me.ToolStrip1)
		Me.Controls.Add(Me.MenuStrip1)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MainMenuStrip = Me.MenuStrip1
		Me.Name = "PieGraph1"
		Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Ternary1"
		Me.ToolStrip1.ResumeLayout(False)
		Me.ToolStrip1.PerformLayout()
		Me.MenuStrip1.ResumeLayout(False)
		Me.MenuStrip1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

		End Sub
#End Region

End Class
