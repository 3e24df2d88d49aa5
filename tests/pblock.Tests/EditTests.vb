''' <summary>Jobs 5, 6 and 7: selection, moves, cut, copy, paste, delete and their keys.</summary>
Public Class EditTests

    ''' <summary>
    ''' Builds the event arguments and raises the named mouse event on Picture1. A move carries a
    ''' click count of 0 and a press or release carries 1, so the handlers see what a real single
    ''' click would give.
    ''' </summary>
    Private Shared Sub Mouse(ByVal name As String, ByVal button As MouseButtons, ByVal x As Integer, ByVal y As Integer)
        Raise(Main_.Picture1, name, New MouseEventArgs(button, If(name = "MouseMove", 0, 1), x, y, 0))
    End Sub

    ''' <summary>Moves the pointer over cell (x, y) of Picture1, as MouseMove tracks it.</summary>
    Private Shared Sub Hover(ByVal x As Integer, ByVal y As Integer)
        ' The pointer first moves to a different point. This makes the move to the target a change
        ' of position even when the pointer already rests on that cell.
        Mouse("MouseMove", MouseButtons.None, 1000, 1000)
        ' Cells are 80 pixels wide and high, and the grid starts 16 pixels in, as the drawing
        ' tests check. So 48 + 80 * x lands 32 pixels inside cell x; for example, cell 3 is at
        ' pixel 288.
        Mouse("MouseMove", MouseButtons.None, 48 + 80 * x, 48 + 80 * y)
    End Sub

    ''' <summary>
    ''' A hover, a left press and a left release, all at the centre point of one cell. The later
    ''' tests use it to select a single cell, which is also the place a paste goes.
    ''' </summary>
    Friend Shared Sub Click(ByVal x As Integer, ByVal y As Integer)
        Hover(x, y)
        Mouse("MouseDown", MouseButtons.Left, 48 + 80 * x, 48 + 80 * y)
        Mouse("MouseUp", MouseButtons.Left, 48 + 80 * x, 48 + 80 * y)
    End Sub

    ''' <summary>Presses on cell (x1, y1) and drags to cell (x2, y2); True drops there.</summary>
    Private Shared Sub Drag(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal drop As Boolean)
        Hover(x1, y1)
        Mouse("MouseDown", MouseButtons.Left, 48 + 80 * x1, 48 + 80 * y1)
        ' A 10-pixel move inside the start cell comes first with the button held. The jump to the
        ' target follows, so the handlers see the drag begin before it reaches the other cell.
        Mouse("MouseMove", MouseButtons.Left, 48 + 80 * x1 + 10, 48 + 80 * y1)
        Mouse("MouseMove", MouseButtons.Left, 48 + 80 * x2, 48 + 80 * y2)
        ' With drop False the drag is left open, so a test can check the lifted state or cancel
        ' it.
        If drop Then
            Mouse("MouseUp", MouseButtons.Left, 48 + 80 * x2, 48 + 80 * y2)
        End If
    End Sub

    Private Shared Function Selected() As List(Of Point)
        Dim l As New List(Of Point)
        ' y is the outer loop, so the list is in row order, then column order. The assertions
        ' compare ordered arrays, for example (2,1), (3,1), (6,6).
        For y As Integer = 0 To 19
            For x As Integer = 0 To 19
                ' A cell counts as selected when its iSel entry is any value other than 0.
                If iSel(x, y) <> 0 Then l.Add(New Point(x, y))
            Next
        Next
        Return l
    End Function

    ' A nop at (2,1), a beep set to note 5 at (3,1), a label at (6,6)
    Private Shared Sub Lay()
        iType(2, 1) = DefNop
        iType(3, 1) = DefBeep
        iData1(3, 1) = 5
        iType(6, 6) = DefLabel
    End Sub

    <Fact>
    Public Sub Select_ByClickAndByRectangle()
        Reset()
        Run(Sub()
                Lay()
                Dim drawn As Boolean = False
                AddHandler Main_.Picture1.Invalidated, Sub() drawn = True
                Click(2, 1)
                Assert.Equal({New Point(2, 1)}, Selected())
                ' The Invalidated handler set above shows that a click asks Picture1 to redraw.
                Assert.True(drawn)
                ' Clicking the empty cell (9,9) replaces the earlier selection rather than adding
                ' to it.
                Click(9, 9)
                Assert.Equal({New Point(9, 9)}, Selected())
                ' The press at pixel (100,50) falls in cell (1,0), because (100-16)/80 = 1 and
                ' (50-16)/80 = 0. The release at (580,600) falls in cell (7,7). Of the 64 cells in
                ' that box, only the three that hold blocks come out selected.
                Mouse("MouseMove", MouseButtons.None, 100, 50)
                Mouse("MouseDown", MouseButtons.Left, 100, 50)
                Mouse("MouseMove", MouseButtons.Left, 580, 600)
                Mouse("MouseUp", MouseButtons.Left, 580, 600)
                Assert.Equal({New Point(2, 1), New Point(3, 1), New Point(6, 6)}, Selected())
            End Sub)
    End Sub

    <Fact>
    Public Sub Move_DropsTheSelectionAtTheNewPlace()
        Reset()
        Run(Sub()
                Lay()
                iSel(2, 1) = True
                iSel(3, 1) = True
                ' The selected cells are (2,1) and (3,1). Dragging from (2,1) to (4,3) is an
                ' offset of (+2,+2).
                Drag(2, 1, 4, 3, False)
                ' While the drag is open, Picture3 is shown and the source cell is already empty.
                Assert.True(Main_.Picture3.Visible)
                Assert.Equal(0, iType(2, 1))
                Mouse("MouseUp", MouseButtons.Left, 48 + 80 * 4, 48 + 80 * 3)
                Assert.False(Main_.Picture3.Visible)
                ' Each block keeps its offset from the anchor, and the beep's data moves with it.
                ' So (3,1) becomes (5,3), and its data1 stays 5.
                Assert.Equal({0, 0, DefNop, DefBeep, 5}, {iType(2, 1), iType(3, 1), iType(4, 3), iType(5, 3), iData1(5, 3)})
            End Sub)
        ' No question is asked, because the target is inside the grid and all the target cells are
        ' empty.
        Assert.Empty(Messages)
    End Sub

    <Theory>
    <InlineData(DialogResult.Yes)>
    <InlineData(DialogResult.No)>
    Public Sub Move_OffTheEdgeAsksFirst(ByVal reply As DialogResult)
        Reset()
        Answer(reply)
        Run(Sub()
                Lay()
                iSel(2, 1) = True
                iSel(6, 6) = True       ' the lifted box (2,1)-(6,6) holds the unselected beep
                ' The box is 5 columns by 6 rows. Moving its corner (2,1) to (19,0) would put its
                ' columns at 19 to 23, past the last column, 19. So the overflow question comes
                ' up.
                Drag(2, 1, 19, 0, True)
            End Sub)
        Assert.Equal({"ブロックがはみ出ますが移動しますか？"}, Messages)
        If reply = DialogResult.Yes Then
            ' On Yes the nop lands at (19,0). The beep stays at (3,1) with its data, because
            ' unselected cells inside the box are not carried.
            Assert.Equal({0, DefNop, DefBeep, 5}, {iType(2, 1), iType(19, 0), iType(3, 1), iData1(3, 1)})
        Else
            ' On No nothing moves, and (19,0) stays empty.
            Assert.Equal({DefNop, DefBeep, 5, DefLabel, 0}, {iType(2, 1), iType(3, 1), iData1(3, 1), iType(6, 6), iType(19, 0)})
        End If
    End Sub

    <Theory>
    <InlineData(DialogResult.Yes)>
    <InlineData(DialogResult.No)>
    Public Sub Move_OntoABlockAsksToReplace(ByVal reply As DialogResult)
        Reset()
        Answer(reply)
        Run(Sub()
                Lay()
                iSel(2, 1) = True
                ' Moving the nop from (2,1) onto the label at (6,6) raises the replace question.
                Drag(2, 1, 6, 6, True)
            End Sub)
        Assert.Equal({"ブロックを置き換えますか？"}, Messages)
        ' Yes overwrites the label and clears the source cell. No leaves both blocks where they
        ' were.
        Assert.Equal(If(reply = DialogResult.Yes, {0, DefNop}, {DefNop, DefLabel}), {iType(2, 1), iType(6, 6)})
    End Sub

    <Fact>
    Public Sub Move_IsCancelledByTheRightButtonAndByAKey()
        Reset()
        Run(Sub()
                Lay()
                iSel(2, 1) = True
                iSel(6, 6) = True       ' the lifted box (2,1)-(6,6) holds the unselected beep
                ' The four ways to cancel are: a right press, a move with no button held, a right
                ' release, and the Escape key.
                For Each cancel As Action In {Sub() Mouse("MouseDown", MouseButtons.Right, 48 + 80 * 8, 48 + 80 * 8),
                                              Sub() Mouse("MouseMove", MouseButtons.None, 48 + 80 * 9, 48 + 80 * 8),
                                              Sub() Mouse("MouseUp", MouseButtons.Right, 48 + 80 * 8, 48 + 80 * 8),
                                              Sub() Raise(Main_, "KeyDown", New KeyEventArgs(Keys.Escape))}
                    ' The same grid is used for all four rounds. Each cancel must hide Picture3
                    ' and put every block back, or the next drag would start from a changed grid.
                    Drag(2, 1, 8, 8, False)
                    cancel()
                    Assert.False(Main_.Picture3.Visible)
                    Assert.Equal({DefNop, DefBeep, 5, DefLabel, 0}, {iType(2, 1), iType(3, 1), iData1(3, 1), iType(6, 6), iType(8, 8)})
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub CutAndPaste_ByButtons()
        Reset()
        Run(Sub()
                Lay()
                iSel(2, 1) = True
                iSel(3, 1) = True
                ' Cut empties the source cells at once.
                Main_.ButtonCut.PerformClick()
                Assert.Equal({0, 0}, {iType(2, 1), iType(3, 1)})
                ' The single selected cell (10,12) is the paste place. The top-left of the cut
                ' box, (2,1), goes there, so (3,1) lands at (11,12).
                Click(10, 12)
                Main_.ButtonPaste.PerformClick()
                Assert.Equal({DefNop, DefBeep, 5}, {iType(10, 12), iType(11, 12), iData1(11, 12)})
            End Sub)
    End Sub

    <Fact>
    Public Sub CopyPasteAndDelete_ByKeys()
        Reset()
        Run(Sub()
                Lay()
                iSel(3, 1) = True
                Raise(Main_, "KeyDown", New KeyEventArgs(Keys.Control Or Keys.C))
                ' The copy leaves (3,1) in place. The click makes (0,5) the only selected cell.
                Click(0, 5)
                Raise(Main_, "KeyDown", New KeyEventArgs(Keys.Control Or Keys.V))
                Assert.Equal({DefBeep, DefBeep}, {iType(3, 1), iType(0, 5)})
                ' (0,5) is still selected after the paste, so Delete clears the pasted beep.
                Raise(Main_, "KeyDown", New KeyEventArgs(Keys.Delete))
                Assert.Equal(0, iType(0, 5))
                iSel(2, 1) = True
                Raise(Main_, "KeyDown", New KeyEventArgs(Keys.Control Or Keys.X))
                Assert.Equal(0, iType(2, 1))
                ' Holding Space makes HScroll1 the active control, so the wheel scrolls sideways.
                Raise(Main_, "KeyDown", New KeyEventArgs(Keys.Space))
                Assert.Same(Main_.HScroll1, Main_.ActiveControl)
                Dim before As Integer = Main_.HScroll1.Value
                Raise(Main_.HScroll1, "MouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, -240))
                ' A wheel delta of -240 adds 40 to HScroll1.Value. Picture1 then moves left by the
                ' same amount, since its Left is always minus the bar's value.
                Assert.Equal({before + 40, -(before + 40)}, {Main_.HScroll1.Value, Main_.Picture1.Left})
                ' The opposite delta scrolls back. Releasing Space then returns focus to VScroll1.
                Raise(Main_.HScroll1, "MouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, 240))
                Raise(Main_, "KeyUp", New KeyEventArgs(Keys.Space))
                Assert.Same(Main_.VScroll1, Main_.ActiveControl)
            End Sub)
    End Sub

    <Theory>
    <InlineData(Keys.Delete)>
    <InlineData(Keys.Control Or Keys.X)>
    Public Sub DeleteAndCut_MarkASavedGridEdited(ByVal key As Keys)
        Reset()
        ' Cancel at the save question stops New from clearing the grid, so the effect of the key
        ' alone can be checked.
        Answer(DialogResult.Cancel)
        Run(Sub()
                Lay()
                iSel(2, 1) = True
                Raise(Main_, "KeyDown", New KeyEventArgs(key))
                Main_.mnu_new.PerformClick()
                ' The deleted or cut nop is gone, and the beep survives because New was cancelled.
                Assert.Equal({0, DefBeep}, {iType(2, 1), iType(3, 1)})
            End Sub)
        ' The only message is the save question, which shows that the key marked the grid as
        ' edited.
        Assert.Equal({"変更を保存しますか？"}, Messages)
    End Sub

    <Theory>
    <InlineData(DialogResult.Yes)>
    <InlineData(DialogResult.No)>
    Public Sub Paste_OverflowAndReplaceAsk(ByVal reply As DialogResult)
        Reset()
        ' The first answer goes to the overflow question and the second to the replace question.
        Answer(reply, DialogResult.Yes)
        Run(Sub()
                Lay()
                iSel(2, 1) = True
                iSel(3, 1) = True
                Main_.ButtonCopy.PerformClick()
                iType(19, 4) = DefLabel
                iSel(19, 4) = True
                ' The copied box is two columns wide. Pasting at (19,4) puts the beep at column
                ' 20, off the grid, and puts the nop over the label there.
                Main_.ButtonPaste.PerformClick()
            End Sub)
        If reply = DialogResult.Yes Then
            Assert.Equal({"ブロックがはみ出ますが貼り付けますか？", "ブロックを置き換えますか？"}, Messages)
            Assert.Equal(DefNop, iType(19, 4))
        Else
            ' On No the paste stops at the first question, so there is no replace question, and
            ' the label stays.
            Assert.Equal({"ブロックがはみ出ますが貼り付けますか？"}, Messages)
            Assert.Equal(DefLabel, iType(19, 4))
        End If
    End Sub

    <Fact>
    Public Sub NothingSelected_Messages()
        Reset()
        Run(Sub()
                Lay()
                ' Nothing is selected here, so cut, copy and delete each give the same refusal.
                Main_.ButtonCut.PerformClick()
                Main_.ButtonCopy.PerformClick()
                Main_.ButtonDelete.PerformClick()
                iSel(1, 1) = True
                iSel(1, 2) = True
                ' Paste needs exactly one selected place. Two selected cells give the instruction
                ' message instead.
                Main_.ButtonPaste.PerformClick()
            End Sub)
        Assert.Equal({"ブロックが選択されていません", "ブロックが選択されていません", "ブロックが選択されていません",
                      "1つの貼り付け場所を選択した状態で貼り付けしてください。"}, Messages)
    End Sub
End Class
