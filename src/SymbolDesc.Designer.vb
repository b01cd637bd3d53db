<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class SymbolDesc
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents _Command3D1_5 As System.Windows.Forms.Button
	Public CommonDialog1Open As System.Windows.Forms.OpenFileDialog
	Public CommonDialog1Save As System.Windows.Forms.SaveFileDialog
	Public WithEvents _Command3D1_4 As System.Windows.Forms.Button
	Public WithEvents _Command3D1_3 As System.Windows.Forms.Button
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
	Public WithEvents _Text2_11 As System.Windows.Forms.TextBox
	Public WithEvents _Text2_10 As System.Windows.Forms.TextBox
	Public WithEvents _Text2_9 As System.Windows.Forms.TextBox
	Public WithEvents _Text2_8 As System.Windows.Forms.TextBox
	Public WithEvents _Text2_7 As System.Windows.Forms.TextBox
	Public WithEvents _Text2_6 As System.Windows.Forms.TextBox
	Public WithEvents _Text2_5 As System.Windows.Forms.TextBox
	Public WithEvents _Text2_4 As System.Windows.Forms.TextBox
	Public WithEvents _Text2_3 As System.Windows.Forms.TextBox
	Public WithEvents _Text2_2 As System.Windows.Forms.TextBox
	Public WithEvents _Text2_1 As System.Windows.Forms.TextBox
	Public WithEvents _Text2_0 As System.Windows.Forms.TextBox
	Public WithEvents _Label1_0 As System.Windows.Forms.Label
	Public WithEvents _Label1_1 As System.Windows.Forms.Label
	Public WithEvents _Label1_2 As System.Windows.Forms.Label
	Public WithEvents _Label2_1 As System.Windows.Forms.Label
	Public WithEvents _Label2_2 As System.Windows.Forms.Label
	Public WithEvents _Label2_3 As System.Windows.Forms.Label
	Public WithEvents _Label2_4 As System.Windows.Forms.Label
	Public WithEvents _Label2_5 As System.Windows.Forms.Label
	Public WithEvents _Label2_6 As System.Windows.Forms.Label
	Public WithEvents _Label2_7 As System.Windows.Forms.Label
	Public WithEvents _Label2_8 As System.Windows.Forms.Label
	Public WithEvents _Label2_10 As System.Windows.Forms.Label
	Public WithEvents _Label2_11 As System.Windows.Forms.Label
	Public WithEvents _Label2_12 As System.Windows.Forms.Label
	Public WithEvents _Label2_13 As System.Windows.Forms.Label
	Public WithEvents _Label3_0 As System.Windows.Forms.Label
	Public WithEvents _Label3_1 As System.Windows.Forms.Label
	Public WithEvents _Label3_2 As System.Windows.Forms.Label
	Public WithEvents _Label3_3 As System.Windows.Forms.Label
	Public WithEvents _Label3_4 As System.Windows.Forms.Label
	Public WithEvents _Label3_5 As System.Windows.Forms.Label
	Public WithEvents _Label3_6 As System.Windows.Forms.Label
	Public WithEvents _Label3_7 As System.Windows.Forms.Label
	Public WithEvents _Label3_8 As System.Windows.Forms.Label
	Public WithEvents _Label3_9 As System.Windows.Forms.Label
	Public WithEvents _Label3_10 As System.Windows.Forms.Label
	Public WithEvents _Label3_11 As System.Windows.Forms.Label
	Public WithEvents _Command3D1_2 As System.Windows.Forms.Button
	Public WithEvents _Command3D1_1 As System.Windows.Forms.Button
	Public WithEvents _Command3D1_0 As System.Windows.Forms.Button
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
	Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
	Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SymbolDesc))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me._Command3D1_5 = New System.Windows.Forms.Button()
		Me.CommonDialog1Open = New System.Windows.Forms.OpenFileDialog()
		Me.CommonDialog1Save = New System.Windows.Forms.SaveFileDialog()
		Me._Command3D1_4 = New System.Windows.Forms.Button()
		Me._Command3D1_3 = New System.Windows.Forms.Button()
		Me.Frame1 = New System.Windows.Forms.GroupBox()
		Me.CheckBox1 = New System.Windows.Forms.CheckBox()
		Me._Text2_11 = New System.Windows.Forms.TextBox()
		Me._Text2_10 = New System.Windows.Forms.TextBox()
		Me._Text2_9 = New System.Windows.Forms.TextBox()
		Me._Text2_8 = New System.Windows.Forms.TextBox()
		Me._Text2_7 = New System.Windows.Forms.TextBox()
		Me._Text2_6 = New System.Windows.Forms.TextBox()
		Me._Text2_5 = New System.Windows.Forms.TextBox()
		Me._Text2_4 = New System.Windows.Forms.TextBox()
		Me._Text2_3 = New System.Windows.Forms.TextBox()
		Me._Text2_2 = New System.Windows.Forms.TextBox()
		Me._Text2_1 = New System.Windows.Forms.TextBox()
		Me._Text2_0 = New System.Windows.Forms.TextBox()
		Me._Label1_0 = New System.Windows.Forms.Label()
		Me._Label1_1 = New System.Windows.Forms.Label()
		Me._Label1_2 = New System.Windows.Forms.Label()
		Me._Label2_1 = New System.Windows.Forms.Label()
		Me._Label2_2 = New System.Windows.Forms.Label()
		Me._Label2_3 = New System.Windows.Forms.Label()
		Me._Label2_4 = New System.Windows.Forms.Label()
		Me._Label2_5 = New System.Windows.Forms.Label()
		Me._Label2_6 = New System.Windows.Forms.Label()
		Me._Label2_7 = New System.Windows.Forms.Label()
		Me._Label2_8 = New System.Windows.Forms.Label()
		Me._Label2_10 = New System.Windows.Forms.Label()
		Me._Label2_11 = New System.Windows.Forms.Label()
		Me._Label2_12 = New System.Windows.Forms.Label()
		Me._Label2_13 = New System.Windows.Forms.Label()
		Me._Label3_0 = New System.Windows.Forms.Label()
		Me._Label3_1 = New System.Windows.Forms.Label()
		Me._Label3_2 = New System.Windows.Forms.Label()
		Me._Label3_3 = New System.Windows.Forms.Label()
		Me._Label3_4 = New System.Windows.Forms.Label()
		Me._Label3_5 = New System.Windows.Forms.Label()
		Me._Label3_6 = New System.Windows.Forms.Label()
		Me._Label3_7 = New System.Windows.Forms.Label()
		Me._Label3_8 = New System.Windows.Forms.Label()
		Me._Label3_9 = New System.Windows.Forms.Label()
		Me._Label3_10 = New System.Windows.Forms.Label()
		Me._Label3_11 = New System.Windows.Forms.Label()
		Me._Command3D1_2 = New System.Windows.Forms.Button()
		Me._Command3D1_1 = New System.Windows.Forms.Button()
		Me._Command3D1_0 = New System.Windows.Forms.Button()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
		Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
		Me.ComboBox1 = New System.Windows.Forms.ComboBox()
		Me.Frame1.SuspendLayout()
		Me.SuspendLayout()
		'
		'_Command3D1_5
		'
		Me._Command3D1_5.BackColor = System.Drawing.SystemColors.Control
		Me._Command3D1_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._Command3D1_5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Command3D1_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Command3D1_5.Location = New System.Drawing.Point(286, 44)
		Me._Command3D1_5.Name = "_Command3D1_5"
		Me._Command3D1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Command3D1_5.Size = New System.Drawing.Size(95, 25)
		Me._Command3D1_5.TabIndex = 55
		Me._Command3D1_5.Text = "Open Legend..."
		Me._Command3D1_5.UseVisualStyleBackColor = False
		'
		'_Command3D1_4
		'
		Me._Command3D1_4.BackColor = System.Drawing.SystemColors.Control
		Me._Command3D1_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._Command3D1_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Command3D1_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Command3D1_4.Location = New System.Drawing.Point(286, 76)
		Me._Command3D1_4.Name = "_Command3D1_4"
		Me._Command3D1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Command3D1_4.Size = New System.Drawing.Size(95, 25)
		Me._Command3D1_4.TabIndex = 54
		Me._Command3D1_4.Text = "Save Legend..."
		Me._Command3D1_4.UseVisualStyleBackColor = False
		'
		'_Command3D1_3
		'
		Me._Command3D1_3.BackColor = System.Drawing.SystemColors.Control
		Me._Command3D1_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._Command3D1_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Command3D1_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Command3D1_3.Location = New System.Drawing.Point(286, 107)
		Me._Command3D1_3.Name = "_Command3D1_3"
		Me._Command3D1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Command3D1_3.Size = New System.Drawing.Size(95, 25)
		Me._Command3D1_3.TabIndex = 53
		Me._Command3D1_3.Text = "Print Legend..."
		Me._Command3D1_3.UseVisualStyleBackColor = False
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.CheckBox1)
		Me.Frame1.Controls.Add(Me._Text2_11)
		Me.Frame1.Controls.Add(Me._Text2_10)
		Me.Frame1.Controls.Add(Me._Text2_9)
		Me.Frame1.Controls.Add(Me._Text2_8)
		Me.Frame1.Controls.Add(Me._Text2_7)
		Me.Frame1.Controls.Add(Me._Text2_6)
		Me.Frame1.Controls.Add(Me._Text2_5)
		Me.Frame1.Controls.Add(Me._Text2_4)
		Me.Frame1.Controls.Add(Me._Text2_3)
		Me.Frame1.Controls.Add(Me._Text2_2)
		Me.Frame1.Controls.Add(Me._Text2_1)
		Me.Frame1.Controls.Add(Me._Text2_0)
		Me.Frame1.Controls.Add(Me._Label1_0)
		Me.Frame1.Controls.Add(Me._Label1_1)
		Me.Frame1.Controls.Add(Me._Label1_2)
		Me.Frame1.Controls.Add(Me._Label2_1)
		Me.Frame1.Controls.Add(Me._Label2_2)
		Me.Frame1.Controls.Add(Me._Label2_3)
		Me.Frame1.Controls.Add(Me._Label2_4)
		Me.Frame1.Controls.Add(Me._Label2_5)
		Me.Frame1.Controls.Add(Me._Label2_6)
		Me.Frame1.Controls.Add(Me._Label2_7)
		Me.Frame1.Controls.Add(Me._Label2_8)
		Me.Frame1.Controls.Add(Me._Label2_10)
		Me.Frame1.Controls.Add(Me._Label2_11)
		Me.Frame1.Controls.Add(Me._Label2_12)
		Me.Frame1.Controls.Add(Me._Label2_13)
		Me.Frame1.Controls.Add(Me._Label3_0)
		Me.Frame1.Controls.Add(Me._Label3_1)
		Me.Frame1.Controls.Add(Me._Label3_2)
		Me.Frame1.Controls.Add(Me._Label3_3)
		Me.Frame1.Controls.Add(Me._Label3_4)
		Me.Frame1.Controls.Add(Me._Label3_5)
		Me.Frame1.Controls.Add(Me._Label3_6)
		Me.Frame1.Controls.Add(Me._Label3_7)
		Me.Frame1.Controls.Add(Me._Label3_8)
		Me.Frame1.Controls.Add(Me._Label3_9)
		Me.Frame1.Controls.Add(Me._Label3_10)
		Me.Frame1.Controls.Add(Me._Label3_11)
		Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(12, 7)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(250, 350)
		Me.Frame1.TabIndex = 3
		Me.Frame1.TabStop = False
		'
		'CheckBox1
		'
		Me.CheckBox1.AutoSize = True
		Me.CheckBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CheckBox1.Location = New System.Drawing.Point(55, 320)
		Me.CheckBox1.Name = "CheckBox1"
		Me.CheckBox1.Size = New System.Drawing.Size(112, 17)
		Me.CheckBox1.TabIndex = 49
		Me.CheckBox1.Text = "Plot Solid Symbols"
		Me.CheckBox1.UseVisualStyleBackColor = True
		'
		'_Text2_11
		'
		Me._Text2_11.AcceptsReturn = True
		Me._Text2_11.BackColor = System.Drawing.SystemColors.Window
		Me._Text2_11.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._Text2_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Text2_11.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Text2_11.Location = New System.Drawing.Point(110, 274)
		Me._Text2_11.MaxLength = 0
		Me._Text2_11.Name = "_Text2_11"
		Me._Text2_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Text2_11.Size = New System.Drawing.Size(133, 20)
		Me._Text2_11.TabIndex = 15
		'
		'_Text2_10
		'
		Me._Text2_10.AcceptsReturn = True
		Me._Text2_10.BackColor = System.Drawing.SystemColors.Window
		Me._Text2_10.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._Text2_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Text2_10.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Text2_10.Location = New System.Drawing.Point(110, 254)
		Me._Text2_10.MaxLength = 0
		Me._Text2_10.Name = "_Text2_10"
		Me._Text2_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Text2_10.Size = New System.Drawing.Size(133, 20)
		Me._Text2_10.TabIndex = 14
		'
		'_Text2_9
		'
		Me._Text2_9.AcceptsReturn = True
		Me._Text2_9.BackColor = System.Drawing.SystemColors.Window
		Me._Text2_9.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._Text2_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Text2_9.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Text2_9.Location = New System.Drawing.Point(110, 234)
		Me._Text2_9.MaxLength = 0
		Me._Text2_9.Name = "_Text2_9"
		Me._Text2_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Text2_9.Size = New System.Drawing.Size(133, 20)
		Me._Text2_9.TabIndex = 13
		'
		'_Text2_8
		'
		Me._Text2_8.AcceptsReturn = True
		Me._Text2_8.BackColor = System.Drawing.SystemColors.Window
		Me._Text2_8.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._Text2_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Text2_8.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Text2_8.Location = New System.Drawing.Point(110, 214)
		Me._Text2_8.MaxLength = 0
		Me._Text2_8.Name = "_Text2_8"
		Me._Text2_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Text2_8.Size = New System.Drawing.Size(133, 20)
		Me._Text2_8.TabIndex = 12
		'
		'_Text2_7
		'
		Me._Text2_7.AcceptsReturn = True
		Me._Text2_7.BackColor = System.Drawing.SystemColors.Window
		Me._Text2_7.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._Text2_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Text2_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Text2_7.Location = New System.Drawing.Point(110, 194)
		Me._Text2_7.MaxLength = 0
		Me._Text2_7.Name = "_Text2_7"
		Me._Text2_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Text2_7.Size = New System.Drawing.Size(133, 20)
		Me._Text2_7.TabIndex = 11
		'
		'_Text2_6
		'
		Me._Text2_6.AcceptsReturn = True
		Me._Text2_6.BackColor = System.Drawing.SystemColors.Window
		Me._Text2_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._Text2_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Text2_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Text2_6.Location = New System.Drawing.Point(110, 174)
		Me._Text2_6.MaxLength = 0
		Me._Text2_6.Name = "_Text2_6"
		Me._Text2_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Text2_6.Size = New System.Drawing.Size(133, 20)
		Me._Text2_6.TabIndex = 10
		'
		'_Text2_5
		'
		Me._Text2_5.AcceptsReturn = True
		Me._Text2_5.BackColor = System.Drawing.SystemColors.Window
		Me._Text2_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._Text2_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Text2_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Text2_5.Location = New System.Drawing.Point(110, 154)
		Me._Text2_5.MaxLength = 0
		Me._Text2_5.Name = "_Text2_5"
		Me._Text2_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Text2_5.Size = New System.Drawing.Size(133, 20)
		Me._Text2_5.TabIndex = 9
		'
		'_Text2_4
		'
		Me._Text2_4.AcceptsReturn = True
		Me._Text2_4.BackColor = System.Drawing.SystemColors.Window
		Me._Text2_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._Text2_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Text2_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Text2_4.Location = New System.Drawing.Point(110, 134)
		Me._Text2_4.MaxLength = 0
		Me._Text2_4.Name = "_Text2_4"
		Me._Text2_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Text2_4.Size = New System.Drawing.Size(133, 20)
		Me._Text2_4.TabIndex = 8
		'
		'_Text2_3
		'
		Me._Text2_3.AcceptsReturn = True
		Me._Text2_3.BackColor = System.Drawing.SystemColors.Window
		Me._Text2_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._Text2_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Text2_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Text2_3.Location = New System.Drawing.Point(110, 114)
		Me._Text2_3.MaxLength = 0
		Me._Text2_3.Name = "_Text2_3"
		Me._Text2_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Text2_3.Size = New System.Drawing.Size(133, 20)
		Me._Text2_3.TabIndex = 7
		'
		'_Text2_2
		'
		Me._Text2_2.AcceptsReturn = True
		Me._Text2_2.BackColor = System.Drawing.SystemColors.Window
		Me._Text2_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._Text2_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Text2_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Text2_2.Location = New System.Drawing.Point(110, 94)
		Me._Text2_2.MaxLength = 0
		Me._Text2_2.Name = "_Text2_2"
		Me._Text2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Text2_2.Size = New System.Drawing.Size(133, 20)
		Me._Text2_2.TabIndex = 6
		'
		'_Text2_1
		'
		Me._Text2_1.AcceptsReturn = True
		Me._Text2_1.BackColor = System.Drawing.SystemColors.Window
		Me._Text2_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._Text2_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Text2_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Text2_1.Location = New System.Drawing.Point(110, 74)
		Me._Text2_1.MaxLength = 0
		Me._Text2_1.Name = "_Text2_1"
		Me._Text2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Text2_1.Size = New System.Drawing.Size(133, 20)
		Me._Text2_1.TabIndex = 5
		'
		'_Text2_0
		'
		Me._Text2_0.AcceptsReturn = True
		Me._Text2_0.BackColor = System.Drawing.SystemColors.Window
		Me._Text2_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._Text2_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Text2_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Text2_0.Location = New System.Drawing.Point(110, 54)
		Me._Text2_0.MaxLength = 0
		Me._Text2_0.Name = "_Text2_0"
		Me._Text2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Text2_0.Size = New System.Drawing.Size(133, 20)
		Me._Text2_0.TabIndex = 4
		'
		'_Label1_0
		'
		Me._Label1_0.BackColor = System.Drawing.SystemColors.Control
		Me._Label1_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label1_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Label1_0.Location = New System.Drawing.Point(9, 27)
		Me._Label1_0.Name = "_Label1_0"
		Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_0.Size = New System.Drawing.Size(21, 17)
		Me._Label1_0.TabIndex = 48
		Me._Label1_0.Text = "#"
		Me._Label1_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_Label1_1
		'
		Me._Label1_1.BackColor = System.Drawing.SystemColors.Control
		Me._Label1_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label1_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Label1_1.Location = New System.Drawing.Point(42, 27)
		Me._Label1_1.Name = "_Label1_1"
		Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_1.Size = New System.Drawing.Size(41, 17)
		Me._Label1_1.TabIndex = 47
		Me._Label1_1.Text = "Type"
		Me._Label1_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_Label1_2
		'
		Me._Label1_2.BackColor = System.Drawing.SystemColors.Control
		Me._Label1_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._Label1_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label1_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Label1_2.Location = New System.Drawing.Point(109, 27)
		Me._Label1_2.Name = "_Label1_2"
		Me._Label1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_2.Size = New System.Drawing.Size(131, 17)
		Me._Label1_2.TabIndex = 46
		Me._Label1_2.Text = "Description"
		Me._Label1_2.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_Label2_1
		'
		Me._Label2_1.AutoSize = True
		Me._Label2_1.BackColor = System.Drawing.Color.Transparent
		Me._Label2_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label2_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label2_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Label2_1.Location = New System.Drawing.Point(9, 57)
		Me._Label2_1.Name = "_Label2_1"
		Me._Label2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label2_1.Size = New System.Drawing.Size(29, 14)
		Me._Label2_1.TabIndex = 45
		Me._Label2_1.Text = "1-3d"
		Me._Label2_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_Label2_2
		'
		Me._Label2_2.BackColor = System.Drawing.Color.Transparent
		Me._Label2_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label2_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label2_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Label2_2.Location = New System.Drawing.Point(9, 77)
		Me._Label2_2.Name = "_Label2_2"
		Me._Label2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label2_2.Size = New System.Drawing.Size(20, 16)
		Me._Label2_2.TabIndex = 44
		Me._Label2_2.Text = "2"
		Me._Label2_2.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_Label2_3
		'
		Me._Label2_3.AutoSize = True
		Me._Label2_3.BackColor = System.Drawing.Color.Transparent
		Me._Label2_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label2_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label2_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Label2_3.Location = New System.Drawing.Point(9, 97)
		Me._Label2_3.Name = "_Label2_3"
		Me._Label2_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label2_3.Size = New System.Drawing.Size(29, 14)
		Me._Label2_3.TabIndex = 43
		Me._Label2_3.Text = "3-3d"
		Me._Label2_3.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_Label2_4
		'
		Me._Label2_4.AutoSize = True
		Me._Label2_4.BackColor = System.Drawing.Color.Transparent
		Me._Label2_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label2_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label2_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Label2_4.Location = New System.Drawing.Point(9, 117)
		Me._Label2_4.Name = "_Label2_4"
		Me._Label2_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label2_4.Size = New System.Drawing.Size(29, 14)
		Me._Label2_4.TabIndex = 42
		Me._Label2_4.Text = "4-3d"
		Me._Label2_4.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_Label2_5
		'
		Me._Label2_5.BackColor = System.Drawing.Color.Transparent
		Me._Label2_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label2_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label2_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Label2_5.Location = New System.Drawing.Point(9, 137)
		Me._Label2_5.Name = "_Label2_5"
		Me._Label2_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label2_5.Size = New System.Drawing.Size(20, 16)
		Me._Label2_5.TabIndex = 41
		Me._Label2_5.Text = "5"
		Me._Label2_5.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_Label2_6
		'
		Me._Label2_6.BackColor = System.Drawing.Color.Transparent
		Me._Label2_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label2_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label2_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Label2_6.Location = New System.Drawing.Point(9, 157)
		Me._Label2_6.Name = "_Label2_6"
		Me._Label2_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label2_6.Size = New System.Drawing.Size(20, 16)
		Me._Label2_6.TabIndex = 40
		Me._Label2_6.Text = "6"
		Me._Label2_6.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_Label2_7
		'
		Me._Label2_7.BackColor = System.Drawing.Color.Transparent
		Me._Label2_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label2_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label2_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Label2_7.Location = New System.Drawing.Point(9, 177)
		Me._Label2_7.Name = "_Label2_7"
		Me._Label2_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label2_7.Size = New System.Drawing.Size(20, 16)
		Me._Label2_7.TabIndex = 39
		Me._Label2_7.Text = "7"
		Me._Label2_7.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_Label2_8
		'
		Me._Label2_8.BackColor = System.Drawing.Color.Transparent
		Me._Label2_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label2_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label2_8.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Label2_8.Location = New System.Drawing.Point(9, 197)
		Me._Label2_8.Name = "_Label2_8"
		Me._Label2_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label2_8.Size = New System.Drawing.Size(20, 16)
		Me._Label2_8.TabIndex = 38
		Me._Label2_8.Text = "8"
		Me._Label2_8.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_Label2_10
		'
		Me._Label2_10.AutoSize = True
		Me._Label2_10.BackColor = System.Drawing.Color.Transparent
		Me._Label2_10.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label2_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label2_10.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Label2_10.Location = New System.Drawing.Point(9, 217)
		Me._Label2_10.Name = "_Label2_10"
		Me._Label2_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label2_10.Size = New System.Drawing.Size(29, 14)
		Me._Label2_10.TabIndex = 37
		Me._Label2_10.Text = "9-3d"
		Me._Label2_10.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_Label2_11
		'
		Me._Label2_11.BackColor = System.Drawing.Color.Transparent
		Me._Label2_11.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label2_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label2_11.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Label2_11.Location = New System.Drawing.Point(9, 237)
		Me._Label2_11.Name = "_Label2_11"
		Me._Label2_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label2_11.Size = New System.Drawing.Size(20, 16)
		Me._Label2_11.TabIndex = 36
		Me._Label2_11.Text = "10"
		Me._Label2_11.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_Label2_12
		'
		Me._Label2_12.BackColor = System.Drawing.Color.Transparent
		Me._Label2_12.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label2_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label2_12.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Label2_12.Location = New System.Drawing.Point(9, 257)
		Me._Label2_12.Name = "_Label2_12"
		Me._Label2_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label2_12.Size = New System.Drawing.Size(20, 16)
		Me._Label2_12.TabIndex = 35
		Me._Label2_12.Text = "11"
		Me._Label2_12.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_Label2_13
		'
		Me._Label2_13.BackColor = System.Drawing.Color.Transparent
		Me._Label2_13.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label2_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label2_13.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Label2_13.Location = New System.Drawing.Point(9, 277)
		Me._Label2_13.Name = "_Label2_13"
		Me._Label2_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label2_13.Size = New System.Drawing.Size(20, 16)
		Me._Label2_13.TabIndex = 34
		Me._Label2_13.Text = "12"
		Me._Label2_13.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_Label3_0
		'
		Me._Label3_0.AutoSize = True
		Me._Label3_0.BackColor = System.Drawing.Color.Transparent
		Me._Label3_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._Label3_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label3_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label3_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Label3_0.Location = New System.Drawing.Point(54, 55)
		Me._Label3_0.Name = "_Label3_0"
		Me._Label3_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label3_0.Size = New System.Drawing.Size(15, 15)
		Me._Label3_0.TabIndex = 31
		Me._Label3_0.Text = "1"
		Me._Label3_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_Label3_1
		'
		Me._Label3_1.AutoSize = True
		Me._Label3_1.BackColor = System.Drawing.Color.Transparent
		Me._Label3_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._Label3_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label3_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label3_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Label3_1.Location = New System.Drawing.Point(54, 75)
		Me._Label3_1.Name = "_Label3_1"
		Me._Label3_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label3_1.Size = New System.Drawing.Size(15, 15)
		Me._Label3_1.TabIndex = 30
		Me._Label3_1.Text = "1"
		Me._Label3_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_Label3_2
		'
		Me._Label3_2.AutoSize = True
		Me._Label3_2.BackColor = System.Drawing.Color.Transparent
		Me._Label3_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._Label3_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label3_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label3_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Label3_2.Location = New System.Drawing.Point(54, 95)
		Me._Label3_2.Name = "_Label3_2"
		Me._Label3_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label3_2.Size = New System.Drawing.Size(15, 15)
		Me._Label3_2.TabIndex = 29
		Me._Label3_2.Text = "1"
		Me._Label3_2.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_Label3_3
		'
		Me._Label3_3.AutoSize = True
		Me._Label3_3.BackColor = System.Drawing.Color.Transparent
		Me._Label3_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._Label3_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label3_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label3_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Label3_3.Location = New System.Drawing.Point(54, 115)
		Me._Label3_3.Name = "_Label3_3"
		Me._Label3_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label3_3.Size = New System.Drawing.Size(15, 15)
		Me._Label3_3.TabIndex = 28
		Me._Label3_3.Text = "1"
		Me._Label3_3.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_Label3_4
		'
		Me._Label3_4.AutoSize = True
		Me._Label3_4.BackColor = System.Drawing.Color.Transparent
		Me._Label3_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._Label3_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label3_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label3_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Label3_4.Location = New System.Drawing.Point(54, 135)
		Me._Label3_4.Name = "_Label3_4"
		Me._Label3_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label3_4.Size = New System.Drawing.Size(15, 15)
		Me._Label3_4.TabIndex = 27
		Me._Label3_4.Text = "1"
		Me._Label3_4.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_Label3_5
		'
		Me._Label3_5.AutoSize = True
		Me._Label3_5.BackColor = System.Drawing.Color.Transparent
		Me._Label3_5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._Label3_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label3_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label3_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Label3_5.Location = New System.Drawing.Point(54, 155)
		Me._Label3_5.Name = "_Label3_5"
		Me._Label3_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label3_5.Size = New System.Drawing.Size(15, 15)
		Me._Label3_5.TabIndex = 26
		Me._Label3_5.Text = "1"
		Me._Label3_5.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_Label3_6
		'
		Me._Label3_6.AutoSize = True
		Me._Label3_6.BackColor = System.Drawing.Color.Transparent
		Me._Label3_6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._Label3_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label3_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label3_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Label3_6.Location = New System.Drawing.Point(54, 175)
		Me._Label3_6.Name = "_Label3_6"
		Me._Label3_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label3_6.Size = New System.Drawing.Size(15, 15)
		Me._Label3_6.TabIndex = 25
		Me._Label3_6.Text = "1"
		Me._Label3_6.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_Label3_7
		'
		Me._Label3_7.AutoSize = True
		Me._Label3_7.BackColor = System.Drawing.Color.Transparent
		Me._Label3_7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._Label3_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label3_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label3_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Label3_7.Location = New System.Drawing.Point(54, 195)
		Me._Label3_7.Name = "_Label3_7"
		Me._Label3_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label3_7.Size = New System.Drawing.Size(15, 15)
		Me._Label3_7.TabIndex = 24
		Me._Label3_7.Text = "1"
		Me._Label3_7.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_Label3_8
		'
		Me._Label3_8.AutoSize = True
		Me._Label3_8.BackColor = System.Drawing.Color.Transparent
		Me._Label3_8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._Label3_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label3_8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label3_8.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Label3_8.Location = New System.Drawing.Point(54, 217)
		Me._Label3_8.Name = "_Label3_8"
		Me._Label3_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label3_8.Size = New System.Drawing.Size(15, 15)
		Me._Label3_8.TabIndex = 22
		Me._Label3_8.Text = "1"
		Me._Label3_8.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_Label3_9
		'
		Me._Label3_9.AutoSize = True
		Me._Label3_9.BackColor = System.Drawing.Color.Transparent
		Me._Label3_9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._Label3_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label3_9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label3_9.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Label3_9.Location = New System.Drawing.Point(54, 237)
		Me._Label3_9.Name = "_Label3_9"
		Me._Label3_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label3_9.Size = New System.Drawing.Size(15, 15)
		Me._Label3_9.TabIndex = 21
		Me._Label3_9.Text = "1"
		Me._Label3_9.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_Label3_10
		'
		Me._Label3_10.AutoSize = True
		Me._Label3_10.BackColor = System.Drawing.Color.Transparent
		Me._Label3_10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._Label3_10.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label3_10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label3_10.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Label3_10.Location = New System.Drawing.Point(54, 258)
		Me._Label3_10.Name = "_Label3_10"
		Me._Label3_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label3_10.Size = New System.Drawing.Size(15, 15)
		Me._Label3_10.TabIndex = 19
		Me._Label3_10.Text = "1"
		Me._Label3_10.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_Label3_11
		'
		Me._Label3_11.AutoSize = True
		Me._Label3_11.BackColor = System.Drawing.Color.Transparent
		Me._Label3_11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._Label3_11.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label3_11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label3_11.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Label3_11.Location = New System.Drawing.Point(54, 278)
		Me._Label3_11.Name = "_Label3_11"
		Me._Label3_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label3_11.Size = New System.Drawing.Size(46, 15)
		Me._Label3_11.TabIndex = 18
		Me._Label3_11.Text = "Nothing"
		Me._Label3_11.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_Command3D1_2
		'
		Me._Command3D1_2.BackColor = System.Drawing.SystemColors.Control
		Me._Command3D1_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._Command3D1_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Command3D1_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Command3D1_2.Location = New System.Drawing.Point(286, 170)
		Me._Command3D1_2.Name = "_Command3D1_2"
		Me._Command3D1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Command3D1_2.Size = New System.Drawing.Size(95, 25)
		Me._Command3D1_2.TabIndex = 2
		Me._Command3D1_2.Text = "Cancel"
		Me._Command3D1_2.UseVisualStyleBackColor = False
		'
		'_Command3D1_1
		'
		Me._Command3D1_1.BackColor = System.Drawing.SystemColors.Control
		Me._Command3D1_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Command3D1_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Command3D1_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Command3D1_1.Location = New System.Drawing.Point(286, 139)
		Me._Command3D1_1.Name = "_Command3D1_1"
		Me._Command3D1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Command3D1_1.Size = New System.Drawing.Size(95, 25)
		Me._Command3D1_1.TabIndex = 1
		Me._Command3D1_1.Text = "Clear"
		Me._Command3D1_1.UseVisualStyleBackColor = False
		'
		'_Command3D1_0
		'
		Me._Command3D1_0.BackColor = System.Drawing.SystemColors.Control
		Me._Command3D1_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Command3D1_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Command3D1_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Command3D1_0.Location = New System.Drawing.Point(286, 12)
		Me._Command3D1_0.Name = "_Command3D1_0"
		Me._Command3D1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Command3D1_0.Size = New System.Drawing.Size(95, 25)
		Me._Command3D1_0.TabIndex = 0
		Me._Command3D1_0.Text = "OK"
		Me._Command3D1_0.UseVisualStyleBackColor = False
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(291, 337)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(86, 20)
		Me.Label6.TabIndex = 50
		Me.Label6.Text = "Sample"
		Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(276, 206)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(116, 19)
		Me.Label4.TabIndex = 49
		Me.Label4.Text = "Symbol Size"
		Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Label1
		'
		Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label1.Location = New System.Drawing.Point(291, 266)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(86, 61)
		Me.Label1.TabIndex = 56
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'PrintDialog1
		'
		Me.PrintDialog1.UseEXDialog = True
		'
		'ComboBox1
		'
		Me.ComboBox1.FormattingEnabled = True
		Me.ComboBox1.IntegralHeight = False
		Me.ComboBox1.Location = New System.Drawing.Point(289, 228)
		Me.ComboBox1.Name = "ComboBox1"
		Me.ComboBox1.Size = New System.Drawing.Size(90, 22)
		Me.ComboBox1.TabIndex = 57
		'
		'SymbolDesc
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.AutoSize = True
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(397, 365)
		Me.Controls.Add(Me.ComboBox1)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me._Command3D1_5)
		Me.Controls.Add(Me._Command3D1_4)
		Me.Controls.Add(Me._Command3D1_3)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me._Command3D1_2)
		Me.Controls.Add(Me._Command3D1_1)
		Me.Controls.Add(Me._Command3D1_0)
		Me.Controls.Add(Me.Label6)
		Me.Controls.Add(Me.Label4)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(152, 73)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "SymbolDesc"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Symbol Descriptions"
		Me.TopMost = True
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		Me.ResumeLayout(False)
	End Sub
#End Region
End Class
