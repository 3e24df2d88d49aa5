' A dialog edits the start-cell settings of the grid cell at iX, iY, which are held outside this
' class. Load copies that cell's values into private working fields, and Activated shows them in
' the combo box and preview. Changing the combo box updates only the working "yes" value and
' redraws the preview. OK writes every working field back to the shared arrays; Cancel closes
' without writing.
Imports Microsoft.VisualBasic.Compatibility.VB6

Public Class start
	Inherits System.Windows.Forms.Form
	
	'---------------------------------------------------------
	'   グローバル変数
	'---------------------------------------------------------
	
	Dim iSubType As Integer
	Dim iSubYes As Integer
	Dim iSubNo As Integer
	Dim iSubData1 As Integer
	Dim iSubData2 As Integer
	
	'---------------------------------------------------------
	'   コンボボックス変更
	'---------------------------------------------------------
	
	Private Sub ComboYes_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboYes.SelectedIndexChanged
		' Load gave item i the data value i, so this is the selected index for entries 0 to 3.
		iSubYes = GetItemData(ComboYes, ComboYes.SelectedIndex)
		Picture1.Invalidate()
	End Sub
	
	'---------------------------------------------------------
	'   OKボタンクリック
	'---------------------------------------------------------
	
	Private Sub CommandOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommandOk.Click
		' The shared arrays change only here, so closing any other way leaves the cell as it was.
		iType(iX, iY) = iSubType
		iYes(iX, iY) = iSubYes
		iNo(iX, iY) = iSubNo
		iData1(iX, iY) = iSubData1
		iData2(iX, iY) = iSubData2
		Me.Close()
	End Sub
	
	'---------------------------------------------------------
	'   ＣＡＮＣＥＬボタンクリック
	'---------------------------------------------------------
	
	Private Sub CommandCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommandCancel.Click
		Me.Close()
	End Sub
	
	'---------------------------------------------------------
	'   ウィンドウアクティブ
	'---------------------------------------------------------
	
	Private Sub start_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		Me.Text = "X=" & iX & " Y=" & iY
		Dim i As Integer
		For i = 0 To 3
			' If no entry matches iSubYes, the current selection is kept. Selecting an entry
			' raises SelectedIndexChanged, which stores the same value again.
			If GetItemData(ComboYes, i) = iSubYes Then ComboYes.SelectedIndex = i
		Next i
		Picture1.Invalidate()
	End Sub
	
	'----------------------------------------------------------
	'   ウィンドウ生成
	'----------------------------------------------------------
	
	Private Sub start_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim i As Integer
		For i = 0 To 3
			SetItemData(ComboYes, i, i)
		Next i
		' Saved values are kept only when the cell is already a start cell. Any other type becomes
		' a start cell with every value set to zero.
		If iType(iX, iY) = DefStart Then
			iSubType = iType(iX, iY)
			iSubYes = iYes(iX, iY)
			iSubNo = iNo(iX, iY)
			iSubData1 = iData1(iX, iY)
			iSubData2 = iData2(iX, iY)
		Else
			iSubType = DefStart
			iSubYes = 0
			iSubNo = 0
			iSubData1 = 0
			iSubData2 = 0
		End If
	End Sub
	Private Sub Picture1_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles Picture1.Paint
		' The preview draws the working values at 0,0, so it shows edits before OK.
		Call main.block_change(eventArgs.Graphics, 0, 0, iSubType, iSubYes, iSubNo, iSubData1, iSubData2, False)
	End Sub
End Class
