' Declares the form's mode values and a delegate type whose handlers receive the sender and one of
' those modes.
Imports BIS._InputVoucherBindingSourceTableAdapters
Imports BIS._ProductUnitTableAdapters
Imports BIS._ProductUnitConvertTableAdapters
Imports BIS._ProductTableAdapters
Imports BIS.SQLDatabase
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraSplashScreen
Imports ZENTAVIO.AlriVio
Imports BIS._ServiceWorkOrderBindingSourceTableAdapters
Imports BIS._ServiceWorkOrderItemBindingSourceTableAdapters
Imports BIS._ProductCategoryTableAdapters
Imports BIS._PriceGroupBindingSourceTableAdapters

Partial Public Class ServiceWorkOrderForm
	Inherits DevExpress.XtraEditors.XtraForm

	''' <summary>
	''' Handlers get the mode value itself as e, not an EventArgs object.
	''' </summary>
	Public Delegate Sub StatusFormChangedEventHandler(ByVal sender As Object, ByVal e As StatusForm)

	''' <summary>
	''' Members default to 0 through 3 in order, so an unset StatusForm holds Add, not None.
	''' </summary>
	Public Enum StatusForm
		Add
		Edit
		View
		None

	End Enum


End Class
