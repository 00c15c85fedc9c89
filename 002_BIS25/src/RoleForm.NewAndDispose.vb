Partial Public Class RoleForm
    Inherits DevExpress.XtraEditors.XtraForm

    'Required by the Windows Form Designer

    Private _state As StatusForm = StatusForm.None
    Private _EditedObject As New ZENTAVIO.Role

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components is Nothing when the designer added none; only explicit disposal releases it.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Base cleanup runs whether or not disposing is True.
        MyBase.Dispose(disposing)
    End Sub

End Class
