' Declares, inside POSSalesForm, four form modes (Add, Edit, View, None) and a handler signature
' for being told which mode the form moved to.
Imports ZENTAVIO.AlriVio.DbColumns
Imports ZENTAVIO.AlriVio
Imports System.IO.Ports
Imports System.Drawing.Printing
Imports IxroRel.HardwareController
Imports System.Transactions
Imports IxroRel.NumberWord
Imports DevExpress.XtraEditors.Controls
Imports ZENTAVIO.AlriVio.MasterView
Imports ZENTAVIO.AlriVio.TransactionView

Partial Public Class POSSalesForm
    Inherits DevExpress.XtraEditors.XtraForm

    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum
    ''' <summary>
    ''' A handler receives the form raising the change and its new mode.
    ''' </summary>
    Public Delegate Sub StatusFormChangedEventHandler(sender As Object, e As StatusForm)
End Class
