Imports System.Reflection

''' <summary>Job 9: the ファイル menu.</summary>
Public Class FileTests

    ''' <summary>Answers the coming file dialog with the file name, as a user types it and presses its button.</summary>
    Friend Shared Sub ChooseFile(ByVal dialog As FileDialog, ByVal name As String)
        ' Searches from t upward through BaseType for a non-public instance field named n.
        ' GetField on a derived type does not return private fields declared in a base class.
        Dim field = Function(t As Type, n As String) As FieldInfo
                        Do Until t.GetField(n, BindingFlags.NonPublic Or BindingFlags.Instance) IsNot Nothing
                            t = t.BaseType
                        Loop
                        Return t.GetField(n, BindingFlags.NonPublic Or BindingFlags.Instance)
                    End Function
        ' The dialog's own form is what WhenVisible watches. ChooseFile must therefore be called
        ' before the menu click that shows the dialog.
        Dim form As Form = field(dialog.GetType(), "form").GetValue(dialog)
        ' Setting the starting folder to Folder means the dialog opens in the same folder the
        ' tests write to.
        dialog.InitialDirectory = Folder
        WhenVisible(form, Sub(f)
                          ' Types the name into the dialog's file name box and presses its open or
                          ' save button once the form is on screen.
                          CType(field(GetType(FileDialog), "fileNameComboBox").GetValue(dialog), ComboBox).Text = name
                          CType(field(GetType(FileDialog), "openSaveButton").GetValue(dialog), Button).PerformClick()
                      End Sub)
    End Sub

    Private Shared Function Grid() As Integer()
        Dim l As New List(Of Integer)
        ' The nine grid arrays are flattened in a fixed order, each in its own element order. Two
        ' grids are therefore equal only when every array matches cell for cell.
        For Each a As Array In New Array() {iType, iYes, iNo, iData1, iData2, iSel, iExID, iExNum, iExData}
            l.AddRange(a.Cast(Of Integer))
        Next
        Return l.ToArray()
    End Function

    Private Shared ReadOnly Name As String = IO.Path.Combine(Folder, "grid.txt")

    <Fact>
    Public Sub SaveAsNewAndOpen_GiveBackTheSameGrid()
        Reset()
        Dim saved() As Integer = Nothing
        Run(Sub()
                Dim pat(DefExDataSize) As Integer
                Dim dotID, textID As Integer
                ' Each block type t gets one cell at (t, t-1). Its yes, no and data values are
                ' varied with Mod 4, so a save that swapped or dropped a field would change the
                ' result.
                For t As Integer = DefStart To DefTimerSleep
                    iType(t, t - 1) = t
                    iYes(t, t - 1) = t Mod 4
                    iNo(t, t - 1) = (t + 1) Mod 4
                    iData1(t, t - 1) = t Mod 4
                    iData2(t, t - 1) = (2 * t) Mod 4
                Next
                pat(3) = &HF0F
                ' dotID is passed to ex_put and then stored as the dot block's data1, so the extra
                ' data saved with the grid is tied to a cell.
                Main_.ex_put(dotID, 0, pat)
                iData1(DefDotVisible, DefDotVisible - 1) = dotID
                For n As Integer = 0 To 2
                    ' Three entries are written under textID, one for each letter of "xyz".
                    pat(16) = AscW("xyz"(n))
                    Main_.ex_put(textID, n, pat)
                Next
                iData1(DefTextVisible, DefTextVisible - 1) = textID
                ' The snapshot is taken before saving. The final assertion compares it with the
                ' grid as read back from the file.
                saved = Grid()
                ChooseFile(Main_.CommonDialog1Save, Name)
                Main_.mnu_save_as.PerformClick()
                Assert.Equal(Name, sFilename)

                Main_.mnu_new.PerformClick()
                ' New leaves every array at 0 and forgets the file name.
                Assert.Equal(0, Grid().Max())
                Assert.Equal("", sFilename)

                ChooseFile(Main_.CommonDialog1Open, Name)
                Main_.mnu_open.PerformClick()
                Assert.Equal(Name, sFilename)
            End Sub)
        Assert.Equal(saved, Grid())
        ' No question is asked at any step, so saving left the grid counted as unedited when New
        ' ran.
        Assert.Empty(Messages)
    End Sub

    <Theory>
    <InlineData(DialogResult.Yes)>
    <InlineData(DialogResult.No)>
    <InlineData(DialogResult.Cancel)>
    Public Sub New_AsksToSaveAnEditedGrid(ByVal reply As DialogResult)
        Reset()
        ' The file is deleted first, so its existence afterwards shows whether Yes really saved
        ' it.
        IO.File.Delete(Name)
        Answer(reply)
        Run(Sub()
                ' With a file name already set, Yes saves straight to Name, and no save dialog has
                ' to be answered.
                sFilename = Name
                iType(4, 4) = DefNop
                ' Sets the private edit state to 1, so New treats the grid as changed.
                SetField(Main_, "iEditState", 1)
                Main_.mnu_new.PerformClick()
            End Sub)
        Assert.Equal({"変更を保存しますか？"}, Messages)
        Assert.Equal(reply = DialogResult.Yes, IO.File.Exists(Name))
        ' Only Cancel keeps the grid. Yes and No both go on to clear it.
        Assert.Equal(If(reply = DialogResult.Cancel, DefNop, 0), iType(4, 4))
    End Sub

    <Fact>
    Public Sub End_CancelledAtTheSaveQuestion_KeepsTheProgramOpen()
        Reset()
        Answer(DialogResult.Cancel)
        Run(Sub()
                SetField(Main_, "iEditState", 1)
                Main_.mnu_end.PerformClick()
                ' Cancel at the save question stops the exit, so the main form is still shown.
                Assert.True(Main_.Visible)
            End Sub)
        Assert.Equal({"変更を保存しますか？"}, Messages)
    End Sub

    <Fact>
    Public Sub Open_AFileThatIsNotTheProgramsLeavesItRunning()
        Reset()
        Dim other As String = IO.Path.Combine(Folder, "other.txt")
        ' The text does not have the layout of a saved grid.
        IO.File.WriteAllText(other, "not a grid" & vbCrLf & "1,2,x")
        Run(Sub()
                iType(1, 1) = DefNop
                ChooseFile(Main_.CommonDialog1Open, other)
                Main_.mnu_open.PerformClick()
                Assert.True(Main_.Visible)
                ' The failed open still leaves the grid empty, and the form stays open.
                Assert.Equal(0, iType(1, 1))
            End Sub)
    End Sub
End Class
