Partial Class TernGraph1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TernGraph1))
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
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripTextBox2 = New System.Windows.Forms.ToolStripTextBox()
        Me.XToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.XToolStripTextBox1 = New System.Windows.Forms.ToolStripLabel()
        Me.YToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.YToolStripTextBox1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ZToolStripTextBox1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.PointsToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Grid1 = New FlexCell.Grid()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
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
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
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
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FieldsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FieldLabelsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.ShowGridToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.SymbolDescriprtionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SampleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RocknameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StandardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClassificationToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChartLegendToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrueToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FalseToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.TickMarksToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AxesTitlesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FalseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.DChartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DDepthToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem18 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem19 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem21 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem22 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.RockClassificationWizardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutZaldeToToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDocument2 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.TChart1 = New Steema.TeeChart.TChart()
        Me.Points1 = New Steema.TeeChart.Styles.Points()
        Me.DrawLine1 = New Steema.TeeChart.Tools.DrawLine()
        Me.DrawLine2 = New Steema.TeeChart.Tools.DrawLine()
        Me.RectangleTool1 = New Steema.TeeChart.Tools.RectangleTool()
        Me.DrawLine3 = New Steema.TeeChart.Tools.DrawLine()
        Me.DrawLine4 = New Steema.TeeChart.Tools.DrawLine()
        Me.DrawLine5 = New Steema.TeeChart.Tools.DrawLine()
        Me.DrawLine6 = New Steema.TeeChart.Tools.DrawLine()
        Me.Rotate1 = New Steema.TeeChart.Tools.Rotate()
        Me.LegendScrollBar1 = New Steema.TeeChart.Tools.LegendScrollBar()
        Me.VScrollBar1 = New System.Windows.Forms.VScrollBar()
        Me.HScrollBar1 = New System.Windows.Forms.HScrollBar()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton2, Me.ToolStripSeparator1, Me.ToolStripButton9, Me.ToolStripButton3, Me.ToolStripButton4, Me.ToolStripButton5, Me.ToolStripButton11, Me.ToolStripButton6, Me.ToolStripButton7, Me.ToolStripButton8, Me.ToolStripButton10, Me.ToolStripSeparator2, Me.ToolStripLabel3, Me.ToolStripTextBox2, Me.XToolStripLabel1, Me.XToolStripTextBox1, Me.YToolStripLabel1, Me.YToolStripTextBox1, Me.ToolStripLabel1, Me.ZToolStripTextBox1, Me.ToolStripSeparator5, Me.ToolStripLabel2, Me.PointsToolStripLabel3, Me.ToolStripSeparator4})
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
        Me.ToolStripButton7.ToolTipText = "Add Text"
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
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(33, 22)
        Me.ToolStripLabel3.Text = "Find:"
        '
        'ToolStripTextBox2
        '
        Me.ToolStripTextBox2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBox2.Name = "ToolStripTextBox2"
        Me.ToolStripTextBox2.Size = New System.Drawing.Size(90, 25)
        Me.ToolStripTextBox2.ToolTipText = "Enter Row Number"
        '
        'XToolStripLabel1
        '
        Me.XToolStripLabel1.Name = "XToolStripLabel1"
        Me.XToolStripLabel1.Size = New System.Drawing.Size(29, 22)
        Me.XToolStripLabel1.Text = "Top:"
        '
        'XToolStripTextBox1
        '
        Me.XToolStripTextBox1.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.XToolStripTextBox1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XToolStripTextBox1.Name = "XToolStripTextBox1"
        Me.XToolStripTextBox1.Size = New System.Drawing.Size(25, 22)
        Me.XToolStripTextBox1.Text = "100"
        Me.XToolStripTextBox1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'YToolStripLabel1
        '
        Me.YToolStripLabel1.Name = "YToolStripLabel1"
        Me.YToolStripLabel1.Size = New System.Drawing.Size(30, 22)
        Me.YToolStripLabel1.Text = "Left:"
        '
        'YToolStripTextBox1
        '
        Me.YToolStripTextBox1.BackColor = System.Drawing.SystemColors.Control
        Me.YToolStripTextBox1.Name = "YToolStripTextBox1"
        Me.YToolStripTextBox1.Size = New System.Drawing.Size(25, 22)
        Me.YToolStripTextBox1.Text = "100"
        Me.YToolStripTextBox1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(38, 22)
        Me.ToolStripLabel1.Text = "Right:"
        '
        'ZToolStripTextBox1
        '
        Me.ZToolStripTextBox1.BackColor = System.Drawing.SystemColors.Control
        Me.ZToolStripTextBox1.Name = "ZToolStripTextBox1"
        Me.ZToolStripTextBox1.Size = New System.Drawing.Size(25, 22)
        Me.ZToolStripTextBox1.Text = "100"
        Me.ZToolStripTextBox1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(43, 22)
        Me.ToolStripLabel2.Text = "Points:"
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
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Grid1)
        Me.Panel1.Controls.Add(Me.DataGridView2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(535, 49)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(224, 535)
        Me.Panel1.TabIndex = 2
        '
        'Grid1
        '
        Me.Grid1.BackColorFixed = System.Drawing.Color.White
        Me.Grid1.CheckedImage = CType(resources.GetObject("Grid1.CheckedImage"), System.Drawing.Bitmap)
        Me.Grid1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Grid1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grid1.FrozenRows = 1
        Me.Grid1.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Grid1.Location = New System.Drawing.Point(0, 0)
        Me.Grid1.Name = "Grid1"
        Me.Grid1.ShowResizeTip = True
        Me.Grid1.Size = New System.Drawing.Size(224, 276)
        Me.Grid1.TabIndex = 2
        Me.Grid1.TopRow = 2
        Me.Grid1.UncheckedImage = CType(resources.GetObject("Grid1.UncheckedImage"), System.Drawing.Bitmap)
        Me.Grid1.Visible = False
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.AllowUserToResizeRows = False
        Me.DataGridView2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView2.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.ColumnHeadersVisible = False
        Me.DataGridView2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DataGridView2.Location = New System.Drawing.Point(0, 276)
        Me.DataGridView2.MultiSelect = False
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        Me.DataGridView2.RowHeadersVisible = False
        Me.DataGridView2.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DataGridView2.Size = New System.Drawing.Size(224, 259)
        Me.DataGridView2.TabIndex = 1
        Me.DataGridView2.Visible = False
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
        Me.OpenTemplateToolStripMenuItem.Name = "OpenTemplateToolStripMenuItem"
        Me.OpenTemplateToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.OpenTemplateToolStripMenuItem.Text = "Open Template..."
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
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UndoDrawToolStripMenuItem, Me.ToolStripMenuItem11, Me.DeleteAllToolStripMenuItem, Me.ToolStripSeparator10, Me.CopyDiagramToolStripMenuItem, Me.ToolStripSeparator11, Me.ToolStripMenuItem14, Me.ToolStripSeparator19, Me.AxesFontToolStripMenuItem, Me.AxesLabelFontToolStripMenuItem, Me.FontsToolStripMenuItem, Me.ToolStripSeparator12, Me.DiagramColorToolStripMenuItem, Me.DrawColorToolStripMenuItem, Me.ToolStripSeparator13, Me.SetTitleToolStripMenuItem, Me.ToolStripSeparator14, Me.BoxDraToolStripMenuItem, Me.ToolStripMenuItem3, Me.LineDrawToolStripMenuItem, Me.InsertTextToolStripMenuItem, Me.SymbolPenToolStripMenuItem, Me.SymbolToolStripMenuItem, Me.ToolStripSeparator3, Me.ChartEditorToolStripMenuItem})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(39, 20)
        Me.EditToolStripMenuItem.Text = "Edit"
        '
        'UndoDrawToolStripMenuItem
        '
        Me.UndoDrawToolStripMenuItem.Name = "UndoDrawToolStripMenuItem"
        Me.UndoDrawToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.UndoDrawToolStripMenuItem.Text = "Undo Draw"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(166, 22)
        Me.ToolStripMenuItem11.Text = "Redo"
        Me.ToolStripMenuItem11.Visible = False
        '
        'DeleteAllToolStripMenuItem
        '
        Me.DeleteAllToolStripMenuItem.Name = "DeleteAllToolStripMenuItem"
        Me.DeleteAllToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.DeleteAllToolStripMenuItem.Text = "Delete All"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(163, 6)
        '
        'CopyDiagramToolStripMenuItem
        '
        Me.CopyDiagramToolStripMenuItem.Name = "CopyDiagramToolStripMenuItem"
        Me.CopyDiagramToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.CopyDiagramToolStripMenuItem.Text = "Copy Diagram"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(163, 6)
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(166, 22)
        Me.ToolStripMenuItem14.Text = "Refresh"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(163, 6)
        '
        'AxesFontToolStripMenuItem
        '
        Me.AxesFontToolStripMenuItem.Name = "AxesFontToolStripMenuItem"
        Me.AxesFontToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.AxesFontToolStripMenuItem.Text = "Axes Title Font..."
        '
        'AxesLabelFontToolStripMenuItem
        '
        Me.AxesLabelFontToolStripMenuItem.Enabled = False
        Me.AxesLabelFontToolStripMenuItem.Name = "AxesLabelFontToolStripMenuItem"
        Me.AxesLabelFontToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.AxesLabelFontToolStripMenuItem.Text = "Axes Label Font..."
        Me.AxesLabelFontToolStripMenuItem.Visible = False
        '
        'FontsToolStripMenuItem
        '
        Me.FontsToolStripMenuItem.Name = "FontsToolStripMenuItem"
        Me.FontsToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.FontsToolStripMenuItem.Text = "Fonts..."
        Me.FontsToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(163, 6)
        '
        'DiagramColorToolStripMenuItem
        '
        Me.DiagramColorToolStripMenuItem.Name = "DiagramColorToolStripMenuItem"
        Me.DiagramColorToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.DiagramColorToolStripMenuItem.Text = "Diagram Color..."
        '
        'DrawColorToolStripMenuItem
        '
        Me.DrawColorToolStripMenuItem.Name = "DrawColorToolStripMenuItem"
        Me.DrawColorToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.DrawColorToolStripMenuItem.Text = "Draw Color..."
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(163, 6)
        '
        'SetTitleToolStripMenuItem
        '
        Me.SetTitleToolStripMenuItem.Name = "SetTitleToolStripMenuItem"
        Me.SetTitleToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.SetTitleToolStripMenuItem.Text = "Set Title..."
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(163, 6)
        '
        'BoxDraToolStripMenuItem
        '
        Me.BoxDraToolStripMenuItem.Name = "BoxDraToolStripMenuItem"
        Me.BoxDraToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.BoxDraToolStripMenuItem.Text = "Box Draw"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(166, 22)
        Me.ToolStripMenuItem3.Text = "Ellipse Draw"
        '
        'LineDrawToolStripMenuItem
        '
        Me.LineDrawToolStripMenuItem.Name = "LineDrawToolStripMenuItem"
        Me.LineDrawToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.LineDrawToolStripMenuItem.Text = "Line Draw"
        '
        'InsertTextToolStripMenuItem
        '
        Me.InsertTextToolStripMenuItem.Name = "InsertTextToolStripMenuItem"
        Me.InsertTextToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.InsertTextToolStripMenuItem.Text = "Add Text"
        '
        'SymbolPenToolStripMenuItem
        '
        Me.SymbolPenToolStripMenuItem.Name = "SymbolPenToolStripMenuItem"
        Me.SymbolPenToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.SymbolPenToolStripMenuItem.Text = "Pen..."
        Me.SymbolPenToolStripMenuItem.Visible = False
        '
        'SymbolToolStripMenuItem
        '
        Me.SymbolToolStripMenuItem.Name = "SymbolToolStripMenuItem"
        Me.SymbolToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.SymbolToolStripMenuItem.Text = "Symbol..."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(163, 6)
        Me.ToolStripSeparator3.Visible = False
        '
        'ChartEditorToolStripMenuItem
        '
        Me.ChartEditorToolStripMenuItem.Enabled = False
        Me.ChartEditorToolStripMenuItem.Name = "ChartEditorToolStripMenuItem"
        Me.ChartEditorToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.ChartEditorToolStripMenuItem.Text = "Chart Editor..."
        Me.ChartEditorToolStripMenuItem.Visible = False
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BorderSizeToolStripMenuItem, Me.ToolStripSeparator16, Me.ToolStripMenuItem10, Me.DisplayTablesToolStripMenuItem, Me.ToolStripSeparator17, Me.ToolStripMenuItem16, Me.FieldsToolStripMenuItem, Me.FieldLabelsToolStripMenuItem, Me.ToolStripSeparator18, Me.ShowGridToolStripMenuItem, Me.ToolStripSeparator20, Me.SymbolDescriprtionsToolStripMenuItem, Me.ToolStripMenuItem4, Me.ToolStripSeparator21, Me.ToolStripMenuItem13, Me.ToolStripSeparator15, Me.TickMarksToolStripMenuItem, Me.AxesTitlesToolStripMenuItem, Me.ToolStripSeparator9, Me.ToolStripMenuItem15, Me.ToolStripMenuItem12, Me.ToolStripSeparator6, Me.DChartToolStripMenuItem, Me.DDepthToolStripMenuItem})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.OptionsToolStripMenuItem.Text = "Options"
        '
        'BorderSizeToolStripMenuItem
        '
        Me.BorderSizeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem5, Me.ToolStripMenuItem6, Me.ToolStripMenuItem7, Me.ToolStripMenuItem8, Me.ToolStripMenuItem9})
        Me.BorderSizeToolStripMenuItem.Name = "BorderSizeToolStripMenuItem"
        Me.BorderSizeToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.BorderSizeToolStripMenuItem.Text = "Border Size"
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
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem16.Text = "Axes Titles"
        '
        'FieldsToolStripMenuItem
        '
        Me.FieldsToolStripMenuItem.Checked = True
        Me.FieldsToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FieldsToolStripMenuItem.Name = "FieldsToolStripMenuItem"
        Me.FieldsToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.FieldsToolStripMenuItem.Text = "Fields"
        '
        'FieldLabelsToolStripMenuItem
        '
        Me.FieldLabelsToolStripMenuItem.Checked = True
        Me.FieldLabelsToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FieldLabelsToolStripMenuItem.Name = "FieldLabelsToolStripMenuItem"
        Me.FieldLabelsToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.FieldLabelsToolStripMenuItem.Text = "Field Labels"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(202, 6)
        '
        'ShowGridToolStripMenuItem
        '
        Me.ShowGridToolStripMenuItem.Name = "ShowGridToolStripMenuItem"
        Me.ShowGridToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.ShowGridToolStripMenuItem.Text = "Show Grid"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(202, 6)
        '
        'SymbolDescriprtionsToolStripMenuItem
        '
        Me.SymbolDescriprtionsToolStripMenuItem.Name = "SymbolDescriprtionsToolStripMenuItem"
        Me.SymbolDescriprtionsToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.SymbolDescriprtionsToolStripMenuItem.Text = "Symbol Descriptions..."
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SampleToolStripMenuItem, Me.RocknameToolStripMenuItem, Me.StandardToolStripMenuItem, Me.ClassificationToolStripMenuItem1, Me.ChartLegendToolStripMenuItem})
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem4.Text = "Legends"
        '
        'SampleToolStripMenuItem
        '
        Me.SampleToolStripMenuItem.Name = "SampleToolStripMenuItem"
        Me.SampleToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.SampleToolStripMenuItem.Text = "Sample #..."
        '
        'RocknameToolStripMenuItem
        '
        Me.RocknameToolStripMenuItem.Name = "RocknameToolStripMenuItem"
        Me.RocknameToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.RocknameToolStripMenuItem.Text = "Rockname..."
        '
        'StandardToolStripMenuItem
        '
        Me.StandardToolStripMenuItem.Name = "StandardToolStripMenuItem"
        Me.StandardToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.StandardToolStripMenuItem.Text = "Standard..."
        '
        'ClassificationToolStripMenuItem1
        '
        Me.ClassificationToolStripMenuItem1.Name = "ClassificationToolStripMenuItem1"
        Me.ClassificationToolStripMenuItem1.Size = New System.Drawing.Size(154, 22)
        Me.ClassificationToolStripMenuItem1.Text = "Classification..."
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
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TrueToolStripMenuItem1, Me.FalseToolStripMenuItem1})
        Me.ToolStripMenuItem13.Enabled = False
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem13.Text = "Points Visible"
        Me.ToolStripMenuItem13.Visible = False
        '
        'TrueToolStripMenuItem1
        '
        Me.TrueToolStripMenuItem1.Name = "TrueToolStripMenuItem1"
        Me.TrueToolStripMenuItem1.Size = New System.Drawing.Size(100, 22)
        Me.TrueToolStripMenuItem1.Text = "True"
        '
        'FalseToolStripMenuItem1
        '
        Me.FalseToolStripMenuItem1.Name = "FalseToolStripMenuItem1"
        Me.FalseToolStripMenuItem1.Size = New System.Drawing.Size(100, 22)
        Me.FalseToolStripMenuItem1.Text = "False"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(202, 6)
        Me.ToolStripSeparator15.Visible = False
        '
        'TickMarksToolStripMenuItem
        '
        Me.TickMarksToolStripMenuItem.Checked = True
        Me.TickMarksToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TickMarksToolStripMenuItem.Name = "TickMarksToolStripMenuItem"
        Me.TickMarksToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.TickMarksToolStripMenuItem.Text = "Tick Marks"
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
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem15.Text = "Chart Size..."
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TrueToolStripMenuItem, Me.FalseToolStripMenuItem})
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem12.Text = "Zoom"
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
        'DDepthToolStripMenuItem
        '
        Me.DDepthToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem18, Me.ToolStripMenuItem19, Me.ToolStripMenuItem20, Me.ToolStripMenuItem21, Me.ToolStripMenuItem22})
        Me.DDepthToolStripMenuItem.Name = "DDepthToolStripMenuItem"
        Me.DDepthToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.DDepthToolStripMenuItem.Text = "3D Depth"
        '
        'ToolStripMenuItem18
        '
        Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        Me.ToolStripMenuItem18.Size = New System.Drawing.Size(80, 22)
        Me.ToolStripMenuItem18.Text = "0"
        '
        'ToolStripMenuItem19
        '
        Me.ToolStripMenuItem19.Name = "ToolStripMenuItem19"
        Me.ToolStripMenuItem19.Size = New System.Drawing.Size(80, 22)
        Me.ToolStripMenuItem19.Text = "1"
        '
        'ToolStripMenuItem20
        '
        Me.ToolStripMenuItem20.Name = "ToolStripMenuItem20"
        Me.ToolStripMenuItem20.Size = New System.Drawing.Size(80, 22)
        Me.ToolStripMenuItem20.Text = "2"
        '
        'ToolStripMenuItem21
        '
        Me.ToolStripMenuItem21.Name = "ToolStripMenuItem21"
        Me.ToolStripMenuItem21.Size = New System.Drawing.Size(80, 22)
        Me.ToolStripMenuItem21.Text = "3"
        '
        'ToolStripMenuItem22
        '
        Me.ToolStripMenuItem22.Name = "ToolStripMenuItem22"
        Me.ToolStripMenuItem22.Size = New System.Drawing.Size(80, 22)
        Me.ToolStripMenuItem22.Text = "4"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContentsToolStripMenuItem, Me.ToolStripSeparator22, Me.RockClassificationWizardToolStripMenuItem, Me.ToolStripSeparator23, Me.AboutZaldeToToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'ContentsToolStripMenuItem
        '
        Me.ContentsToolStripMenuItem.Name = "ContentsToolStripMenuItem"
        Me.ContentsToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.ContentsToolStripMenuItem.Text = "Contents"
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(218, 6)
        '
        'RockClassificationWizardToolStripMenuItem
        '
        Me.RockClassificationWizardToolStripMenuItem.Enabled = False
        Me.RockClassificationWizardToolStripMenuItem.Name = "RockClassificationWizardToolStripMenuItem"
        Me.RockClassificationWizardToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.RockClassificationWizardToolStripMenuItem.Text = "Rock Classification Wizard..."
        Me.RockClassificationWizardToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(218, 6)
        Me.ToolStripSeparator23.Visible = False
        '
        'AboutZaldeToToolStripMenuItem
        '
        Me.AboutZaldeToToolStripMenuItem.Name = "AboutZaldeToToolStripMenuItem"
        Me.AboutZaldeToToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.AboutZaldeToToolStripMenuItem.Text = "About ZaldeTo"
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
        Me.TChart1.Aspect.View3D = False
        Me.TChart1.Axes.Bottom.Automatic = False
        Me.TChart1.Axes.Bottom.AutomaticMaximum = False
        Me.TChart1.Axes.Bottom.AutomaticMinimum = False
        Me.TChart1.Axes.Bottom.AxisPen.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TChart1.Axes.Bottom.Grid.Centered = True
        Me.TChart1.Axes.Bottom.Grid.Style = System.Drawing.Drawing2D.DashStyle.Solid
        Me.TChart1.Axes.Bottom.Grid.Transparency = 100
        Me.TChart1.Axes.Bottom.Grid.Width = 2
        Me.TChart1.Axes.Bottom.Increment = 10.0R
        Me.TChart1.Axes.Bottom.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TChart1.Axes.Bottom.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TChart1.Axes.Bottom.Labels.OnAxis = False
        Me.TChart1.Axes.Bottom.Maximum = 78.0R
        Me.TChart1.Axes.Bottom.Minimum = 5.0R
        Me.TChart1.Axes.Bottom.MinorGrid.Visible = True
        Me.TChart1.Axes.Bottom.MinorTickCount = 9
        Me.TChart1.Axes.Bottom.MinorTicks.Color = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TChart1.Axes.Bottom.MinorTicks.Length = 7
        Me.TChart1.Axes.Bottom.MinorTicks.Width = 2
        Me.TChart1.Axes.Bottom.PositionUnits = Steema.TeeChart.PositionUnits.Pixels
        Me.TChart1.Axes.Bottom.TickOnLabelsOnly = False
        Me.TChart1.Axes.Bottom.Ticks.Color = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TChart1.Axes.Bottom.Ticks.EndCap = System.Drawing.Drawing2D.LineCap.Round
        Me.TChart1.Axes.Bottom.Ticks.Length = 0
        Me.TChart1.Axes.Bottom.Ticks.Width = 2
        Me.TChart1.Axes.Bottom.TicksInner.Color = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TChart1.Axes.Bottom.TicksInner.Visible = True
        Me.TChart1.Axes.Bottom.TicksInner.Width = 2
        Me.TChart1.Axes.Bottom.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TChart1.Axes.Bottom.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TChart1.Axes.Bottom.Visible = False
        Me.TChart1.Axes.Depth.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TChart1.Axes.Depth.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TChart1.Axes.Depth.MaximumOffset = 5
        Me.TChart1.Axes.Depth.MinimumOffset = 5
        Me.TChart1.Axes.Depth.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TChart1.Axes.Depth.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TChart1.Axes.DepthTop.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TChart1.Axes.DepthTop.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TChart1.Axes.DepthTop.MaximumOffset = 5
        Me.TChart1.Axes.DepthTop.MinimumOffset = 5
        Me.TChart1.Axes.DepthTop.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TChart1.Axes.DepthTop.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TChart1.Axes.Left.Grid.Centered = True
        Me.TChart1.Axes.Left.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TChart1.Axes.Left.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TChart1.Axes.Left.MaximumOffset = 5
        Me.TChart1.Axes.Left.MinimumOffset = 5
        Me.TChart1.Axes.Left.MinorTickCount = 9
        Me.TChart1.Axes.Left.MinorTicks.Visible = False
        Me.TChart1.Axes.Left.Ticks.Length = 7
        Me.TChart1.Axes.Left.Ticks.Width = 2
        Me.TChart1.Axes.Left.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TChart1.Axes.Left.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TChart1.Axes.Left.Visible = False
        Me.TChart1.Axes.Right.Grid.DrawEvery = 2
        Me.TChart1.Axes.Right.Grid.Visible = False
        Me.TChart1.Axes.Right.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TChart1.Axes.Right.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TChart1.Axes.Right.MaximumOffset = 5
        Me.TChart1.Axes.Right.MinimumOffset = 5
        Me.TChart1.Axes.Right.MinorTicks.Visible = False
        Me.TChart1.Axes.Right.Ticks.Length = 7
        Me.TChart1.Axes.Right.Ticks.Width = 2
        Me.TChart1.Axes.Right.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TChart1.Axes.Right.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TChart1.Axes.Right.Visible = False
        Me.TChart1.Axes.Top.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TChart1.Axes.Top.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TChart1.Axes.Top.MaximumOffset = 5
        Me.TChart1.Axes.Top.MinimumOffset = 5
        Me.TChart1.Axes.Top.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TChart1.Axes.Top.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TChart1.Footer.Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TChart1.Footer.Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TChart1.Header.Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TChart1.Header.Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TChart1.Header.TextAlign = System.Drawing.StringAlignment.Center
        Me.TChart1.Legend.Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TChart1.Legend.Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TChart1.Legend.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TChart1.Legend.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TChart1.Legend.Visible = False
        Me.TChart1.Location = New System.Drawing.Point(12, 483)
        Me.TChart1.Name = "TChart1"
        Me.TChart1.Panel.Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TChart1.Panel.Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TChart1.Panel.Brush.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TChart1.Panel.Brush.Gradient.Visible = False
        Me.TChart1.Panning.Allow = Steema.TeeChart.ScrollModes.None
        Me.TChart1.Series.Add(Me.Points1)
        Me.TChart1.Size = New System.Drawing.Size(535, 535)
        Me.TChart1.SubFooter.Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TChart1.SubFooter.Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TChart1.SubHeader.Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TChart1.SubHeader.Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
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
        Me.TChart1.Walls.Back.Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TChart1.Walls.Back.Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TChart1.Walls.Bottom.Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TChart1.Walls.Bottom.Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TChart1.Walls.Left.Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TChart1.Walls.Left.Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TChart1.Walls.Right.Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TChart1.Walls.Right.Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TChart1.Walls.Visible = False
        Me.TChart1.Zoom.Direction = Steema.TeeChart.ZoomDirections.None
        Me.TChart1.Zoom.MouseButton = System.Windows.Forms.MouseButtons.Right
        '
        'Points1
        '
        Me.Points1.Color = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(156, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.Points1.ColorEach = True
        Me.Points1.ColorMember = "Colors"
        Me.Points1.Colors = CType(resources.GetObject("Points1.Colors"), Steema.TeeChart.Styles.ColorList)
        Me.Points1.LinePen.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(94, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.Points1.Marks.Arrow.Visible = False
        Me.Points1.Marks.Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Points1.Marks.Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Points1.Marks.Brush.Visible = False
        Me.Points1.Marks.Clip = True
        Me.Points1.Marks.Symbol.Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Points1.Marks.Symbol.Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Points1.Marks.Transparent = True
        Me.Points1.Pointer.Brush.Color = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(156, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.Points1.Pointer.Brush.ForegroundColor = System.Drawing.Color.Empty
        Me.Points1.Pointer.Brush.Gradient.StartColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(156, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.Points1.Pointer.Dark3D = False
        Me.Points1.Pointer.Draw3D = False
        Me.Points1.Pointer.Pen.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(94, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.Points1.Pointer.SizeDouble = 0.0R
        Me.Points1.Pointer.SizeUnits = Steema.TeeChart.Styles.PointerSizeUnits.Pixels
        Me.Points1.Title = "points1"
        Me.Points1.XValues.DataMember = "X"
        Me.Points1.XValues.Order = Steema.TeeChart.Styles.ValueListOrder.Ascending
        Me.Points1.YValues.DataMember = "Y"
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
        Me.RectangleTool1.Callout.ArrowHeadDirection = Steema.TeeChart.Styles.ArrowHeadDirection.Top
        Me.RectangleTool1.Callout.ArrowHeadSize = 8
        Me.RectangleTool1.Callout.Brush.Color = System.Drawing.Color.Black
        Me.RectangleTool1.Callout.Distance = 0
        Me.RectangleTool1.Callout.Draw3D = False
        Me.RectangleTool1.Callout.SizeDouble = 0.0R
        Me.RectangleTool1.Callout.SizeUnits = Steema.TeeChart.Styles.PointerSizeUnits.Pixels
        Me.RectangleTool1.Callout.XPosition = 0
        Me.RectangleTool1.Callout.YPosition = 0
        Me.RectangleTool1.Callout.ZPosition = 0
        Me.RectangleTool1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RectangleTool1.Height = 50
        Me.RectangleTool1.Left = 10
        Me.RectangleTool1.Shape.Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.RectangleTool1.Shape.Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.RectangleTool1.Shape.Bottom = 60
        Me.RectangleTool1.Shape.Brush.Color = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.RectangleTool1.Shape.CustomPosition = True
        Me.RectangleTool1.Shape.Font.Brush.Color = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.RectangleTool1.Shape.Left = 10
        Me.RectangleTool1.Shape.Right = 60
        Me.RectangleTool1.Shape.Shadow.Brush.Color = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.RectangleTool1.Shape.Shadow.Visible = False
        Me.RectangleTool1.Shape.Top = 10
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
        Me.LegendScrollBar1.Bevel.ColorOne = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LegendScrollBar1.Bevel.ColorTwo = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LegendScrollBar1.Bevel.Outer = Steema.TeeChart.Drawing.BevelStyles.Lowered
        Me.LegendScrollBar1.DrawStyle = Steema.TeeChart.Tools.ScrollBarDrawStyle.Auto
        Me.LegendScrollBar1.Horizontal = False
        Me.LegendScrollBar1.Pen.Color = System.Drawing.SystemColors.WindowFrame
        Me.LegendScrollBar1.Position = 0
        Me.LegendScrollBar1.Size = 18
        Me.LegendScrollBar1.ThumbBrush.Color = System.Drawing.Color.Silver
        '
        'VScrollBar1
        '
        Me.VScrollBar1.Location = New System.Drawing.Point(450, 127)
        Me.VScrollBar1.Name = "VScrollBar1"
        Me.VScrollBar1.Size = New System.Drawing.Size(20, 83)
        Me.VScrollBar1.TabIndex = 5
        '
        'HScrollBar1
        '
        Me.HScrollBar1.Location = New System.Drawing.Point(349, 267)
        Me.HScrollBar1.Name = "HScrollBar1"
        Me.HScrollBar1.Size = New System.Drawing.Size(42, 20)
        Me.HScrollBar1.TabIndex = 6
        '
        'TernGraph1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(759, 584)
        Me.Controls.Add(Me.HScrollBar1)
        Me.Controls.Add(Me.VScrollBar1)
        Me.Controls.Add(Me.TChart1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "TernGraph1"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ternary1"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
