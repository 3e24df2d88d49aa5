' Edits the cell at iX, iY: Load copies that cell's values into the working fields, the combo
' changes only the Yes value, the preview redraws from the fields, and OK writes them back.
Imports Microsoft.VisualBasic.Compatibility

Public Class tempvisible
    Dim iSubType As Integer
    Dim iSubYes As Integer
    Dim iSubNo As Integer
    Dim iSubData1 As Integer
    Dim iSubData2 As Integer


    Private Sub ComboYes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboYes.SelectedIndexChanged

        ' Load gave each entry item data equal to its index, so iSubYes becomes 0 to 3.
        iSubYes = VB6.GetItemData(ComboYes, ComboYes.SelectedIndex)
        Picture1.Invalidate()

    End Sub

    Private Sub CommandOk_Click(sender As Object, e As EventArgs) Handles CommandOk.Click
        ' The cell always takes type DefTempVisible, even if it held another type before.
        iType(iX, iY) = iSubType
        iYes(iX, iY) = iSubYes
        iNo(iX, iY) = iSubNo
        iData1(iX, iY) = iSubData1
        iData2(iX, iY) = iSubData2
        Me.Close()

    End Sub

    Private Sub CommandCancel_Click(sender As Object, e As EventArgs) Handles CommandCancel.Click
        Me.Close()

    End Sub

    Private Sub tempvisible_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Me.Text = "X=" & iX & " Y=" & iY
        Dim iTemp As Integer

        ' Activated runs after Load, so the stored Yes value is selected; if no entry matches, the
        ' selection stays as it was.
        For iTemp = 0 To 3
            If VB6.GetItemData(ComboYes, iTemp) = iSubYes Then
                ComboYes.SelectedIndex = iTemp
            End If
        Next

        Picture1.Invalidate()
    End Sub

    Private Sub tempvisible_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim iTemp As Integer

        For iTemp = 0 To 3
            VB6.SetItemData(ComboYes, iTemp, iTemp)
        Next

        ' A cell of any other type starts with every value zeroed.
        If iType(iX, iY) <> DefTempVisible Then
            iSubType = DefTempVisible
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

    Private Sub Picture1_Paint(sender As Object, e As PaintEventArgs) Handles Picture1.Paint
        main.block_change(e.Graphics, 0, 0, iSubType, iSubYes, iSubNo, iSubData1, iSubData2, False)
    End Sub
End Class
