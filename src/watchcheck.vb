' Edits one grid cell as a clock-check block: a compare mode, an hour and a minute packed into two
' bytes, plus two branch values. Load copies the cell at iX, iY into the iSub working fields, or
' defaults them if the cell holds another type. Activated unpacks those fields into the combo
' boxes. Each combo change repacks or updates the fields and repaints the preview. OK writes the
' fields back to the shared arrays, and Cancel closes without writing.
Imports Microsoft.VisualBasic.Compatibility.VB6

Public Class watchcheck
    ''' <summary>
    ''' Working copy of the cell, written to the shared arrays only by CommandOk_Click.
    ''' </summary>
    Dim iSubType As Integer
    Dim iSubYes As Integer
    Dim iSubNo As Integer
    Dim iSubData1 As Integer
    Dim iSubData2 As Integer
    ''' <summary>
    ''' Unpacked parts of iSubData1/iSubData2, kept in sync by the combo handlers.
    ''' </summary>
    Dim compare As Integer
    Dim hour As Integer
    Dim min As Integer

    Private Sub ComboCompare_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboCompare.SelectedIndexChanged
        Dim i As Integer
        compare = GetItemData(ComboCompare, ComboCompare.SelectedIndex)
        ' Packs compare into bits 11 and up, hour into bits 6-10 and min into bits 0-5. For
        ' example, compare 2, hour 13, min 45 gives 4096+832+45 = 4973, so iSubData1 = 19 (high
        ' byte) and iSubData2 = 109 (low byte).
        i = compare * 2048 + hour * 64 + min
        iSubData1 = (i And &HFF00) \ 256
        iSubData2 = i And &HFF
        Picture1.Invalidate()
    End Sub

    Private Sub ComboHour_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboHour.SelectedIndexChanged
        Dim i As Integer
        hour = GetItemData(ComboHour, ComboHour.SelectedIndex)
        i = compare * 2048 + hour * 64 + min
        iSubData1 = (i And &HFF00) \ 256
        iSubData2 = i And &HFF
        Picture1.Invalidate()
    End Sub

    Private Sub ComboMin_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboMin.SelectedIndexChanged
        Dim i As Integer
        min = GetItemData(ComboMin, ComboMin.SelectedIndex)
        i = compare * 2048 + hour * 64 + min
        iSubData1 = (i And &HFF00) \ 256
        iSubData2 = i And &HFF
        Picture1.Invalidate()
    End Sub

    Private Sub ComboYes_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboYes.SelectedIndexChanged
        ' Updates iSubYes/iSubNo only when both boxes are selected and their values differ, so a
        ' matching pair keeps the earlier values.
        If (ComboNo.SelectedIndex <> -1) And (ComboYes.SelectedIndex <> -1) Then
            If GetItemData(ComboNo, ComboNo.SelectedIndex) <> GetItemData(ComboYes, ComboYes.SelectedIndex) Then
                iSubNo = GetItemData(ComboNo, ComboNo.SelectedIndex)
                iSubYes = GetItemData(ComboYes, ComboYes.SelectedIndex)
            End If
        End If
        Picture1.Invalidate()
    End Sub

    Private Sub ComboNo_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboNo.SelectedIndexChanged
        If (ComboNo.SelectedIndex <> -1) And (ComboYes.SelectedIndex <> -1) Then
            If GetItemData(ComboNo, ComboNo.SelectedIndex) <> GetItemData(ComboYes, ComboYes.SelectedIndex) Then
                iSubNo = GetItemData(ComboNo, ComboNo.SelectedIndex)
                iSubYes = GetItemData(ComboYes, ComboYes.SelectedIndex)
            End If
        End If
        Picture1.Invalidate()
    End Sub

    Private Sub CommandOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommandOk.Click
        ' Stores the working copy into the cell at iX, iY before closing.
        iType(iX, iY) = iSubType
        iYes(iX, iY) = iSubYes
        iNo(iX, iY) = iSubNo
        iData1(iX, iY) = iSubData1
        iData2(iX, iY) = iSubData2
        Close()
    End Sub

    Private Sub CommandCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommandCancel.Click
        Close()
    End Sub

    Private Sub watchcheck_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        Dim i As Integer
        ' Runs on every activation and rebuilds the combos from the packed bytes, since compare,
        ' hour and min are never stored on their own.
        Me.Text = "X=" & iX & " Y=" & iY
        '条件
        compare = ((iSubData1 * 256 + iSubData2) And &HF800) \ 2048
        '時
        hour = ((iSubData1 * 256 + iSubData2) And &H7C0) \ 64
        '分
        min = (iSubData1 * 256 + iSubData2) And &H3F

        ' Item data equals the index, so these loops select the entry whose value matches. Setting
        ' SelectedIndex fires the change handlers, which repack the same values.
        For i = 0 To 3
            If GetItemData(ComboCompare, i) = compare Then
                ComboCompare.SelectedIndex = i
            End If
        Next

        For i = 0 To 23
            If GetItemData(ComboHour, i) = hour Then
                ComboHour.SelectedIndex = i
            End If
        Next

        For i = 0 To 59
            If GetItemData(ComboMin, i) = min Then
                ComboMin.SelectedIndex = i
            End If
        Next

        For i = 0 To 3
            If GetItemData(ComboYes, i) = iSubYes Then
                ComboYes.SelectedIndex = i
            End If
        Next

        For i = 0 To 3
            If GetItemData(ComboNo, i) = iSubNo Then
                ComboNo.SelectedIndex = i
            End If
        Next


        Picture1.Invalidate()
    End Sub

    Private Sub watchcheck_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        ' Clears any selection so the Yes/No handlers skip their update until both boxes are set.
        ComboYes.SelectedIndex = -1
        ComboNo.SelectedIndex = -1

        ' Each entry's item data is its own index, so a selected value maps directly to 0-3, 0-23
        ' or 0-59.
        For i = 0 To 3
            SetItemData(ComboCompare, i, i)
        Next
        For i = 0 To 23
            SetItemData(ComboHour, i, i)
        Next
        For i = 0 To 59
            SetItemData(ComboMin, i, i)
        Next

        For i = 0 To 3
            SetItemData(ComboYes, i, i)
        Next

        For i = 0 To 3
            SetItemData(ComboNo, i, i)
        Next

        ' A cell of any other type starts from defaults with Yes 0, No 1 and time data zero; an
        ' existing clock check is loaded as it is.
        If iType(iX, iY) <> DefWatchCheck Then
            iSubType = DefWatchCheck
            iSubYes = 0
            iSubNo = 1
            iSubData1 = 0
            iSubData2 = 0
        Else
            iSubType = iType(iX, iY)
            iSubYes = iYes(iX, iY)
            iSubNo = iNo(iX, iY)
            iSubData1 = iData1(iX, iY)
            iSubData2 = iData2(iX, iY)
        End If
    End Sub

    Private Sub Picture1_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles Picture1.Paint
        ' Draws the block from the working values at the picture's origin, so the preview reflects
        ' unsaved edits.
        main.block_change(eventArgs.Graphics, 0, 0, iSubType, iSubYes, iSubNo, iSubData1, iSubData2, False)
    End Sub

End Class
