' Combo box whose drop-down shows a checked list box, fill-docked inside a UserControl that the
' base class hosts as its popup. Items, DataSource, DisplayMember and ValueMember all read and
' write that inner list rather than the combo's own list.
Imports System.ComponentModel
Imports System.Drawing.Design

Namespace Control
Public Class CheckedComboBox
    Inherits VComboBoxEx

    Private checkedListBox As vCheckedListBox = New vCheckedListBox
    Private UserControl As New UserControl

    Sub New()

        UserControl.Controls.Add(checkedListBox)
        checkedListBox.Dock = DockStyle.Fill

    End Sub

    Protected Overrides Function OnCreateHost() As System.Windows.Forms.Control
        Return UserControl
    End Function

    ''' <summary>
    ''' Designer attributes let the inner list's items be edited as strings, localized, and saved as
    ''' content.
    ''' </summary>
    <Localizable(True)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
    <Editor("System.Windows.Forms.Design.ListControlStringCollectionEditor, System.Design, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", GetType(UITypeEditor))>
    Public Shadows ReadOnly Property Items As ListBox.ObjectCollection
        Get
            Return checkedListBox.Items
        End Get
    End Property

    Public Overloads Property DataSource As Object
        Get
            Return checkedListBox.DataSource
        End Get
        Set(value As Object)
            checkedListBox.DataSource = value
            ' Refresh repaints the combo after the inner list is rebound.
            Me.Refresh()
        End Set
    End Property

    Public Overloads Property DisplayMember As String
        Get
            Return checkedListBox.DisplayMember
        End Get
        Set(value As String)
            checkedListBox.DisplayMember = value
        End Set
    End Property

    Public Overloads Property ValueMember As String
        Get
            Return checkedListBox.ValueMember
        End Get
        Set(value As String)
            checkedListBox.ValueMember = value
        End Set
    End Property

End Class
End Namespace
