' Moves a ListBox's selected item one place up or down by removing it and reinserting it beside
' its old index, then reselecting it so repeated calls keep moving the same item.
Partial Public Class SettingForm
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Move Up Down LIstBox"
    Private Sub ListBoxUpIndex(Target As ListBox)
        If Target Is Nothing Then Exit Sub
        If Target.SelectedItem Is Nothing Then Exit Sub
        Dim i As Integer = Target.SelectedIndex
        Dim Obj = Target.SelectedItem
        ' The first item stays put; otherwise an item at index 3 moves to 2.
        If i > 0 Then
            Target.Items.RemoveAt(i)
            Target.Items.Insert(i - 1, Obj)
            Target.SelectedIndex = (i - 1)
        End If
    End Sub
    Private Sub ListBoxDownIndex(Target As ListBox)
        If Target Is Nothing Then Exit Sub
        If Target.SelectedItem Is Nothing Then Exit Sub
        Dim i As Integer = Target.SelectedIndex
        Dim Obj = Target.SelectedItem
        ' The last item, at Count - 1, stays put.
        If i < Target.Items.Count - 1 Then
            Target.Items.RemoveAt(i)
            Target.Items.Insert(i + 1, Obj)
            Target.SelectedIndex = (i + 1)
        End If
    End Sub
#End Region
End Class
