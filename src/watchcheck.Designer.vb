<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class watchcheck
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Public WithEvents Picture1 As System.Windows.Forms.PictureBox
    Public WithEvents CommandCancel As System.Windows.Forms.Button
    Public WithEvents CommandOk As System.Windows.Forms.Button
    Public WithEvents ComboNo As System.Windows.Forms.ComboBox
    Public WithEvents ComboYes As System.Windows.Forms.ComboBox
    Public WithEvents LabelNo As System.Windows.Forms.Label
    Public WithEvents LabelYes As System.Windows.Forms.Label
    Public WithEvents LabelCompare As System.Windows.Forms.Label
    '注意: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(watchcheck))
        Me.Picture1 = New System.Windows.Forms.PictureBox
        Me.CommandCancel = New System.Windows.Forms.Button
        Me.CommandOk = New System.Windows.Forms.Button
        Me.ComboNo = New System.Windows.Forms.ComboBox
        Me.ComboYes = New System.Windows.Forms.ComboBox
        Me.LabelNo = New System.Windows.Forms.Label
        Me.LabelYes = New System.Windows.Forms.Label
        Me.LabelCompare = New System.Windows.Forms.Label
        Me.ComboHour = New System.Windows.Forms.ComboBox
        Me.ComboCompare = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ComboMin = New System.Windows.Forms.ComboBox
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.Picture1.TabIndex = 16
        Me.Picture1.TabStop = False
        '
        'CommandCancel
        '
        Me.CommandCancel.BackColor = System.Drawing.SystemColors.Control
        Me.CommandCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.CommandCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandCancel.Location = New System.Drawing.Point(216, 120)
        Me.CommandCancel.Name = "CommandCancel"
        Me.CommandCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandCancel.Size = New System.Drawing.Size(89, 25)
        Me.CommandCancel.TabIndex = 9
        Me.CommandCancel.Text = "CANCEL"
        Me.CommandCancel.UseVisualStyleBackColor = False
        '
        'CommandOk
        '
        Me.CommandOk.BackColor = System.Drawing.SystemColors.Control
        Me.CommandOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.CommandOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandOk.Location = New System.Drawing.Point(112, 120)
        Me.CommandOk.Name = "CommandOk"
        Me.CommandOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandOk.Size = New System.Drawing.Size(89, 25)
        Me.CommandOk.TabIndex = 8
        Me.CommandOk.Text = "OK"
        Me.CommandOk.UseVisualStyleBackColor = False
        '
        'ComboNo
        '
        Me.ComboNo.BackColor = System.Drawing.SystemColors.Window
        Me.ComboNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboNo.Items.AddRange(New Object() {"右", "下", "左", "上"})
        Me.ComboNo.Location = New System.Drawing.Point(240, 80)
        Me.ComboNo.Name = "ComboNo"
        Me.ComboNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboNo.Size = New System.Drawing.Size(65, 20)
        Me.ComboNo.TabIndex = 5
        '
        'ComboYes
        '
        Me.ComboYes.BackColor = System.Drawing.SystemColors.Window
        Me.ComboYes.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboYes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboYes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboYes.Items.AddRange(New Object() {"右", "下", "左", "上"})
        Me.ComboYes.Location = New System.Drawing.Point(240, 56)
        Me.ComboYes.Name = "ComboYes"
        Me.ComboYes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboYes.Size = New System.Drawing.Size(65, 20)
        Me.ComboYes.TabIndex = 4
        '
        'LabelNo
        '
        Me.LabelNo.BackColor = System.Drawing.SystemColors.Control
        Me.LabelNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelNo.Location = New System.Drawing.Point(120, 80)
        Me.LabelNo.Name = "LabelNo"
        Me.LabelNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelNo.Size = New System.Drawing.Size(110, 20)
        Me.LabelNo.TabIndex = 14
        Me.LabelNo.Text = "次のブロック（不一致）"
        '
        'LabelYes
        '
        Me.LabelYes.BackColor = System.Drawing.SystemColors.Control
        Me.LabelYes.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelYes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelYes.Location = New System.Drawing.Point(120, 56)
        Me.LabelYes.Name = "LabelYes"
        Me.LabelYes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelYes.Size = New System.Drawing.Size(110, 19)
        Me.LabelYes.TabIndex = 13
        Me.LabelYes.Text = "次のブロック（一致）"
        '
        'LabelCompare
        '
        Me.LabelCompare.BackColor = System.Drawing.SystemColors.Control
        Me.LabelCompare.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelCompare.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelCompare.Location = New System.Drawing.Point(120, 8)
        Me.LabelCompare.Name = "LabelCompare"
        Me.LabelCompare.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelCompare.Size = New System.Drawing.Size(89, 17)
        Me.LabelCompare.TabIndex = 7
        Me.LabelCompare.Text = "時間"
        '
        'ComboHour
        '
        Me.ComboHour.BackColor = System.Drawing.SystemColors.Window
        Me.ComboHour.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboHour.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboHour.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboHour.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23"})
        Me.ComboHour.Location = New System.Drawing.Point(216, 8)
        Me.ComboHour.Name = "ComboHour"
        Me.ComboHour.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboHour.Size = New System.Drawing.Size(40, 20)
        Me.ComboHour.TabIndex = 17
        '
        'ComboCompare
        '
        Me.ComboCompare.BackColor = System.Drawing.SystemColors.Window
        Me.ComboCompare.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboCompare.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboCompare.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboCompare.Items.AddRange(New Object() {"以上", "以下", "なら", "以外"})
        Me.ComboCompare.Location = New System.Drawing.Point(216, 32)
        Me.ComboCompare.Name = "ComboCompare"
        Me.ComboCompare.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboCompare.Size = New System.Drawing.Size(89, 20)
        Me.ComboCompare.TabIndex = 18
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(120, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(89, 17)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "条件"
        '
        'ComboMin
        '
        Me.ComboMin.BackColor = System.Drawing.SystemColors.Window
        Me.ComboMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboMin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboMin.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50", "51", "52", "53", "54", "55", "56", "57", "58", "59"})
        Me.ComboMin.Location = New System.Drawing.Point(264, 8)
        Me.ComboMin.Name = "ComboMin"
        Me.ComboMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboMin.Size = New System.Drawing.Size(40, 20)
        Me.ComboMin.TabIndex = 20
        '
        'watchcheck
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(312, 151)
        Me.Controls.Add(Me.ComboMin)
        Me.Controls.Add(Me.ComboCompare)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboHour)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.CommandCancel)
        Me.Controls.Add(Me.CommandOk)
        Me.Controls.Add(Me.ComboNo)
        Me.Controls.Add(Me.ComboYes)
        Me.Controls.Add(Me.LabelNo)
        Me.Controls.Add(Me.LabelYes)
        Me.Controls.Add(Me.LabelCompare)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 30)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "watchcheck"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents ComboHour As System.Windows.Forms.ComboBox
    Public WithEvents ComboCompare As System.Windows.Forms.ComboBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents ComboMin As System.Windows.Forms.ComboBox
End Class
