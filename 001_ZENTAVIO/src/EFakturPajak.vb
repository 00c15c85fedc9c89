' Maps three SQL Server tables to LINQ to SQL entity classes: a lookup of document types, outgoing
' tax invoice rows and incoming tax invoice rows. Each class keeps its data in private fields that
' the Column attributes name as Storage, so rows loaded from the database fill those fields
' directly and skip the property setters. Code that assigns through a property goes through one
' pattern: compare the old and new value, then call SendPropertyChanging, write the field, and
' call SendPropertyChanged with the property name. This lets a change tracker record the original
' value before the write and ignore assignments that change nothing.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

''' <summary>
''' The Table attribute ties this class to dbo.EFakturPajakMasukDocumentTypes, so the class can be
''' renamed without changing which table it reads and writes.
''' </summary>
<Table(Name:="dbo.EFakturPajakMasukDocumentTypes")> _
Public Class EFakturPajakMasukDocumentType
    Implements INotifyPropertyChanging, INotifyPropertyChanged


    ''' <summary>
    ''' Named by the Storage argument of the key column below; renaming this field without updating
    ''' that string breaks the mapping. Loaded values arrive here directly, so no change events fire
    ''' on load.
    ''' </summary>
    Private _EFakturPajakMasukDocumentTypeNo As Byte

    ''' <summary>
    ''' Backing field for the name column; like the key field, it is filled directly on load.
    ''' </summary>
    Private _EFakturPajakMasukDocumentTypeName As String

    ''' <summary>
    ''' Raised before any mapped field changes, so a listener can snapshot the entity while it still
    ''' holds the old value.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    ''' <summary>
    ''' Raised after a field has changed and carries the property name, so listeners can tell which
    ''' property changed.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name serves every PropertyChanging notification
    ''' for this type, so a listener cannot tell from these arguments which property is about to
    ''' change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' The public parameterless constructor lets LINQ to SQL create instances when it reads rows.
    ''' </summary>
    Public Sub New()
        MyBase.New()

    End Sub


    ''' <summary>
    ''' The key is a TinyInt, whose range 0 to 255 matches Byte exactly, so every stored value fits
    ''' the property type and no conversion can overflow.
    ''' </summary>
    <Column(Storage:="_EFakturPajakMasukDocumentTypeNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=True)> _
    Public Property EFakturPajakMasukDocumentTypeNo() As Byte
        Get
            Return Me._EFakturPajakMasukDocumentTypeNo
        End Get
        Set(ByVal value As Byte)
            ' The guard makes assigning the current value a no-op: setting 3 when the field
            ' already holds 3 raises neither event, so no change is recorded for that row.
            If ((Me._EFakturPajakMasukDocumentTypeNo = value) _
                        = False) Then
                ' PropertyChanging has to fire while the field still holds the old value; moving
                ' it after the assignment would let a listener capture the new value as the
                ' original.
                Me.SendPropertyChanging()
                Me._EFakturPajakMasukDocumentTypeNo = value
                Me.SendPropertyChanged("EFakturPajakMasukDocumentTypeNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter itself accepts Nothing and strings longer than 100 characters; the NOT NULL and
    ''' length limits apply only when the row reaches the column.
    ''' </summary>
    <Column(Storage:="_EFakturPajakMasukDocumentTypeName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property EFakturPajakMasukDocumentTypeName() As String
        Get
            Return Me._EFakturPajakMasukDocumentTypeName
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals overload handles Nothing on either side without throwing
            ' and compares ordinally, so changing "abc" to "ABC" counts as a change and raises
            ' both events.
            If (String.Equals(Me._EFakturPajakMasukDocumentTypeName, value) = False) Then
                Me.SendPropertyChanging()
                Me._EFakturPajakMasukDocumentTypeName = value
                Me.SendPropertyChanged("EFakturPajakMasukDocumentTypeName")
            End If
        End Set
    End Property


    ''' <summary>
    ''' PropertyChangingEvent is the implicit delegate field behind the PropertyChanging event; it
    ''' is Nothing until a handler subscribes, and then nothing is raised. Overrides must still
    ''' raise the event, or change tracking loses the pre-write notification.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the changing notification, this builds new arguments on each call so the property
    ''' name reaches the listener.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class


''' <summary>
''' Each instance is one row of dbo.EFakturPajakKeluar, keyed by EFakturPajakKeluarNo; the property
''' setters all follow the same compare, notify, write and notify pattern.
''' </summary>
<Table(Name:="dbo.EFakturPajakKeluar")> _
Public Class EFakturPajakKeluar
    Implements INotifyPropertyChanging, INotifyPropertyChanged


    ''' <summary>
    ''' Key value stored in a Char(15) column. A fixed-length column pads shorter values with
    ''' trailing spaces, so a key read back can differ from the one assigned, and the ordinal
    ''' comparison in the setter treats the two as different.
    ''' </summary>
    Private _EFakturPajakKeluarNo As String

    ''' <summary>
    ''' Also a fixed-length Char(10) value, so the same trailing-space padding applies when it is
    ''' read back.
    ''' </summary>
    Private _SPTNo As String

    ''' <summary>
    ''' Char(10) value, padded like the other fixed-length codes.
    ''' </summary>
    Private _SalesNo As String

    ''' <summary>
    ''' The column type is Date, which keeps no time of day, but this field holds a full Date value.
    ''' A time set here does not survive storage.
    ''' </summary>
    Private _FakturPajakDate As Date

    ''' <summary>
    ''' Holds a TinyInt of the same type as the lookup table's key, but no association attribute
    ''' links the two here, so this class does not check that a matching lookup row exists.
    ''' </summary>
    Private _DocumentType As Byte

    ''' <summary>
    ''' Boolean mapped to a non-null Bit column; as a value type it defaults to False on a new
    ''' instance.
    ''' </summary>
    Private _Pajak1 As Boolean

    ''' <summary>
    ''' Another non-null Bit flag that defaults to False; nothing in this class reads it or makes
    ''' other fields depend on it.
    ''' </summary>
    Private _Abaikan As Boolean

    ''' <summary>
    ''' Flags I1 through II9 each map to their own Bit column and are set independently; no code in
    ''' this class ties one flag's value to another's.
    ''' </summary>
    Private _I1 As Boolean

    Private _I2 As Boolean

    Private _I3 As Boolean

    Private _II1 As Boolean

    Private _II2 As Boolean

    Private _II3 As Boolean

    Private _II4 As Boolean

    Private _II5 As Boolean

    Private _II6 As Boolean

    Private _II7 As Boolean

    Private _II8 As Boolean

    Private _II9 As Boolean

    ''' <summary>
    ''' Same event pair as the lookup class, raised only through the two Send methods at the end of
    ''' this class.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Shared across all EFakturPajakKeluar instances and never changed after initialization.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' LINQ to SQL creates instances through this parameterless constructor; every field starts at
    ''' its type default until set or loaded.
    ''' </summary>
    Public Sub New()
        MyBase.New()

    End Sub


    ''' <summary>
    ''' IsPrimaryKey makes this the row identity for updates and deletes, so changing it on a loaded
    ''' entity changes which row is targeted.
    ''' </summary>
    <Column(Storage:="_EFakturPajakKeluarNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
    Public Property EFakturPajakKeluarNo() As String
        Get
            Return Me._EFakturPajakKeluarNo
        End Get
        Set(ByVal value As String)
            ' Ordinal and case-sensitive comparison: "A" to "a" raises both events.
            If (String.Equals(Me._EFakturPajakKeluarNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._EFakturPajakKeluarNo = value
                Me.SendPropertyChanged("EFakturPajakKeluarNo")
            End If
        End Set
    End Property

    <Column(Storage:="_SPTNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
    Public Property SPTNo() As String
        Get
            Return Me._SPTNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SPTNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._SPTNo = value
                Me.SendPropertyChanged("SPTNo")
            End If
        End Set
    End Property

    <Column(Storage:="_SalesNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
    Public Property SalesNo() As String
        Get
            Return Me._SalesNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SalesNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._SalesNo = value
                Me.SendPropertyChanged("SalesNo")
            End If
        End Set
    End Property

    <Column(Storage:="_FakturPajakDate", DbType:="Date NOT NULL")> _
    Public Property FakturPajakDate() As Date
        Get
            Return Me._FakturPajakDate
        End Get
        Set(ByVal value As Date)
            ' Date equality compares the full value including time, so moving from midnight to
            ' 10:30 on the same day counts as a change and raises both events, even though the
            ' Date column keeps only the day.
            If ((Me._FakturPajakDate = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._FakturPajakDate = value
                Me.SendPropertyChanged("FakturPajakDate")
            End If
        End Set
    End Property

    <Column(Storage:="_DocumentType", DbType:="TinyInt NOT NULL")> _
    Public Property DocumentType() As Byte
        Get
            Return Me._DocumentType
        End Get
        Set(ByVal value As Byte)
            ' Same Byte guard as the lookup key: reassigning the same document type number raises
            ' nothing.
            If ((Me._DocumentType = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._DocumentType = value
                Me.SendPropertyChanged("DocumentType")
            End If
        End Set
    End Property

    <Column(Storage:="_Pajak1", DbType:="Bit NOT NULL")> _
    Public Property Pajak1() As Boolean
        Get
            Return Me._Pajak1
        End Get
        Set(ByVal value As Boolean)
            ' For Booleans the guard means only a real flip from True to False, or back, reaches
            ' the events.
            If ((Me._Pajak1 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._Pajak1 = value
                Me.SendPropertyChanged("Pajak1")
            End If
        End Set
    End Property

    <Column(Storage:="_Abaikan", DbType:="Bit NOT NULL")> _
    Public Property Abaikan() As Boolean
        Get
            Return Me._Abaikan
        End Get
        Set(ByVal value As Boolean)
            If ((Me._Abaikan = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._Abaikan = value
                Me.SendPropertyChanged("Abaikan")
            End If
        End Set
    End Property

    <Column(Storage:="_I1", DbType:="Bit NOT NULL")> _
    Public Property I1() As Boolean
        Get
            Return Me._I1
        End Get
        Set(ByVal value As Boolean)
            If ((Me._I1 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._I1 = value
                Me.SendPropertyChanged("I1")
            End If
        End Set
    End Property

    <Column(Storage:="_I2", DbType:="Bit NOT NULL")> _
    Public Property I2() As Boolean
        Get
            Return Me._I2
        End Get
        Set(ByVal value As Boolean)
            If ((Me._I2 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._I2 = value
                Me.SendPropertyChanged("I2")
            End If
        End Set
    End Property

    <Column(Storage:="_I3", DbType:="Bit NOT NULL")> _
    Public Property I3() As Boolean
        Get
            Return Me._I3
        End Get
        Set(ByVal value As Boolean)
            If ((Me._I3 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._I3 = value
                Me.SendPropertyChanged("I3")
            End If
        End Set
    End Property

    <Column(Storage:="_II1", DbType:="Bit NOT NULL")> _
    Public Property II1() As Boolean
        Get
            Return Me._II1
        End Get
        Set(ByVal value As Boolean)
            If ((Me._II1 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._II1 = value
                Me.SendPropertyChanged("II1")
            End If
        End Set
    End Property

    <Column(Storage:="_II2", DbType:="Bit NOT NULL")> _
    Public Property II2() As Boolean
        Get
            Return Me._II2
        End Get
        Set(ByVal value As Boolean)
            If ((Me._II2 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._II2 = value
                Me.SendPropertyChanged("II2")
            End If
        End Set
    End Property

    <Column(Storage:="_II3", DbType:="Bit NOT NULL")> _
    Public Property II3() As Boolean
        Get
            Return Me._II3
        End Get
        Set(ByVal value As Boolean)
            If ((Me._II3 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._II3 = value
                Me.SendPropertyChanged("II3")
            End If
        End Set
    End Property

    <Column(Storage:="_II4", DbType:="Bit NOT NULL")> _
    Public Property II4() As Boolean
        Get
            Return Me._II4
        End Get
        Set(ByVal value As Boolean)
            If ((Me._II4 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._II4 = value
                Me.SendPropertyChanged("II4")
            End If
        End Set
    End Property

    <Column(Storage:="_II5", DbType:="Bit NOT NULL")> _
    Public Property II5() As Boolean
        Get
            Return Me._II5
        End Get
        Set(ByVal value As Boolean)
            If ((Me._II5 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._II5 = value
                Me.SendPropertyChanged("II5")
            End If
        End Set
    End Property

    <Column(Storage:="_II6", DbType:="Bit NOT NULL")> _
    Public Property II6() As Boolean
        Get
            Return Me._II6
        End Get
        Set(ByVal value As Boolean)
            If ((Me._II6 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._II6 = value
                Me.SendPropertyChanged("II6")
            End If
        End Set
    End Property

    <Column(Storage:="_II7", DbType:="Bit NOT NULL")> _
    Public Property II7() As Boolean
        Get
            Return Me._II7
        End Get
        Set(ByVal value As Boolean)
            If ((Me._II7 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._II7 = value
                Me.SendPropertyChanged("II7")
            End If
        End Set
    End Property

    <Column(Storage:="_II8", DbType:="Bit NOT NULL")> _
    Public Property II8() As Boolean
        Get
            Return Me._II8
        End Get
        Set(ByVal value As Boolean)
            If ((Me._II8 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._II8 = value
                Me.SendPropertyChanged("II8")
            End If
        End Set
    End Property

    <Column(Storage:="_II9", DbType:="Bit NOT NULL")> _
    Public Property II9() As Boolean
        Get
            Return Me._II9
        End Get
        Set(ByVal value As Boolean)
            If ((Me._II9 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._II9 = value
                Me.SendPropertyChanged("II9")
            End If
        End Set
    End Property


    ''' <summary>
    ''' Called by every setter in this class before the write; an override that skips RaiseEvent
    ''' hides all pending changes from a change tracker.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Creates fresh arguments carrying the name passed by the setter; the literal has to match the
    ''' property name, or a listener cannot identify the changed property.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' Each instance is one row of dbo.EFakturPajakMasuk. Its fields parallel the outgoing class, with
''' PurchaseNo in place of SalesNo, an added SPPDate and a different set of flag columns.
''' </summary>
<Table(Name:="dbo.EFakturPajakMasuk")> _
Public Class EFakturPajakMasuk
    Implements INotifyPropertyChanging, INotifyPropertyChanged


    ''' <summary>
    ''' Primary key value in a Char(15) column, with the same trailing-space padding as the outgoing
    ''' key.
    ''' </summary>
    Private _EFakturPajakMasukNo As String

    Private _SPTNo As String

    ''' <summary>
    ''' Char(10) value that takes the place of SalesNo in the outgoing class.
    ''' </summary>
    Private _PurchaseNo As String

    Private _FakturPajakDate As Date


    ''' <summary>
    ''' A second Date column. Like FakturPajakDate, the setter compares the full value while the
    ''' column stores only the day.
    ''' </summary>
    Private _SPPDate As Date


    ''' <summary>
    ''' Same TinyInt document type as the outgoing class, again with no association attribute
    ''' linking it to the lookup table.
    ''' </summary>
    Private _DocumentType As Byte

    Private _Pajak1 As Boolean

    Private _Abaikan As Boolean

    Private _I1 As Boolean

    Private _I2 As Boolean

    Private _I3 As Boolean

    Private _II1 As Boolean

    ''' <summary>
    ''' From the II group this class maps only II1, II3, II4, II6 and II9; code that copies flags
    ''' between the two invoice classes has to handle only the names both classes share.
    ''' </summary>
    Private _II3 As Boolean

    Private _II4 As Boolean

    Private _II6 As Boolean

    Private _II9 As Boolean

    ''' <summary>
    ''' Flags III1 to III9 appear only in this class, without III5; each maps to its own Bit column
    ''' and defaults to False.
    ''' </summary>
    Private _III1 As Boolean

    Private _III2 As Boolean

    Private _III3 As Boolean

    Private _III4 As Boolean

    Private _III6 As Boolean

    Private _III7 As Boolean

    Private _III8 As Boolean

    Private _III9 As Boolean

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Sub New()
        MyBase.New()

    End Sub


    ''' <summary>
    ''' Key property; assigning it on a loaded entity changes the identity used for updates and
    ''' deletes.
    ''' </summary>
    <Column(Storage:="_EFakturPajakMasukNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
    Public Property EFakturPajakMasukNo() As String
        Get
            Return Me._EFakturPajakMasukNo
        End Get
        Set(ByVal value As String)
            ' Nothing on either side is handled without an exception, and Nothing compared with a
            ' non-null string counts as a change.
            If (String.Equals(Me._EFakturPajakMasukNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._EFakturPajakMasukNo = value
                Me.SendPropertyChanged("EFakturPajakMasukNo")
            End If
        End Set
    End Property

    <Column(Storage:="_SPTNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
    Public Property SPTNo() As String
        Get
            Return Me._SPTNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SPTNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._SPTNo = value
                Me.SendPropertyChanged("SPTNo")
            End If
        End Set
    End Property

    <Column(Storage:="_PurchaseNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
    Public Property PurchaseNo() As String
        Get
            Return Me._PurchaseNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._PurchaseNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._PurchaseNo = value
                Me.SendPropertyChanged("PurchaseNo")
            End If
        End Set
    End Property

    <Column(Storage:="_FakturPajakDate", DbType:="Date NOT NULL")> _
    Public Property FakturPajakDate() As Date
        Get
            Return Me._FakturPajakDate
        End Get
        Set(ByVal value As Date)
            ' Example: changing from 1 March 00:00 to 1 March 08:00 raises both events, but the
            ' stored day stays the same.
            If ((Me._FakturPajakDate = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._FakturPajakDate = value
                Me.SendPropertyChanged("FakturPajakDate")
            End If
        End Set
    End Property

    <Column(Storage:="_SPPDate", DbType:="Date NOT NULL")> _
    Public Property SPPDate() As Date
        Get
            Return Me._SPPDate
        End Get
        Set(ByVal value As Date)
            ' Same rule for SPPDate: the comparison uses the full value while storage keeps only
            ' the date.
            If ((Me._SPPDate = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._SPPDate = value
                Me.SendPropertyChanged("SPPDate")
            End If
        End Set
    End Property

    <Column(Storage:="_DocumentType", DbType:="TinyInt NOT NULL")> _
    Public Property DocumentType() As Byte
        Get
            Return Me._DocumentType
        End Get
        Set(ByVal value As Byte)
            If ((Me._DocumentType = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._DocumentType = value
                Me.SendPropertyChanged("DocumentType")
            End If
        End Set
    End Property

    <Column(Storage:="_Pajak1", DbType:="Bit NOT NULL")> _
    Public Property Pajak1() As Boolean
        Get
            Return Me._Pajak1
        End Get
        Set(ByVal value As Boolean)
            If ((Me._Pajak1 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._Pajak1 = value
                Me.SendPropertyChanged("Pajak1")
            End If
        End Set
    End Property

    <Column(Storage:="_Abaikan", DbType:="Bit NOT NULL")> _
    Public Property Abaikan() As Boolean
        Get
            Return Me._Abaikan
        End Get
        Set(ByVal value As Boolean)
            If ((Me._Abaikan = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._Abaikan = value
                Me.SendPropertyChanged("Abaikan")
            End If
        End Set
    End Property

    <Column(Storage:="_I1", DbType:="Bit NOT NULL")> _
    Public Property I1() As Boolean
        Get
            Return Me._I1
        End Get
        Set(ByVal value As Boolean)
            If ((Me._I1 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._I1 = value
                Me.SendPropertyChanged("I1")
            End If
        End Set
    End Property

    <Column(Storage:="_I2", DbType:="Bit NOT NULL")> _
    Public Property I2() As Boolean
        Get
            Return Me._I2
        End Get
        Set(ByVal value As Boolean)
            If ((Me._I2 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._I2 = value
                Me.SendPropertyChanged("I2")
            End If
        End Set
    End Property

    <Column(Storage:="_I3", DbType:="Bit NOT NULL")> _
    Public Property I3() As Boolean
        Get
            Return Me._I3
        End Get
        Set(ByVal value As Boolean)
            If ((Me._I3 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._I3 = value
                Me.SendPropertyChanged("I3")
            End If
        End Set
    End Property

    <Column(Storage:="_II1", DbType:="Bit NOT NULL")> _
    Public Property II1() As Boolean
        Get
            Return Me._II1
        End Get
        Set(ByVal value As Boolean)
            If ((Me._II1 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._II1 = value
                Me.SendPropertyChanged("II1")
            End If
        End Set
    End Property


    <Column(Storage:="_II3", DbType:="Bit NOT NULL")> _
    Public Property II3() As Boolean
        Get
            Return Me._II3
        End Get
        Set(ByVal value As Boolean)
            If ((Me._II3 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._II3 = value
                Me.SendPropertyChanged("II3")
            End If
        End Set
    End Property

    <Column(Storage:="_II4", DbType:="Bit NOT NULL")> _
    Public Property II4() As Boolean
        Get
            Return Me._II4
        End Get
        Set(ByVal value As Boolean)
            If ((Me._II4 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._II4 = value
                Me.SendPropertyChanged("II4")
            End If
        End Set
    End Property


    <Column(Storage:="_II6", DbType:="Bit NOT NULL")> _
    Public Property II6() As Boolean
        Get
            Return Me._II6
        End Get
        Set(ByVal value As Boolean)
            If ((Me._II6 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._II6 = value
                Me.SendPropertyChanged("II6")
            End If
        End Set
    End Property


    <Column(Storage:="_II9", DbType:="Bit NOT NULL")> _
    Public Property II9() As Boolean
        Get
            Return Me._II9
        End Get
        Set(ByVal value As Boolean)
            If ((Me._II9 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._II9 = value
                Me.SendPropertyChanged("II9")
            End If
        End Set
    End Property


    ''' <summary>
    ''' The III properties follow the same guarded pattern as the others; each raises
    ''' PropertyChanged with its own name.
    ''' </summary>
    <Column(Storage:="_III1", DbType:="Bit NOT NULL")> _
    Public Property III1() As Boolean
        Get
            Return Me._III1
        End Get
        Set(ByVal value As Boolean)
            If ((Me._III1 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._III1 = value
                Me.SendPropertyChanged("III1")
            End If
        End Set
    End Property


    <Column(Storage:="_III2", DbType:="Bit NOT NULL")> _
    Public Property III2() As Boolean
        Get
            Return Me._III2
        End Get
        Set(ByVal value As Boolean)
            If ((Me._III2 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._III2 = value
                Me.SendPropertyChanged("III2")
            End If
        End Set
    End Property


    ''' <summary>
    ''' Only actual changes to III3 reach the events, so reassigning False to a new instance records
    ''' nothing.
    ''' </summary>
    <Column(Storage:="_III3", DbType:="Bit NOT NULL")> _
    Public Property III3() As Boolean
        Get
            Return Me._III3
        End Get
        Set(ByVal value As Boolean)
            If ((Me._III3 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._III3 = value
                Me.SendPropertyChanged("III3")
            End If
        End Set
    End Property


    <Column(Storage:="_III4", DbType:="Bit NOT NULL")> _
    Public Property III4() As Boolean
        Get
            Return Me._III4
        End Get
        Set(ByVal value As Boolean)
            If ((Me._III4 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._III4 = value
                Me.SendPropertyChanged("III4")
            End If
        End Set
    End Property


    ''' <summary>
    ''' No III5 property lies between III4 and III6; the mapped columns follow the field list above.
    ''' </summary>
    <Column(Storage:="_III6", DbType:="Bit NOT NULL")> _
    Public Property III6() As Boolean
        Get
            Return Me._III6
        End Get
        Set(ByVal value As Boolean)
            If ((Me._III6 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._III6 = value
                Me.SendPropertyChanged("III6")
            End If
        End Set
    End Property


    <Column(Storage:="_III7", DbType:="Bit NOT NULL")> _
    Public Property III7() As Boolean
        Get
            Return Me._III7
        End Get
        Set(ByVal value As Boolean)
            If ((Me._III7 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._III7 = value
                Me.SendPropertyChanged("III7")
            End If
        End Set
    End Property


    <Column(Storage:="_III8", DbType:="Bit NOT NULL")> _
    Public Property III8() As Boolean
        Get
            Return Me._III8
        End Get
        Set(ByVal value As Boolean)
            If ((Me._III8 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._III8 = value
                Me.SendPropertyChanged("III8")
            End If
        End Set
    End Property


    ''' <summary>
    ''' Last mapped property; any new column added to this class needs a field, a Column attribute
    ''' naming that field as Storage, and this setter pattern.
    ''' </summary>
    <Column(Storage:="_III9", DbType:="Bit NOT NULL")> _
    Public Property III9() As Boolean
        Get
            Return Me._III9
        End Get
        Set(ByVal value As Boolean)
            If ((Me._III9 = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._III9 = value
                Me.SendPropertyChanged("III9")
            End If
        End Set
    End Property


    ''' <summary>
    ''' Raises the shared empty-name arguments before each write; no event is raised if no handler
    ''' is subscribed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Called after each write with the property name; listeners receive it only when at least one
    ''' handler is subscribed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub


End Class
