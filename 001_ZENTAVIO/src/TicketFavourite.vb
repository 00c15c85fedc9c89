' Maps one row of dbo.TicketFavourites, a numeric key plus a ticket number and a user name, to a
' LINQ to SQL entity. Each setter raises PropertyChanging only on a real difference, stores the
' value, then raises PropertyChanged with the property's name, so the change tracker sees the old
' value first.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
Imports System.Data.Linq
<Table(Name:="dbo.TicketFavourites")>
Public Class TicketFavourite
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Reused for every PropertyChanging event, so handlers get no property name from it.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _No As Long
    Private _TicketNo As String
    Private _UserName As String

    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Design", "CA1033:InterfaceMethodsShouldBeCallableByChildTypes")>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Design", "CA1033:InterfaceMethodsShouldBeCallableByChildTypes")>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Public Sub New()
        MyBase.New
    End Sub
    ''' <summary>
    ''' IsDbGenerated is not set, so an insert sends whatever No holds. A new instance holds 0 until
    ''' a caller assigns a key.
    ''' </summary>
    <Column(Storage:="_No", DbType:="BigInt NOT NULL", IsPrimaryKey:=True)>
    Public Property No() As Long
        Get
            Return Me._No
        End Get
        Set
            If ((Me._No = value) = False) Then
                Me.SendPropertyChanging
                Me._No = value
                Me.SendPropertyChanged("No")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull false only informs the mapping, because the setter accepts Nothing. String.Equals
    ''' compares ordinally, so a space-padded Char(10) value differs from its unpadded form.
    ''' </summary>
    <Column(Storage:="_TicketNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property TicketNo() As String
        Get
            Return Me._TicketNo
        End Get
        Set
            If (String.Equals(Me._TicketNo, value) = False) Then
                Me.SendPropertyChanging
                Me._TicketNo = value
                Me.SendPropertyChanged("TicketNo")
            End If
        End Set
    End Property

    <Column(Storage:="_UserName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property UserName() As String
        Get
            Return Me._UserName
        End Get
        Set
            If (String.Equals(Me._UserName, value) = False) Then
                Me.SendPropertyChanging
                Me._UserName = value
                Me.SendPropertyChanged("UserName")
            End If
        End Set
    End Property


    ''' <summary>
    ''' Setters call this before assigning, so LINQ to SQL can copy the original values before they
    ''' change.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing) _
                    = True) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing) _
                    = True) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
