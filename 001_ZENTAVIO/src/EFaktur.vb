''' <summary>
''' Maps one row of the dbo.EFaktur table to an object that LINQ to SQL can load, track and write
''' back, with one public property per column. Each column attribute names a private field as its
''' Storage, so rows read from the database fill those fields directly. Code that assigns a property
''' instead goes through a setter that ignores equal values and otherwise raises PropertyChanging,
''' stores the value and raises PropertyChanged. The DataContext listens to PropertyChanging so it
''' can copy the original values just before the first edit, and bound controls listen to
''' PropertyChanged to refresh. SPTNo is the only primary key, so it alone identifies the row for
''' updates, deletes and the context's identity cache.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.EFaktur")>  _
Public Class EFaktur
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' One shared instance serves every PropertyChanging raise, so no allocation happens per
    ''' assignment. Its property name is String.Empty, which tells listeners that the object as a
    ''' whole is about to change rather than naming a member. A handler that needs to know which
    ''' property changed has to wait for PropertyChanged, which does carry the name.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    ''' <summary>
    ''' Backing fields for the mapped columns. LINQ to SQL reads and writes them directly through
    ''' each column's Storage setting, so loading a row assigns them without running the setters or
    ''' raising either event. On a new instance every String and Nullable field starts as Nothing,
    ''' numeric fields start at zero and Boolean fields start as False.
    ''' </summary>
    Private _SPTNo As String
    
    Private _SPTID As String
    
    ''' <summary>
    ''' Non-nullable Date fields, here and for the LunasDate fields further down, start at January 1
    ''' of year 1 on a new instance. That value lies inside the SQL date type's range, so an unset
    ''' date is stored as it is rather than being refused.
    ''' </summary>
    Private _SPTDate As System.DateTime
    
    Private _FromPeriode As System.DateTime
    
    Private _ToPeriode As System.DateTime
    
    Private _RevisionNo As Integer
    
    Private _PKPName As String
    
    Private _NPWP As String
    
    Private _Address As String
    
    Private _BranchCode As String
    
    Private _City As String
    
    Private _Phone As String
    
    Private _HP As String
    
    Private _Business As String
    
    Private _KLU As String
    
    Private _SeparatorTax1AndTax2 As String
    
    ''' <summary>
    ''' Nullable Money fields use Nothing for a NULL column, kept apart from zero. VB arithmetic on
    ''' a Nothing operand yields Nothing, so 100 plus an unset field gives Nothing rather than 100;
    ''' readers need HasValue or GetValueOrDefault before totalling them.
    ''' </summary>
    Private _DPPPajakKeluaranDigunggung As System.Nullable(Of Decimal)
    
    Private _PPNPajakKeluaranDigunggung As System.Nullable(Of Decimal)
    
    Private _PPNBMPajakKeluaranDigunggung As System.Nullable(Of Decimal)
    
    ''' <summary>
    ''' Boolean fields map to Bit NOT NULL columns and start as False, so a newly inserted row
    ''' stores False for every flag the caller leaves alone.
    ''' </summary>
    Private _UsePedomanPajakMasukkan As Boolean
    
    ''' <summary>
    ''' Percent fields use Decimal(18,5) rather than Money. The Amount and Total fields beside each
    ''' one are separate columns, and nothing in this class computes one from another.
    ''' </summary>
    Private _PenyerahanBarangKenaPajakPercent As System.Nullable(Of Decimal)
    
    Private _PenyerahanBarangKenaPajakAmount As System.Nullable(Of Decimal)
    
    Private _PenyerahanBarangKenaPajakTotal As System.Nullable(Of Decimal)
    
    Private _PenyerahanJasaKenaPajakPercent As System.Nullable(Of Decimal)
    
    Private _PenyerahanJasaKenaPajakAmount As System.Nullable(Of Decimal)
    
    Private _PenyerahanJasaKenaPajakTotal As System.Nullable(Of Decimal)
    
    Private _KompensasiKelebihanPPNMasaPajakSebelumnya As System.Nullable(Of Decimal)
    
    ''' <summary>
    ''' Text field paired with the Value field after it. The two are stored, compared and notified
    ''' independently, so setting one leaves the other as it was.
    ''' </summary>
    Private _KompensasiKelebihanPPNPembetulanSPTPPNMasaPajak As String
    
    Private _KompensasiKelebihanPPNPembetulanSPTPPNMasaPajakValue As System.Nullable(Of Decimal)
    
    Private _HasilPerhitunganKembaliPajakMasukkanTelahDiKreditkan As System.Nullable(Of Decimal)
    
    ''' <summary>
    ''' Non-nullable Decimal fields for Money NOT NULL columns start at 0, so an unset total is
    ''' written as 0 rather than NULL.
    ''' </summary>
    Private _TotalDPP As Decimal
    
    Private _TotalPPN As Decimal
    
    Private _TidakTerhutangPPN As System.Nullable(Of Decimal)
    
    Private _TotalPaid As Decimal
    
    Private _PPNSetorDiMuka As System.Nullable(Of Decimal)
    
    Private _PPNBayarValue As Decimal
    
    Private _PPNLebihBayar As Boolean
    
    Private _PPNBayarSPTDibetulkan As Decimal
    
    Private _PPNBayarKarenaPembetulanValue As Decimal
    
    Private _PPNLebihBayarKarenaPembetulan As Boolean
    
    ''' <summary>
    ''' Nullable Date, unlike _SPTDate and the LunasDate fields, so an absent date can be saved as
    ''' NULL.
    ''' </summary>
    Private _PPNKurangBayarLunasiTanggal As System.Nullable(Of Date)
    
    Private _PPNKurangBayarLunasiTanggalNPTN As String
    
    Private _UsePKPPasal9Ayat4bPPN As Boolean
    
    ''' <summary>
    ''' Byte matches the TinyInt column, which limits stored values to 0 through 255.
    ''' </summary>
    Private _KompensasiTypeNo As Byte
    
    Private _KompensasiKeMasa As System.Nullable(Of Date)
    
    Private _PasalKompensasi As System.Nullable(Of Byte)
    
    Private _JumlahDasarPenganaanPajak As System.Nullable(Of Decimal)
    
    Private _JumlahDasarPenganaanPajakPPNTerhutang As System.Nullable(Of Decimal)
    
    ''' <summary>
    ''' Non-nullable even though the amount fields around it are nullable, so a value is written for
    ''' this date on every insert, even when those amounts are Nothing.
    ''' </summary>
    Private _JumlahDasarPenganaanPajakLunasDate As System.DateTime
    
    Private _JumlahDasarPenganaanPajakNTPN As String
    
    Private _PembayaranKembaliPPNTerhutang As System.Nullable(Of Decimal)
    
    Private _PembayaranKembaliLunasDate As System.DateTime
    
    Private _PembayaranKembaliPPNTerhutangNTPN As String
    
    Private _PajakJualBarangMewahPPNBmPungutSendiri As Decimal
    
    Private _PajakJualBarangMewahPPNBmSetorMuka As System.Nullable(Of Decimal)
    
    Private _PajakJualBarangMewahPPNBmBayar As Decimal
    
    Private _PajakJualBarangMewahPPNBmBayarSPTDibetulkan As Decimal
    
    Private _PajakJualBarangMewahPPNBmBayarKarenaPembetulan As Decimal
    
    Private _PajakJualBarangMewahPPNBmLunasDate As System.DateTime
    
    Private _PajakJualBarangMewahPPNBmNTPN As String
    
    ''' <summary>
    ''' Independent flag fields. No code here keeps them mutually exclusive or ties them to the
    ''' counts held in the Lembar fields.
    ''' </summary>
    Private _Lampiran1111AB As Boolean
    
    Private _Lampiran1111A1 As Boolean
    
    Private _Lampiran1111A2 As Boolean
    
    Private _Lampiran1111B1 As Boolean
    
    Private _Lampiran1111B2 As Boolean
    
    Private _Lampiran1111B3 As Boolean
    
    Private _LampiranSSPPPN As Boolean
    
    ''' <summary>
    ''' Nullable Integer counts. Nothing means NULL, and the setter accepts any Integer, negative
    ''' values included.
    ''' </summary>
    Private _LampiranSSPPPNLembar As System.Nullable(Of Integer)
    
    Private _LampiranSSPPPNBm As Boolean
    
    Private _LampiranSSPPPNBmLembar As System.Nullable(Of Integer)
    
    Private _LampiranSuratKuasaKhusus As Boolean
    
    Private _LampiranType As System.Nullable(Of Byte)
    
    Private _LampiranNama As String
    
    Private _LampiranJabatan As String
    
    ''' <summary>
    ''' Audit fields. _CreatedOn and _UpdateOn map to DateTime columns rather than Date, so they
    ''' keep the time of day.
    ''' </summary>
    Private _CreatedBy As String
    
    Private _CreatedOn As System.DateTime
    
    Private _UpdateBy As String
    
    Private _UpdateOn As System.DateTime
    
    ''' <summary>
    ''' Raised before a field is overwritten, without a property name. LINQ to SQL's change tracker
    ''' subscribes to it to take its copy of the original values.
    ''' </summary>
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    ''' <summary>
    ''' Raised after a field has been stored, naming the property, so data-bound controls can
    ''' refresh just that value.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Primary key, mapped to a fixed-length Char(10) column. SQL Server pads shorter values with
    ''' trailing spaces, so a key saved as "123" comes back followed by seven spaces. Because the
    ''' setter compares ordinally, assigning the unpadded "123" to a loaded entity counts as a
    ''' change. LINQ to SQL refuses to submit a changed key on an entity it already tracks, so a
    ''' different key means a different row.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SPTNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
    Public Property SPTNo() As String
        Get
            Return Me._SPTNo
        End Get
        Set
            ' The shared String.Equals treats two Nothing values as equal, and treats Nothing as
            ' different from any string, even an empty one. Going from Nothing to "" therefore
            ' raises both events and marks the column as modified.
            If (String.Equals(Me._SPTNo, value) = false) Then
                ' PropertyChanging must fire before the field is overwritten, because the tracker
                ' copies the still-unchanged values as the original state at that moment. If it
                ' were raised after the assignment, the copy would already hold the new value and
                ' the edit would not be seen as a change.
                Me.SendPropertyChanging
                Me._SPTNo = value
                ' The literal must match the property name exactly, because binding and other
                ' listeners match on this text. If the property is renamed and this string is not,
                ' they stop seeing updates.
                Me.SendPropertyChanged("SPTNo")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' CanBeNull:=false and NOT NULL mark Nothing as invalid for this column. The setter still
    ''' accepts Nothing, and the failure only shows up when the row reaches the database.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SPTID", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property SPTID() As String
        Get
            Return Me._SPTID
        End Get
        Set
            If (String.Equals(Me._SPTID, value) = false) Then
                Me.SendPropertyChanging
                Me._SPTID = value
                Me.SendPropertyChanged("SPTID")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' A Date column keeps only the calendar day, so any time part assigned here is dropped when it
    ''' is stored. A value set to 2:30 PM on a given day comes back as midnight of that day after
    ''' reloading.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SPTDate", DbType:="Date NOT NULL")>  _
    Public Property SPTDate() As Date
        Get
            Return Me._SPTDate
        End Get
        Set
            ' For Date values the = operator compares ticks only, so a new value that differs from
            ' the old one only in Kind raises no events and leaves the field as it was.
            If ((Me._SPTDate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._SPTDate = value
                Me.SendPropertyChanged("SPTDate")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Nothing in this class checks that FromPeriode is on or before ToPeriode. Any ordering
    ''' between the two has to be kept by the code that fills them.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FromPeriode", DbType:="Date NOT NULL")>  _
    Public Property FromPeriode() As Date
        Get
            Return Me._FromPeriode
        End Get
        Set
            If ((Me._FromPeriode = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._FromPeriode = value
                Me.SendPropertyChanged("FromPeriode")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Stored with the same day-only precision as FromPeriode, so both ends of the period are held
    ''' as midnight values once reloaded.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ToPeriode", DbType:="Date NOT NULL")>  _
    Public Property ToPeriode() As Date
        Get
            Return Me._ToPeriode
        End Get
        Set
            If ((Me._ToPeriode = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._ToPeriode = value
                Me.SendPropertyChanged("ToPeriode")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' An ordinary Int column with no IsVersion flag, so LINQ to SQL neither increments it nor uses
    ''' it on its own to detect concurrent edits. The number stored is whatever the caller assigns.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RevisionNo", DbType:="Int NOT NULL")>  _
    Public Property RevisionNo() As Integer
        Get
            Return Me._RevisionNo
        End Get
        Set
            ' Integer comparison with =; assigning the same revision number again raises nothing,
            ' so the entity is not marked as modified.
            If ((Me._RevisionNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._RevisionNo = value
                Me.SendPropertyChanged("RevisionNo")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The DbType has no NOT NULL and CanBeNull is left at its default, so this string column
    ''' accepts NULL and Nothing round-trips as NULL. The same holds for the other plain VarChar
    ''' properties below.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PKPName", DbType:="VarChar(100)")>  _
    Public Property PKPName() As String
        Get
            Return Me._PKPName
        End Get
        Set
            If (String.Equals(Me._PKPName, value) = false) Then
                Me.SendPropertyChanging
                Me._PKPName = value
                Me.SendPropertyChanged("PKPName")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The value is held as free text with no format check; whatever string is assigned is stored,
    ''' up to the column's 100 characters.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_NPWP", DbType:="VarChar(100)")>  _
    Public Property NPWP() As String
        Get
            Return Me._NPWP
        End Get
        Set
            If (String.Equals(Me._NPWP, value) = false) Then
                Me.SendPropertyChanging
                Me._NPWP = value
                Me.SendPropertyChanged("NPWP")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' VarChar(200) gives this column twice the width of most text columns here; the setter does no
    ''' length check of its own.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Address", DbType:="VarChar(200)")>  _
    Public Property Address() As String
        Get
            Return Me._Address
        End Get
        Set
            If (String.Equals(Me._Address, value) = false) Then
                Me.SendPropertyChanging
                Me._Address = value
                Me.SendPropertyChanged("Address")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BranchCode", DbType:="VarChar(100)")>  _
    Public Property BranchCode() As String
        Get
            Return Me._BranchCode
        End Get
        Set
            If (String.Equals(Me._BranchCode, value) = false) Then
                Me.SendPropertyChanging
                Me._BranchCode = value
                Me.SendPropertyChanged("BranchCode")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_City", DbType:="VarChar(100)")>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Phone", DbType:="VarChar(100)")>  _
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
    
    ''' <summary>
    ''' VarChar(15) is the narrowest text column in the table. The setter does not check length, so
    ''' a 16-character value is accepted in memory and is only refused when it is sent to the
    ''' database.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_HP", DbType:="VarChar(15)")>  _
    Public Property HP() As String
        Get
            Return Me._HP
        End Get
        Set
            ' Ordinal comparison: changing only the letter case of the stored text still counts as
            ' a change and raises both events.
            If (String.Equals(Me._HP, value) = false) Then
                Me.SendPropertyChanging
                Me._HP = value
                Me.SendPropertyChanged("HP")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Business", DbType:="VarChar(100)")>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_KLU", DbType:="VarChar(100)")>  _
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
    
    ''' <summary>
    ''' Another fixed-length Char(10) column, but nullable. Non-empty values come back padded with
    ''' spaces to ten characters, which affects any exact string comparison against them.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SeparatorTax1AndTax2", DbType:="Char(10)")>  _
    Public Property SeparatorTax1AndTax2() As String
        Get
            Return Me._SeparatorTax1AndTax2
        End Get
        Set
            If (String.Equals(Me._SeparatorTax1AndTax2, value) = false) Then
                Me.SendPropertyChanging
                Me._SeparatorTax1AndTax2 = value
                Me.SendPropertyChanged("SeparatorTax1AndTax2")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' SQL money keeps four decimal places, so only four fractional digits survive a round trip. A
    ''' value assigned with more digits comes back shortened.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DPPPajakKeluaranDigunggung", DbType:="Money")>  _
    Public Property DPPPajakKeluaranDigunggung() As System.Nullable(Of Decimal)
        Get
            Return Me._DPPPajakKeluaranDigunggung
        End Get
        Set
            ' Nullable Equals treats two empty values as equal and an empty value as different
            ' from any number, zero included. Setting 0 where the field holds Nothing raises both
            ' events, while setting Nothing again does not.
            If (Me._DPPPajakKeluaranDigunggung.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._DPPPajakKeluaranDigunggung = value
                Me.SendPropertyChanged("DPPPajakKeluaranDigunggung")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PPNPajakKeluaranDigunggung", DbType:="Money")>  _
    Public Property PPNPajakKeluaranDigunggung() As System.Nullable(Of Decimal)
        Get
            Return Me._PPNPajakKeluaranDigunggung
        End Get
        Set
            If (Me._PPNPajakKeluaranDigunggung.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._PPNPajakKeluaranDigunggung = value
                Me.SendPropertyChanged("PPNPajakKeluaranDigunggung")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PPNBMPajakKeluaranDigunggung", DbType:="Money")>  _
    Public Property PPNBMPajakKeluaranDigunggung() As System.Nullable(Of Decimal)
        Get
            Return Me._PPNBMPajakKeluaranDigunggung
        End Get
        Set
            If (Me._PPNBMPajakKeluaranDigunggung.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._PPNBMPajakKeluaranDigunggung = value
                Me.SendPropertyChanged("PPNBMPajakKeluaranDigunggung")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Bit NOT NULL mapped to Boolean. The setter raises events only when the flag actually flips.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UsePedomanPajakMasukkan", DbType:="Bit NOT NULL")>  _
    Public Property UsePedomanPajakMasukkan() As Boolean
        Get
            Return Me._UsePedomanPajakMasukkan
        End Get
        Set
            If ((Me._UsePedomanPajakMasukkan = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._UsePedomanPajakMasukkan = value
                Me.SendPropertyChanged("UsePedomanPajakMasukkan")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Decimal(18,5) keeps five fractional digits and up to thirteen integer digits, unlike the
    ''' neighbouring Money columns, which keep four.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PenyerahanBarangKenaPajakPercent", DbType:="Decimal(18,5)")>  _
    Public Property PenyerahanBarangKenaPajakPercent() As System.Nullable(Of Decimal)
        Get
            Return Me._PenyerahanBarangKenaPajakPercent
        End Get
        Set
            ' Decimal equality is numeric, so assigning 12.50 where 12.5 is stored raises no
            ' events, and the stored scale stays as it was.
            If (Me._PenyerahanBarangKenaPajakPercent.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._PenyerahanBarangKenaPajakPercent = value
                Me.SendPropertyChanged("PenyerahanBarangKenaPajakPercent")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PenyerahanBarangKenaPajakAmount", DbType:="Money")>  _
    Public Property PenyerahanBarangKenaPajakAmount() As System.Nullable(Of Decimal)
        Get
            Return Me._PenyerahanBarangKenaPajakAmount
        End Get
        Set
            If (Me._PenyerahanBarangKenaPajakAmount.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._PenyerahanBarangKenaPajakAmount = value
                Me.SendPropertyChanged("PenyerahanBarangKenaPajakAmount")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The total is an independent column. Changing the percent or the amount above does not update
    ''' it, so any relation among the three is kept outside this class.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PenyerahanBarangKenaPajakTotal", DbType:="Money")>  _
    Public Property PenyerahanBarangKenaPajakTotal() As System.Nullable(Of Decimal)
        Get
            Return Me._PenyerahanBarangKenaPajakTotal
        End Get
        Set
            If (Me._PenyerahanBarangKenaPajakTotal.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._PenyerahanBarangKenaPajakTotal = value
                Me.SendPropertyChanged("PenyerahanBarangKenaPajakTotal")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Same Decimal(18,5) mapping as the percent for goods; the pair of percent columns can be set
    ''' independently of each other.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PenyerahanJasaKenaPajakPercent", DbType:="Decimal(18,5)")>  _
    Public Property PenyerahanJasaKenaPajakPercent() As System.Nullable(Of Decimal)
        Get
            Return Me._PenyerahanJasaKenaPajakPercent
        End Get
        Set
            If (Me._PenyerahanJasaKenaPajakPercent.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._PenyerahanJasaKenaPajakPercent = value
                Me.SendPropertyChanged("PenyerahanJasaKenaPajakPercent")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PenyerahanJasaKenaPajakAmount", DbType:="Money")>  _
    Public Property PenyerahanJasaKenaPajakAmount() As System.Nullable(Of Decimal)
        Get
            Return Me._PenyerahanJasaKenaPajakAmount
        End Get
        Set
            If (Me._PenyerahanJasaKenaPajakAmount.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._PenyerahanJasaKenaPajakAmount = value
                Me.SendPropertyChanged("PenyerahanJasaKenaPajakAmount")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Independent of the Jasa percent and amount, in the same way as the goods total.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PenyerahanJasaKenaPajakTotal", DbType:="Money")>  _
    Public Property PenyerahanJasaKenaPajakTotal() As System.Nullable(Of Decimal)
        Get
            Return Me._PenyerahanJasaKenaPajakTotal
        End Get
        Set
            If (Me._PenyerahanJasaKenaPajakTotal.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._PenyerahanJasaKenaPajakTotal = value
                Me.SendPropertyChanged("PenyerahanJasaKenaPajakTotal")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Nullable Money; Nothing is stored as NULL and kept distinct from a zero amount.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_KompensasiKelebihanPPNMasaPajakSebelumnya", DbType:="Money")>  _
    Public Property KompensasiKelebihanPPNMasaPajakSebelumnya() As System.Nullable(Of Decimal)
        Get
            Return Me._KompensasiKelebihanPPNMasaPajakSebelumnya
        End Get
        Set
            If (Me._KompensasiKelebihanPPNMasaPajakSebelumnya.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._KompensasiKelebihanPPNMasaPajakSebelumnya = value
                Me.SendPropertyChanged("KompensasiKelebihanPPNMasaPajakSebelumnya")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text value stored alongside KompensasiKelebihanPPNPembetulanSPTPPNMasaPajakValue. Clearing
    ''' one does not clear the other.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_KompensasiKelebihanPPNPembetulanSPTPPNMasaPajak", DbType:="VarChar(100)")>  _
    Public Property KompensasiKelebihanPPNPembetulanSPTPPNMasaPajak() As String
        Get
            Return Me._KompensasiKelebihanPPNPembetulanSPTPPNMasaPajak
        End Get
        Set
            If (String.Equals(Me._KompensasiKelebihanPPNPembetulanSPTPPNMasaPajak, value) = false) Then
                Me.SendPropertyChanging
                Me._KompensasiKelebihanPPNPembetulanSPTPPNMasaPajak = value
                Me.SendPropertyChanged("KompensasiKelebihanPPNPembetulanSPTPPNMasaPajak")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Amount paired with the text column above. Any check that both are set together must happen
    ''' in the calling code.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_KompensasiKelebihanPPNPembetulanSPTPPNMasaPajakValue", DbType:="Money")>  _
    Public Property KompensasiKelebihanPPNPembetulanSPTPPNMasaPajakValue() As System.Nullable(Of Decimal)
        Get
            Return Me._KompensasiKelebihanPPNPembetulanSPTPPNMasaPajakValue
        End Get
        Set
            If (Me._KompensasiKelebihanPPNPembetulanSPTPPNMasaPajakValue.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._KompensasiKelebihanPPNPembetulanSPTPPNMasaPajakValue = value
                Me.SendPropertyChanged("KompensasiKelebihanPPNPembetulanSPTPPNMasaPajakValue")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Nullable Money, compared with Nullable Equals, so the change from NULL to 0 is treated as a
    ''' real change.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_HasilPerhitunganKembaliPajakMasukkanTelahDiKreditkan", DbType:="Money")>  _
    Public Property HasilPerhitunganKembaliPajakMasukkanTelahDiKreditkan() As System.Nullable(Of Decimal)
        Get
            Return Me._HasilPerhitunganKembaliPajakMasukkanTelahDiKreditkan
        End Get
        Set
            If (Me._HasilPerhitunganKembaliPajakMasukkanTelahDiKreditkan.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._HasilPerhitunganKembaliPajakMasukkanTelahDiKreditkan = value
                Me.SendPropertyChanged("HasilPerhitunganKembaliPajakMasukkanTelahDiKreditkan")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Non-nullable Decimal, so a new entity holds 0 here rather than Nothing, and an insert writes
    ''' 0 unless the caller assigns a total. No property in this class derives it from the other
    ''' amounts.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalDPP", DbType:="Money NOT NULL")>  _
    Public Property TotalDPP() As Decimal
        Get
            Return Me._TotalDPP
        End Get
        Set
            ' Decimal equality compares the numeric value, so 1000 and 1000.00 count as equal and
            ' do not mark the column as modified.
            If ((Me._TotalDPP = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._TotalDPP = value
                Me.SendPropertyChanged("TotalDPP")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Money NOT NULL like TotalDPP; it starts at 0 and changes only when assigned.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalPPN", DbType:="Money NOT NULL")>  _
    Public Property TotalPPN() As Decimal
        Get
            Return Me._TotalPPN
        End Get
        Set
            If ((Me._TotalPPN = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._TotalPPN = value
                Me.SendPropertyChanged("TotalPPN")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Nullable, unlike the totals around it, so "not set" can be saved as NULL instead of 0.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TidakTerhutangPPN", DbType:="Money")>  _
    Public Property TidakTerhutangPPN() As System.Nullable(Of Decimal)
        Get
            Return Me._TidakTerhutangPPN
        End Get
        Set
            If (Me._TidakTerhutangPPN.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._TidakTerhutangPPN = value
                Me.SendPropertyChanged("TidakTerhutangPPN")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Starts at 0 on a new entity and is written as 0 on insert unless assigned.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalPaid", DbType:="Money NOT NULL")>  _
    Public Property TotalPaid() As Decimal
        Get
            Return Me._TotalPaid
        End Get
        Set
            If ((Me._TotalPaid = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._TotalPaid = value
                Me.SendPropertyChanged("TotalPaid")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Nullable Money; Nothing and 0 are stored differently.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PPNSetorDiMuka", DbType:="Money")>  _
    Public Property PPNSetorDiMuka() As System.Nullable(Of Decimal)
        Get
            Return Me._PPNSetorDiMuka
        End Get
        Set
            If (Me._PPNSetorDiMuka.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._PPNSetorDiMuka = value
                Me.SendPropertyChanged("PPNSetorDiMuka")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Non-nullable amount; a negative value is accepted, because neither the setter nor the
    ''' mapping limits the sign.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PPNBayarValue", DbType:="Money NOT NULL")>  _
    Public Property PPNBayarValue() As Decimal
        Get
            Return Me._PPNBayarValue
        End Get
        Set
            If ((Me._PPNBayarValue = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._PPNBayarValue = value
                Me.SendPropertyChanged("PPNBayarValue")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Stored separately from PPNBayarValue. Nothing keeps the flag consistent with that amount, so
    ''' both must be set together by the caller.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PPNLebihBayar", DbType:="Bit NOT NULL")>  _
    Public Property PPNLebihBayar() As Boolean
        Get
            Return Me._PPNLebihBayar
        End Get
        Set
            If ((Me._PPNLebihBayar = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._PPNLebihBayar = value
                Me.SendPropertyChanged("PPNLebihBayar")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Money NOT NULL, starting at 0 on a new entity.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PPNBayarSPTDibetulkan", DbType:="Money NOT NULL")>  _
    Public Property PPNBayarSPTDibetulkan() As Decimal
        Get
            Return Me._PPNBayarSPTDibetulkan
        End Get
        Set
            If ((Me._PPNBayarSPTDibetulkan = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._PPNBayarSPTDibetulkan = value
                Me.SendPropertyChanged("PPNBayarSPTDibetulkan")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Independent of PPNBayarSPTDibetulkan; neither column is calculated from the other here.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PPNBayarKarenaPembetulanValue", DbType:="Money NOT NULL")>  _
    Public Property PPNBayarKarenaPembetulanValue() As Decimal
        Get
            Return Me._PPNBayarKarenaPembetulanValue
        End Get
        Set
            If ((Me._PPNBayarKarenaPembetulanValue = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._PPNBayarKarenaPembetulanValue = value
                Me.SendPropertyChanged("PPNBayarKarenaPembetulanValue")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Stored apart from PPNBayarKarenaPembetulanValue. The flag and the amount are set and
    ''' notified separately.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PPNLebihBayarKarenaPembetulan", DbType:="Bit NOT NULL")>  _
    Public Property PPNLebihBayarKarenaPembetulan() As Boolean
        Get
            Return Me._PPNLebihBayarKarenaPembetulan
        End Get
        Set
            If ((Me._PPNLebihBayarKarenaPembetulan = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._PPNLebihBayarKarenaPembetulan = value
                Me.SendPropertyChanged("PPNLebihBayarKarenaPembetulan")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Unlike the Date NOT NULL columns, this one can hold NULL. Nullable Equals makes
    ''' Nothing-to-Nothing a no-op, while Nothing-to-any-date raises both events.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PPNKurangBayarLunasiTanggal", DbType:="Date")>  _
    Public Property PPNKurangBayarLunasiTanggal() As System.Nullable(Of Date)
        Get
            Return Me._PPNKurangBayarLunasiTanggal
        End Get
        Set
            If (Me._PPNKurangBayarLunasiTanggal.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._PPNKurangBayarLunasiTanggal = value
                Me.SendPropertyChanged("PPNKurangBayarLunasiTanggal")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text column with no format check; any string up to 100 characters is stored as given.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PPNKurangBayarLunasiTanggalNPTN", DbType:="VarChar(100)")>  _
    Public Property PPNKurangBayarLunasiTanggalNPTN() As String
        Get
            Return Me._PPNKurangBayarLunasiTanggalNPTN
        End Get
        Set
            If (String.Equals(Me._PPNKurangBayarLunasiTanggalNPTN, value) = false) Then
                Me.SendPropertyChanging
                Me._PPNKurangBayarLunasiTanggalNPTN = value
                Me.SendPropertyChanged("PPNKurangBayarLunasiTanggalNPTN")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Bit NOT NULL flag starting as False; it is not linked to any other column in this class.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UsePKPPasal9Ayat4bPPN", DbType:="Bit NOT NULL")>  _
    Public Property UsePKPPasal9Ayat4bPPN() As Boolean
        Get
            Return Me._UsePKPPasal9Ayat4bPPN
        End Get
        Set
            If ((Me._UsePKPPasal9Ayat4bPPN = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._UsePKPPasal9Ayat4bPPN = value
                Me.SendPropertyChanged("UsePKPPasal9Ayat4bPPN")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' TinyInt maps to Byte, so values run from 0 to 255. Converting an Integer such as 256 into
    ''' this property throws OverflowException before the setter body runs.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_KompensasiTypeNo", DbType:="TinyInt NOT NULL")>  _
    Public Property KompensasiTypeNo() As Byte
        Get
            Return Me._KompensasiTypeNo
        End Get
        Set
            ' Byte comparison with =; reassigning the current code raises nothing.
            If ((Me._KompensasiTypeNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._KompensasiTypeNo = value
                Me.SendPropertyChanged("KompensasiTypeNo")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Nullable Date: Nothing is saved as NULL, and a set value keeps only its day in the Date
    ''' column.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_KompensasiKeMasa", DbType:="Date")>  _
    Public Property KompensasiKeMasa() As System.Nullable(Of Date)
        Get
            Return Me._KompensasiKeMasa
        End Get
        Set
            If (Me._KompensasiKeMasa.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._KompensasiKeMasa = value
                Me.SendPropertyChanged("KompensasiKeMasa")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Nullable TinyInt. Nothing and 0 are different values here, so changing from one to the other
    ''' raises both events.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PasalKompensasi", DbType:="TinyInt")>  _
    Public Property PasalKompensasi() As System.Nullable(Of Byte)
        Get
            Return Me._PasalKompensasi
        End Get
        Set
            If (Me._PasalKompensasi.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._PasalKompensasi = value
                Me.SendPropertyChanged("PasalKompensasi")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Nullable Money; four decimal places survive storage.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_JumlahDasarPenganaanPajak", DbType:="Money")>  _
    Public Property JumlahDasarPenganaanPajak() As System.Nullable(Of Decimal)
        Get
            Return Me._JumlahDasarPenganaanPajak
        End Get
        Set
            If (Me._JumlahDasarPenganaanPajak.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._JumlahDasarPenganaanPajak = value
                Me.SendPropertyChanged("JumlahDasarPenganaanPajak")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Independent of JumlahDasarPenganaanPajak. No ratio or total between the two is enforced
    ''' here.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_JumlahDasarPenganaanPajakPPNTerhutang", DbType:="Money")>  _
    Public Property JumlahDasarPenganaanPajakPPNTerhutang() As System.Nullable(Of Decimal)
        Get
            Return Me._JumlahDasarPenganaanPajakPPNTerhutang
        End Get
        Set
            If (Me._JumlahDasarPenganaanPajakPPNTerhutang.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._JumlahDasarPenganaanPajakPPNTerhutang = value
                Me.SendPropertyChanged("JumlahDasarPenganaanPajakPPNTerhutang")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Mapped as a non-nullable Date although the related amounts allow NULL. A new entity holds
    ''' January 1 of year 1 here, which the date column accepts, so an unset date is saved rather
    ''' than rejected.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_JumlahDasarPenganaanPajakLunasDate", DbType:="Date NOT NULL")>  _
    Public Property JumlahDasarPenganaanPajakLunasDate() As Date
        Get
            Return Me._JumlahDasarPenganaanPajakLunasDate
        End Get
        Set
            If ((Me._JumlahDasarPenganaanPajakLunasDate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._JumlahDasarPenganaanPajakLunasDate = value
                Me.SendPropertyChanged("JumlahDasarPenganaanPajakLunasDate")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text column with no format check, stored apart from the date and amounts it sits beside.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_JumlahDasarPenganaanPajakNTPN", DbType:="VarChar(100)")>  _
    Public Property JumlahDasarPenganaanPajakNTPN() As String
        Get
            Return Me._JumlahDasarPenganaanPajakNTPN
        End Get
        Set
            If (String.Equals(Me._JumlahDasarPenganaanPajakNTPN, value) = false) Then
                Me.SendPropertyChanging
                Me._JumlahDasarPenganaanPajakNTPN = value
                Me.SendPropertyChanged("JumlahDasarPenganaanPajakNTPN")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Nullable Money, compared with Nullable Equals.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PembayaranKembaliPPNTerhutang", DbType:="Money")>  _
    Public Property PembayaranKembaliPPNTerhutang() As System.Nullable(Of Decimal)
        Get
            Return Me._PembayaranKembaliPPNTerhutang
        End Get
        Set
            If (Me._PembayaranKembaliPPNTerhutang.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._PembayaranKembaliPPNTerhutang = value
                Me.SendPropertyChanged("PembayaranKembaliPPNTerhutang")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Date NOT NULL: like the other LunasDate columns, it loses any time of day and falls back to
    ''' January 1 of year 1 when never assigned.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PembayaranKembaliLunasDate", DbType:="Date NOT NULL")>  _
    Public Property PembayaranKembaliLunasDate() As Date
        Get
            Return Me._PembayaranKembaliLunasDate
        End Get
        Set
            If ((Me._PembayaranKembaliLunasDate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._PembayaranKembaliLunasDate = value
                Me.SendPropertyChanged("PembayaranKembaliLunasDate")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Up to 100 characters of free text; ordinal comparison decides whether the row is marked
    ''' changed.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PembayaranKembaliPPNTerhutangNTPN", DbType:="VarChar(100)")>  _
    Public Property PembayaranKembaliPPNTerhutangNTPN() As String
        Get
            Return Me._PembayaranKembaliPPNTerhutangNTPN
        End Get
        Set
            If (String.Equals(Me._PembayaranKembaliPPNTerhutangNTPN, value) = false) Then
                Me.SendPropertyChanging
                Me._PembayaranKembaliPPNTerhutangNTPN = value
                Me.SendPropertyChanged("PembayaranKembaliPPNTerhutangNTPN")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Money NOT NULL as a plain Decimal, starting at 0.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PajakJualBarangMewahPPNBmPungutSendiri", DbType:="Money NOT NULL")>  _
    Public Property PajakJualBarangMewahPPNBmPungutSendiri() As Decimal
        Get
            Return Me._PajakJualBarangMewahPPNBmPungutSendiri
        End Get
        Set
            If ((Me._PajakJualBarangMewahPPNBmPungutSendiri = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._PajakJualBarangMewahPPNBmPungutSendiri = value
                Me.SendPropertyChanged("PajakJualBarangMewahPPNBmPungutSendiri")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The only nullable amount among the PPNBm group; the others start at 0 rather than Nothing.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PajakJualBarangMewahPPNBmSetorMuka", DbType:="Money")>  _
    Public Property PajakJualBarangMewahPPNBmSetorMuka() As System.Nullable(Of Decimal)
        Get
            Return Me._PajakJualBarangMewahPPNBmSetorMuka
        End Get
        Set
            If (Me._PajakJualBarangMewahPPNBmSetorMuka.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._PajakJualBarangMewahPPNBmSetorMuka = value
                Me.SendPropertyChanged("PajakJualBarangMewahPPNBmSetorMuka")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Non-nullable, written as 0 unless assigned.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PajakJualBarangMewahPPNBmBayar", DbType:="Money NOT NULL")>  _
    Public Property PajakJualBarangMewahPPNBmBayar() As Decimal
        Get
            Return Me._PajakJualBarangMewahPPNBmBayar
        End Get
        Set
            If ((Me._PajakJualBarangMewahPPNBmBayar = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._PajakJualBarangMewahPPNBmBayar = value
                Me.SendPropertyChanged("PajakJualBarangMewahPPNBmBayar")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Money NOT NULL; independent of PajakJualBarangMewahPPNBmBayar.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PajakJualBarangMewahPPNBmBayarSPTDibetulkan", DbType:="Money NOT NULL")>  _
    Public Property PajakJualBarangMewahPPNBmBayarSPTDibetulkan() As Decimal
        Get
            Return Me._PajakJualBarangMewahPPNBmBayarSPTDibetulkan
        End Get
        Set
            If ((Me._PajakJualBarangMewahPPNBmBayarSPTDibetulkan = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._PajakJualBarangMewahPPNBmBayarSPTDibetulkan = value
                Me.SendPropertyChanged("PajakJualBarangMewahPPNBmBayarSPTDibetulkan")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Independent of the two PPNBm amounts above; no difference between them is computed here.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PajakJualBarangMewahPPNBmBayarKarenaPembetulan", DbType:="Money NOT NULL")>  _
    Public Property PajakJualBarangMewahPPNBmBayarKarenaPembetulan() As Decimal
        Get
            Return Me._PajakJualBarangMewahPPNBmBayarKarenaPembetulan
        End Get
        Set
            If ((Me._PajakJualBarangMewahPPNBmBayarKarenaPembetulan = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._PajakJualBarangMewahPPNBmBayarKarenaPembetulan = value
                Me.SendPropertyChanged("PajakJualBarangMewahPPNBmBayarKarenaPembetulan")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Date NOT NULL with the same day-only precision and year-1 default as the other LunasDate
    ''' columns.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PajakJualBarangMewahPPNBmLunasDate", DbType:="Date NOT NULL")>  _
    Public Property PajakJualBarangMewahPPNBmLunasDate() As Date
        Get
            Return Me._PajakJualBarangMewahPPNBmLunasDate
        End Get
        Set
            If ((Me._PajakJualBarangMewahPPNBmLunasDate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._PajakJualBarangMewahPPNBmLunasDate = value
                Me.SendPropertyChanged("PajakJualBarangMewahPPNBmLunasDate")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Nullable text, up to 100 characters.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PajakJualBarangMewahPPNBmNTPN", DbType:="VarChar(100)")>  _
    Public Property PajakJualBarangMewahPPNBmNTPN() As String
        Get
            Return Me._PajakJualBarangMewahPPNBmNTPN
        End Get
        Set
            If (String.Equals(Me._PajakJualBarangMewahPPNBmNTPN, value) = false) Then
                Me.SendPropertyChanging
                Me._PajakJualBarangMewahPPNBmNTPN = value
                Me.SendPropertyChanged("PajakJualBarangMewahPPNBmNTPN")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Bit NOT NULL flag. Setting it does not change any of the other Lampiran flags.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Lampiran1111AB", DbType:="Bit NOT NULL")>  _
    Public Property Lampiran1111AB() As Boolean
        Get
            Return Me._Lampiran1111AB
        End Get
        Set
            ' Boolean comparison with =; raising the events only on a flip keeps unchanged flags
            ' out of the update.
            If ((Me._Lampiran1111AB = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Lampiran1111AB = value
                Me.SendPropertyChanged("Lampiran1111AB")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Independent flag that starts as False.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Lampiran1111A1", DbType:="Bit NOT NULL")>  _
    Public Property Lampiran1111A1() As Boolean
        Get
            Return Me._Lampiran1111A1
        End Get
        Set
            If ((Me._Lampiran1111A1 = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Lampiran1111A1 = value
                Me.SendPropertyChanged("Lampiran1111A1")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Independent flag that starts as False.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Lampiran1111A2", DbType:="Bit NOT NULL")>  _
    Public Property Lampiran1111A2() As Boolean
        Get
            Return Me._Lampiran1111A2
        End Get
        Set
            If ((Me._Lampiran1111A2 = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Lampiran1111A2 = value
                Me.SendPropertyChanged("Lampiran1111A2")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Independent flag that starts as False.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Lampiran1111B1", DbType:="Bit NOT NULL")>  _
    Public Property Lampiran1111B1() As Boolean
        Get
            Return Me._Lampiran1111B1
        End Get
        Set
            If ((Me._Lampiran1111B1 = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Lampiran1111B1 = value
                Me.SendPropertyChanged("Lampiran1111B1")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Independent flag that starts as False.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Lampiran1111B2", DbType:="Bit NOT NULL")>  _
    Public Property Lampiran1111B2() As Boolean
        Get
            Return Me._Lampiran1111B2
        End Get
        Set
            If ((Me._Lampiran1111B2 = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Lampiran1111B2 = value
                Me.SendPropertyChanged("Lampiran1111B2")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Independent flag that starts as False.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Lampiran1111B3", DbType:="Bit NOT NULL")>  _
    Public Property Lampiran1111B3() As Boolean
        Get
            Return Me._Lampiran1111B3
        End Get
        Set
            If ((Me._Lampiran1111B3 = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Lampiran1111B3 = value
                Me.SendPropertyChanged("Lampiran1111B3")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Flag stored apart from LampiranSSPPPNLembar. A True flag with a Nothing count, or the
    ''' reverse, is accepted.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LampiranSSPPPN", DbType:="Bit NOT NULL")>  _
    Public Property LampiranSSPPPN() As Boolean
        Get
            Return Me._LampiranSSPPPN
        End Get
        Set
            If ((Me._LampiranSSPPPN = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._LampiranSSPPPN = value
                Me.SendPropertyChanged("LampiranSSPPPN")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Nullable Int count. The setter accepts any Integer, so 0 and negative values are stored as
    ''' given.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LampiranSSPPPNLembar", DbType:="Int")>  _
    Public Property LampiranSSPPPNLembar() As System.Nullable(Of Integer)
        Get
            Return Me._LampiranSSPPPNLembar
        End Get
        Set
            If (Me._LampiranSSPPPNLembar.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._LampiranSSPPPNLembar = value
                Me.SendPropertyChanged("LampiranSSPPPNLembar")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Flag independent of LampiranSSPPPNBmLembar.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LampiranSSPPPNBm", DbType:="Bit NOT NULL")>  _
    Public Property LampiranSSPPPNBm() As Boolean
        Get
            Return Me._LampiranSSPPPNBm
        End Get
        Set
            If ((Me._LampiranSSPPPNBm = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._LampiranSSPPPNBm = value
                Me.SendPropertyChanged("LampiranSSPPPNBm")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Nullable Int. Nothing saves NULL, which is different from 0.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LampiranSSPPPNBmLembar", DbType:="Int")>  _
    Public Property LampiranSSPPPNBmLembar() As System.Nullable(Of Integer)
        Get
            Return Me._LampiranSSPPPNBmLembar
        End Get
        Set
            If (Me._LampiranSSPPPNBmLembar.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._LampiranSSPPPNBmLembar = value
                Me.SendPropertyChanged("LampiranSSPPPNBmLembar")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Independent Bit NOT NULL flag.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LampiranSuratKuasaKhusus", DbType:="Bit NOT NULL")>  _
    Public Property LampiranSuratKuasaKhusus() As Boolean
        Get
            Return Me._LampiranSuratKuasaKhusus
        End Get
        Set
            If ((Me._LampiranSuratKuasaKhusus = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._LampiranSuratKuasaKhusus = value
                Me.SendPropertyChanged("LampiranSuratKuasaKhusus")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Nullable TinyInt: values from 0 to 255, or Nothing for NULL.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LampiranType", DbType:="TinyInt")>  _
    Public Property LampiranType() As System.Nullable(Of Byte)
        Get
            Return Me._LampiranType
        End Get
        Set
            If (Me._LampiranType.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._LampiranType = value
                Me.SendPropertyChanged("LampiranType")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' VarChar(200), nullable; no length check happens before submit.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LampiranNama", DbType:="VarChar(200)")>  _
    Public Property LampiranNama() As String
        Get
            Return Me._LampiranNama
        End Get
        Set
            If (String.Equals(Me._LampiranNama, value) = false) Then
                Me.SendPropertyChanging
                Me._LampiranNama = value
                Me.SendPropertyChanged("LampiranNama")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' VarChar(200), nullable, stored apart from LampiranNama.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LampiranJabatan", DbType:="VarChar(200)")>  _
    Public Property LampiranJabatan() As String
        Get
            Return Me._LampiranJabatan
        End Get
        Set
            If (String.Equals(Me._LampiranJabatan, value) = false) Then
                Me.SendPropertyChanging
                Me._LampiranJabatan = value
                Me.SendPropertyChanged("LampiranJabatan")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The audit columns are ordinary mapped properties; nothing in this class fills them. Callers
    ''' set CreatedBy and CreatedOn on insert, and UpdateBy and UpdateOn on each edit. The NOT NULL
    ''' column refuses Nothing when the row is submitted.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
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
    
    ''' <summary>
    ''' SQL datetime accepts only years 1753 to 9999, so the year-1 default of a new instance is
    ''' refused by the database; CreatedOn must be assigned before insert. Datetime also rounds
    ''' fractions of a second to steps of about 3 ms, so 10:00:00.001 comes back as 10:00:00.000.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>  _
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set
            ' Because of that rounding, assigning the original in-memory timestamp to a reloaded
            ' entity can differ by a millisecond or two and count as a change.
            If ((Me._CreatedOn = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' NOT NULL with CanBeNull:=false, so it needs a non-Nothing value before every submit that
    ''' inserts or updates the row.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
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
    
    ''' <summary>
    ''' DateTime NOT NULL with the same year range as CreatedOn. With no column marked IsVersion,
    ''' LINQ to SQL by default puts the original values of the mapped columns into the UPDATE's
    ''' WHERE clause, so a row changed elsewhere in the meantime makes SubmitChanges report a
    ''' conflict.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")>  _
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set
            If ((Me._UpdateOn = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._UpdateOn = value
                Me.SendPropertyChanged("UpdateOn")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Overridable, so a derived class can add work around the notification. An override still has
    ''' to raise the event before the field changes, or the tracker records the wrong original
    ''' values.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden field VB generates for the event. It is Nothing
        ' while no handler is attached, and then nothing is raised.
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            ' The shared empty-name args go out on every call, so handlers cannot tell from them
            ' which property is about to change.
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    ''' <summary>
    ''' Called with the literal property name after the field has been stored, so a handler that
    ''' reads the property back sees the new value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        ' Skips raising when no listener is attached, for example when neither a DataContext nor a
        ' binding holds the entity.
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            ' A fresh args object per call carries the property name, because, unlike the changing
            ' event, each notification names a different member.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
