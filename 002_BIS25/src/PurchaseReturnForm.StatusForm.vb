' Declares, nested in the partial PurchaseReturnForm, a form-mode enumeration and a delegate
' signature whose handlers receive the sender and a StatusForm value.
Imports DevExpress.XtraEditors
Imports BIS.CommonLib
Imports VS = IxroRel.BusinessLogic.FrameworkUser
Imports BISFramework = ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio
Imports BIS.BISLogic
Imports IxroRel.BusinessEntity
Imports UlFramework = IxroRel.BusinessEntity.FrameworkUser

Partial Public Class PurchaseReturnForm
    Inherits DevExpress.XtraEditors.XtraForm

    Public Delegate Sub StatusFormChangedEventHandler(ByVal sender As Object, ByVal e As StatusForm)

    ''' <summary>
    ''' With no explicit values, Add is 0 and None is 3.
    ''' </summary>
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

End Class
