' Edits one grid cell at iX, iY. Load copies that cell's type, yes, no and data values into
' private working fields, or resets them to DefWatchVisible with zeros if the cell holds another
' type. The combo box changes only the yes value, and the preview redraws from the working fields
' through main.block_change. OK writes the fields back to the shared arrays, while Cancel closes
' without writing.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Public Class watchvisible
	Inherits System.Windows.Forms.Form
	
	
    Private iSubType As Integer
    Private iSubYes As Integer
	Private iSubNo As Integer
	Private iSubData1 As Integer
    Private iSubData2 As Integer
	
	Private Sub ComboYes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboYes.SelectedIndexChanged
        ' Load sets each item's data to its own index, so the stored yes value is the selected
        ' position, 0 to 3.
        iSubYes = VB6.GetItemData(ComboYes, ComboYes.SelectedIndex)
		
		
		Picture1.Invalidate()
		
	End Sub
	
	Private Sub CommandOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandOk.Click
        iType(iX, iY) = iSubType
        iYes(iX, iY) = iSubYes
        iNo(iX, iY) = iSubNo
        iData1(iX, iY) = iSubData1
        iData2(iX, iY) = iSubData2
        Me.Close()
	End Sub
	
	Private Sub CommandCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandCancel.Click
        Me.Close()
	End Sub
	
	Private Sub watchvisible_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        Dim ComboSelIndex As Integer

        Me.Text = "X=" & iX & " Y=" & iY

        ' A yes value outside 0 to 3 matches no entry and leaves the selection unchanged.
        For ComboSelIndex = 0 To 3
            If VB6.GetItemData(ComboYes, ComboSelIndex) = iSubYes Then
                ComboYes.SelectedIndex = ComboSelIndex
            End If
        Next ComboSelIndex

        Picture1.Invalidate()
	End Sub
	
	Private Sub watchvisible_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim SelectIndex As Integer

        For SelectIndex = 0 To 3
            VB6.SetItemData(ComboYes, SelectIndex, SelectIndex)
        Next SelectIndex

        ' Cells of another type get zeroed values instead of keeping their old ones.
        If iType(iX, iY) <> DefWatchVisible Then
            iSubType = DefWatchVisible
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
        main.block_change(e.Graphics, 0, 0, iSubType, iSubYes, iSubNo, iSubData1, iSubData2, False)
	End Sub
End Class
