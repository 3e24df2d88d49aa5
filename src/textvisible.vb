' A dialog that edits one text-display block at grid cell iX, iY. Load copies the cell's fields
' into the iSub working copies and rebuilds the stored text from per-character records. Activated
' unpacks iSubData2 into three combo selections, and each combo change packs them again and
' repaints the preview. OK turns every typed character into a 16x16 bitmap, stores it with ex_put,
' and only then writes the working copies back to the cell. Cancel closes without writing anything
' back.
Imports System.Math
Imports Microsoft.VisualBasic.Compatibility
Public Class textvisible
    Dim iSubType As Integer
    Dim iSubYes As Integer
    Dim iSubNo As Integer
    Dim iSubData1 As Integer
    Dim iSubData2 As Integer

    Dim _bmp As New Bitmap(16, 16)

    Dim scrolltype As Integer
    Dim direction As Integer
    Dim speed As Integer

    Private Sub ComboScrollType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboScrollType.SelectedIndexChanged
        scrolltype = VB6.GetItemData(ComboScrollType, ComboScrollType.SelectedIndex)
        ' Bits 6-7 hold the scroll type, bits 4-5 the direction and bits 0-3 the speed, so type 2,
        ' direction 1, speed 3 packs to 128+16+3=147.
        iSubData2 = scrolltype * 64 + direction * 16 + speed
        Picture1.Invalidate()
    End Sub

    Private Sub ComboScrollDirection_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboScrollDirection.SelectedIndexChanged
        direction = VB6.GetItemData(ComboScrollDirection, ComboScrollDirection.SelectedIndex)
        iSubData2 = scrolltype * 64 + direction * 16 + speed
        Picture1.Invalidate()
    End Sub

    Private Sub ComboScrollSpeed_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboScrollSpeed.SelectedIndexChanged
        speed = VB6.GetItemData(ComboScrollSpeed, ComboScrollSpeed.SelectedIndex)
        iSubData2 = scrolltype * 64 + direction * 16 + speed
        Picture1.Invalidate()
    End Sub

    Private Sub ComboYes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboYes.SelectedIndexChanged
        iSubYes = VB6.GetItemData(ComboYes, ComboYes.SelectedIndex)
        Picture1.Invalidate()
    End Sub

    Private Sub CommandOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandOk.Click
        ' Slots 0-15 receive one glyph column each, and slot 16 carries the character code, which
        ' Load reads back.
        Dim iFont(DefExDataSize) As Integer
        Dim s As Font
        Dim c As Graphics = Graphics.FromImage(_bmp)
        Dim g As StringFormat
        Dim n, k, i As Integer

        '初期化
        For n = 0 To DefExDataSize - 1
            iFont(n) = 0
        Next n
        '消去
        Call main.ex_erase(iSubData1)

        '書き込み
        For n = 0 To Len(TextBox1.Text) - 1
            iFont(16) = AscW(Mid(TextBox1.Text, n + 1, 1))
            s = New Font("MS UI Gothic", 11, FontStyle.Regular)
            g = StringFormat.GenericTypographic
            g.FormatFlags = 0
            ' Clearing to white stops pixels of the previous character from leaking into this one.
            c.Clear(Color.White)
            c.DrawString(ChrW(iFont(16)), s, Brushes.Black, 0, 0, g)
            s.Dispose()
            ' Each column k becomes a 16-bit number with bit i set when pixel (k,i) is exactly
            ' opaque black. Black rows 0 and 3 give 1+8=9, and grey anti-aliased pixels add
            ' nothing.
            For k = 0 To 15
                iFont(k) = 0
                For i = 15 To 0 Step -1
                    If _bmp.GetPixel(k, i) = Color.FromArgb(255, 0, 0, 0) Then
                        iFont(k) = iFont(k) + 2 ^ i
                    End If
                Next i
            Next k
            ' A zero result closes the dialog before the cell is updated, so characters already
            ' put stay stored while the cell keeps its old fields.
            If main.ex_put(iSubData1, n, iFont) = 0 Then 'iSubData1(参照渡し)
                c.Dispose()
                Me.Close()
                Exit Sub
            End If
        Next n
        c.Dispose()

        ' The working copies reach the grid only after every character is written.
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

    Private Sub textvisible_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Dim i As Integer
        Me.Text = "X=" & iX & " Y=" & iY
        ' Decoding 147 gives 128\64=2, 16\16=1 and 3, mirroring the packing in the combo handlers.
        scrolltype = (iSubData2 And 192) \ 64 '11000000/0x40
        direction = (iSubData2 And 48) \ 16   '00110000/0x10
        speed = iSubData2 And 15               '00001111/0x1
        ' Load gives every item data equal to its index, so these loops select the index equal to
        ' each decoded value. The change events then repack the same value because all three
        ' fields are already set.
        For i = 0 To 2
            If VB6.GetItemData(ComboScrollType, i) = scrolltype Then ComboScrollType.SelectedIndex = i
        Next i
        For i = 0 To 3
            If VB6.GetItemData(ComboScrollDirection, i) = direction Then ComboScrollDirection.SelectedIndex = i
        Next i
        For i = 0 To 4
            If VB6.GetItemData(ComboScrollSpeed, i) = speed Then ComboScrollSpeed.SelectedIndex = i
        Next i
        For i = 0 To 3
            If VB6.GetItemData(ComboYes, i) = iSubYes Then ComboYes.SelectedIndex = i
        Next i
        Picture1.Invalidate()
    End Sub

    Private Sub textvisible_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim iFont(DefExDataSize) As Integer
        Dim c As Graphics = Graphics.FromImage(_bmp)
        Dim i, n As Integer

        c.Dispose()
        ' A zero check result closes the form before any field or text is loaded.
        If main.ex_check() = 0 Then  '領域割り当てチェック
            Me.Close()
            Return
        End If

        'フォントコードを文字列に変換
        n = 0
        TextBox1.Text = ""
        Do
            For i = 0 To DefExDataSize - 1
                iFont(i) = 0
            Next i
            ' Reads stop at a zero character code or after 100 entries. Only a text block's iData1
            ' names its text; any other block opens with an empty box.
            If iType(iX, iY) = DefTextVisible Then Call main.ex_get(iData1(iX, iY), n, iFont)
            n = n + 1
            TextBox1.Text = TextBox1.Text & ChrW(iFont(16))
        Loop While ((iFont(16) <> 0) And ((n < DefExSize)))

        ' The loop bounds must match the item counts that Activated scans: 3, 4, 5 and 4.
        For i = 0 To 2
            VB6.SetItemData(ComboScrollType, i, i)
        Next i
        For i = 0 To 3
            VB6.SetItemData(ComboScrollDirection, i, i)
        Next i
        For i = 0 To 4
            VB6.SetItemData(ComboScrollSpeed, i, i)
        Next i
        For i = 0 To 3
            VB6.SetItemData(ComboYes, i, i)
        Next i

        ' A cell of another type starts as a new text block with every link and parameter zero.
        If iType(iX, iY) <> DefTextVisible Then
            'パラメータを代入(ブロック種類、次のブロック、エラー時のブロック、パラメータ1、パラメータ2)
            iSubType = DefTextVisible
            iSubYes = 0
            iSubNo = 0
            iSubData1 = 0
            iSubData2 = 0
        Else
            'パラメータを代入(ブロック種類、次のブロック、エラー時のブロック、パラメータ1、パラメータ2)
            iSubType = iType(iX, iY)
            iSubYes = iYes(iX, iY)
            iSubNo = iNo(iX, iY)
            iSubData1 = iData1(iX, iY)
            iSubData2 = iData2(iX, iY)
        End If
    End Sub

    Private Sub Picture1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Picture1.Paint
        ' The preview is drawn from the working copies, so edits show before OK commits them.
        Call main.block_change(e.Graphics, 0, 0, iSubType, iSubYes, iSubNo, iSubData1, iSubData2, False)
    End Sub
End Class
