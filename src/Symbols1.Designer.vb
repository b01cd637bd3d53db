<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Symbols1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Symbol1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Symbol2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Symbol3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Symbol4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Symbol5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Symbol6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Symbol7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Symbol8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Symbol9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Symbol10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Symbol11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Symbol12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Symbol13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Symbol14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 14)
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "1"
        '
        'Symbol1
        '
        Me.Symbol1.Location = New System.Drawing.Point(12, 28)
        Me.Symbol1.Name = "Symbol1"
        Me.Symbol1.Size = New System.Drawing.Size(46, 36)
        Me.Symbol1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Symbol1.Font = New System.Drawing.Font("Minsymbol", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Symbol1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Symbol1.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(64, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 14)
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "2"
        '
        'Symbol2
        '
        Me.Symbol2.Location = New System.Drawing.Point(64, 28)
        Me.Symbol2.Name = "Symbol2"
        Me.Symbol2.Size = New System.Drawing.Size(46, 36)
        Me.Symbol2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Symbol2.Font = New System.Drawing.Font("Minsymbol", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Symbol2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Symbol2.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(116, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 14)
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "3"
        '
        'Symbol3
        '
        Me.Symbol3.Location = New System.Drawing.Point(116, 28)
        Me.Symbol3.Name = "Symbol3"
        Me.Symbol3.Size = New System.Drawing.Size(46, 36)
        Me.Symbol3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Symbol3.Font = New System.Drawing.Font("Minsymbol", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Symbol3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Symbol3.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(168, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 14)
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "4"
        '
        'Symbol4
        '
        Me.Symbol4.Location = New System.Drawing.Point(168, 28)
        Me.Symbol4.Name = "Symbol4"
        Me.Symbol4.Size = New System.Drawing.Size(46, 36)
        Me.Symbol4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Symbol4.Font = New System.Drawing.Font("Minsymbol", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Symbol4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Symbol4.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(220, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(46, 14)
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "5"
        '
        'Symbol5
        '
        Me.Symbol5.Location = New System.Drawing.Point(220, 28)
        Me.Symbol5.Name = "Symbol5"
        Me.Symbol5.Size = New System.Drawing.Size(46, 36)
        Me.Symbol5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Symbol5.Font = New System.Drawing.Font("Minsymbol", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Symbol5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Symbol5.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(272, 12)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(46, 14)
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "6"
        '
        'Symbol6
        '
        Me.Symbol6.Location = New System.Drawing.Point(272, 28)
        Me.Symbol6.Name = "Symbol6"
        Me.Symbol6.Size = New System.Drawing.Size(46, 36)
        Me.Symbol6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Symbol6.Font = New System.Drawing.Font("Minsymbol", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Symbol6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Symbol6.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(324, 12)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(46, 14)
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "7"
        '
        'Symbol7
        '
        Me.Symbol7.Location = New System.Drawing.Point(324, 28)
        Me.Symbol7.Name = "Symbol7"
        Me.Symbol7.Size = New System.Drawing.Size(46, 36)
        Me.Symbol7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Symbol7.Font = New System.Drawing.Font("Minsymbol", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Symbol7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Symbol7.TabIndex = 13
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(12, 74)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(46, 14)
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "8"
        '
        'Symbol8
        '
        Me.Symbol8.Location = New System.Drawing.Point(12, 90)
        Me.Symbol8.Name = "Symbol8"
        Me.Symbol8.Size = New System.Drawing.Size(46, 36)
        Me.Symbol8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Symbol8.Font = New System.Drawing.Font("Minsymbol", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Symbol8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Symbol8.TabIndex = 15
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(64, 74)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(46, 14)
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "9"
        '
        'Symbol9
        '
        Me.Symbol9.Location = New System.Drawing.Point(64, 90)
        Me.Symbol9.Name = "Symbol9"
        Me.Symbol9.Size = New System.Drawing.Size(46, 36)
        Me.Symbol9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Symbol9.Font = New System.Drawing.Font("Minsymbol", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Symbol9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Symbol9.TabIndex = 17
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(116, 74)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(46, 14)
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "10"
        '
        'Symbol10
        '
        Me.Symbol10.Location = New System.Drawing.Point(116, 90)
        Me.Symbol10.Name = "Symbol10"
        Me.Symbol10.Size = New System.Drawing.Size(46, 36)
        Me.Symbol10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Symbol10.Font = New System.Drawing.Font("Minsymbol", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Symbol10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Symbol10.TabIndex = 19
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(168, 74)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(46, 14)
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "11"
        '
        'Symbol11
        '
        Me.Symbol11.Location = New System.Drawing.Point(168, 90)
        Me.Symbol11.Name = "Symbol11"
        Me.Symbol11.Size = New System.Drawing.Size(46, 36)
        Me.Symbol11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Symbol11.Font = New System.Drawing.Font("Minsymbol", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Symbol11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Symbol11.TabIndex = 21
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(220, 74)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(46, 14)
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label12.TabIndex = 22
        Me.Label12.Text = "12"
        '
        'Symbol12
        '
        Me.Symbol12.Location = New System.Drawing.Point(220, 90)
        Me.Symbol12.Name = "Symbol12"
        Me.Symbol12.Size = New System.Drawing.Size(46, 36)
        Me.Symbol12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Symbol12.Font = New System.Drawing.Font("Minsymbol", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Symbol12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Symbol12.TabIndex = 23
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(272, 74)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(46, 14)
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label13.TabIndex = 24
        Me.Label13.Text = "13"
        '
        'Symbol13
        '
        Me.Symbol13.Location = New System.Drawing.Point(272, 90)
        Me.Symbol13.Name = "Symbol13"
        Me.Symbol13.Size = New System.Drawing.Size(46, 36)
        Me.Symbol13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Symbol13.Font = New System.Drawing.Font("Minsymbol", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Symbol13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Symbol13.TabIndex = 25
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(324, 74)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(46, 14)
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label14.TabIndex = 26
        Me.Label14.Text = "14"
        '
        'Symbol14
        '
        Me.Symbol14.Location = New System.Drawing.Point(324, 90)
        Me.Symbol14.Name = "Symbol14"
        Me.Symbol14.Size = New System.Drawing.Size(46, 36)
        Me.Symbol14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Symbol14.Font = New System.Drawing.Font("Minsymbol", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Symbol14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Symbol14.TabIndex = 27
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(12, 143)
        Me.Label15.Name = "Label15"
        Me.Label15.TabIndex = 28
        Me.Label15.Text = "Symbol size:"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(100, 141)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(60, 20)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Value = New Decimal(New Integer() {30, 0, 0, 0})
        Me.NumericUpDown1.TabIndex = 29
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(190, 142)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.TabIndex = 30
        Me.CheckBox1.Text = "Solid symbols"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(212, 175)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.TabIndex = 31
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(293, 175)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Button.TabIndex = 32
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'Symbols1
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(380, 210)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.NumericUpDown1)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Symbol14)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Symbol13)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Symbol12)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Symbol11)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Symbol10)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Symbol9)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Symbol8)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Symbol7)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Symbol6)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Symbol5)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Symbol4)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Symbol3)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Symbol2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Symbol1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Symbols1"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Plot Symbols"
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Symbol1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Symbol2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Symbol3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Symbol4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Symbol5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Symbol6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Symbol7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Symbol8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Symbol9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Symbol10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Symbol11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Symbol12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Symbol13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Symbol14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
