' Edits one grid cell as a jump block. Load copies the cell at iX,iY into working fields, or
' zeroes them if the cell isn't a jump. The label combo updates iSubData1 and repaints a preview.
' OK writes all five values back to the shared arrays, while Cancel closes without writing.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Public Class jump
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Working copy of the cell. The shared arrays change only when OK is clicked.
	''' </summary>
	Dim iSubType As Integer
	Dim iSubYes As Integer
	Dim iSubNo As Integer
	Dim iSubData1 As Integer
	Dim iSubData2 As Integer
	
	Private Sub ComboLabel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboLabel.SelectedIndexChanged
		
		'When you change the label select
		iSubData1 = VB6.GetItemData(ComboLabel, ComboLabel.SelectedIndex)
		Picture1.Invalidate()
		
	End Sub
	
	Private Sub CommandOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandOk.Click
		
		'Output
		iType(iX, iY) = iSubType
		iYes(iX, iY) = iSubYes
		iNo(iX, iY) = iSubNo
		iData1(iX, iY) = iSubData1
		iData2(iX, iY) = iSubData2
		Me.Close()
		
	End Sub
	
	Private Sub CommandCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandCancel.Click
		
		'Quit
		Me.Close()
		
	End Sub
	
	Private Sub jump_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
		
		Me.Text = "X=" & iX & " Y=" & iY
		
		Dim n As Integer
		For n = 0 To 15
			' Activated fires after Load, so this selects the combo item whose tag matches the
			' loaded data1. Load tags items 0 to 15 with their own index.
			If VB6.GetItemData(ComboLabel, n) = iSubData1 Then
				ComboLabel.SelectedIndex = n
			End If
		Next 
		
		Picture1.Invalidate()
		
	End Sub
	
	Private Sub jump_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim n As Integer
		For n = 0 To 15
			VB6.SetItemData(ComboLabel, n, n)
		Next n
		
		' A cell of any other type starts as a fresh jump with all four values at 0.
		If iType(iX, iY) <> DefJump Then
			iSubType = DefJump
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
		' Draws the pending block at the picture's origin from the working values rather than from
		' the arrays.
		main.block_change(e.Graphics, 0, 0, iSubType, iSubYes, iSubNo, iSubData1, iSubData2, False)
	End Sub
End Class
