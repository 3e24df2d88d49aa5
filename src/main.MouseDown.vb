' Handles the mouse on the block grid drawn in Picture1, using the cell position iX, iY that the
' handlers here read but never set. A left double-click opens the settings dialog for the block in
' that cell. A left press while idle either starts a block drag, adjusting the iSel selection
' marks first, or starts a rubber-band rectangle in the iRect fields. Any other button cancels: it
' clears the rectangle, writes back cells lifted for a drop and returns iMouseState to
' DefMouseNone. These handlers share iMouseState, iSel, iType and the iRect and iMove fields.
Partial Public Class main
    Inherits System.Windows.Forms.Form

    '***************************************************************
    'マスをダブルクリックした時の処理
    '
    'マスに置かれたブロックの種類に応じた設定ウィンドウを表示する
    '
    '***************************************************************
    Private Sub Picture1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Picture1.MouseDoubleClick

        ' Only the left button opens a dialog; other buttons exit with iEditState unchanged.
        If e.Button <> Windows.Forms.MouseButtons.Left Then
            Exit Sub
        End If

        ' The dialog is chosen from the block type stored at the current cell iX, iY, not from e.X
        ' and e.Y.
        block_dialog(iType(iX, iY))

        ' ShowDialog is modal, so this runs only after the dialog closes, including when the cell
        ' was empty and no dialog opened.
        iEditState = 1
    End Sub

    '***************************************************************
    'ブロックの種類に応じた設定ウィンドウを表示する（配置とダブルクリック）
    '***************************************************************
    Private Sub block_dialog(ByVal type As Integer)
        ' DefNone and any type without a case here show nothing.
        Select Case (type)
            Case DefNone         'なし
            Case DefStart        '開始
                start.ShowDialog()
            Case DefNop          '何もしない
                nop.ShowDialog()
            Case DefLabel        'ラベル
                label.ShowDialog()
            Case DefJump         'ジャンプ
                jump.ShowDialog()
            Case DefSwitchCheck  'スイッチの値で分岐
                switchcheck.ShowDialog()
            Case DefBeep         'ビープ
                beep.ShowDialog()
            Case DefTempVisible  '一時変数セット
                tempvisible.ShowDialog()
            Case DefTempCheck    '一時変数チェック
                tempcheck.ShowDialog()
            Case DefTempLog      '一時変数を出力
                templog.ShowDialog()
            Case DefWatchVisible 'ウオッチ変数セット
                watchvisible.ShowDialog()
            Case DefWatchCheck   'ウオッチ変数チェック
                watchcheck.ShowDialog()
            Case DefDotVisible   'ドット表示
                dotvisible.ShowDialog()
            Case DefTextVisible  '文字表示
                textvisible.ShowDialog()
            Case DefTimerSleep   '数秒待つ
                timersleep.ShowDialog()
        End Select
    End Sub

    '***************************************************************
    'マスに対してマウスを押した時の処理
    '***************************************************************
    Private Sub Picture1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Picture1.MouseDown

        Dim x As Integer
        Dim y As Integer

        ' A right or middle press cancels whatever is in progress instead of selecting.
        If e.Button <> Windows.Forms.MouseButtons.Left Then

            ' Setting all four corners to -1 marks that no rectangle is being drawn.
            iRectDownX = -1
            iRectDownY = -1
            iRectUpX = -1
            iRectUpY = -1
            ' In state 2 the iMove buffers hold a copy of a region taken from the grid at iMoveX1,
            ' iMoveY1. Writing it back restores every field of each lifted cell (iMoveSel), including
            ' its selection mark; unselected cells in the region stayed on the grid. The region must
            ' lie inside the grid arrays.
            If iMouseState = DefMousePictureDrop Then
                For y = 0 To iMoveSizeY - 1
                    For x = 0 To iMoveSizeX - 1
                        If iMoveSel(x, y) = True Then
                            iType(iMoveX1 + x, iMoveY1 + y) = iMoveType(x, y)
                            iYes(iMoveX1 + x, iMoveY1 + y) = iMoveYes(x, y)
                            iNo(iMoveX1 + x, iMoveY1 + y) = iMoveNo(x, y)
                            iData1(iMoveX1 + x, iMoveY1 + y) = iMoveData1(x, y)
                            iData2(iMoveX1 + x, iMoveY1 + y) = iMoveData2(x, y)
                            iSel(iMoveX1 + x, iMoveY1 + y) = iMoveSel(x, y)
                        End If
                    Next x
                Next y
            End If
            ' Picture3 is hidden and disabled so it no longer shows or takes input once the drop
            ' is cancelled.
            Picture3.Enabled = False
            Picture3.Visible = False
            iMouseState = DefMouseNone

            ' Repaints so the cancelled rectangle and the restored cells show at once.
            Call Me.Refresh()
            Exit Sub
        End If

        ' Stores the press cell so later handlers can compare it with the release cell.
        iDownX = iX
        iDownY = iY
        Debug.Print("Picture1_MouseDown X=" & iX & " Y=" & iY)

        ' Only the idle state reacts to a press; in any other state this handler only records
        ' iDownX and iDownY.
        Select Case iMouseState
            Case DefMouseNone '何もしてない時
                ' Hit test with strict bounds: cell column n starts after pixel 16 + 80n. For
                ' iDownX = 2 a press must have e.X above 176 and below 176 + DefBlockSizeX, so a
                ' press exactly on an edge, or in the gap between cells, counts as outside the
                ' cell.
                If 16 + 80 * iDownX < e.X And e.X < 16 + 80 * iDownX + DefBlockSizeX And 16 + 80 * iDownY < e.Y And e.Y < 16 + 80 * iDownY + DefBlockSizeY Then

                    ' Picture1 のマス目内をマウスダウンした
                    Debug.Print("ブロックのマス目内をマウスダウンした")

                    If iType(iDownX, iDownY) <> DefNone Then
                        Debug.Print("マウスダウンした所にブロックがある")

                        ' Pressing a block that is already selected keeps the whole selection, so
                        ' every selected block takes part in the drag.
                        If iSel(iDownX, iDownY) = True Then
                            Debug.Print("前回選択したブロックをマウスダウンした")

                            '前回選択したブロックをマウスダウンした
                            iMouseState = DefMousePictureDrag

                        Else
                            Debug.Print("新規にブロックをマウスダウンした")

                            ' The test needs Ctrl alone, because ModifierKeys must equal
                            ' Keys.Control exactly, so Ctrl+Shift takes the single-select path.
                            If Control.ModifierKeys = Keys.Control Then
                                'コントロールキーを押している(複数選択モード)
                                Debug.Print("複数選択モード")

                                '新規にブロックをマウスダウンした
                                For y = 0 To DefY - 1
                                    For x = 0 To DefX - 1
                                        ' Keeps the marks on selected blocks and drops marks left
                                        ' on empty cells, so the drag carries only real blocks.
                                        ' The pressed cell's own mark is not changed here.
                                        If iType(x, y) = DefNone And iSel(x, y) = True Then
                                            iSel(x, y) = False
                                        End If
                                    Next x
                                Next y
                                iMouseState = DefMousePictureDrag

                            Else
                                'コントロールキーを押していない(単独選択モード)
                                Debug.Print("単独選択モード")

                                ' Single select clears every mark and then marks only the pressed
                                ' block.
                                For y = 0 To DefY - 1
                                    For x = 0 To DefX - 1
                                        iSel(x, y) = False
                                    Next x
                                Next y
                                iSel(iDownX, iDownY) = True
                                iMouseState = DefMousePictureDrag
                            End If

                        End If

                    Else
                        Debug.Print("マウスダウンした所にブロックが無い")

                        '矩形表示開始
                        iRectDownX = e.X
                        iRectDownY = e.Y
                        iRectUpX = e.X
                        iRectUpY = e.Y
                        ' With Ctrl alone the existing marks stay, so the new rectangle adds to
                        ' the selection.
                        If Control.ModifierKeys = Keys.Control Then
                            'コントロールキーを押している(複数範囲選択モード)
                            '追加範囲選択
                            Debug.Print("複数範囲選択モード")

                        Else
                            'コントロールキーを押していない(単独範囲選択モード)
                            '１つのみの範囲選択とする
                            Debug.Print("単独範囲選択モード")

                            ' Without Ctrl every mark is cleared, so only cells inside the new
                            ' rectangle can end up selected.
                            For y = 0 To DefY - 1
                                For x = 0 To DefX - 1
                                    iSel(x, y) = False
                                Next x
                            Next y

                        End If
                    End If


                Else
                    ' Picture1 のマス目外をマウスダウンした
                    Debug.Print("ブロックのマス目外をマウスダウンした")

                    '矩形表示開始
                    iRectDownX = e.X
                    ' A press outside every cell also starts a rectangle, following the same Ctrl
                    ' rules as a press on an empty cell.
                    iRectDownY = e.Y
                    iRectUpX = e.X
                    iRectUpY = e.Y
                    If Control.ModifierKeys = Keys.Control Then
                        'コントロールキーを押している(複数範囲選択モード)
                        '追加範囲選択
                        Debug.Print("複数範囲選択モード")

                    Else
                        'コントロールキーを押していない(単独範囲選択モード)
                        '１つのみの範囲選択とする
                        Debug.Print("単独範囲選択モード")

                        For y = 0 To DefY - 1
                            For x = 0 To DefX - 1
                                iSel(x, y) = False
                            Next x
                        Next y

                    End If
                End If

                ' Repaints so the selection marks and the new rectangle show immediately.
                Call Me.Refresh()

        End Select

    End Sub

End Class
