' Maps one row of the dbo.SPT table to an object for LINQ to SQL, with one property per column
' and, for each property, a private field named in that column's Storage setting. When the
' DataContext loads a row it fills those fields directly through Storage, so setters and change
' events run only for assignments made by application code. Every setter follows the same order:
' compare the old and new values, stop if they are equal, otherwise raise PropertyChanging, store
' the value, then raise PropertyChanged with the property name. The change tracker needs
' PropertyChanging to arrive before the field changes, so it can keep the original values for the
' UPDATE it builds later.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
<Table(Name:="dbo.SPT")> _
Partial Public Class SPT
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    ''' <summary>
    ''' One shared instance with an empty property name serves every PropertyChanging raise from
    ''' every SPT object, so no allocation happens per assignment. As a result, a PropertyChanging
    ''' handler cannot tell which property is about to change and must treat the event as applying
    ''' to the whole object.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    ''' <summary>
    ''' Primary key in a Char(10) column. SQL Server pads char values with trailing spaces, so a key
    ''' shorter than ten characters reads back longer than it was written and will not match the
    ''' unpadded string under ordinal comparison. The DataContext identifies cached objects by this
    ''' key, so treat it as fixed once the object is attached.
    ''' </summary>
    Private _SPTNo As String

    Private _NoFormulir As String

    ''' <summary>
    ''' Non-nullable Date fields start at Date.MinValue when never assigned, and the constructor
    ''' sets no other value.
    ''' </summary>
    Private _TanggalFormulir As Date

    ''' <summary>
    ''' Byte holds 0 to 255, the same range as the TinyInt column it maps to, so no value can
    ''' overflow on save or load.
    ''' </summary>
    Private _TipeTahun As Byte

    ''' <summary>
    ''' Nullable, so a NULL in the Int column round-trips as Nothing instead of zero; the setter
    ''' below treats Nothing and 0 as different values.
    ''' </summary>
    Private _TahunPajak As Nullable(Of Integer)

    ''' <summary>
    ''' Optional range bounds. Nothing in this class checks that FromDate is not later than ToDate,
    ''' so callers own that rule.
    ''' </summary>
    Private _FromDate As Nullable(Of Date)

    Private _ToDate As Nullable(Of Date)

    Private _NamaWajiibPajak As String

    Private _Alamat As String

    Private _KelurahanKecamatan As String

    Private _City As String

    ''' <summary>
    ''' Held as a number, so a code written with a leading zero, such as 01234, is stored and
    ''' returned as 1234; format it on display if every digit must be kept.
    ''' </summary>
    Private _KodePOS As Integer

    Private _Phone As String

    Private _Fax As String

    Private _CountryName As String

    Private _Business As String

    Private _KLU As String

    Private _NamaKantorAkuntanPublik As String

    Private _NamaKantorAkuntanPublikNPWP As String

    Private _NamaAkuntanPublik As String

    Private _NamaAkuntanPublikNPWP As String

    Private _NamaKantorKonsultanPajak As String

    Private _NamaKantorKonsultanPajakNPWP As String

    Private _NamaKonsultanPajak As String

    Private _NamaKonsultanPajakNPWP As String

    Private _PembukuanType As Byte

    Private _OpiniAkuntan As Byte

    Private _UndangUndangNo As String

    Private _Tentang As String

    Private _Pasal As String

    Private _Ayat As String

    ''' <summary>
    ''' Decimal fields map to Money columns, which keep four decimal places. A value like 10.12345
    ''' is saved as 10.1235, while the in-memory object keeps the longer value until it is
    ''' refreshed.
    ''' </summary>
    Private _PendapatanSebelumPajak As Decimal

    Private _KompensasiKeuangan As Decimal

    Private _PenghasilanKenaPajak As Decimal

    Private _PPHTerhutang As Decimal

    Private _PengembalianPenguranganKreditPajak As Decimal

    Private _JumlahPPHTerhutang As Decimal

    Private _CreatedBy As String

    ''' <summary>
    ''' CreatedOn and UpdateOn map to DateTime, whose SQL range starts in 1753, so leaving either at
    ''' Date.MinValue makes the insert fail. Both must be set explicitly because nothing here stamps
    ''' them.
    ''' </summary>
    Private _CreatedOn As Date

    Private _UpdateBy As String

    Private _UpdateOn As Date

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Sub New()
        MyBase.New
    End Sub

    <Column(Storage:="_SPTNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)> _
    Public Property SPTNo() As String
        Get
            Return Me._SPTNo
        End Get
        Set
            ' The shared String.Equals accepts Nothing on either side, so Nothing to Nothing
            ' raises no events while Nothing to an empty string does. The comparison is ordinal
            ' and case-sensitive, so changing "abc" to "ABC" counts as a change and marks the row
            ' for update.
            If (String.Equals(Me._SPTNo, value) = false) Then
                ' Raised before the store so the DataContext can capture the old value; raising it
                ' after the assignment would let the tracker record the new value as the original.
                Me.SendPropertyChanging
                Me._SPTNo = value
                Me.SendPropertyChanged("SPTNo")
            End If
        End Set
    End Property

    <Column(Storage:="_NoFormulir", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property NoFormulir() As String
        Get
            Return Me._NoFormulir
        End Get
        Set
            If (String.Equals(Me._NoFormulir, value) = false) Then
                Me.SendPropertyChanging
                Me._NoFormulir = value
                Me.SendPropertyChanged("NoFormulir")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Date column type keeps only the calendar day, so any time part assigned here is dropped
    ''' on save. Setting 14:30 on a day and reloading gives midnight of that day, which then
    ''' compares unequal to the value first assigned.
    ''' </summary>
    <Column(Storage:="_TanggalFormulir", DbType:="Date NOT NULL")> _
    Public Property TanggalFormulir() As Date
        Get
            Return Me._TanggalFormulir
        End Get
        Set
            ' Date equality compares the full ticks value, so two values on the same day with
            ' different times raise change events even though the stored column would not differ.
            If ((Me._TanggalFormulir = value) _
                        = false) Then
                Me.SendPropertyChanging
                Me._TanggalFormulir = value
                Me.SendPropertyChanged("TanggalFormulir")
            End If
        End Set
    End Property

    <Column(Storage:="_TipeTahun", DbType:="TinyInt NOT NULL")> _
    Public Property TipeTahun() As Byte
        Get
            Return Me._TipeTahun
        End Get
        Set
            ' Only a different byte triggers the events; assigning the current value again leaves
            ' the object unmarked, so no UPDATE is generated for it.
            If ((Me._TipeTahun = value) _
                        = false) Then
                Me.SendPropertyChanging
                Me._TipeTahun = value
                Me.SendPropertyChanged("TipeTahun")
            End If
        End Set
    End Property

    <Column(Storage:="_TahunPajak", DbType:="Int")> _
    Public Property TahunPajak() As Nullable(Of Integer)
        Get
            Return Me._TahunPajak
        End Get
        Set
            ' Nullable.Equals treats two Nothing values as equal and Nothing versus a number as
            ' unequal. Setting Nothing and then 2020 raises the events once, while setting Nothing
            ' twice raises nothing.
            If (Me._TahunPajak.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._TahunPajak = value
                Me.SendPropertyChanged("TahunPajak")
            End If
        End Set
    End Property

    <Column(Storage:="_FromDate", DbType:="Date")> _
    Public Property FromDate() As Nullable(Of Date)
        Get
            Return Me._FromDate
        End Get
        Set
            ' Same rule as for the year: a missing date and a present one are unequal, and the
            ' comparison of two present dates includes their time parts.
            If (Me._FromDate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._FromDate = value
                Me.SendPropertyChanged("FromDate")
            End If
        End Set
    End Property

    <Column(Storage:="_ToDate", DbType:="Date")> _
    Public Property ToDate() As Nullable(Of Date)
        Get
            Return Me._ToDate
        End Get
        Set
            If (Me._ToDate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._ToDate = value
                Me.SendPropertyChanged("ToDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like the other VarChar(100) columns, a longer string is rejected by the database at submit
    ''' time; this class does no length checks of its own.
    ''' </summary>
    <Column(Storage:="_NamaWajiibPajak", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property NamaWajiibPajak() As String
        Get
            Return Me._NamaWajiibPajak
        End Get
        Set
            If (String.Equals(Me._NamaWajiibPajak, value) = false) Then
                Me.SendPropertyChanging
                Me._NamaWajiibPajak = value
                Me.SendPropertyChanged("NamaWajiibPajak")
            End If
        End Set
    End Property

    <Column(Storage:="_Alamat", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property Alamat() As String
        Get
            Return Me._Alamat
        End Get
        Set
            If (String.Equals(Me._Alamat, value) = false) Then
                Me.SendPropertyChanging
                Me._Alamat = value
                Me.SendPropertyChanged("Alamat")
            End If
        End Set
    End Property

    <Column(Storage:="_KelurahanKecamatan", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property KelurahanKecamatan() As String
        Get
            Return Me._KelurahanKecamatan
        End Get
        Set
            If (String.Equals(Me._KelurahanKecamatan, value) = false) Then
                Me.SendPropertyChanging
                Me._KelurahanKecamatan = value
                Me.SendPropertyChanged("KelurahanKecamatan")
            End If
        End Set
    End Property

    <Column(Storage:="_City", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property City() As String
        Get
            Return Me._City
        End Get
        Set
            If (String.Equals(Me._City, value) = false) Then
                Me.SendPropertyChanging
                Me._City = value
                Me.SendPropertyChanged("City")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column is Int, so the range is that of Integer. Negative values are accepted here
    ''' because no validation is applied.
    ''' </summary>
    <Column(Storage:="_KodePOS", DbType:="Int NOT NULL")> _
    Public Property KodePOS() As Integer
        Get
            Return Me._KodePOS
        End Get
        Set
            If ((Me._KodePOS = value) _
                        = false) Then
                Me.SendPropertyChanging
                Me._KodePOS = value
                Me.SendPropertyChanged("KodePOS")
            End If
        End Set
    End Property

    <Column(Storage:="_Phone", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property Phone() As String
        Get
            Return Me._Phone
        End Get
        Set
            If (String.Equals(Me._Phone, value) = false) Then
                Me.SendPropertyChanging
                Me._Phone = value
                Me.SendPropertyChanged("Phone")
            End If
        End Set
    End Property

    <Column(Storage:="_Fax", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property Fax() As String
        Get
            Return Me._Fax
        End Get
        Set
            If (String.Equals(Me._Fax, value) = false) Then
                Me.SendPropertyChanging
                Me._Fax = value
                Me.SendPropertyChanged("Fax")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Allows 250 characters, unlike the 100-character string columns around it. The DbType text is
    ''' not enforced on the object, so the limit applies only when the row reaches the database.
    ''' </summary>
    <Column(Storage:="_CountryName", DbType:="VarChar(250) NOT NULL", CanBeNull:=false)> _
    Public Property CountryName() As String
        Get
            Return Me._CountryName
        End Get
        Set
            If (String.Equals(Me._CountryName, value) = false) Then
                Me.SendPropertyChanging
                Me._CountryName = value
                Me.SendPropertyChanged("CountryName")
            End If
        End Set
    End Property
                
    <Column(Storage:="_Business", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property Business() As String
        Get
            Return Me._Business
        End Get
        Set
            If (String.Equals(Me._Business, value) = false) Then
                Me.SendPropertyChanging
                Me._Business = value
                Me.SendPropertyChanged("Business")
            End If
        End Set
    End Property

    <Column(Storage:="_KLU", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property KLU() As String
        Get
            Return Me._KLU
        End Get
        Set
            If (String.Equals(Me._KLU, value) = false) Then
                Me.SendPropertyChanging
                Me._KLU = value
                Me.SendPropertyChanged("KLU")
            End If
        End Set
    End Property

    <Column(Storage:="_NamaKantorAkuntanPublik", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property NamaKantorAkuntanPublik() As String
        Get
            Return Me._NamaKantorAkuntanPublik
        End Get
        Set
            If (String.Equals(Me._NamaKantorAkuntanPublik, value) = false) Then
                Me.SendPropertyChanging
                Me._NamaKantorAkuntanPublik = value
                Me.SendPropertyChanged("NamaKantorAkuntanPublik")
            End If
        End Set
    End Property

    <Column(Storage:="_NamaKantorAkuntanPublikNPWP", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property NamaKantorAkuntanPublikNPWP() As String
        Get
            Return Me._NamaKantorAkuntanPublikNPWP
        End Get
        Set
            If (String.Equals(Me._NamaKantorAkuntanPublikNPWP, value) = false) Then
                Me.SendPropertyChanging
                Me._NamaKantorAkuntanPublikNPWP = value
                Me.SendPropertyChanged("NamaKantorAkuntanPublikNPWP")
            End If
        End Set
    End Property

    <Column(Storage:="_NamaAkuntanPublik", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property NamaAkuntanPublik() As String
        Get
            Return Me._NamaAkuntanPublik
        End Get
        Set
            If (String.Equals(Me._NamaAkuntanPublik, value) = false) Then
                Me.SendPropertyChanging
                Me._NamaAkuntanPublik = value
                Me.SendPropertyChanged("NamaAkuntanPublik")
            End If
        End Set
    End Property

    <Column(Storage:="_NamaAkuntanPublikNPWP", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property NamaAkuntanPublikNPWP() As String
        Get
            Return Me._NamaAkuntanPublikNPWP
        End Get
        Set
            If (String.Equals(Me._NamaAkuntanPublikNPWP, value) = false) Then
                Me.SendPropertyChanging
                Me._NamaAkuntanPublikNPWP = value
                Me.SendPropertyChanged("NamaAkuntanPublikNPWP")
            End If
        End Set
    End Property

    <Column(Storage:="_NamaKantorKonsultanPajak", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property NamaKantorKonsultanPajak() As String
        Get
            Return Me._NamaKantorKonsultanPajak
        End Get
        Set
            If (String.Equals(Me._NamaKantorKonsultanPajak, value) = false) Then
                Me.SendPropertyChanging
                Me._NamaKantorKonsultanPajak = value
                Me.SendPropertyChanged("NamaKantorKonsultanPajak")
            End If
        End Set
    End Property

    <Column(Storage:="_NamaKantorKonsultanPajakNPWP", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property NamaKantorKonsultanPajakNPWP() As String
        Get
            Return Me._NamaKantorKonsultanPajakNPWP
        End Get
        Set
            If (String.Equals(Me._NamaKantorKonsultanPajakNPWP, value) = false) Then
                Me.SendPropertyChanging
                Me._NamaKantorKonsultanPajakNPWP = value
                Me.SendPropertyChanged("NamaKantorKonsultanPajakNPWP")
            End If
        End Set
    End Property

    <Column(Storage:="_NamaKonsultanPajak", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property NamaKonsultanPajak() As String
        Get
            Return Me._NamaKonsultanPajak
        End Get
        Set
            If (String.Equals(Me._NamaKonsultanPajak, value) = false) Then
                Me.SendPropertyChanging
                Me._NamaKonsultanPajak = value
                Me.SendPropertyChanged("NamaKonsultanPajak")
            End If
        End Set
    End Property

    <Column(Storage:="_NamaKonsultanPajakNPWP", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property NamaKonsultanPajakNPWP() As String
        Get
            Return Me._NamaKonsultanPajakNPWP
        End Get
        Set
            If (String.Equals(Me._NamaKonsultanPajakNPWP, value) = false) Then
                Me.SendPropertyChanging
                Me._NamaKonsultanPajakNPWP = value
                Me.SendPropertyChanged("NamaKonsultanPajakNPWP")
            End If
        End Set
    End Property

    ''' <summary>
    ''' PembukuanType and OpiniAkuntan store TinyInt values. This class attaches no meaning or
    ''' allowed set to them, so it accepts any value from 0 to 255.
    ''' </summary>
    <Column(Storage:="_PembukuanType", DbType:="TinyInt NOT NULL")> _
    Public Property PembukuanType() As Byte
        Get
            Return Me._PembukuanType
        End Get
        Set
            If ((Me._PembukuanType = value) _
                        = false) Then
                Me.SendPropertyChanging
                Me._PembukuanType = value
                Me.SendPropertyChanged("PembukuanType")
            End If
        End Set
    End Property

    <Column(Storage:="_OpiniAkuntan", DbType:="TinyInt NOT NULL")> _
    Public Property OpiniAkuntan() As Byte
        Get
            Return Me._OpiniAkuntan
        End Get
        Set
            If ((Me._OpiniAkuntan = value) _
                        = false) Then
                Me.SendPropertyChanging
                Me._OpiniAkuntan = value
                Me.SendPropertyChanged("OpiniAkuntan")
            End If
        End Set
    End Property

    <Column(Storage:="_UndangUndangNo", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property UndangUndangNo() As String
        Get
            Return Me._UndangUndangNo
        End Get
        Set
            If (String.Equals(Me._UndangUndangNo, value) = false) Then
                Me.SendPropertyChanging
                Me._UndangUndangNo = value
                Me.SendPropertyChanged("UndangUndangNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar(MAX) is the only unbounded text column here; every other string column stops at 100
    ''' or 250 characters.
    ''' </summary>
    <Column(Storage:="_Tentang", DbType:="VarChar(MAX) NOT NULL", CanBeNull:=false)> _
    Public Property Tentang() As String
        Get
            Return Me._Tentang
        End Get
        Set
            If (String.Equals(Me._Tentang, value) = false) Then
                Me.SendPropertyChanging
                Me._Tentang = value
                Me.SendPropertyChanged("Tentang")
            End If
        End Set
    End Property

    <Column(Storage:="_Pasal", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property Pasal() As String
        Get
            Return Me._Pasal
        End Get
        Set
            If (String.Equals(Me._Pasal, value) = false) Then
                Me.SendPropertyChanging
                Me._Pasal = value
                Me.SendPropertyChanged("Pasal")
            End If
        End Set
    End Property

    <Column(Storage:="_Ayat", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property Ayat() As String
        Get
            Return Me._Ayat
        End Get
        Set
            If (String.Equals(Me._Ayat, value) = false) Then
                Me.SendPropertyChanging
                Me._Ayat = value
                Me.SendPropertyChanged("Ayat")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Change detection on Decimal compares numeric value, so 1.5 and 1.50 are equal and raise no
    ''' events even though their scales differ.
    ''' </summary>
    <Column(Storage:="_PendapatanSebelumPajak", DbType:="Money NOT NULL")> _
    Public Property PendapatanSebelumPajak() As Decimal
        Get
            Return Me._PendapatanSebelumPajak
        End Get
        Set
            If ((Me._PendapatanSebelumPajak = value) _
                        = false) Then
                Me.SendPropertyChanging
                Me._PendapatanSebelumPajak = value
                Me.SendPropertyChanged("PendapatanSebelumPajak")
            End If
        End Set
    End Property

    <Column(Storage:="_KompensasiKeuangan", DbType:="Money NOT NULL")> _
    Public Property KompensasiKeuangan() As Decimal
        Get
            Return Me._KompensasiKeuangan
        End Get
        Set
            If ((Me._KompensasiKeuangan = value) _
                        = false) Then
                Me.SendPropertyChanging
                Me._KompensasiKeuangan = value
                Me.SendPropertyChanged("KompensasiKeuangan")
            End If
        End Set
    End Property

    ''' <summary>
    ''' These Money fields are independent, and the class computes none of them from the others. Any
    ''' relation between JumlahPPHTerhutang and the other amounts must be kept by the code that sets
    ''' them.
    ''' </summary>
    <Column(Storage:="_PenghasilanKenaPajak", DbType:="Money NOT NULL")> _
    Public Property PenghasilanKenaPajak() As Decimal
        Get
            Return Me._PenghasilanKenaPajak
        End Get
        Set
            If ((Me._PenghasilanKenaPajak = value) _
                        = false) Then
                Me.SendPropertyChanging
                Me._PenghasilanKenaPajak = value
                Me.SendPropertyChanged("PenghasilanKenaPajak")
            End If
        End Set
    End Property

    <Column(Storage:="_PPHTerhutang", DbType:="Money NOT NULL")> _
    Public Property PPHTerhutang() As Decimal
        Get
            Return Me._PPHTerhutang
        End Get
        Set
            If ((Me._PPHTerhutang = value) _
                        = false) Then
                Me.SendPropertyChanging
                Me._PPHTerhutang = value
                Me.SendPropertyChanged("PPHTerhutang")
            End If
        End Set
    End Property

    <Column(Storage:="_PengembalianPenguranganKreditPajak", DbType:="Money NOT NULL")> _
    Public Property PengembalianPenguranganKreditPajak() As Decimal
        Get
            Return Me._PengembalianPenguranganKreditPajak
        End Get
        Set
            If ((Me._PengembalianPenguranganKreditPajak = value) _
                        = false) Then
                Me.SendPropertyChanging
                Me._PengembalianPenguranganKreditPajak = value
                Me.SendPropertyChanged("PengembalianPenguranganKreditPajak")
            End If
        End Set
    End Property

    <Column(Storage:="_JumlahPPHTerhutang", DbType:="Money NOT NULL")> _
    Public Property JumlahPPHTerhutang() As Decimal
        Get
            Return Me._JumlahPPHTerhutang
        End Get
        Set
            If ((Me._JumlahPPHTerhutang = value) _
                        = false) Then
                Me.SendPropertyChanging
                Me._JumlahPPHTerhutang = value
                Me.SendPropertyChanged("JumlahPPHTerhutang")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The audit fields carry no automatic behaviour. CreatedBy and UpdateBy must be set by the
    ''' caller like any other column, and leaving either as Nothing fails the NOT NULL check on
    ''' insert.
    ''' </summary>
    <Column(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property CreatedBy() As String
        Get
            Return Me._CreatedBy
        End Get
        Set
            If (String.Equals(Me._CreatedBy, value) = false) Then
                Me.SendPropertyChanging
                Me._CreatedBy = value
                Me.SendPropertyChanged("CreatedBy")
            End If
        End Set
    End Property

    <Column(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")> _
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set
            ' The comparison includes milliseconds, while SQL DateTime rounds to steps of about
            ' three milliseconds, so a value assigned here may come back slightly different after
            ' a refresh.
            If ((Me._CreatedOn = value) _
                        = false) Then
                Me.SendPropertyChanging
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
            End If
        End Set
    End Property

    <Column(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property UpdateBy() As String
        Get
            Return Me._UpdateBy
        End Get
        Set
            If (String.Equals(Me._UpdateBy, value) = false) Then
                Me.SendPropertyChanging
                Me._UpdateBy = value
                Me.SendPropertyChanged("UpdateBy")
            End If
        End Set
    End Property

    <Column(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")> _
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set
            If ((Me._UpdateOn = value) _
                        = false) Then
                Me.SendPropertyChanging
                Me._UpdateOn = value
                Me.SendPropertyChanged("UpdateOn")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Implementing INotifyPropertyChanging lets the DataContext subscribe to this event instead of
    ''' keeping a full copy of every loaded object for later comparison.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    ''' <summary>
    ''' Data binding listens to this event. The name passed must match a property name exactly, or
    ''' bound controls will not refresh.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Reads the hidden PropertyChangingEvent delegate that VB generates for the event, so it
    ''' raises only when at least one handler is attached. It is Overridable so a derived class can
    ''' add work before each change, but an override must still raise the event or the DataContext
    ''' stops seeing changes to this object.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing) _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Builds a new PropertyChangedEventArgs on each call carrying the given name, unlike the
    ''' changing side, which reuses one nameless instance. It is raised after the field is written,
    ''' so handlers that read the property see the new value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing) _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
