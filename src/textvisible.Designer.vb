<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class textvisible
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(textvisible))
        Me.Picture1 = New System.Windows.Forms.PictureBox
        Me.CommandCancel = New System.Windows.Forms.Button
        Me.CommandOk = New System.Windows.Forms.Button
        Me.ComboYes = New System.Windows.Forms.ComboBox
        Me.LabelYes = New System.Windows.Forms.Label
        Me.ComboScrollDirection = New System.Windows.Forms.ComboBox
        Me.LabelScrollDirection = New System.Windows.Forms.Label
        Me.ComboScrollSpeed = New System.Windows.Forms.ComboBox
        Me.LabelScrollSpeed = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.LabelScroll = New System.Windows.Forms.Label
        Me.ComboScrollType = New System.Windows.Forms.ComboBox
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
        Me.CommandCancel.Location = New System.Drawing.Point(216, 144)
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
        Me.CommandOk.Location = New System.Drawing.Point(112, 144)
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
        Me.ComboYes.Location = New System.Drawing.Point(216, 100)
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
        Me.LabelYes.Location = New System.Drawing.Point(120, 100)
        Me.LabelYes.Name = "LabelYes"
        Me.LabelYes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelYes.Size = New System.Drawing.Size(89, 17)
        Me.LabelYes.TabIndex = 15
        Me.LabelYes.Text = "次のブロック"
        '
        'ComboScrollDirection
        '
        Me.ComboScrollDirection.BackColor = System.Drawing.SystemColors.Window
        Me.ComboScrollDirection.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboScrollDirection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboScrollDirection.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboScrollDirection.Items.AddRange(New Object() {"左", "右", "上", "下"})
        Me.ComboScrollDirection.Location = New System.Drawing.Point(216, 52)
        Me.ComboScrollDirection.Name = "ComboScrollDirection"
        Me.ComboScrollDirection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboScrollDirection.Size = New System.Drawing.Size(89, 20)
        Me.ComboScrollDirection.TabIndex = 19
        '
        'LabelScrollDirection
        '
        Me.LabelScrollDirection.BackColor = System.Drawing.SystemColors.Control
        Me.LabelScrollDirection.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelScrollDirection.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelScrollDirection.Location = New System.Drawing.Point(120, 52)
        Me.LabelScrollDirection.Name = "LabelScrollDirection"
        Me.LabelScrollDirection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelScrollDirection.Size = New System.Drawing.Size(89, 17)
        Me.LabelScrollDirection.TabIndex = 20
        Me.LabelScrollDirection.Text = "スクロール方向"
        '
        'ComboScrollSpeed
        '
        Me.ComboScrollSpeed.BackColor = System.Drawing.SystemColors.Window
        Me.ComboScrollSpeed.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboScrollSpeed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboScrollSpeed.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboScrollSpeed.Items.AddRange(New Object() {"1", "2", "3", "4", "5"})
        Me.ComboScrollSpeed.Location = New System.Drawing.Point(216, 76)
        Me.ComboScrollSpeed.Name = "ComboScrollSpeed"
        Me.ComboScrollSpeed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboScrollSpeed.Size = New System.Drawing.Size(89, 20)
        Me.ComboScrollSpeed.TabIndex = 17
        '
        'LabelScrollSpeed
        '
        Me.LabelScrollSpeed.BackColor = System.Drawing.SystemColors.Control
        Me.LabelScrollSpeed.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelScrollSpeed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelScrollSpeed.Location = New System.Drawing.Point(120, 76)
        Me.LabelScrollSpeed.Name = "LabelScrollSpeed"
        Me.LabelScrollSpeed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelScrollSpeed.Size = New System.Drawing.Size(89, 17)
        Me.LabelScrollSpeed.TabIndex = 18
        Me.LabelScrollSpeed.Text = "スクロールスピード"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(120, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(89, 17)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "文字"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(216, 4)
        Me.TextBox1.MaxLength = 10
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(88, 19)
        Me.TextBox1.TabIndex = 22
        '
        'LabelScroll
        '
        Me.LabelScroll.BackColor = System.Drawing.SystemColors.Control
        Me.LabelScroll.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelScroll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelScroll.Location = New System.Drawing.Point(120, 28)
        Me.LabelScroll.Name = "LabelScroll"
        Me.LabelScroll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelScroll.Size = New System.Drawing.Size(89, 17)
        Me.LabelScroll.TabIndex = 23
        Me.LabelScroll.Text = "スクロール"
        '
        'ComboScrollType
        '
        Me.ComboScrollType.BackColor = System.Drawing.SystemColors.Window
        Me.ComboScrollType.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboScrollType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboScrollType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboScrollType.Items.AddRange(New Object() {"なし", "1回", "ループ"})
        Me.ComboScrollType.Location = New System.Drawing.Point(216, 28)
        Me.ComboScrollType.Name = "ComboScrollType"
        Me.ComboScrollType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboScrollType.Size = New System.Drawing.Size(89, 20)
        Me.ComboScrollType.TabIndex = 24
        '
        'textvisible
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(312, 177)
        Me.Controls.Add(Me.ComboScrollType)
        Me.Controls.Add(Me.LabelScroll)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboScrollDirection)
        Me.Controls.Add(Me.LabelScrollDirection)
        Me.Controls.Add(Me.ComboScrollSpeed)
        Me.Controls.Add(Me.LabelScrollSpeed)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.CommandCancel)
        Me.Controls.Add(Me.CommandOk)
        Me.Controls.Add(Me.ComboYes)
        Me.Controls.Add(Me.LabelYes)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "textvisible"
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents Picture1 As System.Windows.Forms.PictureBox
    Public WithEvents CommandCancel As System.Windows.Forms.Button
    Public WithEvents CommandOk As System.Windows.Forms.Button
    Public WithEvents ComboYes As System.Windows.Forms.ComboBox
    Public WithEvents LabelYes As System.Windows.Forms.Label
    Public WithEvents ComboScrollDirection As System.Windows.Forms.ComboBox
    Public WithEvents LabelScrollDirection As System.Windows.Forms.Label
    Public WithEvents ComboScrollSpeed As System.Windows.Forms.ComboBox
    Public WithEvents LabelScrollSpeed As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Public WithEvents LabelScroll As System.Windows.Forms.Label
    Public WithEvents ComboScrollType As System.Windows.Forms.ComboBox
End Class
