' Handles mouse dragging on the block grid: rubber-band selection of blocks, lifting the selected
' blocks into a floating outline (Picture3), and dropping them at a new cell. The handlers share
' iMouseState, which moves from None through Drag to Drop, along with the board arrays iType,
' iYes, iNo, iData1, iData2 and iSel, and the iMove* buffers that hold the lifted blocks relative
' to their bounding box. MouseMove must lift the blocks first, filling the buffers,
' iMoveX1/iMoveY1 and the sizes, before MouseUp can drop them. MouseUp also reads the cell iX/iY
' that the last processed MouseMove computed, together with the pressed cell iDownX/iDownY.
Option Explicit On

Imports System.Drawing.Drawing2D

Partial Public Class main
    Inherits System.Windows.Forms.Form

    '選択範囲移動用データ

    'マウス座標格納用

    '0=None 1=Selected 2=Moving

    '0=Edit 1=End

#Region "pictureBox移動時の処理"
    ''' <summary>
    ''' Every move is handled according to iMouseState. It extends the rubber band, lifts the
    ''' selection on the first real move of a drag, or drags the lifted outline, auto-scrolling the
    ''' view when the pointer passes the visible area's edges.
    ''' </summary>
    Private Sub Picture1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Picture1.MouseMove
        Dim g1 As GraphicsPath

        ' This is called on every move event before the dead-zone check, so it still runs when the
        ' rest of the handler is skipped.
        scroll_select()


        ' This is a dead zone. A move is ignored unless it is at least 5 pixels from the last
        ' processed point on some axis, because the comparisons are strict. For example, with the
        ' last point at (100,100), a move to (104,96) is ignored and a move to (105,100) is
        ' processed.
        If iOldX - 5 < e.X And e.X < iOldX + 5 And iOldY - 5 < e.Y And e.Y < iOldY + 5 Then
            Exit Sub
        End If
        ' Only processed positions are stored. Slow drift therefore builds up until it leaves the
        ' 5-pixel box, instead of being reset on every event.
        iOldX = e.X
        iOldY = e.Y

        ' This maps pixels to a cell on an 80-pixel pitch with an 8-pixel offset. For example, e.X
        ' = 250 gives Int(242/80) = 3, and e.X = 5 gives Int(-0.0375) = -1, which the clamp below
        ' raises to 0.
        iX = CInt(Int((e.X - 8) / 80))
        iY = CInt(Int((e.Y - 8) / 80))

        ' The cell is clamped into 0..DefX-1 and 0..DefY-1, so iX/iY can always index the board
        ' arrays, even when the pointer is outside the picture.
        If iX < 0 Then
            iX = 0
        End If
        If DefX - 1 < iX Then
            iX = DefX - 1
        End If
        If iY < 0 Then
            iY = 0
        End If
        If DefY - 1 < iY Then
            iY = DefY - 1
        End If

        Debug.Print("Picture1_MouseMove X=" & iX & " Y=" & iY)
        ToolStripStatusLabel1.Text = "X=" & iX & " Y=" & iY

        ' Moving without the left button held cancels any rubber band or drag in progress. This
        ' covers a button released outside the control, where no MouseUp reached this handler.
        If Not e.Button = System.Windows.Forms.MouseButtons.Left Then
            iRectDownX = -1
            iRectDownY = -1
            iRectUpX = -1
            iRectUpY = -1


            '移動中なら削除
            If iMouseState = DefMousePictureDrop Then
                For j = 0 To iMoveSizeY - 1
                    For i = 0 To iMoveSizeX - 1
                        If iMoveSel(i, j) = True Then
                            iType(iMoveX1 + i, iMoveY1 + j) = iMoveType(i, j)
                            iYes(iMoveX1 + i, iMoveY1 + j) = iMoveYes(i, j)
                            iNo(iMoveX1 + i, iMoveY1 + j) = iMoveNo(i, j)
                            iData1(iMoveX1 + i, iMoveY1 + j) = iMoveData1(i, j)
                            iData2(iMoveX1 + i, iMoveY1 + j) = iMoveData2(i, j)
                            iSel(iMoveX1 + i, iMoveY1 + j) = iMoveSel(i, j)
                        End If
                    Next i
                Next j
            End If

            ' The floating outline is hidden and the state is reset, so the next press starts
            ' fresh.
            Picture3.Enabled = False
            Picture3.Visible = False
            iMouseState = DefMouseNone

            Me.Refresh()
            Exit Sub
        End If

        Select Case iMouseState
            Case DefMouseNone
                Debug.Print("範囲選択中")
                ' -1 marks that no rubber-band start point was recorded. In that case the end
                ' point is not updated, and MouseUp finds no overlap.
                If iRectDownX <> -1 And iRectDownY <> -1 Then
                    iRectUpX = e.X
                    iRectUpY = e.Y
                End If

                ' Auto-scroll happens in 20-pixel steps. When the pointer passes the left edge of
                ' Picture2, the scrollbar moves back 20 and Picture1 shifts right 20 to match, and
                ' iHScroll records the new value. The guard stops the scrollbar from going below
                ' its Minimum.
                If e.X + Me.Picture1.Left < Me.Picture2.Left Then
                    If Not Me.HScroll1.Minimum > Me.HScroll1.Value - 20 Then
                        Me.HScroll1.Value = Me.HScroll1.Value - 20
                        Me.Picture1.Left = Me.Picture1.Left + 20
                        iHScroll = Me.HScroll1.Value
                    End If
                End If
                If Me.Picture2.Left + Me.Picture2.Width < e.X + Me.Picture1.Left Then
                    If Not Me.HScroll1.Value > Me.HScroll1.Maximum - 20 Then
                        Me.HScroll1.Value = Me.HScroll1.Value + 20
                        Me.Picture1.Left = Me.Picture1.Left - 20
                        iHScroll = Me.HScroll1.Value
                    End If
                End If
                ' The top test compares against 0 rather than Picture2.Top, while the bottom test
                ' uses Picture2.Height. Both work in Picture1's parent coordinates.
                If e.Y + Me.Picture1.Top < 0 Then
                    If Not Me.VScroll1.Minimum > Me.VScroll1.Value - 20 Then
                        Me.VScroll1.Value = Me.VScroll1.Value - 20
                        Me.Picture1.Top = Me.Picture1.Top + 20
                        iVScroll = Me.VScroll1.Value
                    End If
                End If
                If Me.Picture2.Height < e.Y + Me.Picture1.Top Then
                    If Not Me.VScroll1.Value > Me.VScroll1.Maximum - 20 Then
                        Me.VScroll1.Value = Me.VScroll1.Value + 20
                        Me.Picture1.Top = Me.Picture1.Top - 20
                        iVScroll = Me.VScroll1.Value
                    End If
                End If

                Me.Refresh()
            ' This is the first processed move after a press in drag state. The selected blocks
            ' are lifted into the move buffers and removed from the board, and the floating
            ' outline is built to show them.
            Case DefMousePictureDrag
                '移動中ブロック消す
                iMoveX1 = DefX
                iMoveX2 = -1
                iMoveY1 = DefY
                iMoveY2 = -1


                ' Pressing on an unselected non-empty block adds it to the selection, so it is
                ' dragged along with whatever was already selected.
                If iType(iDownX, iDownY) <> DefNone Then
                    iSel(iDownX, iDownY) = True
                End If

                For j = 0 To DefY - 1
                    For i = 0 To DefX - 1
                        If iSel(i, j) = True Then
                            If i < iMoveX1 Then
                                iMoveX1 = i
                            End If
                            If iMoveX2 < i Then
                                iMoveX2 = i
                            End If
                            If j < iMoveY1 Then
                                iMoveY1 = j
                            End If
                            If iMoveY2 < j Then
                                iMoveY2 = j
                            End If
                        End If
                    Next i
                Next j

                ' Sizes are inclusive. For example, selected cells at columns 2 and 4 give iMoveX1
                ' = 2, iMoveX2 = 4 and iMoveSizeX = 3; column 3 is copied as an empty slot if it
                ' is not selected.
                iMoveSizeX = (iMoveX2 - iMoveX1) + 1
                iMoveSizeY = (iMoveY2 - iMoveY1) + 1

                Dim imp As Integer
                imp = 0
                ' One path collects the shapes of every lifted block. The Region built from it
                ' therefore covers the whole selection.
                g1 = New GraphicsPath

                For j = 0 To iMoveSizeY - 1
                    For i = 0 To iMoveSizeX - 1
                        ' This is a busy indicator, not real progress. The value climbs 1..100 and
                        ' then wraps to 0, so it stays within 0..100 however many cells are
                        ' copied.
                        imp = imp + 1
                        If 100 < imp Then
                            imp = 0
                        End If
                        ToolStripProgressBar1.Value = imp

                        ' A selected cell is copied into the buffer at its offset from the
                        ' bounding box, then cleared on the board. Because the source is cleared,
                        ' the drop's overlap check does not count the blocks' own old positions.
                        If iSel(iMoveX1 + i, iMoveY1 + j) = True Then
                            Debug.Print("移動データコピー中")
                            Debug.Print("X=" & i & " Y=" & j)

                            iMoveType(i, j) = iType(iMoveX1 + i, iMoveY1 + j)
                            iMoveYes(i, j) = iYes(iMoveX1 + i, iMoveY1 + j)
                            iMoveNo(i, j) = iNo(iMoveX1 + i, iMoveY1 + j)
                            iMoveData1(i, j) = iData1(iMoveX1 + i, iMoveY1 + j)
                            iMoveData2(i, j) = iData2(iMoveX1 + i, iMoveY1 + j)
                            iMoveSel(i, j) = iSel(iMoveX1 + i, iMoveY1 + j)

                            iType(iMoveX1 + i, iMoveY1 + j) = 0
                            iYes(iMoveX1 + i, iMoveY1 + j) = 0
                            iNo(iMoveX1 + i, iMoveY1 + j) = 0
                            iData1(iMoveX1 + i, iMoveY1 + j) = 0
                            iData2(iMoveX1 + i, iMoveY1 + j) = 0
                            iSel(iMoveX1 + i, iMoveY1 + j) = 0
                        Else
                            iMoveType(i, j) = 0
                            iMoveYes(i, j) = 0
                            iMoveNo(i, j) = 0
                            iMoveData1(i, j) = 0
                            iMoveData2(i, j) = 0
                            iMoveSel(i, j) = False
                        End If

                        Dim xx As Integer
                        Dim yy As Integer

                        Dim p8 As Point()

                        Dim r As Rectangle

                        ' xx/yy give the cell origin inside Picture3, on the same 80-pixel pitch
                        ' as the board.
                        xx = 80 * i
                        yy = 80 * j


                        Select Case iMoveType(i, j)
                            Case DefNone 'なし
                            Case DefJump '行き止まり
                                ' This is an octagon spanning 16..80 on both axes of the cell, a
                                ' 64-pixel block with 8-pixel corner cuts. Its centre is at 48,
                                ' which the positioning below relies on.
                                p8 = New Point(7) {}
                                p8(0) = New Point(24 + xx, 16 + yy)
                                p8(1) = New Point(72 + xx, 16 + yy)
                                p8(2) = New Point(80 + xx, 24 + yy)
                                p8(3) = New Point(80 + xx, 72 + yy)
                                p8(4) = New Point(72 + xx, 80 + yy)
                                p8(5) = New Point(24 + xx, 80 + yy)
                                p8(6) = New Point(16 + xx, 72 + yy)
                                p8(7) = New Point(16 + xx, 24 + yy)

                                g1.AddPolygon(p8)
                            ' These types draw the block plus one exit marker, chosen by iMoveYes.
                            Case DefStart, DefNop, DefLabel, DefBeep, DefTempVisible, DefTempLog, DefWatchVisible, DefDotVisible, DefTextVisible, DefTimerSleep '角
                                p8 = New Point(7) {}
                                p8(0) = New Point(24 + xx, 16 + yy)
                                p8(1) = New Point(72 + xx, 16 + yy)
                                p8(2) = New Point(80 + xx, 24 + yy)
                                p8(3) = New Point(80 + xx, 72 + yy)
                                p8(4) = New Point(72 + xx, 80 + yy)
                                p8(5) = New Point(24 + xx, 80 + yy)
                                p8(6) = New Point(16 + xx, 72 + yy)
                                p8(7) = New Point(16 + xx, 24 + yy)

                                g1.AddPolygon(p8)

                                ' The marker sits on the side named by the exit direction, partly
                                ' outside the block. The right marker starts at x = 80, the bottom
                                ' marker at y = 80, and the left and top markers at 0.
                                Select Case iMoveYes(i, j)
                                    Case DefRight  '右上
                                        r = New Rectangle(80 + xx, 32 + yy, DefArrowSizeX, DefArrowSizeY)
                                    Case DefBottom '下
                                        r = New Rectangle(48 + xx, 80 + yy, DefArrowSizeX, DefArrowSizeY)
                                    Case DefLeft   '左
                                        r = New Rectangle(0 + xx, 48 + yy, DefArrowSizeX, DefArrowSizeY)
                                    Case DefTop    '上
                                        r = New Rectangle(32 + xx, 0 + yy, DefArrowSizeX, DefArrowSizeY)
                                End Select

                                g1.AddRectangle(r)

                            ' These types have two exits, so a second marker is added from
                            ' iMoveNo.
                            Case DefSwitchCheck, DefTempCheck, DefWatchCheck 'T
                                p8 = New Point(7) {}
                                p8(0) = New Point(24 + xx, 16 + yy)
                                p8(1) = New Point(72 + xx, 16 + yy)
                                p8(2) = New Point(80 + xx, 24 + yy)
                                p8(3) = New Point(80 + xx, 72 + yy)
                                p8(4) = New Point(72 + xx, 80 + yy)
                                p8(5) = New Point(24 + xx, 80 + yy)
                                p8(6) = New Point(16 + xx, 72 + yy)
                                p8(7) = New Point(16 + xx, 24 + yy)

                                g1.AddPolygon(p8)

                                Select Case iMoveYes(i, j)
                                    Case DefRight  '右上
                                        r = New Rectangle(80 + xx, 32 + yy, DefArrowSizeX, DefArrowSizeY)
                                    Case DefBottom '下
                                        r = New Rectangle(48 + xx, 80 + yy, DefArrowSizeX, DefArrowSizeY)
                                    Case DefLeft   '左
                                        r = New Rectangle(0 + xx, 48 + yy, DefArrowSizeX, DefArrowSizeY)
                                    Case DefTop    '上
                                        r = New Rectangle(32 + xx, 0 + yy, DefArrowSizeX, DefArrowSizeY)
                                End Select

                                g1.AddRectangle(r)

                                Select Case iMoveNo(i, j)
                                    Case DefRight  '右上
                                        r = New Rectangle(80 + xx, 32 + yy, DefArrowSizeX, DefArrowSizeY)
                                    Case DefBottom '下
                                        r = New Rectangle(48 + xx, 80 + yy, DefArrowSizeX, DefArrowSizeY)
                                    Case DefLeft   '左
                                        r = New Rectangle(0 + xx, 48 + yy, DefArrowSizeX, DefArrowSizeY)
                                    Case DefTop    '上
                                        r = New Rectangle(32 + xx, 0 + yy, DefArrowSizeX, DefArrowSizeY)
                                End Select

                                g1.AddRectangle(r)
                        End Select
                        ' The region is rebuilt from the accumulated path after each cell. The
                        ' assignment after the last cell is the one that covers every lifted
                        ' block.
                        Me.Picture3.Region = New Region(g1)
                    Next i
                Next j
                ToolStripProgressBar1.Value = 0
                g1.Dispose()                'Region は図形を複製して持つ

                ' The outline is 80 pixels per cell plus 16. The extra margin leaves room for
                ' right or bottom markers, which start at 80 within the last cell.
                Me.Picture3.Width = 80 * iMoveSizeX + 16
                Me.Picture3.Height = 80 * iMoveSizeY + 16
                ' The outline is placed so the pointer sits at the centre (48,48) of the pressed
                ' block's frame, shifted back 80 pixels for each column between the bounding box
                ' and the pressed cell. For example, with iDownX = 4 and iMoveX1 = 2, the outline
                ' starts 160 pixels further left.
                Me.Picture3.Left = Me.Picture2.Left + Me.Picture1.Left + e.X - 48 - (80 * (iDownX - iMoveX1))
                Me.Picture3.Top = Me.Picture2.Top + Me.Picture1.Top + e.Y - 48 - (80 * (iDownY - iMoveY1))

                Picture3.Enabled = True
                Picture3.Visible = True

                ' Switching to Drop means later moves only reposition the outline, so the lift
                ' happens once per drag.
                iMouseState = DefMousePictureDrop
                Me.Refresh()
            Case DefMousePictureDrop
                ' The same formula as at lift time keeps the pressed block centred under the
                ' pointer while it moves.
                Me.Picture3.Left = Me.Picture2.Left + Me.Picture1.Left + e.X - 48 - (80 * (iDownX - iMoveX1))
                Me.Picture3.Top = Me.Picture2.Top + Me.Picture1.Top + e.Y - 48 - (80 * (iDownY - iMoveY1))

                ' This auto-scroll matches the rubber-band case, so dragging past an edge scrolls
                ' the board under the outline.
                If e.X + Me.Picture1.Left < Me.Picture2.Left Then
                    If Not Me.HScroll1.Minimum > Me.HScroll1.Value - 20 Then
                        Me.HScroll1.Value = Me.HScroll1.Value - 20
                        Me.Picture1.Left = Me.Picture1.Left + 20
                        iHScroll = Me.HScroll1.Value
                    End If
                End If
                If Me.Picture2.Left + Me.Picture2.Width < e.X + Me.Picture1.Left Then
                    If Not Me.HScroll1.Value > Me.HScroll1.Maximum - 20 Then
                        Me.HScroll1.Value = Me.HScroll1.Value + 20
                        Me.Picture1.Left = Me.Picture1.Left - 20
                        iHScroll = Me.HScroll1.Value
                    End If
                End If
                If e.Y + Me.Picture1.Top < 0 Then
                    If Not Me.VScroll1.Minimum > Me.VScroll1.Value - 20 Then
                        Me.VScroll1.Value = Me.VScroll1.Value - 20
                        Me.Picture1.Top = Me.Picture1.Top + 20
                        iVScroll = Me.VScroll1.Value
                    End If
                End If
                If Me.Picture2.Height < e.Y + Me.Picture1.Top Then
                    If Not Me.VScroll1.Value > Me.VScroll1.Maximum - 20 Then
                        Me.VScroll1.Value = Me.VScroll1.Value + 20
                        Me.Picture1.Top = Me.Picture1.Top - 20
                        iVScroll = Me.VScroll1.Value
                    End If
                End If

                Me.Refresh()
        End Select
    End Sub
#End Region


#Region "pictureBoxマウスボタンアップ"
    ''' <summary>
    ''' On release the action is finished according to iMouseState: the rubber-band selection is
    ''' applied, a click selects a block, or the lifted blocks are dropped at the pointer's cell.
    ''' </summary>
    Private Sub Picture1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Picture1.MouseUp
        Dim i As Integer
        Dim j As Integer
        Dim x1 As Integer
        Dim x2 As Integer
        Dim y1 As Integer
        Dim y2 As Integer
        Dim msg As Integer
        Dim err_replace As Integer
        Dim err_overflow As Integer


        ' Any button other than left cancels, the same way as in MouseMove. A lift is undone and
        ' the outline hidden.
        If Not e.Button = System.Windows.Forms.MouseButtons.Left Then
            iRectDownX = -1
            iRectDownY = -1
            iRectUpX = -1
            iRectUpY = -1

            '移動中なら削除
            If iMouseState = DefMousePictureDrop Then
                For j = 0 To iMoveSizeY - 1
                    For i = 0 To iMoveSizeX - 1
                        If iMoveSel(i, j) = True Then
                            iType(iMoveX1 + i, iMoveY1 + j) = iMoveType(i, j)
                            iYes(iMoveX1 + i, iMoveY1 + j) = iMoveYes(i, j)
                            iNo(iMoveX1 + i, iMoveY1 + j) = iMoveNo(i, j)
                            iData1(iMoveX1 + i, iMoveY1 + j) = iMoveData1(i, j)
                            iData2(iMoveX1 + i, iMoveY1 + j) = iMoveData2(i, j)
                            iSel(iMoveX1 + i, iMoveY1 + j) = iMoveSel(i, j)
                        End If
                    Next i
                Next j
            End If

            Picture3.Enabled = False
            Picture3.Visible = False
            iMouseState = DefMouseNone

            Me.Refresh()
            Exit Sub
        End If

        ' The release cell is the last cell MouseMove processed, not one computed from e. A final
        ' movement inside the dead zone is therefore not reflected.
        iUpX = iX
        iUpY = iY
        Debug.Print("Picture1_MouseUp X=" & iUpX & " Y=" & iUpY)
        Select Case iMouseState
            Case DefMouseNone
                Debug.Print("範囲選択終了")

                ' The two rubber-band corners are ordered so that x1 <= x2 and y1 <= y2, whichever
                ' way the band was dragged.
                If iRectDownX < iRectUpX Then
                    x1 = iRectDownX
                    x2 = iRectUpX
                Else
                    x1 = iRectUpX
                    x2 = iRectDownX
                End If

                If iRectDownY < iRectUpY Then
                    y1 = iRectDownY
                    y2 = iRectUpY
                Else
                    y1 = iRectUpY
                    y2 = iRectDownY
                End If

                For j = 0 To DefY - 1
                    For i = 0 To DefX - 1
                        ' A cell counts when the band overlaps its block area, which runs from
                        ' 16+80*i to 16+80*i+DefBlockSizeX (and the same in y). The test is
                        ' strict, so merely touching an edge does not select.
                        If x1 < (16 + (80 * i) + DefBlockSizeX) And (16 + (80 * i)) < x2 And y1 < (16 + (80 * j) + DefBlockSizeY) And (16 + (80 * j)) < y2 Then
                            ' Empty cells are never selected, and the band only adds to the
                            ' existing selection; it never clears it.
                            If Not iType(i, j) = DefNone Then
                                iSel(i, j) = True
                            End If
                        End If
                    Next i
                Next j

                ' A press and release on the same cell without Ctrl is a plain click. It replaces
                ' the whole selection with that cell. The check is exact equality with
                ' Keys.Control, so Ctrl combined with another modifier does not count as Ctrl
                ' here.
                If Not (System.Windows.Forms.Control.ModifierKeys = Keys.Control) And iDownX = iUpX And iDownY = iUpY Then
                    For j = 0 To DefY - 1
                        For i = 0 To DefX - 1
                            iSel(i, j) = False
                        Next i
                    Next j
                    iSel(iDownX, iDownY) = True
                End If

                iRectDownX = -1
                iRectDownY = -1
                iRectUpX = -1
                iRectUpY = -1
                Me.Refresh()
            Case DefMousePictureDrag
                ' Still being in Drag state at release means no move got past the dead zone, so no
                ' lift happened and the release is handled as a click on the block.
                If System.Windows.Forms.Control.ModifierKeys = Keys.Control Then
                    Debug.Print("複数選択モード")
                    ' With Ctrl, the clicked cell's selection is toggled and the rest of the
                    ' selection is kept.
                    iSel(iDownX, iDownY) = Not iSel(iDownX, iDownY)
                Else
                    Debug.Print("単独選択モード")
                    For j = 0 To DefY - 1
                        For i = 0 To DefX - 1
                            iSel(i, j) = False
                        Next i
                    Next j
                    iSel(iDownX, iDownY) = True
                End If
                iMouseState = DefMouseNone
                Me.Refresh()
            Case DefMousePictureDrop
                Debug.Print("置き換え")

                ' A dry run checks every buffer cell before the board is changed. The destination
                ' column is iUpX + (iMoveX1 - iDownX) + i; for example, iMoveX1 = 2, iDownX = 4
                ' and iUpX = 6 give 4 + i.
                err_replace = 0
                err_overflow = 0
                For j = 0 To iMoveSizeY - 1
                    For i = 0 To iMoveSizeX - 1
                        If 0 <= iUpX + (iMoveX1 - iDownX) + i And iUpX + (iMoveX1 - iDownX) + i < DefX And 0 <= iUpY + (iMoveY1 - iDownY) + j And iUpY + (iMoveY1 - iDownY) + j < DefY Then
                            ' A replacement is flagged only when both the destination and the
                            ' moved cell hold blocks. Empty buffer slots never overwrite anything.
                            If Not iType(iUpX + (iMoveX1 - iDownX) + i, iUpY + (iMoveY1 - iDownY) + j) = DefNone And Not iMoveType(i, j) = DefNone Then
                                err_replace = -1
                            End If
                        Else
                            ' Overflow is flagged for any buffer slot outside the board, including
                            ' empty slots inside the bounding box.
                            err_overflow = -1
                        End If
                    Next i
                Next j

                ' The replacement prompt is shown only if the overflow prompt was not answered
                ' No.
                msg = vbYes
                If msg = vbYes And err_overflow = -1 Then
                    msg = MsgBox("ブロックがはみ出ますが移動しますか？", MsgBoxStyle.YesNo)
                End If
                If msg = vbYes And err_replace = -1 Then
                    msg = MsgBox("ブロックを置き換えますか？", MsgBoxStyle.YesNo)
                End If
                ' Declining either prompt puts the blocks back where they were lifted from and
                ' ends the drag. The board is then unchanged.
                If msg = vbNo Then
                    For j = 0 To iMoveSizeY - 1
                        For i = 0 To iMoveSizeX - 1
                            If iMoveSel(i, j) = True Then
                                iType(iMoveX1 + i, iMoveY1 + j) = iMoveType(i, j)
                                iYes(iMoveX1 + i, iMoveY1 + j) = iMoveYes(i, j)
                                iNo(iMoveX1 + i, iMoveY1 + j) = iMoveNo(i, j)
                                iData1(iMoveX1 + i, iMoveY1 + j) = iMoveData1(i, j)
                                iData2(iMoveX1 + i, iMoveY1 + j) = iMoveData2(i, j)
                                iSel(iMoveX1 + i, iMoveY1 + j) = iMoveSel(i, j)
                            End If
                        Next i
                    Next j
                    Picture3.Enabled = False
                    Picture3.Visible = False
                    iMouseState = DefMouseNone
                    Me.Refresh()
                    Exit Select
                End If


                ' This commits the drop. Each non-empty buffer cell is written to its destination
                ' and overwrites whatever block was there.
                For j = 0 To iMoveSizeY - 1
                    For i = 0 To iMoveSizeX - 1
                        If Not iMoveType(i, j) = DefNone Then
                            ' Blocks that land outside the board are discarded, because their
                            ' source cells were already cleared during the lift. The user agreed
                            ' to this in the overflow prompt.
                            If 0 <= iUpX + (iMoveX1 - iDownX) + i And iUpX + (iMoveX1 - iDownX) + i < DefX And 0 <= iUpY + (iMoveY1 - iDownY) + j And iUpY + (iMoveY1 - iDownY) + j < DefY Then
                                iType(iUpX + (iMoveX1 - iDownX) + i, iUpY + (iMoveY1 - iDownY) + j) = iMoveType(i, j)
                                iYes(iUpX + (iMoveX1 - iDownX) + i, iUpY + (iMoveY1 - iDownY) + j) = iMoveYes(i, j)
                                iNo(iUpX + (iMoveX1 - iDownX) + i, iUpY + (iMoveY1 - iDownY) + j) = iMoveNo(i, j)
                                iData1(iUpX + (iMoveX1 - iDownX) + i, iUpY + (iMoveY1 - iDownY) + j) = iMoveData1(i, j)
                                iData2(iUpX + (iMoveX1 - iDownX) + i, iUpY + (iMoveY1 - iDownY) + j) = iMoveData2(i, j)
                                ' The selection flag moves with each block, so the dropped blocks
                                ' stay selected at their new place.
                                iSel(iUpX + (iMoveX1 - iDownX) + i, iUpY + (iMoveY1 - iDownY) + j) = iMoveSel(i, j)
                            End If
                        End If
                    Next i
                Next j

                ' iEditState is set to 1 only on a completed drop, not when a drag is cancelled or
                ' declined.
                iEditState = 1

                Picture3.Enabled = False
                Picture3.Visible = False

                iMouseState = DefMouseNone
                Me.Refresh()
        End Select
    End Sub
#End Region

    ''' <summary>
    ''' The form is repainted whenever it is activated, so the board and any outline are redrawn
    ''' after another window has covered them.
    ''' </summary>
    Private Sub main_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Me.Refresh()
    End Sub

End Class
