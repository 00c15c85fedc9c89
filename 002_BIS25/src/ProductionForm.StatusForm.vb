' Declares ProductionForm's status values and its change-event delegate, plus a nested helper
' whose gxx matches a ProductUnit by comparing UnitName, ignoring case, with gxv(3).
Imports DevExpress.XtraEditors.Repository
Imports IxroRel
Imports IxroRel.Control
Imports ZENTAVIO

Partial Public Class ProductionForm
    Inherits DevExpress.XtraEditors.XtraForm

    Partial Friend Class pb
        Public gxv() As String

        Public Function gxx(ByVal p As ProductUnit) As Boolean
            Return p.UnitName.ToUpper = gxv(3).ToUpper
        End Function
    End Class

    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    Public Delegate Sub StatusFormChangedEventHandler(ByVal sender As Object, ByVal e As ProductionForm.StatusForm)

End Class
