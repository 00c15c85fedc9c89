''' <summary>
''' Groups company contact text, supplier and giro details, two date-time values and a single
''' decimal total into one object of independent read-write properties. Each property reads and
''' writes its own private field unchanged, with no validation or derived values.
''' </summary>
Public Class PrintSupplierDPInvoice
    ''' <summary>
    ''' Nine private String fields share one As clause; each is Nothing until its property is set.
    ''' </summary>
    Dim _CompanyName, _CompanyAddress, _Phone, _Fax, _EmailAddress, _NoDP, _Description, _GiroNo, _SupplierName As String
    ''' <summary>
    ''' DPDate and GiroDate are unrelated fields: setting one does not move the other, and either
    ''' reads DateTime.MinValue if never set.
    ''' </summary>
    Dim _DPDate, _GiroDate As DateTime
    ''' <summary>
    ''' TotalDP is stored as given, not summed from anything in this class, and reads 0 when unset.
    ''' </summary>
    Dim _TotalDP As Decimal


    Public Property CompanyName() As String
        Get
            Return _CompanyName
        End Get
        Set(ByVal _CompanyName As String)
            Me._CompanyName = _CompanyName
        End Set
    End Property
    Public Property CompanyAddress() As String
        Get
            Return _CompanyAddress
        End Get
        Set(ByVal _CompanyAddress As String)
            Me._CompanyAddress = _CompanyAddress
        End Set
    End Property
    Public Property Phone() As String
        Get
            Return _Phone
        End Get
        Set(ByVal _Phone As String)
            Me._Phone = _Phone
        End Set
    End Property

    Public Property Fax() As String
        Get
            Return _Fax
        End Get
        Set(ByVal _Fax As String)
            Me._Fax = _Fax
        End Set
    End Property

    Public Property EmailAddress() As String
        Get
            Return _EmailAddress
        End Get
        Set(ByVal _EmailAddress As String)
            Me._EmailAddress = _EmailAddress
        End Set
    End Property
    Public Property NoDP() As String
        Get
            Return _NoDP
        End Get
        Set(ByVal _NoDP As String)
            ' Me._NoDP targets the field, which the parameter of the same name would otherwise
            ' hide.
            Me._NoDP = _NoDP
        End Set
    End Property
    Public Property DPDate() As DateTime
        Get
            Return _DPDate
        End Get
        Set(ByVal _DPDate As DateTime)
            Me._DPDate = _DPDate
        End Set
    End Property
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal _Description As String)
            Me._Description = _Description
        End Set
    End Property
    Public Property GiroNo() As String
        Get
            Return _GiroNo
        End Get
        Set(ByVal _GiroNo As String)
            Me._GiroNo = _GiroNo
        End Set
    End Property
    ''' <summary>
    ''' GiroDate and GiroNo are set separately, so an object can carry a giro number with a default
    ''' date, or the reverse.
    ''' </summary>
    Public Property GiroDate() As DateTime
        Get
            Return _GiroDate
        End Get
        Set(ByVal _GiroDate As DateTime)
            Me._GiroDate = _GiroDate
        End Set
    End Property
    Public Property TotalDP() As Decimal
        Get
            Return _TotalDP
        End Get
        Set(ByVal _TotalDP As Decimal)
            Me._TotalDP = _TotalDP
        End Set
    End Property
    Public Property SupplierName() As String
        Get
            Return _SupplierName
        End Get
        Set(ByVal _SupplierName As String)
            Me._SupplierName = _SupplierName
        End Set
    End Property

End Class
