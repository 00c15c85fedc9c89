' Maps one row of the dbo.Contacts table to an object for LINQ to SQL, with each mapped property
' backed by a private field named in its Column attribute. Every setter follows the same order:
' compare, raise PropertyChanging, store, then raise PropertyChanged with the property name. This
' order lets a change tracker such as a DataContext record the old value before it is overwritten.
' Setting a property to its current value raises nothing. When rows are loaded, LINQ to SQL writes
' the Storage fields directly, so loading fires no events.
Imports System.Data.Linq.Mapping
<Table(Name:="dbo.Contacts")>
Public Class Contact
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' One args object is shared by every instance and every property, so a PropertyChanging
    ''' handler learns only that some value of the sender is about to change, not which one.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _ContactNo As Long

    Private _ContactName As String

    Private _PhoneNumber As String

    Private _FileName As String

    Private _ContactSourceNo As Byte

    Private _RefNo As String

    Private _IsDefault As Boolean

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The key has no IsDbGenerated flag, so the value set here is the one inserted; it must be
    ''' assigned and unique before the row is submitted.
    ''' </summary>
    <Column(Storage:="_ContactNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=True)>
    Public Property ContactNo() As Long
        Get
            Return Me._ContactNo
        End Get
        Set(ByVal value As Long)
            If (Me._ContactNo <> value) Then
                Me.SendPropertyChanging()
                Me._ContactNo = value
                Me.SendPropertyChanged("ContactNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ContactName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property ContactName() As String
        Get
            Return Me._ContactName
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals treats two Nothing values as equal and compares ordinally,
            ' so a change only in letter case still raises both events.
            If (String.Equals(Me._ContactName, value) = False) Then
                Me.SendPropertyChanging()
                Me._ContactName = value
                Me.SendPropertyChanged("ContactName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The 15-character limit lives only in the mapping; the setter accepts any length, and an
    ''' over-long value is not caught until the database receives it.
    ''' </summary>
    <Column(Storage:="_PhoneNumber", DbType:="VarChar(15) NOT NULL", CanBeNull:=False)>
    Public Property PhoneNumber() As String
        Get
            Return Me._PhoneNumber
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._PhoneNumber, value) = False) Then
                Me.SendPropertyChanging()
                Me._PhoneNumber = value
                Me.SendPropertyChanged("PhoneNumber")
            End If
        End Set
    End Property

    <Column(Storage:="_FileName", DbType:="VarChar(250)")>
    Public Property FileName() As String
        Get
            Return Me._FileName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._FileName, value) = False) Then
                Me.SendPropertyChanging()
                Me._FileName = value
                Me.SendPropertyChanged("FileName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This has the same Byte key type as ContactSource.ContactSourceNo, but no association is
    ''' declared, so the two are linked only by matching values.
    ''' </summary>
    <Column(Storage:="_ContactSourceNo", DbType:="TinyInt NOT NULL")>
    Public Property ContactSourceNo() As Byte
        Get
            Return Me._ContactSourceNo
        End Get
        Set(ByVal value As Byte)
            If (Me._ContactSourceNo <> value) Then
                Me.SendPropertyChanging()
                Me._ContactSourceNo = value
                Me.SendPropertyChanged("ContactSourceNo")
            End If
        End Set
    End Property

    <Column(Storage:="_RefNo", DbType:="VarChar(100)")>
    Public Property RefNo() As String
        Get
            Return Me._RefNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._RefNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._RefNo = value
                Me.SendPropertyChanged("RefNo")
            End If
        End Set
    End Property

    <Column(Storage:="_IsDefault", DbType:="Bit NOT NULL")>
    Public Property IsDefault() As Boolean
        Get
            Return Me._IsDefault
        End Get
        Set(ByVal value As Boolean)
            If (Me._IsDefault <> value) Then
                Me.SendPropertyChanging()
                Me._IsDefault = value
                Me.SendPropertyChanged("IsDefault")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Called before the field is assigned so listeners still see the old value; when no handler is
    ''' attached, the hidden event field is Nothing and nothing is raised.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
