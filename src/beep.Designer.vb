<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class beep
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer
    Public WithEvents Picture1 As System.Windows.Forms.PictureBox
    Public WithEvents ComboOnnkai As System.Windows.Forms.ComboBox
    Public WithEvents CommandCancel As System.Windows.Forms.Button
    Public WithEvents CommandOk As System.Windows.Forms.Button
    Public WithEvents ComboYes As System.Windows.Forms.ComboBox
    Public WithEvents LabelLabel As System.Windows.Forms.Label
    Public WithEvents LabelYes As System.Windows.Forms.Label
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  コード エディタを使って変更しないで下さい。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(beep))
        Me.Picture1 = New System.Windows.Forms.PictureBox()
        Me.ComboOnnkai = New System.Windows.Forms.ComboBox()
        Me.CommandCancel = New System.Windows.Forms.Button()
        Me.CommandOk = New System.Windows.Forms.Button()
        Me.ComboYes = New System.Windows.Forms.ComboBox()
        Me.LabelLabel = New System.Windows.Forms.Label()
        Me.LabelYes = New System.Windows.Forms.Label()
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
        Me.Picture1.TabIndex = 13
        Me.Picture1.TabStop = False
        '
        'ComboOnnkai
        '
        Me.ComboOnnkai.BackColor = System.Drawing.SystemColors.Window
        Me.ComboOnnkai.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboOnnkai.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboOnnkai.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboOnnkai.Items.AddRange(New Object() {"OFF", "3ド", "3ド#", "3レ", "3レ#", "3ミ", "3ファ", "3ファ#", "3ソ", "3ソ#", "3ラ", "3ラ#", "3シ", "4ド", "4ド#", "4レ", "4レ#", "4ミ", "4ファ", "4ファ#", "4ソ", "4ソ#", "4ラ", "4ラ#", "4シ", "5ド", "5ド#", "5レ", "5レ#", "5ミ", "5ファ", "5ファ#", "5ソ", "5ソ#", "5ラ", "5ラ#", "5シ", "6ド"})
        Me.ComboOnnkai.Location = New System.Drawing.Point(216, 8)
        Me.ComboOnnkai.Name = "ComboOnnkai"
        Me.ComboOnnkai.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboOnnkai.Size = New System.Drawing.Size(89, 20)
        Me.ComboOnnkai.TabIndex = 11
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
        'ComboYes
        '
        Me.ComboYes.BackColor = System.Drawing.SystemColors.Window
        Me.ComboYes.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboYes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboYes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboYes.Items.AddRange(New Object() {"右", "下", "左", "上"})
        Me.ComboYes.Location = New System.Drawing.Point(216, 56)
        Me.ComboYes.Name = "ComboYes"
        Me.ComboYes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboYes.Size = New System.Drawing.Size(89, 20)
        Me.ComboYes.TabIndex = 7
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
        Me.LabelLabel.TabIndex = 12
        Me.LabelLabel.Text = "音階"
        '
        'LabelYes
        '
        Me.LabelYes.BackColor = System.Drawing.SystemColors.Control
        Me.LabelYes.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelYes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelYes.Location = New System.Drawing.Point(120, 56)
        Me.LabelYes.Name = "LabelYes"
        Me.LabelYes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelYes.Size = New System.Drawing.Size(89, 17)
        Me.LabelYes.TabIndex = 10
        Me.LabelYes.Text = "次のブロック"
        '
        'beep
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(312, 151)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.ComboOnnkai)
        Me.Controls.Add(Me.CommandCancel)
        Me.Controls.Add(Me.CommandOk)
        Me.Controls.Add(Me.ComboYes)
        Me.Controls.Add(Me.LabelLabel)
        Me.Controls.Add(Me.LabelYes)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "beep"
        Me.Text = "beep"
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
