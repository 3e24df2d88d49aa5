<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class jump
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
    Public WithEvents ComboLabel As System.Windows.Forms.ComboBox
    Public WithEvents CommandCancel As System.Windows.Forms.Button
    Public WithEvents CommandOk As System.Windows.Forms.Button
    Public WithEvents LabelLabel As System.Windows.Forms.Label
    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(jump))
        Me.Picture1 = New System.Windows.Forms.PictureBox()
        Me.ComboLabel = New System.Windows.Forms.ComboBox()
        Me.CommandCancel = New System.Windows.Forms.Button()
        Me.CommandOk = New System.Windows.Forms.Button()
        Me.LabelLabel = New System.Windows.Forms.Label()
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
        Me.Picture1.TabIndex = 4
        Me.Picture1.TabStop = False
        '
        'ComboLabel
        '
        Me.ComboLabel.BackColor = System.Drawing.SystemColors.Window
        Me.ComboLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboLabel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboLabel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboLabel.Items.AddRange(New Object() {"A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "O", "P"})
        Me.ComboLabel.Location = New System.Drawing.Point(216, 8)
        Me.ComboLabel.Name = "ComboLabel"
        Me.ComboLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboLabel.Size = New System.Drawing.Size(89, 20)
        Me.ComboLabel.TabIndex = 3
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
        Me.CommandCancel.TabIndex = 1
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
        Me.CommandOk.TabIndex = 0
        Me.CommandOk.Text = "OK"
        Me.CommandOk.UseVisualStyleBackColor = False
        '
        'LabelLabel
        '
        Me.LabelLabel.BackColor = System.Drawing.SystemColors.Control
        Me.LabelLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelLabel.Location = New System.Drawing.Point(120, 8)
        Me.LabelLabel.Name = "LabelLabel"
        Me.LabelLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelLabel.Size = New System.Drawing.Size(89, 17)
        Me.LabelLabel.TabIndex = 2
        Me.LabelLabel.Text = "ジャンプ先ラベル"
        '
        'jump
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(312, 151)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.ComboLabel)
        Me.Controls.Add(Me.CommandCancel)
        Me.Controls.Add(Me.CommandOk)
        Me.Controls.Add(Me.LabelLabel)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 30)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "jump"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
