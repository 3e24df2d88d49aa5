<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class options
    Inherits System.Windows.Forms.Form

    'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Public WithEvents LabelComport As System.Windows.Forms.Label
    Public WithEvents TextComport As System.Windows.Forms.TextBox
    Public WithEvents LabelXtal As System.Windows.Forms.Label
    Public WithEvents TextXtal As System.Windows.Forms.TextBox
    Public WithEvents CheckComAuto As System.Windows.Forms.CheckBox
    Public WithEvents CommandOk As System.Windows.Forms.Button
    Public WithEvents CommandCancel As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(options))
        Me.LabelComport = New System.Windows.Forms.Label
        Me.TextComport = New System.Windows.Forms.TextBox
        Me.LabelXtal = New System.Windows.Forms.Label
        Me.TextXtal = New System.Windows.Forms.TextBox
        Me.CheckComAuto = New System.Windows.Forms.CheckBox
        Me.CommandOk = New System.Windows.Forms.Button
        Me.CommandCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LabelComport
        '
        Me.LabelComport.Location = New System.Drawing.Point(16, 16)
        Me.LabelComport.Name = "LabelComport"
        Me.LabelComport.Size = New System.Drawing.Size(120, 17)
        Me.LabelComport.TabIndex = 5
        Me.LabelComport.Text = "COMポート"
        '
        'TextComport
        '
        Me.TextComport.Location = New System.Drawing.Point(144, 13)
        Me.TextComport.Name = "TextComport"
        Me.TextComport.Size = New System.Drawing.Size(89, 19)
        Me.TextComport.TabIndex = 0
        '
        'CheckComAuto
        '
        Me.CheckComAuto.Location = New System.Drawing.Point(16, 40)
        Me.CheckComAuto.Name = "CheckComAuto"
        Me.CheckComAuto.Size = New System.Drawing.Size(217, 20)
        Me.CheckComAuto.TabIndex = 1
        Me.CheckComAuto.Text = "COMポートを自動で選ぶ"
        '
        'LabelXtal
        '
        Me.LabelXtal.Location = New System.Drawing.Point(16, 72)
        Me.LabelXtal.Name = "LabelXtal"
        Me.LabelXtal.Size = New System.Drawing.Size(120, 17)
        Me.LabelXtal.TabIndex = 6
        Me.LabelXtal.Text = "XTAL_OUTER"
        '
        'TextXtal
        '
        Me.TextXtal.Location = New System.Drawing.Point(144, 69)
        Me.TextXtal.Name = "TextXtal"
        Me.TextXtal.Size = New System.Drawing.Size(89, 19)
        Me.TextXtal.TabIndex = 2
        '
        'CommandOk
        '
        Me.CommandOk.Location = New System.Drawing.Point(40, 104)
        Me.CommandOk.Name = "CommandOk"
        Me.CommandOk.Size = New System.Drawing.Size(89, 25)
        Me.CommandOk.TabIndex = 3
        Me.CommandOk.Text = "OK"
        '
        'CommandCancel
        '
        Me.CommandCancel.Location = New System.Drawing.Point(144, 104)
        Me.CommandCancel.Name = "CommandCancel"
        Me.CommandCancel.Size = New System.Drawing.Size(89, 25)
        Me.CommandCancel.TabIndex = 4
        Me.CommandCancel.Text = "CANCEL"
        '
        'options
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(250, 141)
        Me.Controls.Add(Me.LabelComport)
        Me.Controls.Add(Me.TextComport)
        Me.Controls.Add(Me.CheckComAuto)
        Me.Controls.Add(Me.LabelXtal)
        Me.Controls.Add(Me.TextXtal)
        Me.Controls.Add(Me.CommandOk)
        Me.Controls.Add(Me.CommandCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "options"
        Me.Text = "オプション"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
