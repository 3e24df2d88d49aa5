' Edits one grid cell at iX, iY of shared arrays through working copies. Load fills the copies
' from the cell, or with DefTempLog defaults. Activated then sets the controls from them. Control
' changes update the copies and repaint the preview. OK writes them back; Cancel discards them.
Imports Microsoft.VisualBasic.Compatibility

Public Class templog
    ' A Form class for editing a single block.
    Dim iSubType As Integer ' Temporary save
    Dim iSubYes As Integer
    Dim iSubNo As Integer
    Dim iSubData1 As Integer
    Dim iSubData2 As Integer

    Private Sub HScroll1_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles HScroll1.Scroll

        ' The scroll position becomes data1, and the invalidation repaints the preview.
        iSubData1 = eventArgs.NewValue
        Picture1.Invalidate()

    End Sub

    Private Sub ComboYes_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboYes.SelectedIndexChanged
        ' Item data equals the index set in Load, so a selection of 2 gives iSubYes = 2.
        iSubYes = VB6.GetItemData(ComboYes, ComboYes.SelectedIndex)
        Picture1.Invalidate()
    End Sub

    Private Sub CommandOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommandOk.Click

        ' Commits all five working values to cell iX, iY.
        iType(iX, iY) = iSubType
        iYes(iX, iY) = iSubYes
        iNo(iX, iY) = iSubNo
        iData1(iX, iY) = iSubData1
        iData2(iX, iY) = iSubData2

        Me.Close()

    End Sub

    Private Sub CommandCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommandCancel.Click
        Me.Close()
    End Sub

    Private Sub templog_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

        Me.Text = "X=" & iX & " Y=" & iY

        ' Set parameters to edit.
        HScroll1.Value = iSubData1

        ' Selects the entry whose item data matches iSubYes; with no match the selection is left
        ' unchanged.
        For i As Integer = 0 To 3
            If VB6.GetItemData(ComboYes, i) = iSubYes Then
                ComboYes.SelectedIndex = i
            End If
        Next i

        Picture1.Invalidate()
    End Sub

    Private Sub templog_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        For i As Integer = 0 To 3
            VB6.SetItemData(ComboYes, i, i)
        Next
        ' A cell of another type starts as a fresh DefTempLog with every value zero.
        If iType(iX, iY) <> DefTempLog Then
            iSubType = DefTempLog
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

    Private Sub Picture1_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles Picture1.Paint
        ' Paint block images.
        main.block_change(eventArgs.Graphics, 0, 0, iSubType, iSubYes, iSubNo, iSubData1, iSubData2, False)
    End Sub
End Class
