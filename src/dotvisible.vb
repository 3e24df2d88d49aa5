' Edits the dot pattern and settings of the block at grid cell (iX, iY). On load, the stored
' pattern is read through main.ex_get into the off-screen bitmap _bmp, where each set bit becomes
' a red circle and each clear bit a gray one. Mouse input repaints circles in that bitmap, and OK
' reads the circles back into bit masks. The iSub* fields hold a working copy of the cell's values
' that is written back to the shared grid arrays only after main.ex_put returns nonzero, so Cancel
' or a zero result leaves the grid unchanged. Picture1 previews the block from that working copy.
Imports Microsoft.VisualBasic.Compatibility.VB6.Support

Public Class dotvisible

    ''' <summary>
    ''' Load fills these either from the cell or with dot-block defaults, and ComboYes changes
    ''' iSubYes afterwards.
    ''' </summary>
    Dim iSubType As Integer
    Dim iSubYes As Integer
    Dim iSubNo As Integer
    Dim iSubData1 As Integer
    Dim iSubData2 As Integer

    ''' <summary>
    ''' Each dot gets a DefDotPixX by DefDotPixY cell, and this bitmap is the only record of the
    ''' edited pattern until OK decodes it.
    ''' </summary>
    Private _bmp As New System.Drawing.Bitmap(DefDotX * DefDotPixX, DefDotY * DefDotPixY)

    Private Sub ComboYes_SelectedIndexChanged( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles ComboYes.SelectedIndexChanged
        ' Load sets item data equal to the index, so iSubYes becomes a value from 0 to 3, and the
        ' preview is repainted with it.
        iSubYes = GetItemData(ComboYes, ComboYes.SelectedIndex)
        Picture1.Invalidate()
    End Sub

    Private Sub CommandOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandOk.Click

        'pattern設定
        Dim pat(DefExDataSize) As Integer
        Dim i As Integer
        For i = 0 To DefExDataSize - 1
            pat(i) = 0
        Next
        Dim x As Integer
        Dim y As Integer
        ' Each column x becomes one integer whose bit y is set when the pixel at the cell's centre
        ' (offset 5, inside the 8-pixel circle drawn at offset 1) is exactly opaque red. For
        ' example, red dots in rows 0 and 2 give pat(x) = 1 + 4 = 5.
        For x = 0 To DefDotX - 1
            pat(x) = 0
            For y = DefDotY - 1 To 0 Step -1
                If _bmp.GetPixel(DefDotPixX * x + 5, DefDotPixY * y + 5) = System.Drawing.Color.FromArgb(255, 255, 0, 0) Then
                    pat(x) = pat(x) + (2 ^ y)
                End If
            Next
        Next


        ' If ex_put returns zero, the form closes without touching the grid arrays.
        If main.ex_put(iSubData1, 0, pat) = 0 Then
            Me.Close()
            Exit Sub
        End If

        ' A cell that was not a dot block becomes one here, carrying the iSubData1 = 0 set by
        ' Load.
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

    Private Sub dotvisible_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Me.Text = "X=" & iX & " Y=" & iY
        Dim i As Integer

        For i = 0 To 3
            ' Because item data equals the index, this selects index iSubYes when it lies in 0 to
            ' 3 and otherwise keeps the current selection.
            If GetItemData(ComboYes, i) = iSubYes Then ComboYes.SelectedIndex = i
        Next i

        'b/w再描画
        Picture1.Invalidate()

    End Sub


    Private Sub dotvisible_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'pattern設定
        Dim pat(DefExDataSize) As Integer
        Dim x As Integer 'x
        Dim y As Integer 'y
        Dim i As Integer

        Dim g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(_bmp)

        '///////////////////////////////////////////////////////////////////////////////////////////////////////////
        'ドット設定
        'パターンデータ取得
        If main.ex_check() = 0 Then
            g.Dispose()
            Me.Close()
            Exit Sub
        End If

        For i = 0 To DefExDataSize - 1
            pat(i) = 0
        Next

        ' Only a dot block's iData1 names its pattern; any other block opens with no dots set.
        If iType(iX, iY) = DefDotVisible Then Call main.ex_get(iData1(iX, iY), 0, pat)

        ' This reverses the OK encoding: bit y of pat(x) chooses red, otherwise gray, with 8-pixel
        ' circles at offset 1 in each cell.
        For x = 0 To DefDotX - 1
            For y = DefDotY - 1 To 0 Step -1
                If (pat(x) And (2 ^ y)) <> 0 Then
                    g.FillEllipse(Brushes.Red, DefDotPixX * x + 1, DefDotPixY * y + 1, 8, 8)
                Else
                    g.FillEllipse(Brushes.Gray, DefDotPixX * x + 1, DefDotPixY * y + 1, 8, 8)
                End If
            Next
        Next
        g.Dispose()

        '///////////////////////////////////////////////////////////////////////////////////////////////////////////
        '取得用
        For i = 0 To 3
            ' Item data equals the index, so a selection maps directly to the Yes value.
            SetItemData(ComboYes, i, i)
        Next

        '///////////////////////////////////////////////////////////////////////////////////////////////////////////
        If iType(iX, iY) <> DefDotVisible Then
            iSubType = DefDotVisible
            iSubYes = 0
            iSubNo = 0
            iSubData1 = 0
            iSubData2 = 0
        Else
            '///////////////////////////////////////////////////////////////////////////////////////////////////////////
            '値保存
            iSubType = iType(iX, iY)
            iSubYes = iYes(iX, iY)
            iSubNo = iNo(iX, iY)
            iSubData1 = iData1(iX, iY)
            iSubData2 = iData2(iX, iY)
        End If
    End Sub

    Private Sub Picture1_Paint( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.PaintEventArgs) Handles Picture1.Paint

        ' The preview uses the working copy, not the grid, so combo changes show before OK.
        main.block_change(e.Graphics, 0, 0, _
           iSubType, iSubYes, iSubNo, iSubData1, iSubData2, False)

    End Sub

    '/////////////////////////////////////////////////////////////////////////////////////////////////////////////
    '/////////////////////////////////////////////////////////////////////////////////////////////////////////////
    '/////////////////////////////////////////////////////////////////////////////////////////////////////////////
    '/////////////////////////////////////////////////////////////////////////////////////////////////////////////
    '/////////////////////////////////////////////////////////////////////////////////////////////////////////////

    Private Sub PictureDot_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureDot.Paint
        If _bmp IsNot Nothing Then
            ' 現在の描画イメージを描く
            e.Graphics.DrawImage(_bmp, 0, 0, _bmp.Width, _bmp.Height)
        End If
    End Sub

    '//////////////////////////////////////////////////////////////////////////////////
    'ドットの描画
    '//////////////////////////////////////////////////////////////////////////////////
    Private Sub PictureDot_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureDot.MouseDown
        ' Forwarding the event lets a single click paint one dot without any mouse motion.
        PictureDot_MouseMove(sender, e)
    End Sub
    Private Sub PictureDot_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureDot.MouseMove
        ' With no button held nothing is painted, but the control is still invalidated.
        Dim g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(_bmp)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' The mouse position is mapped to a 10-pixel cell; e.X = 37 gives 37 \ 10 = 3 and a
            ' circle at 31.
            g.FillEllipse(Brushes.Red, DefDotPixX * (e.X \ DefDotPixX) + 1, DefDotPixY * (e.Y \ DefDotPixY) + 1, 8, 8)

        End If
        If e.Button = Windows.Forms.MouseButtons.Right Then
            g.FillEllipse(Brushes.Gray, DefDotPixX * (e.X \ DefDotPixX) + 1, DefDotPixY * (e.Y \ DefDotPixY) + 1, 8, 8)
        End If
        g.Dispose()

        PictureDot.Invalidate()
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click


        Dim g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(_bmp)

        '///////////////////////////////////////////////////////////////////////////////////////////////////////////
        'ドット設定
        Dim x As Integer 'x
        Dim y As Integer 'y
        ' Paints gray circles over a fixed 20 by 20 range of cells; OK then reads those cells as
        ' clear bits.
        For x = 0 To 19
            For y = 19 To 0 Step -1
                g.FillEllipse(Brushes.Gray, DefDotPixX * x + 1, DefDotPixY * y + 1, 8, 8)
            Next
        Next
        g.Dispose()

        PictureDot.Invalidate()

    End Sub
End Class
