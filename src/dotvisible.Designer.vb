<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dotvisible
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dotvisible))
        Me.Picture1 = New System.Windows.Forms.PictureBox()
        Me.CommandCancel = New System.Windows.Forms.Button()
        Me.CommandOk = New System.Windows.Forms.Button()
        Me.ComboYes = New System.Windows.Forms.ComboBox()
        Me.LabelYes = New System.Windows.Forms.Label()
        Me.PictureDot = New System.Windows.Forms.PictureBox()
        Me.LabelDot = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureDot, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.Picture1.TabIndex = 11
        Me.Picture1.TabStop = False
        '
        'CommandCancel
        '
        Me.CommandCancel.BackColor = System.Drawing.SystemColors.Control
        Me.CommandCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.CommandCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandCancel.Location = New System.Drawing.Point(288, 216)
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
        Me.CommandOk.Location = New System.Drawing.Point(184, 216)
        Me.CommandOk.Name = "CommandOk"
        Me.CommandOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandOk.Size = New System.Drawing.Size(89, 25)
        Me.CommandOk.TabIndex = 8
        Me.CommandOk.Text = "OK"
        Me.CommandOk.UseVisualStyleBackColor = False
        '
        'ComboYes
        '
        Me.ComboYes.BackColor = System.Drawing.SystemColors.Window
        Me.ComboYes.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboYes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboYes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboYes.Items.AddRange(New Object() {"右", "下", "左", "上"})
        Me.ComboYes.Location = New System.Drawing.Point(288, 176)
        Me.ComboYes.Name = "ComboYes"
        Me.ComboYes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboYes.Size = New System.Drawing.Size(89, 20)
        Me.ComboYes.TabIndex = 7
        '
        'LabelYes
        '
        Me.LabelYes.BackColor = System.Drawing.SystemColors.Control
        Me.LabelYes.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelYes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelYes.Location = New System.Drawing.Point(120, 176)
        Me.LabelYes.Name = "LabelYes"
        Me.LabelYes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelYes.Size = New System.Drawing.Size(89, 17)
        Me.LabelYes.TabIndex = 10
        Me.LabelYes.Text = "次のブロック"
        '
        'PictureDot
        '
        Me.PictureDot.BackColor = System.Drawing.Color.Black
        Me.PictureDot.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureDot.ForeColor = System.Drawing.Color.White
        Me.PictureDot.Location = New System.Drawing.Point(216, 8)
        Me.PictureDot.Name = "PictureDot"
        Me.PictureDot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PictureDot.Size = New System.Drawing.Size(160, 160)
        Me.PictureDot.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureDot.TabIndex = 12
        Me.PictureDot.TabStop = False
        '
        'LabelDot
        '
        Me.LabelDot.BackColor = System.Drawing.SystemColors.Control
        Me.LabelDot.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelDot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelDot.Location = New System.Drawing.Point(120, 12)
        Me.LabelDot.Name = "LabelDot"
        Me.LabelDot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelDot.Size = New System.Drawing.Size(89, 17)
        Me.LabelDot.TabIndex = 17
        Me.LabelDot.Text = "ドット"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Button1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button1.Location = New System.Drawing.Point(120, 36)
        Me.Button1.Name = "Button1"
        Me.Button1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button1.Size = New System.Drawing.Size(89, 25)
        Me.Button1.TabIndex = 18
        Me.Button1.Text = "クリア"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'dotvisible
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(385, 249)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.LabelDot)
        Me.Controls.Add(Me.PictureDot)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.CommandCancel)
        Me.Controls.Add(Me.CommandOk)
        Me.Controls.Add(Me.ComboYes)
        Me.Controls.Add(Me.LabelYes)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dotvisible"
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureDot, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents Picture1 As System.Windows.Forms.PictureBox
    Public WithEvents CommandCancel As System.Windows.Forms.Button
    Public WithEvents CommandOk As System.Windows.Forms.Button
    Public WithEvents ComboYes As System.Windows.Forms.ComboBox
    Public WithEvents LabelYes As System.Windows.Forms.Label
    Public WithEvents PictureDot As System.Windows.Forms.PictureBox
    Public WithEvents LabelDot As System.Windows.Forms.Label
    Public WithEvents Button1 As System.Windows.Forms.Button
End Class
