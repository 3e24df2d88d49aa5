' Keeps the extension table consistent with the block grid and sets the clock of a device on the
' serial port. ex_check first frees table slots whose ID appears on no dot or text block. It then
' handles blocks that share one ID: the first block in row order keeps the ID, the others have
' their ID cleared, and the slot's records are passed through ex_get and ex_put. The watch-sync
' menu handler opens the port through Module1's comm functions. It sends the current time one
' character at a time and waits for an acknowledgement byte after each. Every exit after the port
' opens closes it.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports System.IO
Imports System.Text
Partial Public Class main
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Returns -1 on success and 0 when ex_put fails, matching the comm functions' convention.
	''' Example: if blocks (3,0) and (1,2) both carry ID 5, the scan reaches (3,0) first because Y
	''' is the outer loop, so (1,2) loses the ID.
	''' </summary>
	Public Function ex_check() As Integer
		
        ' Receives one record from ex_get. The bound DefExDataSize gives it 21 elements.
        Dim buf(Module1.DefExDataSize) As Integer
        For Num As Integer = 0 To Module1.DefExSize - 1
            If Module1.iExID(Num) <> 0 Then
                Dim Result As Integer = -1
                For Y As Integer = 0 To Module1.DefY - 1
                    For X As Integer = 0 To Module1.DefX - 1
                        If (Module1.iType(X, Y) = Module1.DefDotVisible Or Module1.iType(X, Y) = Module1.DefTextVisible) AndAlso Module1.iData1(X, Y) = Module1.iExID(Num) Then
                            Debug.Print("テーブル番号" & Num)
                            '見つかった場合
                            Result = 0
                        End If
                    Next
                Next
                ' Result stays -1 only when no dot or text block anywhere on the grid carries
                ' this ID.
                If Result = -1 Then
                    '見つからなかった場合
                    Module1.iExID(Num) = 0
                    Module1.iExNum(Num) = 0
                    For DataNum As Integer = 0 To Module1.DefExDataSize - 1
                        Module1.iExData(Num, DataNum) = 0
                    Next
                End If
            End If
        Next
        ' Second pass over the slots that survived the first. Each block carrying the slot's ID is
        ' compared with every other block that carries the same ID.
        For Num As Integer = 0 To Module1.DefExSize - 1
            If Module1.iExID(Num) <> 0 Then
                For Y As Integer = 0 To Module1.DefY - 1
                    For X As Integer = 0 To Module1.DefX - 1
                        If (Module1.iType(X, Y) = Module1.DefDotVisible Or Module1.iType(X, Y) = Module1.DefTextVisible) AndAlso Module1.iData1(X, Y) = Module1.iExID(Num) Then
                            For YY As Integer = 0 To Module1.DefY - 1
                                For XX As Integer = 0 To Module1.DefX - 1
                                    If (Module1.iType(XX, YY) = Module1.DefDotVisible Or Module1.iType(XX, YY) = Module1.DefTextVisible) AndAlso Module1.iData1(XX, YY) = Module1.iExID(Num) Then
                                        If XX <> X Or YY <> Y Then
                                            '同じIDを見つけた場合
                                            Module1.iData1(XX, YY) = 0
                                            ' Copies records 0, 1, 2 and so on of the kept ID
                                            ' until ex_get returns 0. ex_put receives the
                                            ' duplicate's iData1, which is 0 at this point.
                                            For DataNum As Integer = 0 To Module1.DefExSize - 1
                                                If ex_get(Module1.iExID(Num), DataNum, buf) = 0 Then
                                                    Exit For
                                                End If
                                                If ex_put(Module1.iData1(XX, YY), DataNum, buf) = 0 Then
                                                    Return 0 '失敗
                                                End If
                                            Next
                                        End If
                                    End If
                                Next
                            Next
                        End If
                    Next
                Next
            End If
        Next
        Return -1 '成功
    End Function

    Private Sub mnu_watchsync_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_watchsync.Click
		' Any result from com_auto other than -1 ends the handler before the port is opened.
		If com_auto() <> -1 Then
            Exit Sub
        End If
        If comm_open() <> -1 Then
            MsgBox("COMポートが開けません")
            Exit Sub
        End If

        Dim ret As Integer
        Dim rx(0) As Byte
        Dim time(6) As String
        Dim tx(0) As Byte
        ' Code page 1252 turns each one-character string into a single byte.
        Dim com_str As Encoding = Encoding.GetEncoding(1252)

        ' Sends "t" and then six digits HHMMSS, all from one reading of the clock. For example,
        ' 14:05:09 gives t,1,4,0,5,0,9. Int truncates the Double from "/", so 14 / 10 = 1.4 becomes 1.
        Dim tNow As Date = Now
        time(0) = "t"
        time(1) = Int(Hour(tNow) / 10).ToString
        time(2) = (Hour(tNow) Mod 10).ToString
        time(3) = Int(Minute(tNow) / 10).ToString
        time(4) = (Minute(tNow) Mod 10).ToString
        time(5) = Int(Second(tNow) / 10).ToString
        time(6) = (Second(tNow) Mod 10).ToString

        ' Handshake per character: send it, then read single bytes until a byte of value 42
        ' arrives or the read budget runs out.
        For ii As Integer = 0 To 6
            tx = com_str.GetBytes(time(ii))
            If comm_tx(tx) <> -1 Then
                MsgBox("時刻を合わせられません")
                comm_close()
                Exit Sub
            End If
            ret = 0
            Do
                ' Clearing the byte first means a read that times out with no data leaves 0 rather
                ' than an older value.
                rx(0) = 0
                If comm_rx(rx) <> -1 Then
                    MsgBox("時刻を合わせられません")
                    comm_close()
                    Exit Sub
                End If
                ret += 1
            Loop While rx(0) <> 42 And ret < 100
            ' With up to 100 reads of about 20 ms each under comm_open's timeouts, the wait gives
            ' up after roughly two seconds; a 42 on the last read still counts.
            If rx(0) <> 42 Then
                MsgBox("時刻を合わせられません")
                comm_close()
                Exit Sub
            End If
        Next
        comm_close()
    End Sub

    ''' <summary>
    ''' Builds the per-user application data path as AppData\CompanyName\AssemblyName. It only
    ''' combines strings and does not create the folder.
    ''' </summary>
    Public Shared Function GetSettingPath() As String
        Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), _
                Application.CompanyName & "\" & My.Application.Info.AssemblyName)
    End Function

End Class
