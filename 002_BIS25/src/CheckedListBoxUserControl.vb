''' <summary>
''' Wraps a single checked list box for use inside a popup and exposes check-by-value, the checked
''' items and check changes through its own members. While hosted in a popup, window messages go to
''' the popup first so that it can handle resizing.
''' </summary>
Public Class CheckedListBoxUserControl

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' When the popup's ProcessResizing returns True, the message counts as consumed and base
        ' processing is skipped; any other parent gets normal handling.
        If TypeOf Me.Parent Is PopupControl.Popup Then
            Dim c As PopupControl.Popup = Me.Parent
            If c.ProcessResizing(m) Then Return
        End If
        MyBase.WndProc(m)
    End Sub


    Public Sub SetItemCheckedByValue(value As Object, state As CheckState)
        VCheckedListBox1.SetItemCheckedByValue(value, state)
    End Sub

    Public Function GetCheckedItem() As IList(Of Object)
        Return VCheckedListBox1.CheckedItems
    End Function

    Public Overloads Sub Dispose()
        Dispose(True)
        VCheckedListBox1.Dispose()
    End Sub

    Public Event CheckChanged(sender As Object, e As IxroRel.Control.CheckChangedEventArgs)

    ''' <summary>
    ''' Re-raises the inner list's event with this control as sender and passes the original event
    ''' arguments through unchanged.
    ''' </summary>
    Private Sub VCheckedListBox1_CheckChanged(sender As Object, e As IxroRel.Control.CheckChangedEventArgs) Handles VCheckedListBox1.CheckChanged
        RaiseEvent CheckChanged(Me, e)
    End Sub
End Class
