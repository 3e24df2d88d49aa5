<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class templog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(templog))
        Me.Picture1 = New System.Windows.Forms.PictureBox()
        Me.CommandCancel = New System.Windows.Forms.Button()
        Me.CommandOk = New System.Windows.Forms.Button()
        Me.ComboYes = New System.Windows.Forms.ComboBox()
        Me.LabelYes = New System.Windows.Forms.Label()
        Me.HScroll1 = New System.Windows.Forms.HScrollBar()
        Me.LabelTime = New System.Windows.Forms.Label()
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
        Me.CommandCancel.TabIndex = 14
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
        Me.CommandOk.TabIndex = 13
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
        Me.ComboYes.TabIndex = 12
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
        Me.LabelYes.TabIndex = 15
        Me.LabelYes.Text = "次のブロック"
        '
        'HScroll1
        '
        Me.HScroll1.Cursor = System.Windows.Forms.Cursors.Default
        Me.HScroll1.Location = New System.Drawing.Point(216, 8)
        Me.HScroll1.Maximum = 151
        Me.HScroll1.Name = "HScroll1"
        Me.HScroll1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HScroll1.Size = New System.Drawing.Size(89, 17)
        Me.HScroll1.TabIndex = 17
        Me.HScroll1.TabStop = True
        '
        'LabelTime
        '
        Me.LabelTime.BackColor = System.Drawing.SystemColors.Control
        Me.LabelTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelTime.Location = New System.Drawing.Point(120, 8)
        Me.LabelTime.Name = "LabelTime"
        Me.LabelTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelTime.Size = New System.Drawing.Size(89, 17)
        Me.LabelTime.TabIndex = 18
        Me.LabelTime.Text = "時間"
        '
        'templog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(312, 151)
        Me.Controls.Add(Me.HScroll1)
        Me.Controls.Add(Me.LabelTime)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.CommandCancel)
        Me.Controls.Add(Me.CommandOk)
        Me.Controls.Add(Me.ComboYes)
        Me.Controls.Add(Me.LabelYes)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 30)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "templog"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents Picture1 As System.Windows.Forms.PictureBox
    Public WithEvents CommandCancel As System.Windows.Forms.Button
    Public WithEvents CommandOk As System.Windows.Forms.Button
    Public WithEvents ComboYes As System.Windows.Forms.ComboBox
    Public WithEvents LabelYes As System.Windows.Forms.Label
    Public WithEvents HScroll1 As System.Windows.Forms.HScrollBar
    Public WithEvents LabelTime As System.Windows.Forms.Label
End Class
