' Defines the form's mode values and the handler signature used to report a mode change to
' listeners.
Imports ZENTAVIO.AlriVio
Imports DevExpress.XtraEditors.DXErrorProvider

Partial Public Class AdjustmentForm
    Inherits DevExpress.XtraEditors.XtraForm

    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    ''' <summary>
    ''' Handlers receive the mode value directly as e rather than an EventArgs object.
    ''' </summary>
    Public Delegate Sub StatusFormChangedEventHandler(ByVal sender As Object, ByVal e As StatusForm)

End Class
