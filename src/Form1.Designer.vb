<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    Try
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
    Me.PictureBox1 = New System.Windows.Forms.PictureBox()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
    Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.NumericUpDown3 = New System.Windows.Forms.NumericUpDown()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.NumericUpDown4 = New System.Windows.Forms.NumericUpDown()
    Me.Label4 = New System.Windows.Forms.Label()
    Me.Button1 = New System.Windows.Forms.Button()
    Me.Label6 = New System.Windows.Forms.Label()
    Me.NumericUpDown5 = New System.Windows.Forms.NumericUpDown()
    Me.NumericUpDown6 = New System.Windows.Forms.NumericUpDown()
    Me.Label7 = New System.Windows.Forms.Label()
    Me.Button2 = New System.Windows.Forms.Button()
    Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
    Me.CheckBox1 = New System.Windows.Forms.CheckBox()
    Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
    Me.RadioButton1 = New System.Windows.Forms.RadioButton()
    Me.GroupBox1 = New System.Windows.Forms.GroupBox()
    Me.GroupBox2 = New System.Windows.Forms.GroupBox()
    Me.RadioButton2 = New System.Windows.Forms.RadioButton()
    Me.GroupBox3 = New System.Windows.Forms.GroupBox()
    Me.Button9 = New System.Windows.Forms.Button()
    Me.Button8 = New System.Windows.Forms.Button()
    Me.Button6 = New System.Windows.Forms.Button()
    Me.Button5 = New System.Windows.Forms.Button()
    Me.Button4 = New System.Windows.Forms.Button()
    Me.Button3 = New System.Windows.Forms.Button()
    Me.RadioButton3 = New System.Windows.Forms.RadioButton()
    Me.GroupBox4 = New System.Windows.Forms.GroupBox()
    Me.RadioButton4 = New System.Windows.Forms.RadioButton()
    Me.Button7 = New System.Windows.Forms.Button()
    Me.SaveFileDialog2 = New System.Windows.Forms.SaveFileDialog()
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.NumericUpDown5, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.NumericUpDown6, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.GroupBox1.SuspendLayout()
    Me.GroupBox2.SuspendLayout()
    Me.GroupBox3.SuspendLayout()
    Me.GroupBox4.SuspendLayout()
    Me.SuspendLayout()
    '
    'PictureBox1
    '
    Me.PictureBox1.BackColor = System.Drawing.Color.White
    Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
    Me.PictureBox1.Name = "PictureBox1"
    Me.PictureBox1.Size = New System.Drawing.Size(900, 600)
    Me.PictureBox1.TabIndex = 0
    Me.PictureBox1.TabStop = False
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(11, 62)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(59, 13)
    Me.Label1.TabIndex = 1
    Me.Label1.Text = "Monomers:"
    '
    'NumericUpDown1
    '
    Me.NumericUpDown1.Location = New System.Drawing.Point(77, 60)
    Me.NumericUpDown1.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
    Me.NumericUpDown1.Name = "NumericUpDown1"
    Me.NumericUpDown1.Size = New System.Drawing.Size(46, 20)
    Me.NumericUpDown1.TabIndex = 2
    '
    'NumericUpDown2
    '
    Me.NumericUpDown2.Location = New System.Drawing.Point(77, 85)
    Me.NumericUpDown2.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
    Me.NumericUpDown2.Name = "NumericUpDown2"
    Me.NumericUpDown2.Size = New System.Drawing.Size(46, 20)
    Me.NumericUpDown2.TabIndex = 4
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(11, 87)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(42, 13)
    Me.Label2.TabIndex = 3
    Me.Label2.Text = "Dimers:"
    '
    'NumericUpDown3
    '
    Me.NumericUpDown3.Location = New System.Drawing.Point(77, 111)
    Me.NumericUpDown3.Maximum = New Decimal(New Integer() {150, 0, 0, 0})
    Me.NumericUpDown3.Name = "NumericUpDown3"
    Me.NumericUpDown3.Size = New System.Drawing.Size(46, 20)
    Me.NumericUpDown3.TabIndex = 6
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Location = New System.Drawing.Point(11, 113)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(63, 13)
    Me.Label3.TabIndex = 5
    Me.Label3.Text = "Quadrimers:"
    '
    'NumericUpDown4
    '
    Me.NumericUpDown4.Location = New System.Drawing.Point(77, 137)
    Me.NumericUpDown4.Name = "NumericUpDown4"
    Me.NumericUpDown4.Size = New System.Drawing.Size(46, 20)
    Me.NumericUpDown4.TabIndex = 8
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.Location = New System.Drawing.Point(11, 139)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(57, 13)
    Me.Label4.TabIndex = 7
    Me.Label4.Text = "Hexamers:"
    '
    'Button1
    '
    Me.Button1.Location = New System.Drawing.Point(7, 163)
    Me.Button1.Name = "Button1"
    Me.Button1.Size = New System.Drawing.Size(116, 23)
    Me.Button1.TabIndex = 9
    Me.Button1.Text = "New set of tiles"
    Me.Button1.UseVisualStyleBackColor = True
    '
    'Label6
    '
    Me.Label6.AutoSize = True
    Me.Label6.Location = New System.Drawing.Point(12, 16)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(52, 13)
    Me.Label6.TabIndex = 11
    Me.Label6.Text = "Patio size"
    '
    'NumericUpDown5
    '
    Me.NumericUpDown5.Location = New System.Drawing.Point(24, 32)
    Me.NumericUpDown5.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
    Me.NumericUpDown5.Name = "NumericUpDown5"
    Me.NumericUpDown5.Size = New System.Drawing.Size(36, 20)
    Me.NumericUpDown5.TabIndex = 12
    '
    'NumericUpDown6
    '
    Me.NumericUpDown6.Location = New System.Drawing.Point(77, 32)
    Me.NumericUpDown6.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
    Me.NumericUpDown6.Name = "NumericUpDown6"
    Me.NumericUpDown6.Size = New System.Drawing.Size(36, 20)
    Me.NumericUpDown6.TabIndex = 13
    '
    'Label7
    '
    Me.Label7.AutoSize = True
    Me.Label7.Location = New System.Drawing.Point(63, 34)
    Me.Label7.Name = "Label7"
    Me.Label7.Size = New System.Drawing.Size(12, 13)
    Me.Label7.TabIndex = 14
    Me.Label7.Text = "x"
    '
    'Button2
    '
    Me.Button2.Location = New System.Drawing.Point(937, 589)
    Me.Button2.Name = "Button2"
    Me.Button2.Size = New System.Drawing.Size(116, 23)
    Me.Button2.TabIndex = 15
    Me.Button2.Text = "Save Image"
    Me.Button2.UseVisualStyleBackColor = True
    '
    'CheckBox1
    '
    Me.CheckBox1.AutoSize = True
    Me.CheckBox1.Location = New System.Drawing.Point(937, 348)
    Me.CheckBox1.Name = "CheckBox1"
    Me.CheckBox1.Size = New System.Drawing.Size(93, 17)
    Me.CheckBox1.TabIndex = 16
    Me.CheckBox1.Text = "Show Defects"
    Me.CheckBox1.UseVisualStyleBackColor = True
    '
    'RichTextBox1
    '
    Me.RichTextBox1.BackColor = System.Drawing.SystemColors.Control
    Me.RichTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.RichTextBox1.Location = New System.Drawing.Point(935, 371)
    Me.RichTextBox1.Name = "RichTextBox1"
    Me.RichTextBox1.ReadOnly = True
    Me.RichTextBox1.Size = New System.Drawing.Size(131, 183)
    Me.RichTextBox1.TabIndex = 17
    Me.RichTextBox1.Text = "Left-click-drag to move a tile" & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & "Double-click to change the orientation of a tile" & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & "SHIFT-double-click to remove a tile" & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & "Right-click t" & _
            "o split a tile into two" & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & "Middle-click to join two tiles"
    '
    'RadioButton1
    '
    Me.RadioButton1.AutoSize = True
    Me.RadioButton1.Location = New System.Drawing.Point(8, 16)
    Me.RadioButton1.Name = "RadioButton1"
    Me.RadioButton1.Size = New System.Drawing.Size(52, 17)
    Me.RadioButton1.TabIndex = 18
    Me.RadioButton1.TabStop = True
    Me.RadioButton1.Text = "Large"
    Me.RadioButton1.UseVisualStyleBackColor = True
    '
    'GroupBox1
    '
    Me.GroupBox1.Controls.Add(Me.Label7)
    Me.GroupBox1.Controls.Add(Me.NumericUpDown6)
    Me.GroupBox1.Controls.Add(Me.NumericUpDown5)
    Me.GroupBox1.Controls.Add(Me.Label6)
    Me.GroupBox1.Controls.Add(Me.Label4)
    Me.GroupBox1.Controls.Add(Me.NumericUpDown4)
    Me.GroupBox1.Controls.Add(Me.Button1)
    Me.GroupBox1.Controls.Add(Me.NumericUpDown3)
    Me.GroupBox1.Controls.Add(Me.NumericUpDown2)
    Me.GroupBox1.Controls.Add(Me.Label3)
    Me.GroupBox1.Controls.Add(Me.NumericUpDown1)
    Me.GroupBox1.Controls.Add(Me.Label2)
    Me.GroupBox1.Controls.Add(Me.Label1)
    Me.GroupBox1.Location = New System.Drawing.Point(935, 77)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Size = New System.Drawing.Size(131, 199)
    Me.GroupBox1.TabIndex = 19
    Me.GroupBox1.TabStop = False
    Me.GroupBox1.Text = "Tile set"
    '
    'GroupBox2
    '
    Me.GroupBox2.Controls.Add(Me.RadioButton2)
    Me.GroupBox2.Controls.Add(Me.RadioButton1)
    Me.GroupBox2.Location = New System.Drawing.Point(935, 282)
    Me.GroupBox2.Name = "GroupBox2"
    Me.GroupBox2.Size = New System.Drawing.Size(131, 60)
    Me.GroupBox2.TabIndex = 20
    Me.GroupBox2.TabStop = False
    Me.GroupBox2.Text = "Tile size"
    '
    'RadioButton2
    '
    Me.RadioButton2.AutoSize = True
    Me.RadioButton2.Location = New System.Drawing.Point(7, 37)
    Me.RadioButton2.Name = "RadioButton2"
    Me.RadioButton2.Size = New System.Drawing.Size(62, 17)
    Me.RadioButton2.TabIndex = 19
    Me.RadioButton2.TabStop = True
    Me.RadioButton2.Text = "Medium"
    Me.RadioButton2.UseVisualStyleBackColor = True
    '
    'GroupBox3
    '
    Me.GroupBox3.Controls.Add(Me.Button9)
    Me.GroupBox3.Controls.Add(Me.Button8)
    Me.GroupBox3.Controls.Add(Me.Button6)
    Me.GroupBox3.Controls.Add(Me.Button5)
    Me.GroupBox3.Controls.Add(Me.Button4)
    Me.GroupBox3.Controls.Add(Me.Button3)
    Me.GroupBox3.Location = New System.Drawing.Point(935, 78)
    Me.GroupBox3.Name = "GroupBox3"
    Me.GroupBox3.Size = New System.Drawing.Size(131, 199)
    Me.GroupBox3.TabIndex = 21
    Me.GroupBox3.TabStop = False
    Me.GroupBox3.Text = "Tile set"
    '
    'Button9
    '
    Me.Button9.Location = New System.Drawing.Point(10, 169)
    Me.Button9.Name = "Button9"
    Me.Button9.Size = New System.Drawing.Size(116, 23)
    Me.Button9.TabIndex = 5
    Me.Button9.Text = "Start again"
    Me.Button9.UseVisualStyleBackColor = True
    '
    'Button8
    '
    Me.Button8.Location = New System.Drawing.Point(10, 141)
    Me.Button8.Name = "Button8"
    Me.Button8.Size = New System.Drawing.Size(116, 23)
    Me.Button8.TabIndex = 4
    Me.Button8.Text = "Remove unused tiles"
    Me.Button8.UseVisualStyleBackColor = True
    '
    'Button6
    '
    Me.Button6.Location = New System.Drawing.Point(10, 113)
    Me.Button6.Name = "Button6"
    Me.Button6.Size = New System.Drawing.Size(116, 23)
    Me.Button6.TabIndex = 3
    Me.Button6.Text = "Add 4 Hexamers"
    Me.Button6.UseVisualStyleBackColor = True
    '
    'Button5
    '
    Me.Button5.Location = New System.Drawing.Point(10, 85)
    Me.Button5.Name = "Button5"
    Me.Button5.Size = New System.Drawing.Size(116, 23)
    Me.Button5.TabIndex = 2
    Me.Button5.Text = "Add 4 Tetramers"
    Me.Button5.UseVisualStyleBackColor = True
    '
    'Button4
    '
    Me.Button4.Location = New System.Drawing.Point(10, 57)
    Me.Button4.Name = "Button4"
    Me.Button4.Size = New System.Drawing.Size(116, 23)
    Me.Button4.TabIndex = 1
    Me.Button4.Text = "Add 6 Dimers"
    Me.Button4.UseVisualStyleBackColor = True
    '
    'Button3
    '
    Me.Button3.Location = New System.Drawing.Point(10, 29)
    Me.Button3.Name = "Button3"
    Me.Button3.Size = New System.Drawing.Size(116, 23)
    Me.Button3.TabIndex = 0
    Me.Button3.Text = "Add 12 Monomers"
    Me.Button3.UseVisualStyleBackColor = True
    '
    'RadioButton3
    '
    Me.RadioButton3.AutoSize = True
    Me.RadioButton3.Location = New System.Drawing.Point(7, 16)
    Me.RadioButton3.Name = "RadioButton3"
    Me.RadioButton3.Size = New System.Drawing.Size(71, 17)
    Me.RadioButton3.TabIndex = 22
    Me.RadioButton3.TabStop = True
    Me.RadioButton3.Text = "Fixed size"
    Me.RadioButton3.UseVisualStyleBackColor = True
    '
    'GroupBox4
    '
    Me.GroupBox4.Controls.Add(Me.RadioButton4)
    Me.GroupBox4.Controls.Add(Me.RadioButton3)
    Me.GroupBox4.Location = New System.Drawing.Point(935, 12)
    Me.GroupBox4.Name = "GroupBox4"
    Me.GroupBox4.Size = New System.Drawing.Size(131, 60)
    Me.GroupBox4.TabIndex = 23
    Me.GroupBox4.TabStop = False
    Me.GroupBox4.Text = "Mode"
    '
    'RadioButton4
    '
    Me.RadioButton4.AutoSize = True
    Me.RadioButton4.Location = New System.Drawing.Point(7, 36)
    Me.RadioButton4.Name = "RadioButton4"
    Me.RadioButton4.Size = New System.Drawing.Size(46, 17)
    Me.RadioButton4.TabIndex = 19
    Me.RadioButton4.TabStop = True
    Me.RadioButton4.Text = "Free"
    Me.RadioButton4.UseVisualStyleBackColor = True
    '
    'Button7
    '
    Me.Button7.Location = New System.Drawing.Point(938, 560)
    Me.Button7.Name = "Button7"
    Me.Button7.Size = New System.Drawing.Size(115, 23)
    Me.Button7.TabIndex = 24
    Me.Button7.Text = "Save Solution"
    Me.Button7.UseVisualStyleBackColor = True
    '
    'Form1
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(1078, 623)
    Me.Controls.Add(Me.Button7)
    Me.Controls.Add(Me.GroupBox4)
    Me.Controls.Add(Me.GroupBox3)
    Me.Controls.Add(Me.GroupBox2)
    Me.Controls.Add(Me.GroupBox1)
    Me.Controls.Add(Me.RichTextBox1)
    Me.Controls.Add(Me.CheckBox1)
    Me.Controls.Add(Me.Button2)
    Me.Controls.Add(Me.PictureBox1)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MaximizeBox = False
    Me.Name = "Form1"
    Me.Text = "Form1"
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.NumericUpDown5, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.NumericUpDown6, System.ComponentModel.ISupportInitialize).EndInit()
    Me.GroupBox1.ResumeLayout(False)
    Me.GroupBox1.PerformLayout()
    Me.GroupBox2.ResumeLayout(False)
    Me.GroupBox2.PerformLayout()
    Me.GroupBox3.ResumeLayout(False)
    Me.GroupBox4.ResumeLayout(False)
    Me.GroupBox4.PerformLayout()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
  Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents NumericUpDown3 As System.Windows.Forms.NumericUpDown
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents NumericUpDown4 As System.Windows.Forms.NumericUpDown
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents Button1 As System.Windows.Forms.Button
  Friend WithEvents Label6 As System.Windows.Forms.Label
  Friend WithEvents NumericUpDown5 As System.Windows.Forms.NumericUpDown
  Friend WithEvents NumericUpDown6 As System.Windows.Forms.NumericUpDown
  Friend WithEvents Label7 As System.Windows.Forms.Label
  Friend WithEvents Button2 As System.Windows.Forms.Button
  Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
  Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
  Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
  Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
  Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
  Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
  Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
  Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
  Friend WithEvents Button6 As System.Windows.Forms.Button
  Friend WithEvents Button5 As System.Windows.Forms.Button
  Friend WithEvents Button4 As System.Windows.Forms.Button
  Friend WithEvents Button3 As System.Windows.Forms.Button
  Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
  Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
  Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
  Friend WithEvents Button7 As System.Windows.Forms.Button
  Friend WithEvents SaveFileDialog2 As System.Windows.Forms.SaveFileDialog
  Friend WithEvents Button8 As System.Windows.Forms.Button
  Friend WithEvents Button9 As System.Windows.Forms.Button

End Class
