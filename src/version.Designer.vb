<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class version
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

    Public WithEvents LabelApplication As System.Windows.Forms.Label
    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(version))
        Me.LabelApplication = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.LabelCompany = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'LabelApplication
        '
        Me.LabelApplication.BackColor = System.Drawing.SystemColors.Control
        Me.LabelApplication.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelApplication.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelApplication.Location = New System.Drawing.Point(16, 16)
        Me.LabelApplication.Name = "LabelApplication"
        Me.LabelApplication.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelApplication.Size = New System.Drawing.Size(316, 17)
        Me.LabelApplication.TabIndex = 0
        Me.LabelApplication.Text = "LabelApplication"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(165, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(228, 17)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "サンプル工房"
        '
        'LabelCompany
        '
        Me.LabelCompany.BackColor = System.Drawing.SystemColors.Control
        Me.LabelCompany.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelCompany.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelCompany.Location = New System.Drawing.Point(16, 40)
        Me.LabelCompany.Name = "LabelCompany"
        Me.LabelCompany.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelCompany.Size = New System.Drawing.Size(143, 17)
        Me.LabelCompany.TabIndex = 4
        Me.LabelCompany.Text = "Copyright (C) 2010-2016"
        '
        'version
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(439, 79)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LabelCompany)
        Me.Controls.Add(Me.LabelApplication)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 30)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "version"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents LabelCompany As System.Windows.Forms.Label
End Class
