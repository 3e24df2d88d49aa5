''' <summary>Jobs 8 and 12: the transfer to the board and the watch time sync, on the stand-ins in stubs/.</summary>
Public Class TransferTests

    ''' <summary>
    ''' Folder holding block.h and make.log, which the transfer writes and the tests read back.
    ''' </summary>
    Private Shared ReadOnly Batch As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "source_r8c_35a")
    ''' <summary>
    ''' Folder is the Ui module's per-run temporary folder, so this log cannot clash with another
    ''' test run.
    ''' </summary>
    Private Shared ReadOnly BoardLog As String = IO.Path.Combine(Folder, "board.log")

    ''' <summary>Starts the board stand-in as COM3 and stops it when the test is done.</summary>
    Private Shared Function Board(ByVal ParamArray more() As String) As IDisposable
        ' Removes the last run's log, so each test reads only what the board received in this
        ' test.
        IO.File.Delete(BoardLog)
        Dim p As Process = Process.Start(New ProcessStartInfo(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "board"),
                                                              "3 " & BoardLog & " " & String.Join(" ", more)) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' Blocks until the board process prints one line, so the test's steps start only after
        ' that.
        p.StandardOutput.ReadLine()
        Return New Stopper(p)
    End Function

    Private Class Stopper
        Implements IDisposable
        Private ReadOnly p As Process
        Public Sub New(ByVal p As Process)
            Me.p = p
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Ends the board through the system kill command, then waits for it to exit so
            ' board.log is complete before the asserts read it.
            Process.Start("kill", CStr(p.Id)).WaitForExit()
            p.WaitForExit()
        End Sub
    End Class

    Private Shared Sub Clean()
        ' Reset sets sComport to COM1 and clears Messages; the deletes let the file asserts see
        ' only this test's output.
        Reset()
        IO.File.Delete(IO.Path.Combine(Batch, "block.h"))
        IO.File.Delete(IO.Path.Combine(Batch, "make.log"))
    End Sub

    <Fact>
    Public Sub Transfer_WritesBlockHAndRunsMakeBatWithTheFoundPort()
        Clean()
        Using Board()
            Run(Sub()
                    iType(0, 0) = DefStart
                    iType(1, 0) = DefBeep
                    iYes(1, 0) = DefLeft
                    iData1(1, 0) = 13
                    iExID(0) = 7
                    iExData(0, 16) = &H41
                    Main_.ButtonTransfer.PerformClick()
                End Sub)
        End Using
        Assert.Empty(Messages)
        Assert.Equal("COM3", sComport)
        Dim h() As String = IO.File.ReadAllLines(IO.Path.Combine(Batch, "block.h"))
        Assert.Equal("#define XTAL_OUTER 1", h(0))
        ' Cell (1,0) shows up as the second group; iData1 = 13 is its fourth value, 0x0D.
        Assert.StartsWith("0x01,0x00,0x00,0x00,0x00,   0x06,0x02,0x00,0x0D,0x00,   0x00,", h(2))
        ' Row 24 starts with iExID(0) = 7 as 0x0007; iExData(0,16) = &H41 appears as 0x0041.
        Assert.StartsWith("0x0007,0x0000,0x0000,", h(24))
        Assert.Contains(",0x0041,", h(24))
        Dim log As String = IO.Path.Combine(Batch, "make.log")
        Dim until As Date = Now.AddSeconds(10)
        ' Polls every 100 ms for up to 10 seconds until make.log ends with a line feed.
        Do Until (IO.File.Exists(log) AndAlso IO.File.ReadAllText(log).EndsWith(vbLf)) Or Now > until
            Threading.Thread.Sleep(100)
        Loop
        Dim args As String = sBatchpath & " " & sCompilerpath & " " & sWriterpath & " COM3"
        Assert.Equal(args, IO.File.ReadAllText(log).Trim())
    End Sub

    <Fact>
    Public Sub Transfer_StopsWithNoPortOrAGridThatBlockCheckRefuses()
        Clean()
        Run(Sub()
                iType(0, 0) = DefStart
                iYes(0, 0) = DefBottom
                ' No board is running yet, so this click gives the first expected message.
                Main_.ButtonTransfer.PerformClick()
            End Sub)
        Using Board()
            ' F5 tries again with the board on COM3; this grid fails the block check and produces
            ' the second message.
            Run(Sub() Raise(Main_, "KeyDown", New KeyEventArgs(Keys.F5)))
        End Using
        Assert.Equal({"USBケーブルが接続されていません。", "次のブロックがありません。X=0 Y=0"}, Messages)
        Assert.False(IO.File.Exists(IO.Path.Combine(Batch, "block.h")))
    End Sub

    <Fact>
    Public Sub WatchSync_SendsTAndTheTime()
        Reset()
        Dim sent As Date
        Using Board()
            Run(Sub()
                    sent = Now
                    Main_.mnu_watchsync.PerformClick()
                End Sub)
        End Using
        Assert.Empty(Messages)
        Dim got As String = IO.File.ReadAllText(BoardLog)
        ' "t" followed by six HHmmss digits makes 7 characters.
        Assert.Equal(7, got.Length)
        Assert.Equal("t"c, got(0))
        Dim t As Date = Date.ParseExact(got.Substring(1), "HHmmss", Nothing)
        ' Allows the board's time to be 1 second before or 5 seconds after the click.
        Assert.InRange((t.TimeOfDay - sent.TimeOfDay).TotalSeconds, -1, 5)
    End Sub

    <Fact>
    Public Sub WatchSync_StopsWhenTheBoardDoesNotAnswer()
        Reset()
        Using Board("silent")
            Run(Sub() Main_.mnu_watchsync.PerformClick())
        End Using
        Assert.Equal({"時刻を合わせられません"}, Messages)
        ' With "silent", the board still logs the "t" it was sent.
        Assert.Equal("t", IO.File.ReadAllText(BoardLog))
    End Sub
End Class
