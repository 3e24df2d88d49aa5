' Edits the temperature-check block at grid cell (iX, iY). Load copies that cell's fields into
' working copies, or fills defaults if the cell holds another block type. Activated then pushes
' the copies into the controls. Each control handler updates a copy and invalidates Picture1 so
' the preview repaints. OK writes the copies back to the shared arrays, while Cancel closes
' without saving.
Option Strict Off
Option Explicit On
Public Class tempcheck
	
	''' <summary>
	''' These are working copies of the cell's fields, and only CommandOk_Click copies them back to
	''' the shared arrays.
	''' </summary>
	Dim iSubType, iSubYes, iSubNo As Integer
	Dim iSubData1, iSubData2 As Integer

	
	Private Sub ComboCompare_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboCompare.SelectedIndexChanged
		
		' Load sets each item's data to its index, so iSubData2 ends up in 0 to 3.
		iSubData2 = Microsoft.VisualBasic.Compatibility.VB6.GetItemData(ComboCompare, ComboCompare.SelectedIndex)
		'サブルーチン呼び出し（再描画）
		Picture1.Invalidate()
	End Sub
	
	Private Sub ComboYes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboYes.SelectedIndexChanged
		
		' Yes and No are taken only as a pair, and only when both are selected and their data
		' differ. If Yes=2 is picked while No is 2, the previous pair stays.
		If ComboNo.SelectedIndex <> - 1 And ComboYes.SelectedIndex <> - 1 Then
			If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(ComboNo, ComboNo.SelectedIndex) <> Microsoft.VisualBasic.Compatibility.VB6.GetItemData(ComboYes, ComboYes.SelectedIndex) Then
				iSubNo = Microsoft.VisualBasic.Compatibility.VB6.GetItemData(ComboNo, ComboNo.SelectedIndex)
				iSubYes = Microsoft.VisualBasic.Compatibility.VB6.GetItemData(ComboYes, ComboYes.SelectedIndex)
			End If
		End If
		'サブルーチン呼び出し（再描画）
		Picture1.Invalidate()
	End Sub
	
	''' <summary>
	''' This repeats the ComboYes rule, so changing either combo applies the same pair check.
	''' </summary>
	Private Sub ComboNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboNo.SelectedIndexChanged
		
		If ComboNo.SelectedIndex <> - 1 And ComboYes.SelectedIndex <> - 1 Then
			If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(ComboNo, ComboNo.SelectedIndex) <> Microsoft.VisualBasic.Compatibility.VB6.GetItemData(ComboYes, ComboYes.SelectedIndex) Then
				iSubNo = Microsoft.VisualBasic.Compatibility.VB6.GetItemData(ComboNo, ComboNo.SelectedIndex)
				iSubYes = Microsoft.VisualBasic.Compatibility.VB6.GetItemData(ComboYes, ComboYes.SelectedIndex)
			End If
		End If
		'サブルーチン呼び出し（再描画）
		Picture1.Invalidate()
	End Sub
	
	Private Sub CommandOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandOk.Click
		
		' iSubType is DefTempCheck on both Load paths, so saving always turns this cell into a
		' temperature-check block.
		iType(iX, iY) = iSubType
		iYes(iX, iY) = iSubYes
		iNo(iX, iY) = iSubNo
		iData1(iX, iY) = iSubData1
		iData2(iX, iY) = iSubData2
		
		'終了
		Me.Close()
	End Sub
	
	Private Sub CommandCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandCancel.Click
		
		'終了
		Me.Close()
	End Sub
	
	
	''' <summary>
	''' This runs after Load, so the copies are already filled. Each loop assumes exactly four items
	''' and selects the one whose data matches.
	''' </summary>
	Private Sub tempcheck_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
		Dim i As Integer
		
		'タイトル
		Me.Text = "X=" & iX & " Y=" & iY
		
		'表示
		HScroll1.Value = iSubData1
		
		For i = 0 To 3
			If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(ComboCompare, i) = iSubData2 Then ComboCompare.SelectedIndex = i
		Next 
		
		For i = 0 To 3
			If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(ComboYes, i) = iSubYes Then ComboYes.SelectedIndex = i
		Next 
		
		For i = 0 To 3
			If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(ComboNo, i) = iSubNo Then ComboNo.SelectedIndex = i
		Next 
		
		'サブルーチン呼び出し（再描画）
		Picture1.Invalidate()
	End Sub
	
	
	Private Sub tempcheck_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim i As Integer
		
		'コンボセット
		ComboYes.SelectedIndex = - 1
		ComboNo.SelectedIndex = - 1
		
		' Making item data equal the index lets stored values 0 to 3 map straight to list
		' positions.
		For i = 0 To 3
			Microsoft.VisualBasic.Compatibility.VB6.SetItemData(ComboCompare, i, i)
		Next i
		For i = 0 To 3
			Microsoft.VisualBasic.Compatibility.VB6.SetItemData(ComboYes, i, i)
		Next i
		For i = 0 To 3
			Microsoft.VisualBasic.Compatibility.VB6.SetItemData(ComboNo, i, i)
		Next i
		
		'初期値セット
		If iType(iX, iY) <> DefTempCheck Then 'ブロックが温度でない
			' The defaults give distinct Yes 0 and No 1, which already satisfies the pair rule in
			' the combo handlers.
			iSubType = DefTempCheck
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
	
	Private Sub HScroll1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScroll1.Scroll
		
		iSubData1 = e.NewValue
		'サブルーチン呼び出し（再描画）
		Picture1.Invalidate()
	End Sub
	
	''' <summary>
	''' The preview is drawn at 0,0 from the working copies, so unsaved edits are visible.
	''' </summary>
	Private Sub Picture1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Picture1.Paint
		'ブロック描画
		My.Forms.main.block_change(e.Graphics, 0, 0, iSubType, iSubYes, iSubNo, iSubData1, iSubData2, False)
	End Sub
End Class
