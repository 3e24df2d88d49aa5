Option Strict Off
Option Explicit On

Partial Public Class main
    Inherits System.Windows.Forms.Form

    '配置するブロックの種類（パレットのクリック）とドラッグ中のブロックの種類
    Dim iPutType As Integer
    Dim iIconType As Integer

    '方向ごとの矢印の位置（右、下、左、上）
    Private ReadOnly iArrowX() As Integer = {80, 48, 0, 32}
    ''' <summary>
    ''' Pixel offsets of each arrow from the cell origin 80*x, 80*y, indexed by direction;
    ''' arrow_draw adds them to xx, yy. The right and bottom arrows at 80 sit in the gap before the
    ''' next cell. The left and top arrows at 0 sit in the gap before this cell's body, which starts
    ''' at 16.
    ''' </summary>
    Private ReadOnly iArrowY() As Integer = {32, 80, 48, 0}

#Region "ウィンドウ生成"
    ''' <summary>
    ''' Settings are read first, then the image tables used by block_change and by the palette are
    ''' filled.
    ''' </summary>
    Private Sub main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer

        ini_open()

        'ブロックと矢印の画像
        bBlock(DefStart) = My.Resources.block_start
        bBlock(DefNop) = My.Resources.block_nop
        bBlock(DefLabel) = My.Resources.block_label
        bBlock(DefJump) = My.Resources.block_jump
        bBlock(DefSwitchCheck) = My.Resources.block_switchcheck
        bBlock(DefBeep) = My.Resources.block_beep
        bBlock(DefTempVisible) = My.Resources.block_tempvisible
        bBlock(DefTempCheck) = My.Resources.block_tempcheck
        bBlock(DefTempLog) = My.Resources.block_templog
        bBlock(DefWatchVisible) = My.Resources.block_watchvisible
        bBlock(DefWatchCheck) = My.Resources.block_watchcheck
        bBlock(DefDotVisible) = My.Resources.block_dotvisible
        bBlock(DefTextVisible) = My.Resources.block_textvisible
        bBlock(DefTimerSleep) = My.Resources.block_timersleep
        ' All four directions share one image per kind, but the tables are indexed by direction so
        ' arrow_draw can pick an image by the same index it uses for the offsets.
        For i = DefRight To DefTop
            bArrowNorm(i) = My.Resources.arrow_norm
            bArrowYes(i) = My.Resources.arrow_yes
            bArrowNo(i) = My.Resources.arrow_no
        Next i
        bArrowNone = My.Resources.arrow_none
        bSelect = My.Resources.block_select

        'パレット（Button N がブロックの種類 N）
        Buttons = New System.Windows.Forms.Button() {Button1, Button2, Button3, Button4, Button5, Button6, Button7, Button8, _
            Button9, Button10, Button11, Button12, Button13, Button14, Button15, Button16}
        ' Button i shows bBlock(i + 1), so the zero-based palette index plus one is the block
        ' type. The handlers rely on this by computing Array.IndexOf(Buttons, sender) + 1.
        For i = 0 To Buttons.Length - 1
            Buttons(i).Image = bBlock(i + 1)
            AddHandler Buttons(i).MouseDown, AddressOf Buttons_MouseDown
            AddHandler Buttons(i).MouseMove, AddressOf Buttons_MouseMove
            AddHandler Buttons(i).MouseUp, AddressOf Buttons_MouseUp
            AddHandler Buttons(i).Click, AddressOf Buttons_Click
        Next i

        ' -1 marks the selection rectangle as absent; Picture1_Paint draws it only when both X
        ' corners differ from -1.
        iRectDownX = -1
        iRectDownY = -1
        iRectUpX = -1
        iRectUpY = -1
    End Sub
#End Region

#Region "パレット"
    Private Sub Buttons_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Clicking only chooses the type; ButtonPut_Click places it. iPutType stays 0 until the
        ' first click, which ButtonPut_Click reports as no block chosen.
        iPutType = Array.IndexOf(Buttons, sender) + 1
    End Sub

    Private Sub Buttons_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button <> Windows.Forms.MouseButtons.Left Then
            Exit Sub
        End If
        iIconType = Array.IndexOf(Buttons, sender) + 1
        ' A DragSize box centred on the press point. The drag only begins once the pointer leaves
        ' it, so a plain click does not start a drop.
        StartRect = New Rectangle(e.X - SystemInformation.DragSize.Width \ 2, e.Y - SystemInformation.DragSize.Height \ 2, _
            SystemInformation.DragSize.Width, SystemInformation.DragSize.Height)
        iMouseState = DefMouseIconDrag
    End Sub

    Private Sub Buttons_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button <> Windows.Forms.MouseButtons.Left Then
            Exit Sub
        End If
        ' The first move outside the box switches to the drop state and shows Picture3 as a
        ' 96-pixel square; clearing Region makes the whole control visible.
        If iMouseState = DefMouseIconDrag And Not StartRect.Contains(e.X, e.Y) Then
            iMouseState = DefMouseIconDrop
            Picture3.Region = Nothing
            Picture3.Width = 96
            Picture3.Height = 96
            Picture3.Enabled = True
            Picture3.Visible = True
        End If
        If iMouseState = DefMouseIconDrop Then
            ' Centres the 96-pixel icon on the pointer (half of it is 48), using the button's
            ' position plus the button-relative mouse point.
            Picture3.Left = sender.Left + e.X - 48
            Picture3.Top = sender.Top + e.Y - 48
            Picture3.Invalidate()
        End If
    End Sub

    Private Sub Buttons_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim p As Point = Control.MousePosition     '離したときの e.Location は Mono ではボタンの外で正しくない
        ' The state is copied before it is reset below, because the drop test needs the state the
        ' drag ended in.
        Dim state As Integer = iMouseState

        iMouseState = DefMouseNone
        Picture3.Enabled = False
        Picture3.Visible = False
        ' Only a finished drag, not a mere click, released inside Picture2's client area places a
        ' block; anything else just ends the drag.
        If state <> DefMouseIconDrop Or Not Picture2.ClientRectangle.Contains(Picture2.PointToClient(p)) Then
            Exit Sub
        End If

        'ドロップしたマス（Picture1_MouseMove と同じ計算）
        p = Picture1.PointToClient(p)
        ' Cell x spans 16+80x to 16+80x+64, and subtracting 8 moves each boundary to the middle of
        ' the 16-pixel gap. E.g. p.X = 250 gives Int(242 / 80) = 3; p.X = 5 gives -1, which is
        ' clamped to 0.
        iX = Math.Min(Math.Max(CInt(Int((p.X - 8) / 80)), 0), DefX - 1)
        iY = Math.Min(Math.Max(CInt(Int((p.Y - 8) / 80)), 0), DefY - 1)
        block_dialog(iIconType)
        ' Marks the grid as changed so save_ask offers to save on new, open or quit.
        iEditState = 1
        Refresh()
    End Sub

    Private Sub ButtonPut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPut.Click
        Dim x, y As Integer
        Dim i_selected As Integer = 0

        ' Counts selected cells. iX, iY end up at the last one found in row order, and that cell
        ' is used only when it is the single selected one.
        For y = 0 To DefY - 1
            For x = 0 To DefX - 1
                If iSel(x, y) <> 0 Then
                    i_selected = i_selected + 1
                    iX = x
                    iY = y
                End If
            Next x
        Next y

        If i_selected <> 1 Then
            MsgBox("1つの配置場所を選択した状態で配置してください。")
            Exit Sub
        End If
        If iPutType = 0 Then
            MsgBox("配置するブロックを選択してください。")
            Exit Sub
        End If

        block_dialog(iPutType)
        iEditState = 1
        Refresh()
    End Sub

    ''' <summary>
    ''' During a palette drop the icon is drawn at cell 0,0, so it appears at 16,16 inside Picture3.
    ''' During a grid move each buffered cell is drawn at its offset within the moved block.
    ''' </summary>
    Private Sub Picture3_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Picture3.Paint
        Dim i, j As Integer
        If iMouseState = DefMouseIconDrop Then
            block_change(e.Graphics, 0, 0, iIconType, 0, 1, 0, 0, False)
        ElseIf iMouseState = DefMousePictureDrop Then
            For j = 0 To iMoveSizeY - 1
                For i = 0 To iMoveSizeX - 1
                    block_change(e.Graphics, i, j, iMoveType(i, j), iMoveYes(i, j), iMoveNo(i, j), iMoveData1(i, j), iMoveData2(i, j), iMoveSel(i, j))
                Next i
            Next j
        End If
    End Sub
#End Region

#Region "スクロール"
    Private Sub HScroll1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScroll1.Scroll
        ' Scrolling moves Picture1 inside its container rather than drawing with an offset;
        ' iHScroll keeps the position.
        Picture1.Left = -e.NewValue
        iHScroll = e.NewValue
    End Sub

    Private Sub VScroll1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScroll1.Scroll
        Picture1.Top = -e.NewValue
        iVScroll = e.NewValue
    End Sub

    'ホイールは選ばれているスクロールバーを動かす（Mono のスクロールバーはホイールで動かないため）
    Private Sub Scroll_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles HScroll1.MouseWheel, VScroll1.MouseWheel
        Dim bar As ScrollBar = sender
        ' Each wheel notch of 120 moves one SmallChange, and wheel forward decreases the value.
        ' E.g. Value 10, SmallChange 5, Delta -240: 5 * -240 \ 120 = -10, so the new value is 20.
        ' The upper clamp Maximum - LargeChange + 1 is the largest value the scroll bar itself
        ' lets the user reach.
        Dim args As New ScrollEventArgs(ScrollEventType.SmallIncrement, bar.Value, _
            Math.Min(Math.Max(bar.Value - bar.SmallChange * e.Delta \ 120, bar.Minimum), bar.Maximum - bar.LargeChange + 1))
        ' Setting Value does not raise Scroll, so the matching handler is called directly to move
        ' Picture1.
        bar.Value = args.NewValue
        If bar Is HScroll1 Then
            HScroll1_Scroll(bar, args)
        Else
            VScroll1_Scroll(bar, args)
        End If
    End Sub
#End Region

#Region "描画"
    'Refresh は孫の Picture1 も描き直す（Mono の Invalidate(True) は子の子まで届かないため）
    Public Overrides Sub Refresh()
        Picture1.Invalidate()
        MyBase.Refresh()
    End Sub

    Private Sub Picture1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Picture1.Paint
        grid_draw(e.Graphics, 0, 0, DefX - 1, DefY - 1)

        '範囲選択の四角
        If iRectDownX <> -1 And iRectUpX <> -1 Then
            ' Corners are in Picture1 pixels; Min and Abs let the rectangle be dragged in any
            ' direction.
            e.Graphics.DrawRectangle(Pens.White, Math.Min(iRectDownX, iRectUpX), Math.Min(iRectDownY, iRectUpY), _
                Math.Abs(iRectUpX - iRectDownX), Math.Abs(iRectUpY - iRectDownY))
        End If
    End Sub

    'マス x1..x2, y1..y2 を描く（画面と印刷）
    Private Sub grid_draw(ByVal g As Graphics, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer)
        Dim x, y As Integer
        For y = y1 To y2
            For x = x1 To x2
                ' DrawRectangle draws one pixel wider and taller than the size given, so 1 is
                ' subtracted to keep the frame at the block's size.
                g.DrawRectangle(Pens.DimGray, 16 + 80 * x, 16 + 80 * y, DefBlockSizeX - 1, DefBlockSizeY - 1)
                ' A non-zero iSel marks the cell as selected.
                block_change(g, x, y, iType(x, y), iYes(x, y), iNo(x, y), iData1(x, y), iData2(x, y), iSel(x, y) <> 0)
            Next x
        Next y
    End Sub

    '***************************************************************
    '１つのブロックを描く
    '
    '80ドット間隔のマス x, y に本体（64x64）、出口の方向に矢印（16x16）、
    'ブロックの設定の文字、選択中の印を描く
    '***************************************************************
    Public Sub block_change(ByVal g As Graphics, ByVal x As Integer, ByVal y As Integer, ByVal type As Integer, ByVal yes As Integer, _
        ByVal no As Integer, ByVal data1 As Integer, ByVal data2 As Integer, ByVal selected As Boolean)
        ' xx, yy are the cell origin. The body and text sit at 16 + xx, 16 + yy, and the arrows
        ' sit at the offsets in iArrowX, iArrowY.
        Dim xx As Integer = 80 * x
        Dim yy As Integer = 80 * y

        ' Any type outside DefStart..DefTimerSleep, such as an empty cell, has no image, so only
        ' the selection mark can be drawn.
        If type < DefStart Or DefTimerSleep < type Then
            If selected Then g.DrawImage(bSelect, 16 + xx, 16 + yy, DefBlockSizeX, DefBlockSizeY) '空きマスの選択中の印
            Exit Sub
        End If

        g.DrawImage(bBlock(type), 16 + xx, 16 + yy, DefBlockSizeX, DefBlockSizeY)
        Select Case type
            ' A jump continues at its label, so its yes direction shows the no-destination arrow.
            Case DefJump        '行き先なし
                arrow_draw(g, {bArrowNone, bArrowNone, bArrowNone, bArrowNone}, xx, yy, yes)
            ' These three types branch, so both their yes exit and their no exit are drawn, each
            ' with its own image.
            Case DefSwitchCheck, DefTempCheck, DefWatchCheck
                arrow_draw(g, bArrowYes, xx, yy, yes)
                arrow_draw(g, bArrowNo, xx, yy, no)
            Case Else
                arrow_draw(g, bArrowNorm, xx, yy, yes)
        End Select

        g.DrawString(block_text(type, data1, data2), Me.Font, Brushes.Black, _
            New RectangleF(16 + xx, 16 + yy, DefBlockSizeX, DefBlockSizeY))

        ' The selection mark is drawn last so it lies over the body, the arrows and the text.
        If selected Then
            g.DrawImage(bSelect, 16 + xx, 16 + yy, DefBlockSizeX, DefBlockSizeY)
        End If
    End Sub

    Private Sub arrow_draw(ByVal g As Graphics, ByVal b() As Bitmap, ByVal xx As Integer, ByVal yy As Integer, ByVal direction As Integer)
        ' A direction outside right..top draws nothing, so an unset exit stays blank.
        If DefRight <= direction And direction <= DefTop Then
            g.DrawImage(b(direction), iArrowX(direction) + xx, iArrowY(direction) + yy, DefArrowSizeX, DefArrowSizeY)
        End If
    End Sub

    'ブロックの設定を設定ウィンドウと同じ言葉で返す（設定ウィンドウに無い値は空）
    Private Function block_text(ByVal type As Integer, ByVal data1 As Integer, ByVal data2 As Integer) As String
        Dim i, n As Integer
        Dim s As String = ""
        Dim buf(DefExDataSize) As Integer

        ' A data value with no matching combo item raises ArgumentOutOfRangeException, a kind of
        ' ArgumentException, and the block then shows no text.
        Try
            Select Case type
                Case DefLabel, DefJump
                    s = label.ComboLabel.Items(data1)
                Case DefSwitchCheck                 '無効は -、比較値は 1/0（上位ビットから）
                    ' Six switches are read from bit 5 down to bit 0. E.g. data1 = 3 and data2 =
                    ' 36 give "1001--": bits 5 and 2 are set in data2, and bits 1 and 0 are set in
                    ' data1.
                    For i = 5 To 0 Step -1
                        If data1 And (2 ^ i) Then
                            s = s & "-"
                        ElseIf data2 And (2 ^ i) Then
                            s = s & "1"
                        Else
                            s = s & "0"
                        End If
                    Next i
                Case DefBeep
                    s = beep.ComboOnnkai.Items(data1)
                Case DefTempCheck
                    s = data1 & vbCrLf & tempcheck.ComboCompare.Items(data2)
                Case DefTempLog
                    s = CStr(data1)
                Case DefWatchCheck
                    ' data1 and data2 form one 16-bit value. Bits 6-10 go before the colon, bits
                    ' 0-5 go after it as two digits, and bits 11-15 give the compare item index.
                    ' E.g. data1 = 10 and data2 = 143 give 2703 and "10:15" with item 1.
                    i = data1 * 256 + data2
                    s = ((i And &H7C0) \ 64) & ":" & Format(i And &H3F, "00") & vbCrLf & watchcheck.ComboCompare.Items((i And &HF800) \ 2048)
                Case DefTextVisible
                    ' n starts at 0. The loop reads successive entries of extension data1 and
                    ' appends the character in buf(16). It stops after DefExSize entries, when
                    ' ex_get does not return -1, or at a zero character.
                    Do While n < DefExSize AndAlso ex_get(data1, n, buf) = -1 AndAlso buf(16) <> 0
                        s = s & ChrW(buf(16))
                        n = n + 1
                    Loop
                Case DefTimerSleep
                    s = data1 & "秒"
            End Select
        Catch ex As ArgumentException
            s = ""
        End Try
        Return s
    End Function
#End Region

#Region "転送前のチェック"
    '***************************************************************
    '転送できるときは -1、できないときはメッセージを出して 0
    '***************************************************************
    Public Function block_check() As Integer
        Dim x, y, i, j, n As Integer
        Dim found As Boolean

        '開始ブロックはちょうど１つ
        n = 0
        For y = 0 To DefY - 1
            For x = 0 To DefX - 1
                If iType(x, y) = DefStart Then
                    n = n + 1
                    If n = 2 Then
                        MsgBox("開始ブロックが複数あります。X=" & x & " Y=" & y)
                        Return 0
                    End If
                End If
            Next x
        Next y
        If n = 0 Then
            MsgBox("開始ブロックがありません。")
            Return 0
        End If

        ' Every non-empty cell is checked in row order, and only the first failure is reported.
        For y = 0 To DefY - 1
            For x = 0 To DefX - 1
                Select Case iType(x, y)
                    Case DefNone
                    Case DefJump                    'ジャンプ先のラベル
                        found = False
                        ' Scans the whole grid for a label with the same data1; a jump has no exit
                        ' of its own to check.
                        For j = 0 To DefY - 1
                            For i = 0 To DefX - 1
                                If iType(i, j) = DefLabel And iData1(i, j) = iData1(x, y) Then
                                    found = True
                                End If
                            Next i
                        Next j
                        If Not found Then
                            MsgBox("ジャンプ先のラベルがありません。X=" & x & " Y=" & y)
                            Return 0
                        End If
                    Case Else                       '出口の先にブロック
                        ' Every other block, labels and the start block included, needs a
                        ' neighbour in its yes direction. The three check types also need one in
                        ' their no direction.
                        If Not exit_check(x, y, iYes(x, y)) Or _
                            ((iType(x, y) = DefSwitchCheck Or iType(x, y) = DefTempCheck Or iType(x, y) = DefWatchCheck) And Not exit_check(x, y, iNo(x, y))) Then
                            MsgBox("次のブロックがありません。X=" & x & " Y=" & y)
                            Return 0
                        End If
                End Select
            Next x
        Next y
        ' -1 is this code's success value, as in file_save and save_ask.
        Return -1
    End Function

    'マス x, y から direction の方向のマスにブロックがあるか
    Private Function exit_check(ByVal x As Integer, ByVal y As Integer, ByVal direction As Integer) As Boolean
        Select Case direction
            Case DefRight
                x = x + 1
            Case DefBottom
                y = y + 1
            Case DefLeft
                x = x - 1
            Case DefTop
                y = y - 1
        End Select
        ' AndAlso runs after the And chain, so iType is indexed only when the neighbour lies
        ' inside the grid; an exit off the edge counts as missing.
        Return 0 <= x And x < DefX And 0 <= y And y < DefY AndAlso iType(x, y) <> DefNone
    End Function
#End Region

End Class
