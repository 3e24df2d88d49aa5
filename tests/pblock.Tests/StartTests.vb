''' <summary>Job 1 and 2: the start, the grid and its drawing, the scroll bars, block_check.</summary>
Public Class StartTests

    <Fact>
    Public Sub Start_LoadsSettingsImagesAndPalette()
        Run(Sub()
                Dim m As main = Main_
                ' Main_ is the same object as the default form instance that My.Forms gives.
                Assert.Same(m, pblock.My.MyProject.Forms.main)
                ' The batch path is the source_r8c_35a folder next to the program's assembly.
                Assert.Equal(IO.Path.GetDirectoryName(GetType(main).Assembly.Location) & "\source_r8c_35a", sBatchpath)
                Assert.Equal("1", sXTAL_OUTER)
                Assert.Equal(New Size(DefBlockSizeX, DefBlockSizeY), bBlock(DefTimerSleep).Size)
                Assert.Equal(New Size(DefArrowSizeX, DefArrowSizeY), bArrowYes(DefTop).Size)
                ' The start and nop images have different colours, so the shade checks in other
                ' tests can tell blocks apart.
                Assert.NotEqual(Shade(bBlock(DefStart)), Shade(bBlock(DefNop)))
                ' The toolbar buttons show the same bitmap objects held in bBlock.
                Assert.Same(bBlock(DefStart), m.Button1.Image)
                Assert.Same(bBlock(DefTimerSleep), m.Button14.Image)
            End Sub)
    End Sub

    <Fact>
    Public Sub BlockChange_DrawsBodyAndExitTabsWhereTheDirectionsSay()
        Run(Sub()
                Dim b As New Bitmap(96, 96)
                Using g As Graphics = Graphics.FromImage(b)
                    g.Clear(Color.Gray)
                    ' Draws a switch check block at (0,0) with its yes exit at the bottom and its
                    ' no exit on the left.
                    Main_.block_change(g, 0, 0, DefSwitchCheck, DefBottom, DefLeft, 0, 0, False)
                End Using
                ' (20,74) lies on the block's body.
                Assert.Equal(Shade(bBlock(DefSwitchCheck)), b.GetPixel(20, 74))
                ' The yes tab is at the bottom edge, the no tab at the left edge.
                Assert.Equal(Shade(bArrowYes(0)), b.GetPixel(56, 88))
                Assert.Equal(Shade(bArrowNo(0)), b.GetPixel(8, 56))
                ' The right and top edges stay grey, so a tab is drawn only on the two sides
                ' named.
                Assert.Equal(Color.Gray.ToArgb(), b.GetPixel(88, 40).ToArgb())
                Assert.Equal(Color.Gray.ToArgb(), b.GetPixel(40, 8).ToArgb())
            End Sub)
    End Sub

    <Fact>
    Public Sub Picture1_DrawsTheBlocksOfTheGridArrays()
        Reset()
        Run(Sub()
                iType(3, 2) = DefBeep
                iYes(3, 2) = DefTop
                iSel(3, 2) = True
                iType(1, 0) = DefNop
                iSel(5, 5) = True
                Dim b As New Bitmap(Main_.Picture1.Width, Main_.Picture1.Height)
                Main_.Picture1.DrawToBitmap(b, New Rectangle(0, 0, b.Width, b.Height))
                ' The empty but selected cell (5,5) starts at pixel 416 and is drawn in a colour
                ' other than grey. The unselected empty cell (6,5) next to it stays grey.
                Assert.NotEqual(Color.Gray.ToArgb(), b.GetPixel(16 + 400 + 4, 16 + 400 + 4).ToArgb())
                Assert.Equal(Color.Gray.ToArgb(), b.GetPixel(16 + 480 + 4, 16 + 400 + 4).ToArgb())
                ' The nop at (1,0) shows its plain block shade at pixel 100, 4 pixels inside its
                ' cell.
                Assert.Equal(Shade(bBlock(DefNop)), b.GetPixel(16 + 80 + 4, 16 + 4))
                ' The beep's up exit draws the normal arrow at y = 168, above the top edge of row
                ' 2, which is at 176.
                Assert.Equal(Shade(bArrowNorm(0)), b.GetPixel(32 + 240 + 8, 160 + 8))
                ' The selected beep is not drawn in its plain shade, so selection changes how a
                ' block looks.
                Assert.NotEqual(Shade(bBlock(DefBeep)), b.GetPixel(16 + 240 + 4, 16 + 160 + 4))
            End Sub)
    End Sub

    <Fact>
    Public Sub Scroll_MovesPicture1WithTheBars()
        Run(Sub()
                Raise(Main_.HScroll1, "Scroll", New ScrollEventArgs(ScrollEventType.ThumbPosition, 0, 300))
                Raise(Main_.VScroll1, "Scroll", New ScrollEventArgs(ScrollEventType.ThumbPosition, 0, 120))
                ' Picture1 moves opposite to the bar values, so a bar at 300 puts its left edge at
                ' -300.
                Assert.Equal(-300, Main_.Picture1.Left)
                Assert.Equal(-120, Main_.Picture1.Top)
                Raise(Main_.HScroll1, "Scroll", New ScrollEventArgs(ScrollEventType.ThumbPosition, 300, 0))
                Raise(Main_.VScroll1, "Scroll", New ScrollEventArgs(ScrollEventType.ThumbPosition, 120, 0))
                Assert.Equal(New Point(0, 0), Main_.Picture1.Location)
            End Sub)
    End Sub

    ' start at (0,0) -> label A at (1,0) -> jump to A at (2,0)
    Private Sub LayFlow()
        iType(0, 0) = DefStart
        iType(1, 0) = DefLabel
        iType(2, 0) = DefJump
        iYes(0, 0) = DefRight
        iYes(1, 0) = DefRight
    End Sub

    <Fact>
    Public Sub BlockCheck_PassesAFlowThatIsWhole()
        Reset()
        Run(Sub()
                LayFlow()
                ' block_check returns -1 when the flow passes, and no message is shown.
                Assert.Equal(-1, Main_.block_check())
                Assert.Empty(Messages)
            End Sub)
    End Sub

    <Theory>
    <InlineData("nostart", "開始ブロックがありません。")>
    <InlineData("twostarts", "開始ブロックが複数あります。X=5 Y=5")>
    <InlineData("emptyexit", "次のブロックがありません。X=1 Y=0")>
    <InlineData("offgrid", "次のブロックがありません。X=0 Y=0")>
    <InlineData("noexit", "次のブロックがありません。X=4 Y=4")>
    <InlineData("nolabel", "ジャンプ先のラベルがありません。X=2 Y=0")>
    Public Sub BlockCheck_RefusesAndNamesTheCell(ByVal fault As String, ByVal message As String)
        Reset()
        Run(Sub()
                LayFlow()
                Select Case fault
                    ' Without a start, the message names no cell.
                    Case "nostart" : iType(0, 0) = DefNop
                    ' The second start at (5,5) has a nop to its right. The error therefore comes
                    ' from the duplicate start itself, and it names that start's cell.
                    Case "twostarts" : iType(5, 5) = DefStart : iType(6, 5) = DefNop
                    ' The label now points down to (1,1), which is empty.
                    Case "emptyexit" : iYes(1, 0) = DefBottom
                    ' The start at row 0 points up, off the grid. The start's own cell is named.
                    Case "offgrid" : iYes(0, 0) = DefTop
                    ' The temp check at (4,4) has a nop to its right, and its no exit points down
                    ' to the empty cell (4,5). So (4,4) is named.
                    Case "noexit" : iType(4, 4) = DefTempCheck : iType(5, 4) = DefNop : iNo(4, 4) = DefBottom
                    ' The jump's data1 no longer matches the label's, which is 0, so the jump at
                    ' (2,0) is named.
                    Case "nolabel" : iData1(2, 0) = 1
                End Select
                ' A refusal returns 0 and shows exactly one message.
                Assert.Equal(0, Main_.block_check())
                Assert.Equal({message}, Messages)
            End Sub)
    End Sub
End Class
