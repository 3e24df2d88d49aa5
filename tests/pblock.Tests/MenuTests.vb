Imports System.Drawing.Printing
Imports F = pblock.My.MyProject

''' <summary>Jobs 10, 11 and 13: printing, the options and the version dialog.</summary>
Public Class MenuTests

    <Fact>
    Public Sub Print_DrawsTheGridOnPageAfterPage()
        Reset()
        Dim pages As New List(Of Bitmap)
        Run(Sub()
                iType(0, 0) = DefStart
                iType(10, 5) = DefNop
                iType(19, 19) = DefBeep
                ' Reads the PrintDocument from the form's private field, so its PrintPage handler
                ' can be raised directly.
                Dim doc As PrintDocument = GetField(Main_, "_PrintDocument1")
                Dim more As Boolean = True
                Dim b As New Bitmap(850, 1100)
                Using g As Graphics = Graphics.FromImage(b)     'as Mono prints: one Graphics for all pages
                    ' Pages are requested until the handler reports no more. The limit of 50 ends
                    ' the loop if HasMorePages never turns False.
                    Do While more And pages.Count < 50
                        g.Clear(Color.White)
                        Dim e As New PrintPageEventArgs(g, New Rectangle(100, 100, 650, 900), New Rectangle(0, 0, 850, 1100), Nothing)
                        Raise(doc, "PrintPage", e)
                        more = e.HasMorePages
                        g.Flush()
                        ' The bitmap is cleared and reused for each page, so a clone keeps each
                        ' page's picture. Flush comes first so the drawing is finished when it is
                        ' copied.
                        pages.Add(b.Clone())
                    Loop
                End Using
                ' After the last page the page counter is back at 0, so the next print starts from
                ' the first page.
                Assert.Equal(0, GetField(Main_, "currentPage"))
            End Sub)
        ' 7 columns and 11 rows of cells a page: 3 pages across, 2 down
        Assert.Equal(6, pages.Count)
        Assert.Equal(Shade(bBlock(DefStart)), pages(0).GetPixel(100 + 16 + 4, 100 + 16 + 60))
        ' Pages run across first. Page 1 holds columns 7 to 13, so the nop at (10,5) is the fourth
        ' cell across and the sixth down on that page.
        Assert.Equal(Shade(bBlock(DefNop)), pages(1).GetPixel(100 + 80 * 3 + 20, 100 + 80 * 5 + 40))
        ' (19,19) is in the third page across, columns 14 to 19, and the second page down, rows 11
        ' to 19. That is page 5, at cell (5,8) of the page.
        Assert.Equal(Shade(bBlock(DefBeep)), pages(5).GetPixel(100 + 80 * 5 + 20, 100 + 80 * 8 + 76))
    End Sub

    Private Shared ReadOnly Ini As String = main.GetSettingPath() & "\pblock.ini"

    <Fact>
    Public Sub Options_OkSavesTheSettingsThatTheNextStartReads_CancelKeepsThem()
        Reset()
        Run(Sub()
                IO.File.Delete(Ini)
                OnShown(F.Forms.options, Sub(d)
                                             ' The dialog opens showing the current COM port.
                                             Assert.Equal(sComport, d.TextComport.Text)
                                             d.TextComport.Text = "COM9"
                                             d.CommandCancel.PerformClick()
                                         End Sub)
                Main_.mnu_option.PerformClick()
                ' Cancel leaves the port as it was and writes no settings file.
                Assert.Equal("COM1", sComport)
                Assert.False(IO.File.Exists(Ini))

                OnShown(F.Forms.options, Sub(d)
                                             d.TextComport.Text = "COM7"
                                             d.TextXtal.Text = "0"
                                             d.CheckComAuto.Checked = False
                                             d.CommandOk.PerformClick()
                                         End Sub)
                Main_.mnu_option.PerformClick()
                ' The globals are set back to other values, so the reload below has to take its
                ' values from the file.
                sComport = "COM1"
                sXTAL_OUTER = "1"
                sCOM_AUTO = "1"
                ' ini_open is private, so it is called through reflection to read the settings as
                ' a new start would.
                Dim ini_open = Sub() Main_.GetType().GetMethod("ini_open", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Main_, Nothing)
                ini_open()
                ' Each value comes back as OK wrote it. The unchecked auto box is stored as "0".
                Assert.Equal({"COM7", "0", "0"}, {sComport, sXTAL_OUTER, sCOM_AUTO})
                IO.File.Delete(Ini)
                ' Deleting the file and reading again leaves the settings as they are with no
                ' file, the state this test started from.
                ini_open()
            End Sub)
    End Sub

    <Fact>
    Public Sub Version_ShowsTheNameAndVersion()
        Run(Sub()
                Dim name As String = Nothing
                OnShown(F.Forms.version, Sub(d)
                                             name = d.LabelApplication.Text
                                             d.Close()
                                         End Sub)
                Main_.mnu_version.PerformClick()
                ' The label reads "pblock ", then the assembly version.
                Assert.Equal("pblock " & GetType(main).Assembly.GetName().Version.ToString(), name)
            End Sub)
    End Sub
End Class
