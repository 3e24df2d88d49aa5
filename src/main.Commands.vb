' Implements the form's editing commands on a grid of blocks held in parallel arrays (iType, iYes,
' iNo, iData1, iData2, with iSel = -1 marking a selected cell). Cut and copy fill the iClip*
' arrays and iClipSizeX/Y, which paste reads later, so paste depends on an earlier cut or copy.
' Keyboard shortcuts call the same button handlers. Transfer writes the grid and the
' extension-module table to block.h and then launches make.bat. Settings are kept in an ini file.
' The ex_* routines manage a fixed-size table of extension records keyed by ID and number.
#Region "Imports ステートメント"

Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

#End Region

Partial Public Class main
	Inherits System.Windows.Forms.Form

#Region "ブロック切り取り"
	''' <summary>
	''' Finds the bounding box of selected non-empty cells and moves the selected cells in that box
	''' into the clip arrays at box-relative positions. For example, with selected cells at (2,1)
	''' and (4,3) the box is X1=2..X2=4, Y1=1..Y2=3, the size is 3x3, and clip(0,0) maps to
	''' grid(2,1).
	''' </summary>
	Private Sub ButtonCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCut.Click
		Dim ix, iy As Integer
        Dim i_selected As Integer

        '範囲の計算
        iClipX1 = DefX
		iClipX2 = -1
		iClipY1 = DefY
		iClipY2 = -1
		i_selected = 0
		For iy = 0 To DefY - 1
			For ix = 0 To DefX - 1
				If iType(ix, iy) <> DefNone And iSel(ix, iy) = -1 Then
					i_selected = -1
					If ix < iClipX1 Then iClipX1 = ix
					If iClipX2 < ix Then iClipX2 = ix
					If iy < iClipY1 Then iClipY1 = iy
					If iClipY2 < iy Then iClipY2 = iy
				End If
			Next ix
		Next iy

		If i_selected = 0 Then
			MsgBox("ブロックが選択されていません")
			Exit Sub
		End If

		' Both sizes are at least 1 here, because at least one cell set X1<=X2 and Y1<=Y2.
		iClipSizeX = iClipX2 - iClipX1 + 1
		iClipSizeY = iClipY2 - iClipY1 + 1

		For iy = 0 To iClipSizeY - 1
			For ix = 0 To iClipSizeX - 1
				If iSel(iClipX1 + ix, iClipY1 + iy) = -1 Then
                    Debug.Print("切り取り中")
                    Debug.Print("X=" & ix & " Y=" & iy)
                    iClipType(ix, iy) = iType(iClipX1 + ix, iClipY1 + iy)           'クリップボードにコピー
                    iClipYes(ix, iy) = iYes(iClipX1 + ix, iClipY1 + iy)
                    iClipNo(ix, iy) = iNo(iClipX1 + ix, iClipY1 + iy)
                    iClipData1(ix, iy) = iData1(iClipX1 + ix, iClipY1 + iy)
                    iClipData2(ix, iy) = iData2(iClipX1 + ix, iClipY1 + iy)
                    ' Stores True for selected cells, so paste can restore the selection. Source
                    ' cells are then zeroed and deselected, which is what makes this a cut rather
                    ' than a copy.
                    iClipSel(ix, iy) = (iSel(iClipX1 + ix, iClipY1 + iy) <> 0)
                    iType(iClipX1 + ix, iClipY1 + iy) = 0                       '切り取り（ブロックの内容を消す）
                    iYes(iClipX1 + ix, iClipY1 + iy) = 0
                    iNo(iClipX1 + ix, iClipY1 + iy) = 0
                    iData1(iClipX1 + ix, iClipY1 + iy) = 0
                    iData2(iClipX1 + ix, iClipY1 + iy) = 0
                    iSel(iClipX1 + ix, iClipY1 + iy) = 0
                Else
                    ' Unselected cells inside the box are stored as zeros, so the clip holds only
                    ' the selected shape.
                    iClipType(ix, iy) = 0                                           'クリップボードは初期化
                    iClipYes(ix, iy) = 0
                    iClipNo(ix, iy) = 0
                    iClipData1(ix, iy) = 0
                    iClipData2(ix, iy) = 0
                    iClipSel(ix, iy) = False
				End If
			Next ix
		Next iy

        ' Marks the document as changed, because the grid content was altered.
        iEditState = 1                                                  '編集中
		Refresh()
	End Sub
#End Region

#Region "ブロックコピー"
	''' <summary>
	''' Uses the same bounding-box and clip-filling logic as cut, but only deselects the source
	''' cells and leaves their content. iEditState is not touched, since the grid content is
	''' unchanged.
	''' </summary>
	Private Sub ButtonCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCopy.Click
		Dim ix, iy As Integer
        Dim i_selected As Integer

        '範囲の計算
        iClipX1 = DefX
		iClipX2 = -1
		iClipY1 = DefY
		iClipY2 = -1
		i_selected = 0
		For iy = 0 To DefY - 1
			For ix = 0 To DefX - 1
				If iType(ix, iy) <> DefNone And iSel(ix, iy) = -1 Then
					i_selected = -1
					If ix < iClipX1 Then iClipX1 = ix
					If iClipX2 < ix Then iClipX2 = ix
					If iy < iClipY1 Then iClipY1 = iy
					If iClipY2 < iy Then iClipY2 = iy
				End If
			Next ix
		Next iy

		If i_selected = 0 Then
			MsgBox("ブロックが選択されていません")
			Exit Sub
		End If

		iClipSizeX = iClipX2 - iClipX1 + 1
		iClipSizeY = iClipY2 - iClipY1 + 1

		For iy = 0 To iClipSizeY - 1
			For ix = 0 To iClipSizeX - 1
				If iSel(iClipX1 + ix, iClipY1 + iy) = -1 Then
                    Debug.Print("コピー中")
                    Debug.Print("X=" & ix & " Y=" & iy)
                    iClipType(ix, iy) = iType(iClipX1 + ix, iClipY1 + iy)           'クリップボードにコピー
                    iClipYes(ix, iy) = iYes(iClipX1 + ix, iClipY1 + iy)
                    iClipNo(ix, iy) = iNo(iClipX1 + ix, iClipY1 + iy)
                    iClipData1(ix, iy) = iData1(iClipX1 + ix, iClipY1 + iy)
                    iClipData2(ix, iy) = iData2(iClipX1 + ix, iClipY1 + iy)
                    iClipSel(ix, iy) = (iSel(iClipX1 + ix, iClipY1 + iy) <> 0)
                    iSel(iClipX1 + ix, iClipY1 + iy) = 0                            'コピー（選択解除）
                Else
                    iClipType(ix, iy) = 0                                           'クリップボードは初期化
                    iClipYes(ix, iy) = 0
                    iClipNo(ix, iy) = 0
                    iClipData1(ix, iy) = 0
                    iClipData2(ix, iy) = 0
                    iClipSel(ix, iy) = False
                End If
            Next ix
		Next iy

		Refresh()
	End Sub
#End Region

#Region "ブロック貼り付け"
	''' <summary>
	''' Pastes the clip with its top-left cell at the single selected cell. Every selection is
	''' cleared while counting, even when the count check then rejects the paste.
	''' </summary>
	Private Sub ButtonPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPaste.Click

        Dim ix_first, iy_first As Integer

        Dim ix, iy As Integer
        Dim i_selected As Integer
        Dim iAns As Integer
        Dim i_replace, i_overflow As Integer

        '貼り付けエリアの数算
        i_selected = 0
		For iy = 0 To DefY - 1
			For ix = 0 To DefX - 1
				' Records the last selected cell found. The check below ensures it is the only
				' one.
				If iSel(ix, iy) = -1 Then
					iSel(ix, iy) = 0
					i_selected = i_selected + 1
					ix_first = ix
					iy_first = iy
				End If
            Next ix
        Next iy

        '貼り付けエリアが１つ選択されているか
        If i_selected <> 1 Then
            MsgBox("1つの貼り付け場所を選択した状態で貼り付けしてください。")
            Exit Sub
        End If

        '初期化
        i_replace = 0
        i_overflow = 0

        '範囲の計算
        For iy = 0 To iClipSizeY - 1
            For ix = 0 To iClipSizeX - 1
                If 0 <= ix_first + ix And ix_first + ix < DefX And 0 <= iy_first + iy And iy_first + iy < DefY Then
                    If iType(ix_first + ix, iy_first + iy) <> DefNone And iClipType(ix, iy) <> DefNone Then
                        i_replace = -1
                    End If
                Else
                    i_overflow = -1
                End If
            Next ix
        Next iy

        'クリップはみ出し
        iAns = vbYes
        If iAns = vbYes And i_overflow = -1 Then
            iAns = MsgBox("ブロックがはみ出ますが貼り付けますか？", MsgBoxStyle.YesNo)
        End If

        'クリップ上書き
        If iAns = vbYes And i_replace = -1 Then
            iAns = MsgBox("ブロックを置き換えますか？", MsgBoxStyle.YesNo)
        End If

        If iAns = vbNo Then
            Exit Sub
        End If

        For iy = 0 To iClipSizeY - 1                                                    '貼り付け
            For ix = 0 To iClipSizeX - 1
                ' Clip cells whose type is DefNone are skipped, so they leave the target cell
                ' unchanged. Cells past the grid edge are dropped silently.
                If iClipType(ix, iy) <> DefNone Then
                    If 0 <= ix_first + ix And ix_first + ix < DefX And 0 <= iy_first + iy And iy_first + iy < DefY Then
                        iType(ix_first + ix, iy_first + iy) = iClipType(ix, iy)         'クリップボードからコピー
                        iYes(ix_first + ix, iy_first + iy) = iClipYes(ix, iy)           'クリップボードからコピー
                        iNo(ix_first + ix, iy_first + iy) = iClipNo(ix, iy)             'クリップボードからコピー
                        iData1(ix_first + ix, iy_first + iy) = iClipData1(ix, iy)       'クリップボードからコピー
                        iData2(ix_first + ix, iy_first + iy) = iClipData2(ix, iy)       'クリップボードからコピー
                        ' iClipSel is Boolean. With Option Strict Off, True converts to -1, the
                        ' same selection marker the other handlers test for.
                        iSel(ix_first + ix, iy_first + iy) = iClipSel(ix, iy)           '選択状態に
                    End If
                End If
            Next ix
        Next iy

        iEditState = 1                                                  '編集中
        Refresh()
    End Sub
#End Region

#Region "ブロック削除"
	''' <summary>
	''' Clears content and selection of every selected cell in the bounding box of selected
	''' non-empty cells. Nothing is copied to the clip.
	''' </summary>
	Private Sub ButtonDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDelete.Click
		Dim ix, iy As Integer
		Dim i_selected As Integer
		Dim ix_min As Integer = DefX
		Dim ix_max As Integer = -1
		Dim iy_min As Integer = DefY
		Dim iy_max As Integer = -1
		Dim select_size_x, select_size_y As Integer

        '範囲の計算
        i_selected = 0
        For iy = 0 To DefY - 1
            For ix = 0 To DefX - 1
                If iType(ix, iy) <> DefNone And iSel(ix, iy) = -1 Then
                    i_selected = -1
                    If ix < ix_min Then ix_min = ix
                    If ix_max < ix Then ix_max = ix
                    If iy < iy_min Then iy_min = iy
                    If iy_max < iy Then iy_max = iy
                End If
            Next ix
        Next iy

        If i_selected = 0 Then
            MsgBox("ブロックが選択されていません")
            Exit Sub
        End If

        select_size_x = ix_max - ix_min + 1
        select_size_y = iy_max - iy_min + 1

        For iy = 0 To select_size_y - 1
            For ix = 0 To select_size_x - 1
                If iSel(ix_min + ix, iy_min + iy) = -1 Then
                    iType(ix_min + ix, iy_min + iy) = 0         '削除（ブロックの内容を消す）
                    iYes(ix_min + ix, iy_min + iy) = 0
                    iNo(ix_min + ix, iy_min + iy) = 0
                    iData1(ix_min + ix, iy_min + iy) = 0
                    iData2(ix_min + ix, iy_min + iy) = 0
                    iSel(ix_min + ix, iy_min + iy) = 0
                End If
            Next ix
        Next iy

        iEditState = 1                                                  '編集中
        Refresh()
    End Sub
#End Region

#Region "転送"
	''' <summary>
	''' Requires a detected USB serial port and a passing block_check, both signalled by -1. It then
	''' writes block.h into the batch folder and starts make.bat with the folder paths and COM port
	''' as arguments.
	''' </summary>
	Private Sub ButtonTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTransfer.Click

        Dim ix, iy As Integer
        Dim cFileName As String                         'ファイル名です
        Dim cPath As String                             '転送でだすコマンド

        If com_auto() <> -1 Then
            Exit Sub
        End If

        If block_check() <> -1 Then
            Exit Sub
        End If

        cFileName = sBatchpath & "\block.h"

        Try
            ' File number 1 is shared with the ini routines. The handle is closed before this
            ' method returns, so the numbers do not clash.
            FileOpen(1, cFileName, OpenMode.Output)     'ファイルを開きます
        Catch
            MsgBox("block.h を作成できません")
            Exit Sub
        End Try
        ' sXTAL_OUTER is written as-is into the define, with no formatting.
        Print(1, "#define XTAL_OUTER " & sXTAL_OUTER & vbCrLf)            '水晶発信器周波数
        Print(1, "const st_block" & vbTab & "block[DefY][DefX]={" & vbCrLf)                '開始データの変更
        For iy = 0 To DefY - 1
            For ix = 0 To DefX - 1
                ' Each cell is written as five 2-digit hex bytes, one grid row per text line, with
                ' a comma after every value. For example, 10 gives Hex "A", then "00A", and Right
                ' keeps "0A". A value of 300 gives "12C", which becomes "2C", so only the low byte
                ' survives.
                Print(1, "0x" & VB.Right("00" & Hex(iType(ix, iy)), 2))                 'ﾌｧｲﾙを書き込みます
                Print(1, ",")
                Print(1, "0x" & VB.Right("00" & Hex(iYes(ix, iy)), 2))
                Print(1, ",")
                Print(1, "0x" & VB.Right("00" & Hex(iNo(ix, iy)), 2))
                Print(1, ",")
                Print(1, "0x" & VB.Right("00" & Hex(iData1(ix, iy)), 2))
                Print(1, ",")
                Print(1, "0x" & VB.Right("00" & Hex(iData2(ix, iy)), 2))
                Print(1, ",   ")
            Next ix
            Print(1, vbCrLf)                                                            'ﾌｧｲﾙを書き込みます
        Next iy
        Print(1, "};")                                                        '終了データの変更
        Print(1, vbCrLf)
        Print(1, "const st_ex" & vbTab & "ex[DefExSize]={" & vbCrLf)                '開始データの変更
        For ix = 0 To DefExSize - 1
            ' Extension records use 4 hex digits per value: ID, number, then DefExDataSize data
            ' words.
            Print(1, "0x" & VB.Right("0000" & Hex(iExID(ix)), 4))                 'ﾌｧｲﾙを書き込みます
            Print(1, ",")
            Print(1, "0x" & VB.Right("0000" & Hex(iExNum(ix)), 4))
            Print(1, ",")
            For iy = 0 To DefExDataSize - 1
                Print(1, "0x" & VB.Right("0000" & Hex(iExData(ix, iy)), 4))
                Print(1, ",")
            Next iy
            Print(1, vbCrLf)                                                            'ﾌｧｲﾙを書き込みます
        Next ix
        Print(1, "};")                                                        '終了データの変更

        FileClose(1)                                    ' ファイルを閉じます。

        'COMポート名に不正な文字が含まれていないか
        If sComport Is Nothing OrElse Not System.Text.RegularExpressions.Regex.IsMatch(sComport, "^[A-Za-z0-9]+$") Then
            MsgBox("COMポートの設定が正しくありません。")
            Exit Sub
        End If

        ' Only the batch path is quoted. The other folders are passed in short-path form so that
        ' they can go unquoted as separate arguments.
        cPath = """" & sBatchpath & "\make.bat"" "
        cPath = cPath & GetShortPath(sBatchpath) & " "
        cPath = cPath & GetShortPath(sCompilerpath) & " "
        cPath = cPath & GetShortPath(sWriterpath) & " "
        cPath = cPath & sComport                                  'ＣＯＭ１

        Try
            ' Shell does not wait for the batch to finish; a launch failure is shown.
            Shell(cPath, AppWinStyle.NormalFocus)
        Catch
            MsgBox("make.bat を起動できません")
        End Try
    End Sub

    ''' <summary>
    ''' The ANSI entry point is declared, so the paths are marshalled as ANSI strings.
    ''' </summary>
    Declare Function GetShortPathName Lib "kernel32.dll" Alias "GetShortPathNameA" _
    (ByVal lpszLongPath As String, ByVal lpszShortPath As System.Text.StringBuilder, ByVal cchBuffer As Integer) As Integer

    ''' <summary>
    ''' Converts a path to its short form through a 1023-character buffer. The API's return count is
    ''' not checked, so the result is whatever the buffer holds after the call.
    ''' </summary>
    Public Shared Function GetShortPath(ByVal path As String) As String
        Dim result As New System.Text.StringBuilder(1023)                      'GetShortPathNameの結果を受け取るStringBuilder
        GetShortPathName(path, result, result.Capacity)                         '短いパスを取得する
        Return result.ToString()                                                'StringBuilderから文字列を取り出し、戻り値とする
    End Function

#End Region

#Region "INI 開ける"
	''' <summary>
	''' Sets every default first, so a missing or partly readable ini file leaves the defaults in
	''' place for the values not read. A failure to create the settings folder is only logged.
	''' </summary>
	Private Sub ini_open()
		sBatchpath = My.Application.Info.DirectoryPath & "\source_r8c_35a"
		sCompilerpath = My.Application.Info.DirectoryPath & "\Renesas\Hew\Tools\Renesas\nc30wa\v544r00"
		sWriterpath = My.Application.Info.DirectoryPath
		sComport = "COM1"
		sXTAL_OUTER = "1"
		sCOM_AUTO = "1"

		Try
			Debug.Print("Path=" & GetSettingPath())
			System.IO.Directory.CreateDirectory(GetSettingPath())
		Catch
			Debug.Print("フォルダを作れませんでした Path=" & GetSettingPath())
		End Try

		' iniファイルのオープン
		Try
			FileOpen(1, GetSettingPath() & "\" & My.Application.Info.AssemblyName & ".ini", OpenMode.Input)
		Catch
			Exit Sub
		End Try

		Try
			' The read order matches the WriteLine order in ini_save. If a read fails partway, the
			' values already read are kept and the rest keep their defaults.
			Input(1, sComport)                        'ファイルを読み込みます
			Input(1, sXTAL_OUTER)                     'ファイルを読み込みます
			Input(1, sCOM_AUTO)                       'ファイルを読み込みます
		Catch
		End Try

		FileClose(1)                                    ' Close file
	End Sub
#End Region

#Region "INI 書き込む"
	''' <summary>
	''' Writes the three settings in one comma-separated record. If the file cannot be opened, the
	''' settings are not saved and no message is shown.
	''' </summary>
	Private Sub ini_save()
		' iniファイルのオープン
		Try
			FileOpen(1, GetSettingPath() & "\" & My.Application.Info.AssemblyName & ".ini", OpenMode.Output)
		Catch
			Exit Sub
		End Try

		'書き込み処理
		WriteLine(1, sComport, sXTAL_OUTER, sCOM_AUTO)

		'書き込み無事終了
		FileClose(1)
    End Sub
#End Region

#Region "キーダウンコード"
	Private Sub main_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

		Debug.Print("main_KeyDown")
		Dim i_x, i_y As Integer
		'移動中を止める処理
		If e.KeyData <> Keys.Space And System.Windows.Forms.Control.ModifierKeys <> System.Windows.Forms.Keys.Control Or iMouseState = DefMouseIconDrag Or iMouseState = DefMouseIconDrop Then
			iRectDownX = -1                                         '四角の座標（左上）
			iRectDownY = -1
			iRectUpX = -1                                           '四角の座標（右下）
			iRectUpY = -1
			' When a picture move is cancelled, the held move buffer is written back into the grid
			' at iMoveX1/iMoveY1 for cells flagged in iMoveSel.
			If iMouseState = DefMousePictureDrop Then                                 '移動しているときに止めたとき
				For i_y = 0 To iMoveSizeY - 1
					For i_x = 0 To iMoveSizeX - 1
						If iMoveSel(i_x, i_y) = True Then
							iType(iMoveX1 + i_x, iMoveY1 + i_y) = iMoveType(i_x, i_y)                       '設定をコピー
							iYes(iMoveX1 + i_x, iMoveY1 + i_y) = iMoveYes(i_x, i_y)                         '設定をコピー
							iNo(iMoveX1 + i_x, iMoveY1 + i_y) = iMoveNo(i_x, i_y)                           '設定をコピー
							iData1(iMoveX1 + i_x, iMoveY1 + i_y) = iMoveData1(i_x, i_y)                     '設定をコピー
							iData2(iMoveX1 + i_x, iMoveY1 + i_y) = iMoveData2(i_x, i_y)                     '設定をコピー
							iSel(iMoveX1 + i_x, iMoveY1 + i_y) = iMoveSel(i_x, i_y)                         '選択状態をコピー
						End If
					Next i_x
				Next i_y
			End If

			Picture3.Enabled = False
			Picture3.Visible = False
			iMouseState = DefMouseNone
			Refresh()
		End If
		' Shortcuts reuse the button handlers, so they show the same messages and checks. Space
		' switches focus to the horizontal scroll bar through scroll_select.
		Select Case e.KeyData
			Case Keys.Control Or Keys.X                      ' Ctrl+X キーが押されたとき
				ButtonCut_Click(sender, e)
			Case Keys.Control Or Keys.C                      ' Ctrl+C キーが押されたとき
				ButtonCopy_Click(sender, e)
			Case Keys.Control Or Keys.V                      ' Ctrl+V キーが押されたとき
				ButtonPaste_Click(sender, e)
			Case Keys.Delete                          ' Delete キーが押されたとき
				ButtonDelete_Click(sender, e)
			Case Keys.F5                          ' F5 キーが押されたとき
				ButtonTransfer_Click(sender, e)
			Case Keys.Space
				Debug.Print("スペース押した")
				iScrollState = 1
				scroll_select()
		End Select
	End Sub
#End Region

#Region "キーアップコード"
	''' <summary>
	''' Releasing Space returns focus to the vertical scroll bar, so Space works as a
	''' hold-to-scroll-horizontally modifier.
	''' </summary>
	Private Sub main_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
		If e.KeyCode = Keys.Space Then
			Debug.Print("スペース離した")
			iScrollState = 0
			scroll_select()
		End If
    End Sub

#End Region

#Region "スクロールセレクト"
	''' <summary>
	''' iScrollState decides which scroll bar gets focus and therefore receives the following
	''' keyboard scrolling input.
	''' </summary>
	Private Sub scroll_select()
		If iScrollState = 0 Then
			VScroll1.Select()
		Else
			HScroll1.Select()
		End If
	End Sub
#End Region

#Region "auto Com設定"
	''' <summary>
	''' Returns -1 when a "USB Serial Port" device is found. Any other result from searchComName is
	''' taken as the COM number. The port setting is overwritten only when sCOM_AUTO is "1".
	''' Exceptions are swallowed and leave the result 0, which shows the cable message.
	''' </summary>
	Private Function com_auto() As Integer
		Dim ret As Integer

		Try
			' The function name serves as the return variable, so it is set to 0 first and only
			' raised to -1 on success.
			com_auto = 0

			ret = searchComName("USB Serial Port")
			If ret <> -1 Then
				If sCOM_AUTO = "1" Then
					sComport = "COM" & ret
                End If
                com_auto = -1
			End If
		Catch
		End Try

		If com_auto = 0 Then
			MsgBox("USBケーブルが接続されていません。")
		End If

	End Function
#End Region

#Region "拡張モジュールのクリア"
	''' <summary>
	''' Resets every slot. A slot with ID 0 counts as free in ex_put, ex_get and ex_erase.
	''' </summary>
	Public Sub ex_clear()
		Dim ix, iy As Integer
		For ix = 0 To DefExSize - 1
			iExID(ix) = 0
			iExNum(ix) = 0
			For iy = 0 To DefExDataSize - 1
				iExData(ix, iy) = 0
			Next iy
		Next ix
	End Sub
#End Region

#Region "拡張モジュールの保存"
	''' <summary>
	''' Stores one record in the first free slot. It returns -1 on success and 0 when the table is
	''' full. exid is ByRef: a 0 is replaced by a newly generated unused ID that the caller
	''' receives.
	''' </summary>
	Public Function ex_put(ByRef exid As Integer, ByVal exnum As Integer, ByVal exdata() As Integer) As Integer
		Dim ix, iy, iTmp, i_hit As Integer

		If exid = 0 Then
			Do
				' Rnd returns values in [0,1), and CInt rounds, so the value is 0..100 before
				' adding 1, giving IDs 1..101. The loop retries until the ID matches no slot.
				iTmp = CInt(Rnd() * 100) + 1                             '乱数を発生（1-101）
				i_hit = -1                                                  'ヒットしなかったときは-1
				For ix = 0 To DefExSize - 1
					If iExID(ix) = iTmp Then                                    'ヒットしたとき
						i_hit = 0                                               'ヒットしたときは０
					End If
				Next ix
			Loop While i_hit = 0
			exid = iTmp
		End If

		' Writing number 0 first erases every record with this ID. Writing numbers 0, 1, 2 in that
		' order therefore replaces an object's whole record set.
		If exnum = 0 Then                                         '同じIDがあれば
			ex_erase(exid)                              '消去してから書き込む
		End If

		For ix = 0 To DefExSize - 1
			If iExID(ix) = 0 Then                                   '空いてる場所を見つけたとき
				iExID(ix) = exid                                    'ＩＤの書き込み
				iExNum(ix) = exnum
				For iy = 0 To DefExDataSize - 1
					' exdata must hold at least DefExDataSize elements.
					iExData(ix, iy) = exdata(iy)                    'データの書き込み
				Next iy
				Return -1
			End If
		Next ix
		MsgBox("ブロックを減らしてください。")                   '空いてる場所が無いとき
		Return 0
	End Function
#End Region

#Region "拡張モジュールの読み込み"
	''' <summary>
	''' Copies the data of the record matching both ID and number into exdata. It returns -1 when
	''' found and 0 otherwise, leaving exdata untouched.
	''' </summary>
	Public Function ex_get(ByVal exid As Integer, ByVal exnum As Integer, ByRef exdata() As Integer) As Integer
		Dim ix, iy As Integer

		For ix = 0 To DefExSize - 1
			' The exid <> 0 test keeps a zero ID from matching free slots.
			If (exid <> 0) And (iExID(ix) = exid) And (iExNum(ix) = exnum) Then  '同じＩＤがあれば
				For iy = 0 To DefExDataSize - 1
					exdata(iy) = iExData(ix, iy)                     'データ取り込み
				Next iy
				Return -1
			End If
		Next ix
		Return 0
	End Function
#End Region

#Region "拡張モジュールの消去"
	''' <summary>
	''' Frees every slot carrying this ID, whatever its number. An ID of 0 matches nothing, so free
	''' slots are left alone.
	''' </summary>
	Public Sub ex_erase(ByVal exid As Integer)
		Dim ix, iy As Integer

		For ix = 0 To DefExSize - 1
			If (exid <> 0) And (iExID(ix) = exid) Then              '同じＩＤがあれば
				iExID(ix) = 0                                       'ＩＤクリア
				iExNum(ix) = 0
				For iy = 0 To DefExDataSize - 1
					iExData(ix, iy) = 0                             'データクリア
				Next iy
			End If
		Next ix
	End Sub
#End Region

End Class
