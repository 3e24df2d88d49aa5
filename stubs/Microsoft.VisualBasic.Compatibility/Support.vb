' Stand-in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility.VB6), which
' cannot be had here: just GetItemData and SetItemData, which the block dialogs call. Each combo
' box keeps the data of its items, by item index, for as long as the combo box lives.
Imports System.Runtime.CompilerServices
Imports System.Collections.Generic
Imports System.Windows.Forms

Namespace Microsoft.VisualBasic.Compatibility.VB6
    Public Module Support
        Private ReadOnly itemData As New ConditionalWeakTable(Of ComboBox, Dictionary(Of Integer, Integer))

        Public Function GetItemData(ByVal cmb As ComboBox, ByVal Item As Integer) As Integer
            CheckIndex(cmb, Item)
            Dim value As Integer
            itemData.GetOrCreateValue(cmb).TryGetValue(Item, value)
            Return value
        End Function

        Public Sub SetItemData(ByVal cmb As ComboBox, ByVal Item As Integer, ByVal ItemData As Integer)
            CheckIndex(cmb, Item)
            Support.itemData.GetOrCreateValue(cmb)(Item) = ItemData
        End Sub

        Private Sub CheckIndex(ByVal cmb As ComboBox, ByVal Item As Integer)
            If Item < 0 OrElse Item >= cmb.Items.Count Then
                Throw New ArgumentOutOfRangeException("Item")
            End If
        End Sub
    End Module
End Namespace
