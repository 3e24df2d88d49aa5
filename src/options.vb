''' <summary>
''' Edits the settings that ini_open reads and ini_save writes. OK stores them and answers
''' DialogResult.OK, so that the main form saves them; Cancel keeps them.
''' </summary>
Public Class options

    Private Sub CommandOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandOk.Click
        sComport = TextComport.Text
        sXTAL_OUTER = TextXtal.Text
        If CheckComAuto.Checked Then
            sCOM_AUTO = "1"
        Else
            sCOM_AUTO = "0"
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub CommandCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandCancel.Click
        Me.Close()
    End Sub

    Private Sub options_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextComport.Text = sComport
        TextXtal.Text = sXTAL_OUTER
        CheckComAuto.Checked = (sCOM_AUTO = "1")
    End Sub
End Class
