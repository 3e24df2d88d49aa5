' Edits one beep block at grid cell (iX, iY), which is held in the shared arrays iType, iYes, iNo,
' iData1 and iData2. Load copies that cell into the private iSub fields, or gives them default
' values when the cell holds another type. Activated then selects the matching combo entries. Each
' combo change updates one field and repaints Picture1, whose Paint draws a preview through
' main.block_change. OK writes all five fields back to the cell and closes, while Cancel closes
' without writing, so the shared arrays stay unchanged.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Public Class beep

    ''' <summary>
    ''' These five fields are a working copy of the cell; the combos edit them, and only OK commits
    ''' them to the arrays.
    ''' </summary>
    Private iSubType As Integer '機能の種類
    Private iSubYes As Integer '成立した時に飛ぶブランチ先
    Private iSubNo As Integer '不成立の時に飛ぶブランチ先
    Private iSubData1 As Integer '機能に必要な情報(その１)
    Private iSubData2 As Integer '機能に必要な情報(その２)

    Private Sub ComboOnnkai_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboOnnkai.SelectedIndexChanged

        iSubData1 = VB6.GetItemData(ComboOnnkai, ComboOnnkai.SelectedIndex)
        '画面を再描画
        Picture1.Invalidate()
    End Sub

    Private Sub ComboYes_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboYes.SelectedIndexChanged

        iSubYes = VB6.GetItemData(ComboYes, ComboYes.SelectedIndex)
        '画面を再描画
        Picture1.Invalidate()
    End Sub

    'ＯＫボタン
    Private Sub CommandOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommandOk.Click

        '機能の追加
        iType(iX, iY) = iSubType
        '成立した時に飛ぶブランチ先
        iYes(iX, iY) = iSubYes
        '不成立の時に飛ぶブランチ先
        iNo(iX, iY) = iSubNo
        '機能に必要な情報(その１)
        iData1(iX, iY) = iSubData1
        '機能に必要な情報(その２)
        iData2(iX, iY) = iSubData2
        Me.Close()
    End Sub

    '取り消しボタン
    Private Sub CommandCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommandCancel.Click
        Me.Close()
    End Sub

    'フォームにＦｏｃｕｓが移った時
    Private Sub beep_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

        Me.Text = "X=" & iX & " Y=" & iY

        For i As Integer = 0 To 37
            ' Load sets each entry's item data equal to its index, so a stored value of 5 selects
            ' entry 5.
            If VB6.GetItemData(ComboOnnkai, i) = iSubData1 Then
                Me.ComboOnnkai.SelectedIndex = i
            End If
        Next

        For i As Integer = 0 To 3
            If VB6.GetItemData(ComboYes, i) = iSubYes Then
                Me.ComboYes.SelectedIndex = i
            End If
        Next

        '画面を再描画
        Picture1.Invalidate()
    End Sub

    'フォームのロード時
    Private Sub beep_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        For i As Integer = 0 To 37
            VB6.SetItemData(Me.ComboOnnkai, i, i)
        Next

        For i As Integer = 0 To 3
            VB6.SetItemData(Me.ComboYes, i, i)
        Next

        ' A cell holding any other type starts fresh as a beep with every branch and data value at
        ' zero; the arrays themselves are not touched until OK.
        If iType(iX, iY) <> DefBeep Then
            iSubType = DefBeep
            iSubYes = 0
            iSubNo = 0
            iSubData1 = 0
            iSubData2 = 0
        Else
            'すでにデータがある場合は，前回設定したデータを取り込む
            iSubType = iType(iX, iY)
            iSubYes = iYes(iX, iY)
            iSubNo = iNo(iX, iY)
            iSubData1 = iData1(iX, iY)
            iSubData2 = iData2(iX, iY)
        End If

    End Sub

    Private Sub Picture1_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles Picture1.Paint

        ' Draws at the origin from the working copy, so the preview shows choices that have not
        ' been saved yet.
        Call main.block_change(eventArgs.Graphics, 0, 0, iSubType, iSubYes, iSubNo, iSubData1, iSubData2, False)

    End Sub

End Class
