' Maps each row of the dbo.FreeVouchers table to one object for LINQ to SQL, and reports every
' real field change to listeners. Each column attribute names a private field as Storage, so rows
' loaded from the database fill the fields directly without running the setters or raising events.
' Code that assigns a property goes through the setter instead. The setter compares the old and
' new values, raises PropertyChanging, stores the value, then raises PropertyChanged with the
' property's name. A DataContext that tracks the object relies on that order to capture the
' original values before the first edit.
Imports System.Data.Linq.Mapping


<Table(Name:="dbo.FreeVouchers")> _
Public Class FreeVoucher
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance serves every changing notification, because the event carries no
    ''' property name and nothing differs from one call to the next.
    ''' </summary>
    Private Shared emptyChangingEventArgs As New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Private _FreeVoucherNo As Long
    
    Private _POSSalesNo As System.Nullable(Of Long)
    
    Private _SalesNo As String
    
    Private _VoucherNo As Long
    
    Private _TakenOn As Date

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' IsDbGenerated is not set, so LINQ to SQL inserts whatever key the object holds; a new
    ''' FreeVoucher never assigned here goes in with key 0.
    ''' </summary>
    <Column(Storage:="_FreeVoucherNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=true)>  _
    Public Property FreeVoucherNo() As Long
        Get
            Return Me._FreeVoucherNo
        End Get
        Set(ByVal value As Long)
            If ((Me._FreeVoucherNo = value)  _
                        = false) Then 
                Me.SendPropertyChanging
                Me._FreeVoucherNo = value
                Me.SendPropertyChanged("FreeVoucherNo")
            End If
        End Set
    End Property

    <Column(Storage:="_POSSalesNo", DbType:="BigInt")>  _
    Public Property POSSalesNo() As System.Nullable(Of Long)
        Get
            Return Me._POSSalesNo
        End Get
        Set(ByVal value As System.Nullable(Of Long))
            ' Nullable Equals treats two empty values as equal and an empty value versus a set
            ' one, such as Nothing versus 5, as different, so only a real change raises the
            ' events.
            If (Me._POSSalesNo.Equals(value) = false) Then  
                Me.SendPropertyChanging
                Me._POSSalesNo = value
                Me.SendPropertyChanged("POSSalesNo")
            End If
        End Set
    End Property

    <Column(Storage:="_SalesNo", DbType:="Char(10)")>  _
    Public Property SalesNo() As String
        Get
            Return Me._SalesNo
        End Get
        Set(ByVal value As String)
            ' Shared String.Equals compares ordinally and, unlike VB's = operator, treats Nothing
            ' and an empty string as different, so switching between them raises both events.
            If (String.Equals(Me._SalesNo, value) = false) Then  
                Me.SendPropertyChanging
                Me._SalesNo = value
                Me.SendPropertyChanged("SalesNo")
            End If
        End Set
    End Property

    <Column(Storage:="_VoucherNo", DbType:="BigInt NOT NULL")>  _
    Public Property VoucherNo() As Long
        Get
            Return Me._VoucherNo
        End Get
        Set(ByVal value As Long)
            If ((Me._VoucherNo = value)  _
                        = false) Then 
                Me.SendPropertyChanging
                Me._VoucherNo = value
                Me.SendPropertyChanged("VoucherNo")
            End If
        End Set
    End Property

    <Column(Storage:="_TakenOn", DbType:="DateTime NOT NULL")>  _
    Public Property TakenOn() As Date
        Get
            Return Me._TakenOn
        End Get
        Set(ByVal value As Date)
            ' Date equality compares ticks only, so a value that differs from the stored one only
            ' in its Kind raises no events; the default Date lies before 1753, the earliest
            ' DateTime value, so this must be set before insert.
            If ((Me._TakenOn = value)  _
                        = false) Then 
                Me.SendPropertyChanging
                Me._TakenOn = value
                Me.SendPropertyChanged("TakenOn")
            End If
        End Set
    End Property

    Protected Overridable Sub SendPropertyChanging() 
        If ((Me.PropertyChangingEvent Is Nothing)  _
                    = false) Then 
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String]) 
        If ((Me.PropertyChangedEvent Is Nothing)  _
                    = false) Then 
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
