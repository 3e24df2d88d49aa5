' A dialog edits the grid cell at iX, iY as a label block. Load copies that cell's five values
' into the form's working fields, or resets them when the cell is not a label. Activated then
' selects the matching combo entries. Combo changes update the working values and repaint a
' preview drawn by main.block_change. OK writes all five values back to the cell arrays, and
' Cancel discards them.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility.VB6
Public Class label
    Inherits System.Windows.Forms.Form
	
	Dim iSubType As Integer
	Dim iSubYes As Integer
	Dim iSubNo As Integer
	Dim iSubData1 As Integer
	Dim iSubData2 As Integer
	
	Private Sub ComboLabel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboLabel.SelectedIndexChanged
		
		iSubData1 = GetItemData(ComboLabel, ComboLabel.SelectedIndex)
		
		Picture1.Invalidate()
		
	End Sub
	
	Private Sub ComboYes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboYes.SelectedIndexChanged
		
		iSubYes = GetItemData(ComboYes, ComboYes.SelectedIndex)
		
		Picture1.Invalidate()
		
	End Sub
	
	Private Sub CommandOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandOk.Click
		
		iType(iX, iY) = iSubType
		iYes(iX, iY) = iSubYes
		' iSubNo and iSubData2 have no control on this form, so they are written back as Load set
		' them.
		iNo(iX, iY) = iSubNo
		iData1(iX, iY) = iSubData1
		iData2(iX, iY) = iSubData2
		
		Me.Close()
		
	End Sub
	
	Private Sub CommandCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandCancel.Click
        Me.Close()
	End Sub
	
	Private Sub label_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Activated
		
        Me.Text = "X=" & iX & " Y=" & iY
		
		Dim I As Integer
		For I = 0 To 15
			' Load gave each entry item data equal to its index, so a stored value of 5 selects
			' entry 5. If nothing matches, the selection stays as it was.
			If GetItemData(ComboLabel, I) = iSubData1 Then ComboLabel.SelectedIndex = I
		Next 
		
		For I = 0 To 3
			If GetItemData(ComboYes, I) = iSubYes Then ComboYes.SelectedIndex = I
		Next 
		
		Picture1.Invalidate()
		
	End Sub
	
	Private Sub label_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		
		Dim I As Integer
		For I = 0 To 15
			SetItemData(ComboLabel, I, I)
		Next 
		
		For I = 0 To 3
			SetItemData(ComboYes, I, I)
		Next 
		
		' A cell holding any other block type starts as a blank label, and the cell changes only
		' if OK is pressed.
		If iType(iX, iY) <> DefLabel Then
			
			iSubType = DefLabel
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
	
	Private Sub Picture1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Picture1.Paint
		
        Call main.block_change(e.Graphics, 0, 0, iSubType, iSubYes, iSubNo, iSubData1, iSubData2, False)
		
	End Sub
	
End Class
