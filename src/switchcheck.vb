' Edits the switch-check settings of one grid cell, the one at iX, iY. Load copies that cell's
' type, yes and no values and two bit fields from the iType, iYes, iNo, iData1 and iData2 arrays
' into private working fields. If the cell is not DefSwitchCheck, Load uses defaults instead.
' Activated shows these fields in six mask boxes, six compare boxes and two four-item combos. The
' control events then change the fields and repaint the preview, OK writes the fields back to the
' arrays, and Cancel drops them. Load must run before Activated, because it builds the checkbox
' arrays and the combo item data.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Public Class switchcheck
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Each array holds six checkboxes, and a box's index is also its Tag and its bit number.
	''' </summary>
	Private CheckMask() As System.Windows.Forms.CheckBox
	Private CheckCompare() As System.Windows.Forms.CheckBox
	
	''' <summary>
	''' These fields are a working copy of the cell, and the arrays are untouched until OK.
	''' </summary>
	Private iSubType As Integer
	Private iSubYes As Integer
	Private iSubNo As Integer
	Private iSubData1 As Integer
	Private iSubData2 As Integer
	
	Private Sub CheckMask_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
		Dim Index As Integer
		Dim c As System.Windows.Forms.Control = sender
		' Load sets Tag to the array index, so the index picks the bit: index 3 sets or clears the
		' value 8.
		Index = c.Tag
		If CheckMask(Index).CheckState = System.Windows.Forms.CheckState.Checked Then
			iSubData1 = iSubData1 Or (2 ^ Index)
			' When a bit is in the mask, its compare box is disabled, but that box's bit in
			' iSubData2 keeps its last value.
			CheckCompare(Index).Enabled = False
		Else
			iSubData1 = iSubData1 And Not (2 ^ Index)
			CheckCompare(Index).Enabled = True
		End If
		Picture1.Invalidate()
	End Sub
	Private Sub CheckCompare_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
		Dim Index As Integer
		Dim c As System.Windows.Forms.Control = sender
		Index = c.Tag
		If CheckCompare(Index).CheckState = System.Windows.Forms.CheckState.Checked Then
			iSubData2 = iSubData2 Or (2 ^ Index)
		Else
			iSubData2 = iSubData2 And Not (2 ^ Index)
		End If
		Picture1.Invalidate()
	End Sub
	
	Private Sub ComboYes_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboYes.SelectedIndexChanged
		If ComboNo.SelectedIndex <> -1 And ComboYes.SelectedIndex <> -1 Then
			' The fields change only when both combos have a selection and their values differ, so
			' yes and no are never stored as equal. If a pick is rejected, the earlier pair stays.
			If VB6.GetItemData(ComboNo, ComboNo.SelectedIndex) <> VB6.GetItemData(ComboYes, ComboYes.SelectedIndex) Then
				iSubNo = VB6.GetItemData(ComboNo, ComboNo.SelectedIndex)
				iSubYes = VB6.GetItemData(ComboYes, ComboYes.SelectedIndex)
			End If
		End If
		Picture1.Invalidate()
	End Sub
	
	Private Sub ComboNo_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboNo.SelectedIndexChanged
		If ComboNo.SelectedIndex <> -1 And ComboYes.SelectedIndex <> -1 Then
			If VB6.GetItemData(ComboNo, ComboNo.SelectedIndex) <> VB6.GetItemData(ComboYes, ComboYes.SelectedIndex) Then
				iSubNo = VB6.GetItemData(ComboNo, ComboNo.SelectedIndex)
				iSubYes = VB6.GetItemData(ComboYes, ComboYes.SelectedIndex)
			End If
		End If
		Picture1.Invalidate()
	End Sub
	
	Private Sub CommandOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommandOk.Click
		' Commits the working values to the cell at iX, iY.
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
	
	Private Sub switchcheck_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
		Dim i As Integer
		Me.Text = "X=" & iX & " Y=" & iY
		For i = 0 To 5
			' Setting CheckState raises CheckedChanged, which rewrites the same bit, so the
			' working fields stay as they were.
			If iSubData1 And (2 ^ i) Then
				CheckMask(i).CheckState = System.Windows.Forms.CheckState.Checked
			Else
				CheckMask(i).CheckState = System.Windows.Forms.CheckState.Unchecked
			End If
		Next 
		For i = 0 To 5
			If iSubData2 And (2 ^ i) Then
				CheckCompare(i).CheckState = System.Windows.Forms.CheckState.Checked
			Else
				CheckCompare(i).CheckState = System.Windows.Forms.CheckState.Unchecked
			End If
		Next 
		' Item data i equals i (set in Load), so the stored value picks the same index. A value
		' outside 0 to 3 leaves the combo as it is.
		For i = 0 To 3
			If VB6.GetItemData(ComboYes, i) = iSubYes Then
				ComboYes.SelectedIndex = i
			End If
		Next 
		For i = 0 To 3
			If VB6.GetItemData(ComboNo, i) = iSubNo Then
				ComboNo.SelectedIndex = i
			End If
		Next 
		Picture1.Invalidate()
	End Sub
	
	Private Sub switchcheck_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim i As Integer
		ReDim CheckMask(5)
		CheckMask(0) = _CheckMask_0
		CheckMask(1) = _CheckMask_1
		CheckMask(2) = _CheckMask_2
		CheckMask(3) = _CheckMask_3
		CheckMask(4) = _CheckMask_4
		CheckMask(5) = _CheckMask_5
		ReDim CheckCompare(5)
		CheckCompare(0) = _CheckCompare_0
		CheckCompare(1) = _CheckCompare_1
		CheckCompare(2) = _CheckCompare_2
		CheckCompare(3) = _CheckCompare_3
		CheckCompare(4) = _CheckCompare_4
		CheckCompare(5) = _CheckCompare_5
		For i = 0 To CheckMask.Length - 1
			AddHandler CheckMask(i).CheckedChanged, AddressOf CheckMask_CheckedChanged
			CheckMask(i).Tag = i
		Next i
		For i = 0 To CheckCompare.Length - 1
			AddHandler CheckCompare(i).CheckedChanged, AddressOf CheckCompare_CheckedChanged
			CheckCompare(i).Tag = i
		Next i
		' Both combos start with no selection, so no pair is accepted until both are picked.
		ComboYes.SelectedIndex = -1
		ComboNo.SelectedIndex = -1
		For i = 0 To 3
			VB6.SetItemData(ComboYes, i, i)
		Next 
		For i = 0 To 3
			VB6.SetItemData(ComboNo, i, i)
		Next 
		' A cell of any other type starts as DefSwitchCheck with yes 0, no 1 and no bits set.
		If iType(iX, iY) <> DefSwitchCheck Then 
			iSubType = DefSwitchCheck
			iSubYes = 0
			iSubNo = 1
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
	
	Private Sub Picture1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Picture1.Paint
		' Draws the preview at the picture's origin from the working values only.
		main.block_change(e.Graphics, 0, 0, iSubType, iSubYes, iSubNo, iSubData1, iSubData2, False)
	End Sub
End Class
