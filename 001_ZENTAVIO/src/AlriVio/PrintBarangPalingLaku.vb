' Holds one row of product data for a report: a default unit, two sets of nullable size and weight
' values, company header text, a product number and name, two quantities, and a category number
' and name. Each property simply stores and returns its field, and no value is derived or checked
' here. Whatever builds the rows must fill every value itself.
Imports System.Data.Linq.Mapping
Namespace AlriVio
Public Class PrintBarangPalingLaku

    Private _DefaultUnit As String
    Public Property DefaultUnit() As String
        Get
            Return _DefaultUnit
        End Get
        Set(ByVal value As String)
            _DefaultUnit = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable Decimal, so an unknown width stays Nothing instead of reading as 0.
    ''' </summary>
    Private _ProductWidth As Decimal?
    Public Property ProductWidth() As Decimal?
        Get
            Return _ProductWidth
        End Get
        Set(ByVal value As Decimal?)
            _ProductWidth = value
        End Set
    End Property

    ''' <summary>
    ''' Also nullable, so a missing weight can be told apart from a weight of 0.
    ''' </summary>
    Private _ProductWeight As Decimal?
    Public Property ProductWeight() As Decimal?
        Get
            Return _ProductWeight
        End Get
        Set(ByVal value As Decimal?)
            _ProductWeight = value
        End Set
    End Property

    Private _ProductHeight As Decimal?
    Public Property ProductHeight() As Decimal?
        Get
            Return _ProductHeight
        End Get
        Set(ByVal value As Decimal?)
            _ProductHeight = value
        End Set
    End Property

    ''' <summary>
    ''' The name is spelled ProductLenght, and any code that finds properties by name must use that
    ''' spelling.
    ''' </summary>
    Private _ProductLenght As Decimal?
    Public Property ProductLenght() As Decimal?
        Get
            Return _ProductLenght
        End Get
        Set(ByVal value As Decimal?)
            _ProductLenght = value
        End Set
    End Property

    ''' <summary>
    ''' A second set of Width, Weight, Height and Lenght sits beside the Product-prefixed set.
    ''' Nothing in this class copies or compares the two sets.
    ''' </summary>
    Private _Width As Decimal?
    Public Property Width() As Decimal?
        Get
            Return _Width
        End Get
        Set(ByVal value As Decimal?)
            _Width = value
        End Set
    End Property

    Private _Weight As Decimal?
    Public Property Weight() As Decimal?
        Get
            Return _Weight
        End Get
        Set(ByVal value As Decimal?)
            _Weight = value
        End Set
    End Property

    Private _Height As Decimal?
    Public Property Height() As Decimal?
        Get
            Return _Height
        End Get
        Set(ByVal value As Decimal?)
            _Height = value
        End Set
    End Property

    ''' <summary>
    ''' Spelled Lenght, like ProductLenght above.
    ''' </summary>
    Private _Lenght As Decimal?
    Public Property Lenght() As Decimal?
        Get
            Return _Lenght
        End Get
        Set(ByVal value As Decimal?)
            _Lenght = value
        End Set
    End Property

    ''' <summary>
    ''' The seven company fields repeat those of PrintAccount and PrintGrafikPenjualan, so each row
    ''' carries its own copy of the header values.
    ''' </summary>
    Private _CompanyFax As String
    Public Property CompanyFax() As String
        Get
            Return _CompanyFax
        End Get
        Set(ByVal value As String)
            _CompanyFax = value
        End Set
    End Property

    Private _CompanyEmail As String
    Public Property CompanyEmail() As String
        Get
            Return _CompanyEmail
        End Get
        Set(ByVal value As String)
            _CompanyEmail = value
        End Set
    End Property

    Private _CompanyWebsite As String
    Public Property CompanyWebsite() As String
        Get
            Return _CompanyWebsite
        End Get
        Set(ByVal value As String)
            _CompanyWebsite = value
        End Set
    End Property

    Private _CompanyNpwp As String
    Public Property CompanyNPWP() As String
        Get
            Return _CompanyNpwp
        End Get
        Set(ByVal value As String)
            _CompanyNpwp = value
        End Set
    End Property

    Private _companyPhone As String
    Public Property CompanyPhone() As String
        Get
            Return _companyPhone
        End Get
        Set(ByVal value As String)
            _companyPhone = value
        End Set
    End Property

    Private _CompanyAddress As String
    Public Property CompanyAddress() As String
        Get
            Return _CompanyAddress
        End Get
        Set(ByVal value As String)
            _CompanyAddress = value
        End Set
    End Property

    Private _CompanyName As String
    Public Property CompanyName() As String
        Get
            Return _CompanyName
        End Get
        Set(ByVal value As String)
            _CompanyName = value
        End Set
    End Property

    ''' <summary>
    ''' ProductNo is text, so a number keeps any leading zeros it was given.
    ''' </summary>
    Private _ProductNo As String
    Public Property ProductNo() As String
        Get
            Return _ProductNo
        End Get
        Set(ByVal value As String)
            _ProductNo = value
        End Set
    End Property

    Private _ProductName As String
    Public Property ProductName() As String
        Get
            Return _ProductName
        End Get
        Set(ByVal value As String)
            _ProductName = value
        End Set
    End Property

    ''' <summary>
    ''' Qty and JumlahQty are separate Decimals starting at 0, and neither is computed from the
    ''' other here.
    ''' </summary>
    Private _Qty As Decimal
    Public Property Qty() As Decimal
        Get
            Return _Qty
        End Get
        Set(ByVal value As Decimal)
            _Qty = value
        End Set
    End Property

    Private _JumlahQty As Decimal
    Public Property JumlahQty() As Decimal
        Get
            Return _JumlahQty
        End Get
        Set(ByVal value As Decimal)
            _JumlahQty = value
        End Set
    End Property

    ''' <summary>
    ''' Integer, so an unset category reads 0, while ProductWidth and the similar fields read
    ''' Nothing.
    ''' </summary>
    Private _CategoryNo As Integer
    Public Property CategoryNo() As Integer
        Get
            Return _CategoryNo
        End Get
        Set(ByVal value As Integer)
            _CategoryNo = value
        End Set
    End Property

    ''' <summary>
    ''' Stored apart from CategoryNo; nothing here keeps the two in step.
    ''' </summary>
    Private _CategoryName As String
    Public Property CategoryName() As String
        Get
            Return _CategoryName
        End Get
        Set(ByVal value As String)
            _CategoryName = value
        End Set
    End Property
End Class
End Namespace
