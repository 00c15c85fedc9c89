' Declares the editing state of a DevExpress product form: the product, image and user log being
' edited, lists of sales price levels and product units, and a tab source with an event for
' reporting form status changes.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio.Control
Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio.Validation
Imports Devexpress.XtraRichEdit
Imports Devexpress.XtraRichEdit.API.Native
Imports IxroRel.Control
Imports IxroRel.Misc
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ProductForm
    Inherits DevExpress.XtraEditors.XtraForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private _EditedObject As ZENTAVIO.Product
    Private _EditedImage As Image
    Private _EditedUserLog As UserLog

#Region "Membuat pembagian Sales Price Menjadi 4 Level Per Customer Type"
    Private _SalesPrice As List(Of SalesPriceLevel)

    Private _UnitList As List(Of ProductUnit)
#End Region

#Region "Membuat Status Form"
    Public Property TabSource As EnumSource
    ''' <summary>
    ''' Subscribers receive whatever arguments the StatusFormChangedEventHandler delegate defines.
    ''' </summary>
    Public Event StatusFormChanged As StatusFormChangedEventHandler
#End Region

    Private ActualImage As System.Drawing.Image
    Private SalesObj As List(Of Object)

End Class
