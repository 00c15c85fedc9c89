' Defines the sales return form's modes and a delegate type for handlers that receive a mode
' change.
Imports DevExpress.Utils.Menu


Imports DevExpress.XtraEditors.Controls
Imports ZENTAVIO.AlriVio
Imports IxroRel

Imports DevExpress.Data
Imports DevExpress.Data.Filtering
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports System.Windows.Forms

Imports DevExpress.XtraEditors.ViewInfo

Partial Public Class SalesReturnForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' None is 3, not 0, so an uninitialized StatusForm variable defaults to Add.
    ''' </summary>
    Public Enum StatusForm As Integer
        Add = 0
        Edit = 1
        View = 2
        None = 3
    End Enum

    ''' <summary>
    ''' The mode itself is passed as e, not wrapped in an EventArgs object.
    ''' </summary>
    Public Delegate Sub StatusFormChangedEventHandler(sender As Object, e As StatusForm)

End Class
