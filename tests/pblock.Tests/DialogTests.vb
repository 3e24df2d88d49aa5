Imports F = pblock.My.MyProject

''' <summary>Job 3 and 4: placing blocks from the palette, and setting each block type in its dialog.</summary>
Public Class DialogTests

    ''' <summary>Lays block type at (x, y) through its palette button and 配置, sets the dialog's controls, OK.</summary>
    Private Sub Put(Of T As Form)(ByVal type As Integer, ByVal x As Integer, ByVal y As Integer, ByVal dialog As Func(Of T), ByVal setControls As Action(Of T))
        ' Marking exactly one cell is what ButtonPut needs; with no cell marked it reports the
        ' one-placement-cell message that ButtonPut_AsksForOneCellAndABlockType checks.
        Run(Sub()
                iSel(x, y) = True
                ' Palette buttons are fetched by name, so block type N is taken to be ButtonN; in
                ' the drop tests, for example, Button2 places DefNop.
                CType(CallByName(Main_, "Button" & type, CallType.Get), Button).PerformClick()
                ' The action is registered before ButtonPut is clicked, because the dialog is
                ' shown modally and that click returns only after the dialog closes.
                OnShown(dialog(), Sub(d)
                                      setControls(d)
                                      ' T is known only to be a Form, so CObj makes the CommandOk
                                      ' lookup late-bound, and every dialog passed in needs a
                                      ' button of that name.
                                      CObj(d).CommandOk.PerformClick()
                                  End Sub)
                ' The block and the values set in its dialog land on the single cell marked above.
                Main_.ButtonPut.PerformClick()
                ' Clearing the mark again keeps the next Put from finding two selected cells.
                iSel(x, y) = False
            End Sub)
    End Sub

    ''' <summary>Double-clicks the block at (x, y), checks its dialog, and cancels it.</summary>
    Friend Shared Sub Reopen(Of T As Form)(ByVal x As Integer, ByVal y As Integer, ByVal dialog As Func(Of T), ByVal check As Action(Of T))
        Run(Sub()
                ' The dialog is cancelled rather than confirmed, so reopening checks what it
                ' loaded without writing anything back.
                OnShown(dialog(), Sub(d)
                                      check(d)
                                      CObj(d).CommandCancel.PerformClick()
                                  End Sub)
                ' The double-click handler takes its cell from iX and iY rather than from e, so
                ' mouse moves must set them first; a move to another point comes before the move
                ' onto the target.
                Raise(Main_.Picture1, "MouseMove", New MouseEventArgs(MouseButtons.None, 0, 1000, 1000, 0))
                ' 48 + 80 * x is the middle of block x, because blocks start at 16 + 80 * x and
                ' are 64 pixels wide; x = 3 gives 288, halfway between 256 and 320.
                Raise(Main_.Picture1, "MouseMove", New MouseEventArgs(MouseButtons.None, 0, 48 + 80 * x, 48 + 80 * y, 0))
                ' Only a left double-click opens a dialog, and the click count of 2 matches a real
                ' double-click.
                Raise(Main_.Picture1, "MouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 48 + 80 * x, 48 + 80 * y, 0))
            End Sub)
    End Sub

    Private Sub AssertCell(ByVal x As Integer, ByVal y As Integer, ByVal type As Integer, ByVal yes As Integer, ByVal no As Integer, ByVal data1 As Integer, ByVal data2 As Integer)
        ' Comparing the two five-field arrays at once makes a failure show every field of the cell
        ' side by side.
        Assert.Equal({type, yes, no, data1, data2}, {iType(x, y), iYes(x, y), iNo(x, y), iData1(x, y), iData2(x, y)})
    End Sub

    <Fact>
    Public Sub PaletteDrop_OpensTheDialogForTheCellUnderThePointer()
        Reset()
        Run(Sub()
                Dim b As Button = Main_.Button2
                ' The action is registered before the drag starts, because the drop opens the nop
                ' dialog modally.
                OnShown(F.Forms.nop, Sub(d) d.CommandOk.PerformClick())
                Raise(b, "MouseDown", New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))
                Raise(b, "MouseMove", New MouseEventArgs(MouseButtons.Left, 0, 40, 40, 0))
                Assert.True(Main_.Picture3.Visible)
                ' The cursor is put over the middle of cell (3, 2) in screen coordinates; the
                ' MouseUp arguments below are still relative to the button, so the expected cell
                ' follows from this position and not from those arguments.
                Cursor.Position = Main_.Picture1.PointToScreen(New Point(48 + 80 * 3, 48 + 80 * 2))
                Raise(b, "MouseUp", New MouseEventArgs(MouseButtons.Left, 1, 40, 40, 0))
                Assert.False(Main_.Picture3.Visible)
            End Sub)
        ' Confirming with no settings leaves both exits and both data fields at 0.
        AssertCell(3, 2, DefNop, 0, 0, 0, 0)
    End Sub

    <Fact>
    Public Sub PaletteDrop_ReleasedOffTheGridOrCancelledByAKey_PlacesNothing()
        Reset()
        Run(Sub()
                Dim b As Button = Main_.Button2
                Raise(b, "MouseDown", New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))
                Raise(b, "MouseMove", New MouseEventArgs(MouseButtons.Left, 0, 40, 40, 0))
                ' The first drag is released back over the palette button, away from the grid.
                Cursor.Position = b.PointToScreen(New Point(10, 10))
                Raise(b, "MouseUp", New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))

                Raise(b, "MouseDown", New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))
                Raise(b, "MouseMove", New MouseEventArgs(MouseButtons.Left, 0, 40, 40, 0))
                ' Escape during the drag hides the drag image, so the release over cell (0, 0)
                ' that follows must place nothing.
                Raise(Main_, "KeyDown", New KeyEventArgs(Keys.Escape))
                Assert.False(Main_.Picture3.Visible)
                Cursor.Position = Main_.Picture1.PointToScreen(New Point(48, 48))
                Raise(b, "MouseUp", New MouseEventArgs(MouseButtons.Left, 1, 40, 40, 0))
                ' For Each visits every element of the two-dimensional array, so any placed block
                ' fails the test.
                For Each t As Integer In iType
                    Assert.Equal(0, t)
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub ButtonPut_AsksForOneCellAndABlockType()
        Reset()
        Run(Sub()
                ' With no block type chosen and no cell marked, the first click must report the
                ' missing cell; marking one cell leaves only the missing type, and Messages holds
                ' both messages in that order.
                SetField(Main_, "iPutType", 0)
                Main_.ButtonPut.PerformClick()
                iSel(1, 1) = True
                Main_.ButtonPut.PerformClick()
            End Sub)
        Assert.Equal({"1つの配置場所を選択した状態で配置してください。", "配置するブロックを選択してください。"}, Messages)
    End Sub

    <Theory>
    <InlineData(DefStart)>
    <InlineData(DefNop)>
    <InlineData(DefTempVisible)>
    <InlineData(DefWatchVisible)>
    Public Sub DirectionOnlyDialogs_StoreTheNextBlock(ByVal type As Integer)
        Reset()
        ' The name array is indexed by the type value, so each dialog name sits at its constant's
        ' position and empty strings fill the other positions.
        Dim dialog As Func(Of Form) = Function() CType(CallByName(F.Forms, {"", "start", "nop", "", "", "", "", "tempvisible", "", "", "watchvisible"}(type), CallType.Get), Form)
        ' The selected index is stored unchanged in iYes, so combo positions line up with the
        ' direction constants.
        Put(type, 2, 3, dialog, Sub(d) CObj(d).ComboYes.SelectedIndex = DefLeft)
        AssertCell(2, 3, type, DefLeft, 0, 0, 0)
        Reopen(2, 3, dialog, Sub(d) Assert.Equal(DefLeft, CObj(d).ComboYes.SelectedIndex))
    End Sub

    <Fact>
    Public Sub LabelAndJump_StoreTheLabel()
        Reset()
        Put(DefLabel, 0, 0, Function() F.Forms.label, Sub(d)
                                                          d.ComboLabel.SelectedIndex = 3
                                                          d.ComboYes.SelectedIndex = DefBottom
                                                      End Sub)
        Put(DefJump, 0, 1, Function() F.Forms.jump, Sub(d) d.ComboLabel.SelectedIndex = 3)
        AssertCell(0, 0, DefLabel, DefBottom, 0, 3, 0)
        AssertCell(0, 1, DefJump, 0, 0, 3, 0)
        ' Index 3 reads back as "D", and the label test below reads 2 as "C" and 5 as "F", so the
        ' entries run in letter order from index 0.
        Reopen(0, 1, Function() F.Forms.jump, Sub(d) Assert.Equal("D", d.ComboLabel.Text))
    End Sub

    <Fact>
    Public Sub Beep_StoresTheNote()
        Reset()
        ' The note index goes straight into iData1 and is shown again as the entry text on
        ' reopening.
        Put(DefBeep, 4, 4, Function() F.Forms.beep, Sub(d) d.ComboOnnkai.SelectedIndex = 13)
        AssertCell(4, 4, DefBeep, 0, 0, 13, 0)
        Reopen(4, 4, Function() F.Forms.beep, Sub(d) Assert.Equal("4ド", d.ComboOnnkai.Text))
    End Sub

    <Fact>
    Public Sub SwitchCheck_StoresMaskAndCompareBits()
        Reset()
        ' Mask bit 3 gives 8 in iData1, and compare bits 0 and 5 give 1 + 32 = 33 in iData2; the
        ' two exits go to iYes and iNo.
        Put(DefSwitchCheck, 1, 1, Function() F.Forms.switchcheck, Sub(d)
                                                                      d._CheckMask_3.Checked = True
                                                                      d._CheckCompare_0.Checked = True
                                                                      d._CheckCompare_5.Checked = True
                                                                      d.ComboYes.SelectedIndex = DefTop
                                                                      d.ComboNo.SelectedIndex = DefLeft
                                                                  End Sub)
        AssertCell(1, 1, DefSwitchCheck, DefTop, DefLeft, 8, 33)
        Reopen(1, 1, Function() F.Forms.switchcheck, Sub(d)
                                                         Assert.True(d._CheckMask_3.Checked)
                                                         ' The compare box of a masked bit is expected to be
                                                         ' disabled, while compare bit 5 stays checked even
                                                         ' though its mask bit is clear.
                                                         Assert.False(d._CheckCompare_3.Enabled)
                                                         Assert.True(d._CheckCompare_5.Checked)
                                                         Assert.False(d._CheckCompare_1.Checked)
                                                     End Sub)
    End Sub

    <Fact>
    Public Sub TempCheck_StoresThresholdComparisonAndBothExits()
        Reset()
        Put(DefTempCheck, 5, 5, Function() F.Forms.tempcheck, Sub(d)
                                                                  ' Setting Value from code does not raise Scroll, so
                                                                  ' the event is raised with NewValue 25 for the
                                                                  ' dialog to pick up.
                                                                  Raise(d.HScroll1, "Scroll", New ScrollEventArgs(ScrollEventType.ThumbTrack, 0, 25))
                                                                  d.ComboCompare.SelectedIndex = 1
                                                                  d.ComboYes.SelectedIndex = DefBottom
                                                                  d.ComboNo.SelectedIndex = DefRight
                                                              End Sub)
        ' The comparison index 1 is stored in iData2 and the threshold 25 in iData1.
        AssertCell(5, 5, DefTempCheck, DefBottom, DefRight, 25, 1)
        Reopen(5, 5, Function() F.Forms.tempcheck, Sub(d)
                                                       Assert.Equal(25, d.HScroll1.Value)
                                                       Assert.Equal("以下", d.ComboCompare.Text)
                                                   End Sub)
    End Sub

    <Fact>
    Public Sub TempLogAndTimerSleep_StoreTheScrollBarsValue()
        Reset()
        ' As with tempcheck, each value reaches the dialog only through the raised Scroll event
        ' and ends up in iData1.
        Put(DefTempLog, 6, 0, Function() F.Forms.templog, Sub(d) Raise(d.HScroll1, "Scroll", New ScrollEventArgs(ScrollEventType.ThumbTrack, 0, 60)))
        Put(DefTimerSleep, 7, 0, Function() F.Forms.timersleep, Sub(d) Raise(d.HScroll1, "Scroll", New ScrollEventArgs(ScrollEventType.ThumbTrack, 0, 15)))
        AssertCell(6, 0, DefTempLog, 0, 0, 60, 0)
        AssertCell(7, 0, DefTimerSleep, 0, 0, 15, 0)
        Reopen(7, 0, Function() F.Forms.timersleep, Sub(d) Assert.Equal(15, d.HScroll1.Value))
    End Sub

    <Fact>
    Public Sub WatchCheck_PacksCompareHourAndMinute()
        Reset()
        Put(DefWatchCheck, 2, 2, Function() F.Forms.watchcheck, Sub(d)
                                                                    d.ComboCompare.SelectedIndex = 2
                                                                    d.ComboHour.SelectedIndex = 13
                                                                    d.ComboMin.SelectedIndex = 45
                                                                End Sub)
        AssertCell(2, 2, DefWatchCheck, 0, 1, 19, 109)
        ' Reopening confirms that the dialog turns the stored numbers back into hour 13, minute 45
        ' and the chosen comparison.
        Reopen(2, 2, Function() F.Forms.watchcheck, Sub(d)
                                                        Assert.Equal("13", d.ComboHour.Text)
                                                        Assert.Equal("45", d.ComboMin.Text)
                                                        Assert.Equal("なら", d.ComboCompare.Text)
                                                    End Sub)
    End Sub

    <Fact>
    Public Sub DotVisible_StoresTheDotsInTheExtensionTables()
        Reset()
        Put(DefDotVisible, 3, 3, Function() F.Forms.dotvisible, Sub(d)
                                                                    ' The dot pad is 16 by 16 dots of 10 pixels each, so
                                                                    ' (25, 5) is column 2, row 0 and (25, 35) is column
                                                                    ' 2, row 3.
                                                                    d.Button1.PerformClick()
                                                                    Raise(d.PictureDot, "MouseDown", New MouseEventArgs(MouseButtons.Left, 1, 25, 5, 0))
                                                                    Raise(d.PictureDot, "MouseDown", New MouseEventArgs(MouseButtons.Left, 1, 25, 35, 0))
                                                                End Sub)
        Dim pat(DefExDataSize) As Integer
        ' ex_get returns -1 on success; iData1 of the dot block holds the table ID, and table 0 is
        ' read into pat.
        Run(Sub() Assert.Equal(-1, Main_.ex_get(iData1(3, 3), 0, pat)))
        Assert.Equal(DefDotVisible, iType(3, 3))
        ' Each column is one entry with row r as bit 2^r, so rows 0 and 3 of column 2 give 1 + 8 =
        ' 9 and column 1 stays 0.
        Assert.Equal(1 + 8, pat(2))
        Assert.Equal(0, pat(1))
        Reopen(3, 3, Function() F.Forms.dotvisible, Sub(d)
                                                        Dim b As New Bitmap(160, 160)
                                                        d.PictureDot.DrawToBitmap(b, New Rectangle(0, 0, 160, 160))
                                                        ' Pixel (25, 35) falls on the dot that was set; (15,
                                                        ' 35) lies in column 1, which was never set.
                                                        Assert.Equal(Color.Red.ToArgb(), b.GetPixel(25, 35).ToArgb())
                                                        Assert.NotEqual(Color.Red.ToArgb(), b.GetPixel(15, 35).ToArgb())
                                                    End Sub)
    End Sub

    <Fact>
    Public Sub TextVisible_StoresTheTextAndTheScrollSettings()
        Reset()
        Put(DefTextVisible, 4, 1, Function() F.Forms.textvisible, Sub(d)
                                                                      d.TextBox1.Text = "AB"
                                                                      d.ComboScrollType.SelectedIndex = 2
                                                                      d.ComboScrollDirection.SelectedIndex = 1
                                                                      d.ComboScrollSpeed.SelectedIndex = 3
                                                                  End Sub)
        Dim font(DefExDataSize) As Integer
        ' Table 1 of the text block's ID is read, and the code of "B" is expected at position 16.
        Run(Sub() Assert.Equal(-1, Main_.ex_get(iData1(4, 1), 1, font)))
        Assert.Equal(AscW("B"), font(16))
        ' The scroll settings pack into iData2 as type times 64 plus direction times 16 plus
        ' speed, so 2, 1 and 3 give 128 + 16 + 3 = 147.
        Assert.Equal(2 * 64 + 1 * 16 + 3, iData2(4, 1))
        Reopen(4, 1, Function() F.Forms.textvisible, Sub(d)
                                                         Assert.Equal("AB", d.TextBox1.Text)
                                                         Assert.Equal("ループ", d.ComboScrollType.Text)
                                                     End Sub)
        ' Opened on another block type, the text and dot dialogs start empty, whatever its iData1 names.
        Run(Sub()
                iType(5, 1) = DefBeep
                iData1(5, 1) = iData1(4, 1)
            End Sub)
        Put(DefTextVisible, 5, 1, Function() F.Forms.textvisible, Sub(d) Assert.Equal("", d.TextBox1.Text))
        ' Cell (4, 1) holds a text block, so the dot dialog must show none of that block's table
        ' as dots.
        Put(DefDotVisible, 4, 1, Function() F.Forms.dotvisible, Sub(d)
                                                                    Dim b As New Bitmap(160, 160)
                                                                    d.PictureDot.DrawToBitmap(b, New Rectangle(0, 0, 160, 160))
                                                                    ' The middle of each of the 256 dots is sampled, at
                                                                    ' 10 * column + 5 and 10 * row + 5.
                                                                    Assert.DoesNotContain(Color.Red.ToArgb(), From i In Enumerable.Range(0, 256) Select b.GetPixel(10 * (i Mod 16) + 5, 10 * (i \ 16) + 5).ToArgb())
                                                                End Sub)
    End Sub

    <Fact>
    Public Sub Cancel_StoresNothing_AndASecondCellShowsItsOwnValues()
        Reset()
        Put(DefLabel, 0, 0, Function() F.Forms.label, Sub(d) d.ComboLabel.SelectedIndex = 2)
        Put(DefLabel, 1, 0, Function() F.Forms.label, Sub(d) d.ComboLabel.SelectedIndex = 5)
        Reopen(0, 0, Function() F.Forms.label, Sub(d)
                                                   Assert.Equal("C", d.ComboLabel.Text)
                                                   ' The change to index 9 is cancelled, so iData1(0,
                                                   ' 0) must keep 2.
                                                   d.ComboLabel.SelectedIndex = 9
                                               End Sub)
        ' Cell (1, 0) shows its own "F", with nothing left over from the dialog opened on the
        ' previous cell.
        Reopen(1, 0, Function() F.Forms.label, Sub(d) Assert.Equal("F", d.ComboLabel.Text))
        Assert.Equal(2, iData1(0, 0))
    End Sub
End Class
