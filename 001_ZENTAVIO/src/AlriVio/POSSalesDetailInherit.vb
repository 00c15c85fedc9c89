' Extends POSSalesDetail with extra values kept beside a sales detail: a grid row, product and
' category, promo data, a duration, a printer choice and an older detail number. There is no
' logic. Only PromoFrom is initialized, to an empty list. The nullable Duration and PrinterNo
' start as Nothing, and the rest take their type defaults.
Imports System.Windows.Forms
Namespace AlriVio
Public Class POSSalesDetailInherit
    Inherits POSSalesDetail

    Private _row As DataGridViewRow
    Private _ProductID As String
    Private _CategoryNo As Integer
    Private _IsPromo As Boolean
    ''' <summary>
    ''' Starts empty so items can be added at once, but the setter accepts Nothing, after which Add
    ''' would fail.
    ''' </summary>
    Private _PromoFrom As New List(Of POSSalesDetailInherit)
    Private _Duration As Integer?
    Private _UsePOSPrinter As Boolean
    Private _PrinterNo As Integer?
    Private _OldSalesDetailNo As String

    Public Property OldSalesDetailNo() As String
        Get
            Return _OldSalesDetailNo
        End Get
        Set(ByVal value As String)
            _OldSalesDetailNo = value
        End Set
    End Property

    Public Property UsePOSPrinter() As Boolean
        Get
            Return _UsePOSPrinter
        End Get
        Set(ByVal value As Boolean)
            _UsePOSPrinter = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing here means no printer number was set, which is distinct from 0.
    ''' </summary>
    Public Property PrinterNo() As Integer?
        Get
            Return _PrinterNo
        End Get
        Set(ByVal value As Integer?)
            _PrinterNo = value
        End Set
    End Property

    Public Property Duration() As Integer?
        Get
            Return _Duration
        End Get
        Set(ByVal value As Integer?)
            _Duration = value
        End Set
    End Property

    ''' <summary>
    ''' Hands out the stored list itself, so changes made through it are seen by every holder of
    ''' this object.
    ''' </summary>
    Public Property PromoFrom() As List(Of POSSalesDetailInherit)
        Get
            Return _PromoFrom
        End Get
        Set(ByVal value As List(Of POSSalesDetailInherit))
            _PromoFrom = value
        End Set
    End Property

    Public Property Row() As DataGridViewRow
        Get
            Return _row
        End Get
        Set(ByVal value As DataGridViewRow)
            _row = value
        End Set
    End Property

    Public Property ProductID() As String
        Get
            Return _ProductID
        End Get
        Set(ByVal value As String)
            _ProductID = value
        End Set
    End Property

    Public Property CategoryNo() As Integer
        Get
            Return _CategoryNo
        End Get
        Set(ByVal value As Integer)
            _CategoryNo = value
        End Set
    End Property

    Public Property IsPromo() As Boolean
        Get
            Return _IsPromo
        End Get
        Set(ByVal value As Boolean)
            _IsPromo = value
        End Set
    End Property
End Class
End Namespace
