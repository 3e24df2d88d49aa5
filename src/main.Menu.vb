Option Strict Off
Option Explicit On

Partial Public Class main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets PrintPage be attached through Handles. The document lives as long as the
    ''' form, so currentPage carries across the pages of one print.
    ''' </summary>
    Private WithEvents PrintDocument1 As New System.Drawing.Printing.PrintDocument

#Region "ファイル"
    Private Sub mnu_new_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_new.Click
        ' save_ask returns 0 when the user cancels or a requested save fails, and that aborts the
        ' command.
        If save_ask() = 0 Then
            Exit Sub
        End If
        grid_clear()
        ' An empty name makes the next plain save ask for a file name.
        sFilename = ""
        iEditState = 0
        Refresh()
    End Sub

    Private Sub mnu_open_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_open.Click
        If save_ask() = 0 Then
            Exit Sub
        End If
        If CommonDialog1Open.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If
        ' file_open clears the grid first, so a file that cannot be opened leaves an empty grid.
        file_open(CommonDialog1Open.FileName)
        sFilename = CommonDialog1Open.FileName
        ' Freshly loaded content counts as unchanged.
        iEditState = 0
        Refresh()
    End Sub

    Private Sub mnu_save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_save.Click
        file_save_menu(False)
    End Sub

    Private Sub mnu_save_as_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_save_as.Click
        file_save_menu(True)
    End Sub

    Private Sub mnu_end_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_end.Click
        If save_ask() = 0 Then
            Exit Sub
        End If
        Me.Close()
    End Sub

    '保存（名前が無いか、名前を付けるときはファイル名を聞く）。保存したら -1
    Private Function file_save_menu(ByVal save_as As Boolean) As Integer
        Dim fname As String = sFilename
        ' A plain save with no file name yet behaves like Save As.
        If save_as Or fname = "" Then
            If CommonDialog1Save.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                Return 0
            End If
            fname = CommonDialog1Save.FileName
        End If
        ' The name and the unchanged state are set only after a successful write, so a failed save
        ' keeps the old name and the unsaved mark.
        If file_save(fname) = 0 Then
            MsgBox("保存できません。")
            Return 0
        End If
        sFilename = fname
        iEditState = 0
        Return -1
    End Function

    '編集中なら保存するか聞く。続けるときは -1、やめるときは 0
    Private Function save_ask() As Integer
        ' Only state 1 means unsaved changes; in any other state the command continues at once.
        If iEditState <> 1 Then
            Return -1
        End If
        ' Yes continues only if the save succeeds; Cancel or closing the box returns 0.
        Select Case MsgBox("変更を保存しますか？", MsgBoxStyle.YesNoCancel)
            Case MsgBoxResult.Yes
                Return file_save_menu(False)
            Case MsgBoxResult.No
                Return -1
        End Select
        Return 0
    End Function

    Private Sub grid_clear()
        Dim ix, iy As Integer
        For iy = 0 To DefY - 1
            For ix = 0 To DefX - 1
                iType(ix, iy) = 0
                iYes(ix, iy) = 0
                iNo(ix, iy) = 0
                iData1(ix, iy) = 0
                iData2(ix, iy) = 0
                iSel(ix, iy) = 0
            Next ix
        Next iy
        ' Also clears the extension data that text blocks read through ex_get.
        ex_clear()
    End Sub

    '盤面と拡張情報を書き込む。成功したら -1
    Private Function file_save(ByVal fname As String) As Integer
        Dim ix, iy As Integer
        ' Holds the ID, count and data of one extension entry, so WriteLine writes them as one
        ' line.
        Dim line(21) As Object
        Try
            ' File number 1 is also used by file_open, and it is closed before returning.
            FileOpen(1, fname, OpenMode.Output)
        Catch
            Return 0
        End Try
        ' Cells are written row by row with x inner, five fields each. file_open reads them in
        ' exactly this order, so both loops must change together.
        For iy = 0 To DefY - 1
            For ix = 0 To DefX - 1
                WriteLine(1, iType(ix, iy), iYes(ix, iy), iNo(ix, iy), iData1(ix, iy), iData2(ix, iy))
            Next ix
        Next iy
        For ix = 0 To DefExSize - 1
            line(0) = iExID(ix)
            line(1) = iExNum(ix)
            For iy = 0 To DefExDataSize - 1
                line(2 + iy) = iExData(ix, iy)
            Next iy
            WriteLine(1, line)
        Next ix
        FileClose(1)
        Return -1
    End Function

    '盤面と拡張情報を読み込む（読めないところは新規のまま）
    Private Sub file_open(ByVal fname As String)
        Dim ix, iy As Integer
        ' Because the grid is cleared first, any field left unread keeps its new-grid value.
        grid_clear()
        Try
            FileOpen(1, fname, OpenMode.Input)
        Catch
            Exit Sub
        End Try
        Try
            ' A read error stops at that field and keeps everything read so far; the file is still
            ' closed below.
            For iy = 0 To DefY - 1
                For ix = 0 To DefX - 1
                    Input(1, iType(ix, iy))
                    Input(1, iYes(ix, iy))
                    Input(1, iNo(ix, iy))
                    Input(1, iData1(ix, iy))
                    Input(1, iData2(ix, iy))
                Next ix
            Next iy
            For ix = 0 To DefExSize - 1
                Input(1, iExID(ix))
                Input(1, iExNum(ix))
                For iy = 0 To DefExDataSize - 1
                    Input(1, iExData(ix, iy))
                Next iy
            Next ix
        Catch
        End Try
        FileClose(1)
    End Sub
#End Region

#Region "印刷"
    Private Sub mnu_print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_print.Click
        Try
            ' Print raises PrintPage once per page until HasMorePages is False.
            PrintDocument1.Print()
        Catch ex As Exception
            MsgBox("印刷できません。" & ex.Message)
        End Try
    End Sub

    '１ページに入るだけのマスを描き、次のページへ（currentPage）
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Counts the cells that fit inside the margins, at least one per page. E.g. a
        ' 650-pixel-wide margin area holds (650 - 16) \ 80 = 7 columns.
        Dim cols As Integer = Math.Max((e.MarginBounds.Width - 16) \ 80, 1)
        Dim rows As Integer = Math.Max((e.MarginBounds.Height - 16) \ 80, 1)
        ' Number of pages across the grid, rounded up. Pages go row of pages by row, so page p
        ' shows column block p Mod across and row block p \ across. E.g. 7 columns per page and 10
        ' grid columns give across = 2, and page 3 shows columns 7-9 of the second row block.
        Dim across As Integer = (DefX + cols - 1) \ cols
        Dim x1 As Integer = (currentPage Mod across) * cols
        Dim y1 As Integer = (currentPage \ across) * rows

        ' Shifts the drawing so cell x1, y1 lands 16 pixels inside the margin corner.
        e.Graphics.TranslateTransform(e.MarginBounds.Left - 80 * x1, e.MarginBounds.Top - 80 * y1)
        grid_draw(e.Graphics, x1, y1, Math.Min(x1 + cols, DefX) - 1, Math.Min(y1 + rows, DefY) - 1)
        e.Graphics.ResetTransform()     'Mono は次のページにも同じ Graphics を使う

        currentPage = currentPage + 1
        ' The total page count is across times the rounded-up number of row blocks. After the last
        ' page, currentPage returns to 0 so the next print starts at the first page.
        e.HasMorePages = currentPage < across * ((DefY + rows - 1) \ rows)
        If Not e.HasMorePages Then
            currentPage = 0
        End If
    End Sub
#End Region

#Region "ツールとヘルプ"
    Private Sub mnu_option_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_option.Click
        ' Settings are written only when the dialog is confirmed; ini_open reads them back at
        ' load.
        If options.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ini_save()
        End If
    End Sub

    Private Sub mnu_version_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_version.Click
        version.ShowDialog()
    End Sub
#End Region

End Class
