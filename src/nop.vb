' Edits the grid cell at iX, iY. On load, the cell's shared array values are copied into private
' working fields. The combo and the preview picture work only on those fields, and OK alone writes
' them back to the arrays.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Public Class nop
	Inherits System.Windows.Forms.Form
    Dim iSubType As Integer
    Dim iSubYes As Integer
    Dim iSubNo As Integer
    Dim iSubData1 As Integer
    Dim iSubData2 As Integer
	Private Sub ComboYes_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboYes.SelectedIndexChanged
		' Load sets each entry's item data equal to its index, so iSubYes becomes 0 to 3.
		iSubYes = VB6.GetItemData(ComboYes, ComboYes.SelectedIndex)
		Picture1.Invalidate()   
	End Sub
	Private Sub CommandOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommandOk.Click
        ' Only OK commits the working values to the shared arrays, so Cancel leaves the cell
        ' unchanged.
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
	Private Sub nop_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
		Dim i As Integer
		Me.Text = "X=" & iX & " Y=" & iY
		' Activated follows Load, so this selects the entry that matches iSubYes. It assumes
		' ComboYes holds at least four entries.
		For i = 0 To 3
			If VB6.GetItemData(ComboYes, i) = iSubYes Then ComboYes.SelectedIndex = i
		Next 
		Picture1.Invalidate() 
	End Sub
	Private Sub nop_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim i As Integer
		For i = 0 To 3
			VB6.SetItemData(ComboYes, i, i)
		Next 
		' Any cell whose type is not DefNop starts from DefNop with zero values. Only a DefNop
		' cell loads its stored values.
		If iType(iX, iY) <> DefNop Then
            iSubType = DefNop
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
		' Draws the working values at 0, 0 in Picture1, not at the cell's grid position.
		main.block_change(eventArgs.Graphics, 0, 0, iSubType, iSubYes, iSubNo, iSubData1, iSubData2, False)
	End Sub
End Class
