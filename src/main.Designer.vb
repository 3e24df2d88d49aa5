Partial Class main
	Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(main))
		Me.MainMenu1 = New System.Windows.Forms.MenuStrip
		Me.mnu_file = New System.Windows.Forms.ToolStripMenuItem
		Me.mnu_new = New System.Windows.Forms.ToolStripMenuItem
		Me.mnu_open = New System.Windows.Forms.ToolStripMenuItem
		Me.mnu_save = New System.Windows.Forms.ToolStripMenuItem
		Me.mnu_save_as = New System.Windows.Forms.ToolStripMenuItem
		Me.mnu_dummy0 = New System.Windows.Forms.ToolStripSeparator
		Me.mnu_print = New System.Windows.Forms.ToolStripMenuItem
		Me.mnu_dummy1 = New System.Windows.Forms.ToolStripSeparator
		Me.mnu_end = New System.Windows.Forms.ToolStripMenuItem
		Me.mnu_tool = New System.Windows.Forms.ToolStripMenuItem
		Me.mnu_option = New System.Windows.Forms.ToolStripMenuItem
		Me.mnu_watchsync = New System.Windows.Forms.ToolStripMenuItem
		Me.mnu_help = New System.Windows.Forms.ToolStripMenuItem
		Me.mnu_version = New System.Windows.Forms.ToolStripMenuItem
		Me.CommonDialog1Open = New System.Windows.Forms.OpenFileDialog
		Me.CommonDialog1Save = New System.Windows.Forms.SaveFileDialog
		Me.Picture2 = New System.Windows.Forms.Panel
		Me.Picture1 = New System.Windows.Forms.PictureBox
		Me.Picture3 = New System.Windows.Forms.PictureBox
		Me.HScroll1 = New System.Windows.Forms.HScrollBar
		Me.VScroll1 = New System.Windows.Forms.VScrollBar
		Me.Button1 = New System.Windows.Forms.Button
		Me.Button2 = New System.Windows.Forms.Button
		Me.Button3 = New System.Windows.Forms.Button
		Me.Button4 = New System.Windows.Forms.Button
		Me.Button5 = New System.Windows.Forms.Button
		Me.Button6 = New System.Windows.Forms.Button
		Me.Button7 = New System.Windows.Forms.Button
		Me.Button8 = New System.Windows.Forms.Button
		Me.Button9 = New System.Windows.Forms.Button
		Me.Button10 = New System.Windows.Forms.Button
		Me.Button11 = New System.Windows.Forms.Button
		Me.Button12 = New System.Windows.Forms.Button
		Me.Button13 = New System.Windows.Forms.Button
		Me.Button14 = New System.Windows.Forms.Button
		Me.Button15 = New System.Windows.Forms.Button
		Me.Button16 = New System.Windows.Forms.Button
		Me.ButtonPut = New System.Windows.Forms.Button
		Me.ButtonCut = New System.Windows.Forms.Button
		Me.ButtonCopy = New System.Windows.Forms.Button
		Me.ButtonPaste = New System.Windows.Forms.Button
		Me.ButtonDelete = New System.Windows.Forms.Button
		Me.ButtonTransfer = New System.Windows.Forms.Button
		Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
		Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
		Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar
		Me.MainMenu1.SuspendLayout()
		Me.Picture2.SuspendLayout()
		CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Picture3, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.StatusStrip1.SuspendLayout()
		Me.SuspendLayout()
		'
		'MainMenu1
		'
		Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_file, Me.mnu_tool, Me.mnu_help})
		Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
		Me.MainMenu1.Name = "MainMenu1"
		Me.MainMenu1.Size = New System.Drawing.Size(792, 24)
		Me.MainMenu1.TabIndex = 5
		'
		'mnu_file
		'
		Me.mnu_file.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_new, Me.mnu_open, Me.mnu_save, Me.mnu_save_as, Me.mnu_dummy0, Me.mnu_print, Me.mnu_dummy1, Me.mnu_end})
		Me.mnu_file.Name = "mnu_file"
		Me.mnu_file.Size = New System.Drawing.Size(66, 20)
		Me.mnu_file.Text = "ファイル(&F)"
		'
		'mnu_new
		'
		Me.mnu_new.Name = "mnu_new"
		Me.mnu_new.Size = New System.Drawing.Size(174, 22)
		Me.mnu_new.Text = "新規作成(&N)"
		'
		'mnu_open
		'
		Me.mnu_open.Name = "mnu_open"
		Me.mnu_open.Size = New System.Drawing.Size(174, 22)
		Me.mnu_open.Text = "開く(&O)"
		'
		'mnu_save
		'
		Me.mnu_save.Name = "mnu_save"
		Me.mnu_save.Size = New System.Drawing.Size(174, 22)
		Me.mnu_save.Text = "保存(&S)"
		'
		'mnu_save_as
		'
		Me.mnu_save_as.Name = "mnu_save_as"
		Me.mnu_save_as.Size = New System.Drawing.Size(174, 22)
		Me.mnu_save_as.Text = "名前を付けて保存(&A)"
		'
		'mnu_dummy0
		'
		Me.mnu_dummy0.Name = "mnu_dummy0"
		Me.mnu_dummy0.Size = New System.Drawing.Size(171, 6)
		'
		'mnu_print
		'
		Me.mnu_print.Name = "mnu_print"
		Me.mnu_print.Size = New System.Drawing.Size(174, 22)
		Me.mnu_print.Text = "印刷(&P)"
		'
		'mnu_dummy1
		'
		Me.mnu_dummy1.Name = "mnu_dummy1"
		Me.mnu_dummy1.Size = New System.Drawing.Size(171, 6)
		'
		'mnu_end
		'
		Me.mnu_end.Name = "mnu_end"
		Me.mnu_end.Size = New System.Drawing.Size(174, 22)
		Me.mnu_end.Text = "終了(&E)"
		'
		'mnu_tool
		'
		Me.mnu_tool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_option, Me.mnu_watchsync})
		Me.mnu_tool.Name = "mnu_tool"
		Me.mnu_tool.Size = New System.Drawing.Size(61, 20)
		Me.mnu_tool.Text = "ツール(&T)"
		'
		'mnu_option
		'
		Me.mnu_option.Name = "mnu_option"
		Me.mnu_option.Size = New System.Drawing.Size(141, 22)
		Me.mnu_option.Text = "オプション(&O)"
		'
		'mnu_watchsync
		'
		Me.mnu_watchsync.Name = "mnu_watchsync"
		Me.mnu_watchsync.Size = New System.Drawing.Size(141, 22)
		Me.mnu_watchsync.Text = "時刻合わせ(&T)"
		'
		'mnu_help
		'
		Me.mnu_help.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_version})
		Me.mnu_help.Name = "mnu_help"
		Me.mnu_help.Size = New System.Drawing.Size(62, 20)
		Me.mnu_help.Text = "ヘルプ(&H)"
		'
		'mnu_version
		'
		Me.mnu_version.Name = "mnu_version"
		Me.mnu_version.Size = New System.Drawing.Size(155, 22)
		Me.mnu_version.Text = "バージョン情報(&A)"
		'
		'Picture2
		'
		Me.Picture2.BackColor = System.Drawing.SystemColors.Control
		Me.Picture2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Picture2.Controls.Add(Me.Picture1)
		Me.Picture2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Picture2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Picture2.Location = New System.Drawing.Point(0, 24)
		Me.Picture2.Name = "Picture2"
		Me.Picture2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Picture2.Size = New System.Drawing.Size(768, 332)
		Me.Picture2.TabIndex = 4
		Me.Picture2.TabStop = True
		'
		'Picture1
		'
		Me.Picture1.BackColor = System.Drawing.Color.Gray
		Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Picture1.ForeColor = System.Drawing.Color.White
		Me.Picture1.Location = New System.Drawing.Point(0, 0)
		Me.Picture1.Name = "Picture1"
		Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Picture1.Size = New System.Drawing.Size(1616, 1616)
		Me.Picture1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.Picture1.TabIndex = 5
		Me.Picture1.TabStop = False
		'
		'Picture3
		'
		Me.Picture3.BackColor = System.Drawing.Color.Gray
		Me.Picture3.Enabled = False
		Me.Picture3.Location = New System.Drawing.Point(268, 304)
		Me.Picture3.Name = "Picture3"
		Me.Picture3.Size = New System.Drawing.Size(300, 300)
		Me.Picture3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.Picture3.TabIndex = 23
		Me.Picture3.TabStop = False
		Me.Picture3.Visible = False
		'
		'HScroll1
		'
		Me.HScroll1.Cursor = System.Windows.Forms.Cursors.Default
		Me.HScroll1.LargeChange = 100
		Me.HScroll1.Location = New System.Drawing.Point(0, 356)
		Me.HScroll1.Maximum = 1616
		Me.HScroll1.Name = "HScroll1"
		Me.HScroll1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HScroll1.Size = New System.Drawing.Size(768, 25)
		Me.HScroll1.SmallChange = 20
		Me.HScroll1.TabIndex = 1
		'
		'VScroll1
		'
		Me.VScroll1.Cursor = System.Windows.Forms.Cursors.Default
		Me.VScroll1.LargeChange = 100
		Me.VScroll1.Location = New System.Drawing.Point(768, 24)
		Me.VScroll1.Maximum = 1616
		Me.VScroll1.Name = "VScroll1"
		Me.VScroll1.Size = New System.Drawing.Size(25, 332)
		Me.VScroll1.SmallChange = 20
		Me.VScroll1.TabIndex = 0
		'
		'Button1
		'
		Me.Button1.AutoSize = True
		Me.Button1.BackColor = System.Drawing.SystemColors.Control
		Me.Button1.Location = New System.Drawing.Point(233, 388)
		Me.Button1.Name = "Button1"
		Me.Button1.Size = New System.Drawing.Size(70, 70)
		Me.Button1.TabIndex = 6
		Me.Button1.TabStop = False
		Me.Button1.Tag = "DefStart"
		Me.Button1.UseVisualStyleBackColor = True
		'
		'Button2
		'
		Me.Button2.AutoSize = True
		Me.Button2.Location = New System.Drawing.Point(233, 463)
		Me.Button2.Name = "Button2"
		Me.Button2.Size = New System.Drawing.Size(70, 70)
		Me.Button2.TabIndex = 7
		Me.Button2.TabStop = False
		Me.Button2.Tag = "DefNop"
		Me.Button2.UseVisualStyleBackColor = True
		'
		'Button3
		'
		Me.Button3.AutoSize = True
		Me.Button3.Location = New System.Drawing.Point(308, 388)
		Me.Button3.Name = "Button3"
		Me.Button3.Size = New System.Drawing.Size(70, 70)
		Me.Button3.TabIndex = 8
		Me.Button3.TabStop = False
		Me.Button3.UseVisualStyleBackColor = True
		'
		'Button4
		'
		Me.Button4.AutoSize = True
		Me.Button4.Location = New System.Drawing.Point(308, 463)
		Me.Button4.Name = "Button4"
		Me.Button4.Size = New System.Drawing.Size(70, 70)
		Me.Button4.TabIndex = 9
		Me.Button4.TabStop = False
		Me.Button4.UseVisualStyleBackColor = True
		'
		'Button5
		'
		Me.Button5.AutoSize = True
		Me.Button5.Location = New System.Drawing.Point(383, 388)
		Me.Button5.Name = "Button5"
		Me.Button5.Size = New System.Drawing.Size(70, 70)
		Me.Button5.TabIndex = 10
		Me.Button5.TabStop = False
		Me.Button5.UseVisualStyleBackColor = True
		'
		'Button6
		'
		Me.Button6.AutoSize = True
		Me.Button6.Location = New System.Drawing.Point(383, 463)
		Me.Button6.Name = "Button6"
		Me.Button6.Size = New System.Drawing.Size(70, 70)
		Me.Button6.TabIndex = DefMouseIconDrag
		Me.Button6.TabStop = False
		Me.Button6.UseVisualStyleBackColor = True
		'
		'Button7
		'
		Me.Button7.AutoSize = True
		Me.Button7.Location = New System.Drawing.Point(458, 388)
		Me.Button7.Name = "Button7"
		Me.Button7.Size = New System.Drawing.Size(70, 70)
		Me.Button7.TabIndex = DefMouseIconDrop
		Me.Button7.TabStop = False
		Me.Button7.UseVisualStyleBackColor = True
		'
		'Button8
		'
		Me.Button8.AutoSize = True
		Me.Button8.Location = New System.Drawing.Point(458, 463)
		Me.Button8.Name = "Button8"
		Me.Button8.Size = New System.Drawing.Size(70, 70)
		Me.Button8.TabIndex = 13
		Me.Button8.TabStop = False
		Me.Button8.UseVisualStyleBackColor = True
		'
		'Button9
		'
		Me.Button9.AutoSize = True
		Me.Button9.Location = New System.Drawing.Point(533, 388)
		Me.Button9.Name = "Button9"
		Me.Button9.Size = New System.Drawing.Size(70, 70)
		Me.Button9.TabIndex = 14
		Me.Button9.TabStop = False
		Me.Button9.UseVisualStyleBackColor = True
		'
		'Button10
		'
		Me.Button10.AutoSize = True
		Me.Button10.Location = New System.Drawing.Point(533, 463)
		Me.Button10.Name = "Button10"
		Me.Button10.Size = New System.Drawing.Size(70, 70)
		Me.Button10.TabIndex = 15
		Me.Button10.TabStop = False
		Me.Button10.UseVisualStyleBackColor = True
		'
		'Button11
		'
		Me.Button11.AutoSize = True
		Me.Button11.Location = New System.Drawing.Point(608, 388)
		Me.Button11.Name = "Button11"
		Me.Button11.Size = New System.Drawing.Size(70, 70)
		Me.Button11.TabIndex = 16
		Me.Button11.TabStop = False
		Me.Button11.UseVisualStyleBackColor = True
		'
		'Button12
		'
		Me.Button12.AutoSize = True
		Me.Button12.Location = New System.Drawing.Point(608, 463)
		Me.Button12.Name = "Button12"
		Me.Button12.Size = New System.Drawing.Size(70, 70)
		Me.Button12.TabIndex = 17
		Me.Button12.TabStop = False
		Me.Button12.UseVisualStyleBackColor = True
		'
		'Button13
		'
		Me.Button13.AutoSize = True
		Me.Button13.Location = New System.Drawing.Point(683, 388)
		Me.Button13.Name = "Button13"
		Me.Button13.Size = New System.Drawing.Size(70, 70)
		Me.Button13.TabIndex = 18
		Me.Button13.TabStop = False
		Me.Button13.UseVisualStyleBackColor = True
		'
		'Button14
		'
		Me.Button14.AutoSize = True
		Me.Button14.Location = New System.Drawing.Point(683, 463)
		Me.Button14.Name = "Button14"
		Me.Button14.Size = New System.Drawing.Size(70, 70)
		Me.Button14.TabIndex = 19
		Me.Button14.TabStop = False
		Me.Button14.UseVisualStyleBackColor = True
		'
		'Button15
		'
		Me.Button15.AutoSize = True
		Me.Button15.BackColor = System.Drawing.SystemColors.Control
		Me.Button15.Location = New System.Drawing.Point(758, 388)
		Me.Button15.Name = "Button15"
		Me.Button15.Size = New System.Drawing.Size(70, 70)
		Me.Button15.TabIndex = 20
		Me.Button15.TabStop = False
		Me.Button15.UseVisualStyleBackColor = True
		Me.Button15.Visible = False
		'
		'Button16
		'
		Me.Button16.AutoSize = True
		Me.Button16.Location = New System.Drawing.Point(758, 463)
		Me.Button16.Name = "Button16"
		Me.Button16.Size = New System.Drawing.Size(70, 70)
		Me.Button16.TabIndex = 21
		Me.Button16.TabStop = False
		Me.Button16.UseVisualStyleBackColor = True
		Me.Button16.Visible = False
		'
		'ButtonPut
		'
		Me.ButtonPut.AutoSize = True
		Me.ButtonPut.BackColor = System.Drawing.SystemColors.Control
		Me.ButtonPut.Location = New System.Drawing.Point(8, 388)
		Me.ButtonPut.Name = "ButtonPut"
		Me.ButtonPut.Size = New System.Drawing.Size(70, 70)
		Me.ButtonPut.TabIndex = 22
		Me.ButtonPut.TabStop = False
		Me.ButtonPut.Text = "配置"
		Me.ButtonPut.UseVisualStyleBackColor = True
		'
		'ButtonCut
		'
		Me.ButtonCut.BackColor = System.Drawing.SystemColors.Control
		Me.ButtonCut.Location = New System.Drawing.Point(8, 463)
		Me.ButtonCut.Name = "ButtonCut"
		Me.ButtonCut.Size = New System.Drawing.Size(70, 70)
		Me.ButtonCut.TabIndex = 23
		Me.ButtonCut.TabStop = False
		Me.ButtonCut.Text = "切り取り" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ctrl+X"
		Me.ButtonCut.UseVisualStyleBackColor = True
		'
		'ButtonCopy
		'
		Me.ButtonCopy.BackColor = System.Drawing.SystemColors.Control
		Me.ButtonCopy.Location = New System.Drawing.Point(83, 388)
		Me.ButtonCopy.Name = "ButtonCopy"
		Me.ButtonCopy.Size = New System.Drawing.Size(70, 70)
		Me.ButtonCopy.TabIndex = 24
		Me.ButtonCopy.TabStop = False
		Me.ButtonCopy.Text = "コピー" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ctrl+C"
		Me.ButtonCopy.UseVisualStyleBackColor = True
		'
		'ButtonPaste
		'
		Me.ButtonPaste.BackColor = System.Drawing.SystemColors.Control
		Me.ButtonPaste.Location = New System.Drawing.Point(83, 463)
		Me.ButtonPaste.Name = "ButtonPaste"
		Me.ButtonPaste.Size = New System.Drawing.Size(70, 70)
		Me.ButtonPaste.TabIndex = 25
		Me.ButtonPaste.TabStop = False
		Me.ButtonPaste.Text = "貼り付け" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ctrl+V"
		Me.ButtonPaste.UseVisualStyleBackColor = True
		'
		'ButtonDelete
		'
		Me.ButtonDelete.BackColor = System.Drawing.SystemColors.Control
		Me.ButtonDelete.Location = New System.Drawing.Point(158, 388)
		Me.ButtonDelete.Name = "ButtonDelete"
		Me.ButtonDelete.Size = New System.Drawing.Size(70, 70)
		Me.ButtonDelete.TabIndex = 26
		Me.ButtonDelete.TabStop = False
		Me.ButtonDelete.Text = "削除" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Del"
		Me.ButtonDelete.UseVisualStyleBackColor = True
		'
		'ButtonTransfer
		'
		Me.ButtonTransfer.BackColor = System.Drawing.SystemColors.Control
		Me.ButtonTransfer.Location = New System.Drawing.Point(158, 463)
		Me.ButtonTransfer.Name = "ButtonTransfer"
		Me.ButtonTransfer.Size = New System.Drawing.Size(70, 70)
		Me.ButtonTransfer.TabIndex = 27
		Me.ButtonTransfer.TabStop = False
		Me.ButtonTransfer.Text = "転送" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F5"
		Me.ButtonTransfer.UseVisualStyleBackColor = True
		'
		'StatusStrip1
		'
		Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripProgressBar1})
		Me.StatusStrip1.Location = New System.Drawing.Point(0, 544)
		Me.StatusStrip1.Name = "StatusStrip1"
		Me.StatusStrip1.Size = New System.Drawing.Size(792, 22)
		Me.StatusStrip1.TabIndex = 28
		Me.StatusStrip1.Text = "StatusStrip1"
		'
		'ToolStripStatusLabel1
		'
		Me.ToolStripStatusLabel1.AutoSize = False
		Me.ToolStripStatusLabel1.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
		Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
		Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(100, 16)
		Me.ToolStripStatusLabel1.Text = "X=0 Y=0"
		Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'ToolStripProgressBar1
		'
		Me.ToolStripProgressBar1.AutoSize = False
		Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
		Me.ToolStripProgressBar1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ToolStripProgressBar1.Size = New System.Drawing.Size(100, 16)
		'
		'main
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(792, 566)
		Me.Controls.Add(Me.StatusStrip1)
		Me.Controls.Add(Me.Picture3)
		Me.Controls.Add(Me.Picture2)
		Me.Controls.Add(Me.ButtonTransfer)
		Me.Controls.Add(Me.ButtonDelete)
		Me.Controls.Add(Me.ButtonPaste)
		Me.Controls.Add(Me.ButtonCopy)
		Me.Controls.Add(Me.ButtonCut)
		Me.Controls.Add(Me.ButtonPut)
		Me.Controls.Add(Me.Button16)
		Me.Controls.Add(Me.Button15)
		Me.Controls.Add(Me.Button14)
		Me.Controls.Add(Me.Button13)
		Me.Controls.Add(Me.Button12)
		Me.Controls.Add(Me.Button11)
		Me.Controls.Add(Me.Button10)
		Me.Controls.Add(Me.Button9)
		Me.Controls.Add(Me.Button8)
		Me.Controls.Add(Me.Button7)
		Me.Controls.Add(Me.Button6)
		Me.Controls.Add(Me.Button5)
		Me.Controls.Add(Me.Button4)
		Me.Controls.Add(Me.Button3)
		Me.Controls.Add(Me.Button2)
		Me.Controls.Add(Me.Button1)
		Me.Controls.Add(Me.HScroll1)
		Me.Controls.Add(Me.VScroll1)
		Me.Controls.Add(Me.MainMenu1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(DefMouseIconDrag, 57)
		Me.MinimumSize = New System.Drawing.Size(800, 600)
		Me.Name = "main"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.MainMenu1.ResumeLayout(False)
		Me.MainMenu1.PerformLayout()
		Me.Picture2.ResumeLayout(False)
		Me.Picture2.PerformLayout()
		CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Picture3, System.ComponentModel.ISupportInitialize).EndInit()
		Me.StatusStrip1.ResumeLayout(False)
		Me.StatusStrip1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
