''' <summary>
''' Adds a block of plain get/set properties on top of ZENTAVIO.SPT1771. Each one stores into or
''' returns its own private field with no checks, so an instance carries the inherited members plus
''' these values. Nothing in this class calls into the base class. Unset strings read as Nothing,
''' numbers as zero and flags as False. The numeric values are split between the Decimal Rupiah and
''' the Integers Jumlah and OpiniAkuntan. Every date and year value is kept as a string.
''' </summary>
Public Class Spt1771Inherit
    Inherits ZENTAVIO.SPT1771
    ''' <summary>
    ''' A Decimal, so fractional values are kept exactly as assigned; it reads as 0 when unset.
    ''' </summary>
    Private _Rupiah As Decimal
    ''' <summary>
    ''' Stored as a String, so nothing here interprets it and whatever the caller assigns comes back
    ''' unchanged.
    ''' </summary>
    Private _DitambahDikurang As String
    Private _baris As String
    ''' <summary>
    ''' Nothing in this class acts on this flag; setting it to True leaves Rupiah unchanged.
    ''' </summary>
    Private _DikaliTarifPs17 As Boolean
    ''' <summary>
    ''' An Integer, unlike Rupiah, so fractions cannot be stored. An assignment from a Decimal has
    ''' to convert it, and CInt rounds half to even, so 2.5 becomes 2.
    ''' </summary>
    Private _Jumlah As Integer
    ''' <summary>
    ''' FromDate and ToDate are strings, so there is no parsing and no ordering check; a FromDate
    ''' later than ToDate is accepted as given.
    ''' </summary>
    Private _FromDate As String
    Private _ToDate As String
    ''' <summary>
    ''' Also a string, so any text is accepted and leading zeros or spaces are kept.
    ''' </summary>
    Private _TahunPajak As String
    Private _NamaWajibPajak As String
    Private _JenisUsaha As String
    Private _KLU As String
    Private _NoTelepon As String
    Private _NoFax As String
    Private _Negara As String
    ''' <summary>
    ''' Diaudit and TidakDiaudit are two independent Booleans. Nothing keeps exactly one of them
    ''' True, so both False or both True are possible; code that relies on one of them should set
    ''' both.
    ''' </summary>
    Private _Diaudit As Boolean
    Private _TidakDiaudit As Boolean
    ''' <summary>
    ''' An Integer with no range enforced; it reads as 0 when unset.
    ''' </summary>
    Private _OpiniAkuntan As Integer
    Private _NamaKantorAkuntanPublik As String
    ''' <summary>
    ''' The NPWP values are strings, so leading zeros and punctuation are kept as given and no
    ''' format is checked.
    ''' </summary>
    Private _NPWPKantorAkuntanPublik As String
    Private _NamaAkuntanPublik As String
    Private _NPWPAkuntanPublik As String
   
    ''' <summary>
    ''' The konsultan pajak group mirrors the akuntan publik group above: an office name and NPWP,
    ''' then a personal name and NPWP. All four are independent strings.
    ''' </summary>
    Private _NamaKantorKonsultanPajak As String
    Private _NPWPKantorKonsultanPajak As String
    Private _NamaKonsultanPajak As String
    Private _NPWPKonsultanPajak As String
    Public Property Rupiah As Decimal
        Get
            Return _Rupiah
        End Get
        Set(ByVal Value As Decimal)
            _Rupiah = Value
        End Set
    End Property
    Public Property DitambahDikurang As String
        Get
            Return _DitambahDikurang
        End Get
        Set(ByVal Value As String)
            _DitambahDikurang = Value
        End Set
    End Property
    Public Property Baris As String
        Get
            Return _baris
        End Get
        Set(ByVal Value As String)
            _baris = Value
        End Set
    End Property
    Public Property DikaliTarifPs17 As Boolean
        Get
            Return _DikaliTarifPs17
        End Get
        Set(ByVal Value As Boolean)
            _DikaliTarifPs17 = Value
        End Set
    End Property
    Public Property Jumlah As Integer
        Get
            Return _Jumlah
        End Get
        Set(ByVal Value As Integer)
            _Jumlah = Value
        End Set
    End Property
    Public Property FromDate As String
        Get
            Return _FromDate
        End Get
        Set(ByVal Value As String)
            _FromDate = Value
        End Set
    End Property
    Public Property ToDate As String
        Get
            Return _ToDate
        End Get
        Set(ByVal Value As String)
            _ToDate = Value
        End Set
    End Property
    Public Property TahunPajak As String
        Get
            Return _TahunPajak
        End Get
        Set(ByVal Value As String)
            _TahunPajak = Value
        End Set
    End Property
    Public Property NamaWajibPajak As String
        Get
            Return _NamaWajibPajak
        End Get
        Set(ByVal Value As String)
            _NamaWajibPajak = Value
        End Set
    End Property
    Public Property JenisUsaha As String
        Get
            Return _JenisUsaha
        End Get
        Set(ByVal Value As String)
            _JenisUsaha = Value
        End Set
    End Property
    Public Property KLU As String
        Get
            Return _KLU
        End Get
        Set(ByVal Value As String)
            _KLU = Value
        End Set
    End Property
    Public Property NoTelepon As String
        Get
            Return _NoTelepon
        End Get
        Set(ByVal Value As String)
            _NoTelepon = Value
        End Set
    End Property
    Public Property NoFax As String
        Get
            Return _NoFax
        End Get
        Set(ByVal Value As String)
            _NoFax = Value
        End Set
    End Property
    Public Property Negara As String
        Get
            Return _Negara
        End Get
        Set(ByVal Value As String)
            _Negara = Value
        End Set
    End Property
    Public Property Diaudit As Boolean
        Get
            Return _Diaudit
        End Get
        Set(ByVal Value As Boolean)
            _Diaudit = Value
        End Set
    End Property
    Public Property TidakDiaudit As Boolean
        Get
            Return _TidakDiaudit
        End Get
        Set(ByVal Value As Boolean)
            _TidakDiaudit = Value
        End Set
    End Property
    Public Property OpiniAkuntan As Integer
        Get
            Return _OpiniAkuntan
        End Get
        Set(ByVal Value As Integer)
            _OpiniAkuntan = Value
        End Set
    End Property
    Public Property NamaKantorAkuntanPublik As String
        Get
            Return _NamaKantorAkuntanPublik
        End Get
        Set(ByVal Value As String)
            _NamaKantorAkuntanPublik = Value
        End Set
    End Property
    Public Property NPWPKantorAkuntanPublik As String
        Get
            Return _NPWPKantorAkuntanPublik
        End Get
        Set(ByVal Value As String)
            _NPWPKantorAkuntanPublik = Value
        End Set
    End Property
    Public Property NamaAkuntanPublik As String
        Get
            Return _NamaAkuntanPublik
        End Get
        Set(ByVal Value As String)
            _NamaAkuntanPublik = Value
        End Set
    End Property
    Public Property NPWPAkuntanPublik As String
        Get
            Return _NPWPAkuntanPublik
        End Get
        Set(ByVal Value As String)
            _NPWPAkuntanPublik = Value
        End Set
    End Property
   
    Public Property NamaKantorKonsultanPajak As String
        Get
            Return _NamaKantorKonsultanPajak
        End Get
        Set(ByVal Value As String)
            _NamaKantorKonsultanPajak = Value
        End Set
    End Property
    Public Property NPWPKantorKonsultanPajak As String
        Get
            Return _NPWPKantorKonsultanPajak
        End Get
        Set(ByVal Value As String)
            _NPWPKantorKonsultanPajak = Value
        End Set
    End Property
    Public Property NamaKonsultanPajak As String
        Get
            Return _NamaKonsultanPajak
        End Get
        Set(ByVal Value As String)
            _NamaKonsultanPajak = Value
        End Set
    End Property
    ''' <summary>
    ''' Like the other NPWP properties, returns exactly the string last assigned, or Nothing when it
    ''' was never set.
    ''' </summary>
    Public Property NPWPKonsultanPajak As String
        Get
            Return _NPWPKonsultanPajak
        End Get
        Set(ByVal Value As String)
            _NPWPKonsultanPajak = Value
        End Set
    End Property
End Class
