' Lets the user edit one grid cell at iX, iY. Load copies that cell's values into the private
' working fields, or zeros if the cell is not of type DefTimerSleep. Activated pushes the fields
' into the scroll bar and combo. Control events update the fields and repaint the preview. OK
' writes the fields back to the shared arrays; Cancel discards them.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Public Class timersleep
    Private iSubType As Integer
    Private iSubYes As Integer
    Private iSubNo As Integer
    Private iSubData1 As Integer
    Private iSubData2 As Integer

    Private Sub ComboYes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboYes.SelectedIndexChanged
        ' Load sets each item's data equal to its index, so iSubYes ends up between 0 and 3.
        iSubYes = VB6.GetItemData(ComboYes, ComboYes.SelectedIndex)
        Picture1.Invalidate()
    End Sub

    Private Sub CommandOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CommandOk.Click
        ' Only this handler changes the shared arrays, so closing any other way leaves the cell as
        ' it was.
        iType(iX, iY) = iSubType
        iYes(iX, iY) = iSubYes
        iNo(iX, iY) = iSubNo
        iData1(iX, iY) = iSubData1
        iData2(iX, iY) = iSubData2
        Me.Close()
    End Sub

    Private Sub CommandCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CommandCancel.Click
        Me.Close()
    End Sub

    Private Sub timersleep_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Me.Text = "X=" & iX & " Y=" & iY
        ' Activated runs after Load, so the controls show the values Load placed in the fields.
        HScroll1.Value = iSubData1
        For i As Integer = 0 To 3
            ' Matches on item data rather than on position; if nothing matches, the selection
            ' stays unchanged.
            If VB6.GetItemData(ComboYes, i) = iSubYes Then
                ComboYes.SelectedIndex = i
            End If
        Next i
        Picture1.Invalidate()
    End Sub

    Private Sub timersleep_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For i As Integer = 0 To 3
            VB6.SetItemData(ComboYes, i, i)
        Next i
        ' A cell of any other type starts from zeros instead of its existing values.
        If iType(iX, iY) <> DefTimerSleep Then
            iSubType = DefTimerSleep
            iSubYes = 0
            iSubNo = 0
            iSubData1 = 0
            iSubData2 = 0
        Else
            iSubType = iType(iX, iY)
            iSubYes = iYes(iX, iY)
            iSubNo = iNo(iX, iY)
            iSubData1 = iData1(iX, iY)
            iSubData2 = iData2(iX, iY)
        End If
    End Sub
    Private Sub HScroll1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScroll1.Scroll
        ' Takes e.NewValue, the position being scrolled to.
        iSubData1 = e.NewValue
        Picture1.Invalidate()
    End Sub

    Private Sub Picture1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Picture1.Paint
        ' Draws the unsaved working values, not the stored cell, at the picture's top-left corner.
        main.block_change(e.Graphics, 0, 0, iSubType, iSubYes, iSubNo, iSubData1, iSubData2, False)
    End Sub
End Class
