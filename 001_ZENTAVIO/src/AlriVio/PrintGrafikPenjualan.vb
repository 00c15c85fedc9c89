' Holds one row of sales figures for a chart printout: company header text, a grand total, a sales
' date, a product number and name, and three Decimal quantities. It has no logic, and each
' property only stores its field. Every total must be filled in by the code that builds the rows,
' and nothing here checks that they agree.
Imports System.Data.Linq.Mapping
Namespace AlriVio
Public Class PrintGrafikPenjualan


    ''' <summary>
    ''' Same seven company fields as PrintAccount and PrintBarangPalingLaku, repeated on each row.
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
    ''' Decimal keeps money sums exact; it is 0 until set.
    ''' </summary>
    Private _GrandTotal As Decimal
    Public Property GrandTotal() As Decimal
        Get
            Return _GrandTotal
        End Get
        Set(ByVal value As Decimal)
            _GrandTotal = value
        End Set
    End Property

    ''' <summary>
    ''' DateTime is not nullable, so a row without a date reads DateTime.MinValue rather than
    ''' Nothing.
    ''' </summary>
    Private _SalesDate As DateTime
    Public Property SalesDate() As DateTime
        Get
            Return _SalesDate
        End Get
        Set(ByVal value As DateTime)
            _SalesDate = value
        End Set
    End Property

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
    ''' Qty, JumlahQty and TotalQty are three independent Decimals, and none is summed from the
    ''' others here.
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
    ''' TotalQty is not kept equal to any sum; whatever value is set is returned unchanged.
    ''' </summary>
    Private _TotalQty As Decimal
    Public Property TotalQty() As Decimal
        Get
            Return _TotalQty
        End Get
        Set(ByVal value As Decimal)
            _TotalQty = value
        End Set
    End Property
End Class
End Namespace
