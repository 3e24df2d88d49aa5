<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class switchcheck
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Public WithEvents ComboYes As System.Windows.Forms.ComboBox
	Public WithEvents LabelYes As System.Windows.Forms.Label
	Public WithEvents CommandCancel As System.Windows.Forms.Button
	Public WithEvents CommandOk As System.Windows.Forms.Button
	Public WithEvents Picture1 As System.Windows.Forms.PictureBox
	Public WithEvents LabelNo As System.Windows.Forms.Label
	Public WithEvents ComboNo As System.Windows.Forms.ComboBox
	'この手順は Windows フォーム デザイナで必要です。
	'修正するには、Windows フォーム デザイナを使用して行ってください。
	'コード エディタを使って修正しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(switchcheck))
        Me.ComboYes = New System.Windows.Forms.ComboBox()
        Me.LabelYes = New System.Windows.Forms.Label()
        Me.CommandCancel = New System.Windows.Forms.Button()
        Me.CommandOk = New System.Windows.Forms.Button()
        Me.Picture1 = New System.Windows.Forms.PictureBox()
        Me.LabelNo = New System.Windows.Forms.Label()
        Me.ComboNo = New System.Windows.Forms.ComboBox()
        Me._CheckMask_1 = New System.Windows.Forms.CheckBox()
        Me._CheckMask_2 = New System.Windows.Forms.CheckBox()
        Me._CheckMask_3 = New System.Windows.Forms.CheckBox()
        Me._CheckMask_4 = New System.Windows.Forms.CheckBox()
        Me._CheckMask_5 = New System.Windows.Forms.CheckBox()
        Me._CheckMask_0 = New System.Windows.Forms.CheckBox()
        Me._CheckCompare_0 = New System.Windows.Forms.CheckBox()
        Me._CheckCompare_1 = New System.Windows.Forms.CheckBox()
        Me._CheckCompare_2 = New System.Windows.Forms.CheckBox()
        Me._CheckCompare_3 = New System.Windows.Forms.CheckBox()
        Me._CheckCompare_4 = New System.Windows.Forms.CheckBox()
        Me._CheckCompare_5 = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ComboYes
        '
        Me.ComboYes.BackColor = System.Drawing.SystemColors.Window
        Me.ComboYes.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboYes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboYes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboYes.Items.AddRange(New Object() {"右", "下", "左", "上"})
        Me.ComboYes.Location = New System.Drawing.Point(240, 136)
        Me.ComboYes.Name = "ComboYes"
        Me.ComboYes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboYes.Size = New System.Drawing.Size(65, 20)
        Me.ComboYes.TabIndex = 11
        '
        'LabelYes
        '
        Me.LabelYes.BackColor = System.Drawing.SystemColors.Control
        Me.LabelYes.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelYes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelYes.Location = New System.Drawing.Point(120, 136)
        Me.LabelYes.Name = "LabelYes"
        Me.LabelYes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelYes.Size = New System.Drawing.Size(110, 16)
        Me.LabelYes.TabIndex = 12
        Me.LabelYes.Text = "次のブロック（一致）"
        '
        'CommandCancel
        '
        Me.CommandCancel.BackColor = System.Drawing.SystemColors.Control
        Me.CommandCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.CommandCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandCancel.Location = New System.Drawing.Point(216, 200)
        Me.CommandCancel.Name = "CommandCancel"
        Me.CommandCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandCancel.Size = New System.Drawing.Size(89, 25)
        Me.CommandCancel.TabIndex = 14
        Me.CommandCancel.Text = "CANCEL"
        Me.CommandCancel.UseVisualStyleBackColor = False
        '
        'CommandOk
        '
        Me.CommandOk.BackColor = System.Drawing.SystemColors.Control
        Me.CommandOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.CommandOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandOk.Location = New System.Drawing.Point(112, 200)
        Me.CommandOk.Name = "CommandOk"
        Me.CommandOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandOk.Size = New System.Drawing.Size(89, 25)
        Me.CommandOk.TabIndex = 13
        Me.CommandOk.Text = "OK"
        Me.CommandOk.UseVisualStyleBackColor = False
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.Color.Gray
        Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture1.ForeColor = System.Drawing.Color.White
        Me.Picture1.Location = New System.Drawing.Point(8, 8)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture1.Size = New System.Drawing.Size(96, 96)
        Me.Picture1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Picture1.TabIndex = 15
        Me.Picture1.TabStop = False
        '
        'LabelNo
        '
        Me.LabelNo.BackColor = System.Drawing.SystemColors.Control
        Me.LabelNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelNo.Location = New System.Drawing.Point(120, 160)
        Me.LabelNo.Name = "LabelNo"
        Me.LabelNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelNo.Size = New System.Drawing.Size(110, 16)
        Me.LabelNo.TabIndex = 16
        Me.LabelNo.Text = "次のブロック（不一致）"
        '
        'ComboNo
        '
        Me.ComboNo.BackColor = System.Drawing.SystemColors.Window
        Me.ComboNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboNo.Items.AddRange(New Object() {"右", "下", "左", "上"})
        Me.ComboNo.Location = New System.Drawing.Point(240, 160)
        Me.ComboNo.Name = "ComboNo"
        Me.ComboNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboNo.Size = New System.Drawing.Size(65, 20)
        Me.ComboNo.TabIndex = 17
        '
        '_CheckMask_1
        '
        Me._CheckMask_1.Location = New System.Drawing.Point(268, 28)
        Me._CheckMask_1.Name = "_CheckMask_1"
        Me._CheckMask_1.Size = New System.Drawing.Size(17, 17)
        Me._CheckMask_1.TabIndex = 18
        Me._CheckMask_1.Text = "CheckBox1"
        Me._CheckMask_1.UseVisualStyleBackColor = True
        '
        '_CheckMask_2
        '
        Me._CheckMask_2.Location = New System.Drawing.Point(208, 48)
        Me._CheckMask_2.Name = "_CheckMask_2"
        Me._CheckMask_2.Size = New System.Drawing.Size(17, 17)
        Me._CheckMask_2.TabIndex = 19
        Me._CheckMask_2.Text = "CheckBox2"
        Me._CheckMask_2.UseVisualStyleBackColor = True
        '
        '_CheckMask_3
        '
        Me._CheckMask_3.Location = New System.Drawing.Point(228, 28)
        Me._CheckMask_3.Name = "_CheckMask_3"
        Me._CheckMask_3.Size = New System.Drawing.Size(17, 17)
        Me._CheckMask_3.TabIndex = 20
        Me._CheckMask_3.Text = "CheckBox3"
        Me._CheckMask_3.UseVisualStyleBackColor = True
        '
        '_CheckMask_4
        '
        Me._CheckMask_4.Location = New System.Drawing.Point(188, 28)
        Me._CheckMask_4.Name = "_CheckMask_4"
        Me._CheckMask_4.Size = New System.Drawing.Size(17, 17)
        Me._CheckMask_4.TabIndex = 21
        Me._CheckMask_4.Text = "CheckBox4"
        Me._CheckMask_4.UseVisualStyleBackColor = True
        '
        '_CheckMask_5
        '
        Me._CheckMask_5.Location = New System.Drawing.Point(208, 8)
        Me._CheckMask_5.Name = "_CheckMask_5"
        Me._CheckMask_5.Size = New System.Drawing.Size(17, 17)
        Me._CheckMask_5.TabIndex = 22
        Me._CheckMask_5.Text = "CheckBox5"
        Me._CheckMask_5.UseVisualStyleBackColor = True
        '
        '_CheckMask_0
        '
        Me._CheckMask_0.Location = New System.Drawing.Point(288, 28)
        Me._CheckMask_0.Name = "_CheckMask_0"
        Me._CheckMask_0.Size = New System.Drawing.Size(17, 17)
        Me._CheckMask_0.TabIndex = 23
        Me._CheckMask_0.Text = "CheckBox6"
        Me._CheckMask_0.UseVisualStyleBackColor = True
        '
        '_CheckCompare_0
        '
        Me._CheckCompare_0.Location = New System.Drawing.Point(288, 92)
        Me._CheckCompare_0.Name = "_CheckCompare_0"
        Me._CheckCompare_0.Size = New System.Drawing.Size(17, 17)
        Me._CheckCompare_0.TabIndex = 26
        Me._CheckCompare_0.Text = "CheckBox9"
        Me._CheckCompare_0.UseVisualStyleBackColor = True
        '
        '_CheckCompare_1
        '
        Me._CheckCompare_1.Location = New System.Drawing.Point(268, 92)
        Me._CheckCompare_1.Name = "_CheckCompare_1"
        Me._CheckCompare_1.Size = New System.Drawing.Size(17, 17)
        Me._CheckCompare_1.TabIndex = 27
        Me._CheckCompare_1.Text = "CheckBox10"
        Me._CheckCompare_1.UseVisualStyleBackColor = True
        '
        '_CheckCompare_2
        '
        Me._CheckCompare_2.Location = New System.Drawing.Point(208, 112)
        Me._CheckCompare_2.Name = "_CheckCompare_2"
        Me._CheckCompare_2.Size = New System.Drawing.Size(17, 17)
        Me._CheckCompare_2.TabIndex = 28
        Me._CheckCompare_2.Text = "CheckBox11"
        Me._CheckCompare_2.UseVisualStyleBackColor = True
        '
        '_CheckCompare_3
        '
        Me._CheckCompare_3.Location = New System.Drawing.Point(228, 92)
        Me._CheckCompare_3.Name = "_CheckCompare_3"
        Me._CheckCompare_3.Size = New System.Drawing.Size(17, 17)
        Me._CheckCompare_3.TabIndex = 29
        Me._CheckCompare_3.Text = "CheckBox12"
        Me._CheckCompare_3.UseVisualStyleBackColor = True
        '
        '_CheckCompare_4
        '
        Me._CheckCompare_4.Location = New System.Drawing.Point(188, 92)
        Me._CheckCompare_4.Name = "_CheckCompare_4"
        Me._CheckCompare_4.Size = New System.Drawing.Size(17, 17)
        Me._CheckCompare_4.TabIndex = 30
        Me._CheckCompare_4.Text = "CheckBox13"
        Me._CheckCompare_4.UseVisualStyleBackColor = True
        '
        '_CheckCompare_5
        '
        Me._CheckCompare_5.Location = New System.Drawing.Point(208, 72)
        Me._CheckCompare_5.Name = "_CheckCompare_5"
        Me._CheckCompare_5.Size = New System.Drawing.Size(17, 17)
        Me._CheckCompare_5.TabIndex = 31
        Me._CheckCompare_5.Text = "CheckBox14"
        Me._CheckCompare_5.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(120, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(48, 16)
        Me.Label1.TabIndex = 32
        Me.Label1.Text = "無効"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(120, 92)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(52, 16)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "比較値"
        '
        'switchcheck
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(312, 233)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me._CheckCompare_5)
        Me.Controls.Add(Me._CheckCompare_4)
        Me.Controls.Add(Me._CheckCompare_3)
        Me.Controls.Add(Me._CheckCompare_2)
        Me.Controls.Add(Me._CheckCompare_1)
        Me.Controls.Add(Me._CheckCompare_0)
        Me.Controls.Add(Me._CheckMask_0)
        Me.Controls.Add(Me._CheckMask_5)
        Me.Controls.Add(Me._CheckMask_4)
        Me.Controls.Add(Me._CheckMask_3)
        Me.Controls.Add(Me._CheckMask_2)
        Me.Controls.Add(Me._CheckMask_1)
        Me.Controls.Add(Me.ComboNo)
        Me.Controls.Add(Me.LabelNo)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.CommandCancel)
        Me.Controls.Add(Me.CommandOk)
        Me.Controls.Add(Me.ComboYes)
        Me.Controls.Add(Me.LabelYes)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "switchcheck"
        Me.Text = "switchcheck"
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents _CheckMask_1 As System.Windows.Forms.CheckBox
    Friend WithEvents _CheckMask_2 As System.Windows.Forms.CheckBox
    Friend WithEvents _CheckMask_3 As System.Windows.Forms.CheckBox
    Friend WithEvents _CheckMask_4 As System.Windows.Forms.CheckBox
    Friend WithEvents _CheckCompare_0 As System.Windows.Forms.CheckBox
    Friend WithEvents _CheckCompare_1 As System.Windows.Forms.CheckBox
    Friend WithEvents _CheckCompare_2 As System.Windows.Forms.CheckBox
    Friend WithEvents _CheckCompare_3 As System.Windows.Forms.CheckBox
    Friend WithEvents _CheckCompare_4 As System.Windows.Forms.CheckBox
    Friend WithEvents _CheckCompare_5 As System.Windows.Forms.CheckBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents _CheckMask_0 As System.Windows.Forms.CheckBox
    Public WithEvents _CheckMask_5 As System.Windows.Forms.CheckBox
#End Region 
End Class
