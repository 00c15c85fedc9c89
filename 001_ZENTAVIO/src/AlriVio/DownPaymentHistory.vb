' Holds one flat row with customer and supplier down payment IDs, a reference number and ID, a
' source number and name, and a used amount, plus a copy of company contact details. All members
' are plain field wrappers with no validation or calculation, so the row carries only what its
' filler puts in.
Namespace AlriVio
    Public Class DownPaymentHistory
        ''' <summary>
        ''' The two down payment IDs are separate fields and nothing enforces that exactly one is
        ''' set; a row can carry both, either or neither, so readers must check each for Nothing.
        ''' </summary>
        Private _CustomerDownPaymentID As String
        Private _SupplierDownPaymentID As String
        Private _RefID As String
        ''' <summary>
        ''' DPUsed has no sign or upper-limit check and starts at 0, so a row whose amount was never
        ''' set reads as 0 rather than as missing.
        ''' </summary>
        Private _DPUsed As Decimal
        ''' <summary>
        ''' This field backs the SourceName property, so the property and field names differ and
        ''' there is no _SourceName field in this class.
        ''' </summary>
        Private _Source As String
        Private _RefNo As String
        ''' <summary>
        ''' SourceNo is Integer here but Byte in BukuBank; moving a value from this class into
        ''' BukuBank narrows it and fails for numbers above 255 or below 0.
        ''' </summary>
        Private _SourceNo As Integer
        ''' <summary>
        ''' Company fields are copied per row, as in BukuBank, with no link keeping different rows
        ''' in agreement.
        ''' </summary>
        Private _CompanyName As String
        Private _CompanyAddress As String
        Private _companyPhone As String
        Private _CompanyNpwp As String
        Private _CompanyWebsite As String
        Private _CompanyEmail As String
        Private _CompanyFax As String
        Public Property CompanyFax As String
            Get
                Return _CompanyFax
            End Get
            Set(value As String)
                _CompanyFax = value
            End Set
        End Property
        Public Property CompanyEmail As String
            Get
                Return _CompanyEmail
            End Get
            Set(value As String)
                _CompanyEmail = value
            End Set
        End Property
        Public Property CompanyWebsite As String
            Get
                Return _CompanyWebsite
            End Get
            Set(value As String)
                _CompanyWebsite = value
            End Set
        End Property
        Public Property CompanyNPWP As String
            Get
                Return _CompanyNpwp
            End Get
            Set(value As String)
                _CompanyNpwp = value
            End Set
        End Property
        Public Property CompanyPhone As String
            Get
                Return _companyPhone
            End Get
            Set(value As String)
                _companyPhone = value
            End Set
        End Property
        Public Property CompanyAddress As String
            Get
                Return _CompanyAddress
            End Get
            Set(value As String)
                _CompanyAddress = value
            End Set
        End Property
        Public Property CompanyName As String
            Get
                Return _CompanyName
            End Get
            Set(value As String)
                _CompanyName = value
            End Set
        End Property
        Public Property CustomerDownPaymentID As String
            Get
                Return _CustomerDownPaymentID
            End Get
            Set(value As String)
                _CustomerDownPaymentID = value
            End Set
        End Property
        Public Property SupplierDownPaymentID As String
            Get
                Return _SupplierDownPaymentID
            End Get
            Set(value As String)
                _SupplierDownPaymentID = value
            End Set
        End Property
        Public Property RefNo As String
            Get
                Return _RefNo
            End Get
            Set(value As String)
                _RefNo = value
            End Set
        End Property
        Public Property SourceNo As Integer
            Get
                Return _SourceNo
            End Get
            Set(value As Integer)
                _SourceNo = value
            End Set
        End Property
        Public Property RefID As String
            Get
                Return _RefID
            End Get
            Set(value As String)
                _RefID = value
            End Set
        End Property

        Public Property SourceName As String
            Get
                Return _Source
            End Get
            Set(value As String)
                _Source = value
            End Set
        End Property
        Public Property DPUsed As Decimal
            Get
                Return _DPUsed
            End Get
            Set(value As Decimal)
                _DPUsed = value
            End Set
        End Property
    End Class
End Namespace
