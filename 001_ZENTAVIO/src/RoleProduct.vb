' Joins a role to a product as a LINQ to SQL entity for dbo.RoleProducts, with the role number and
' product number together as the primary key. A setter that receives a different value raises
' PropertyChanging, stores the value, then raises PropertyChanged with the property's name. An
' equal value leaves the object untouched and silent.
Imports System.ComponentModel

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.RoleProducts")>
Public Class RoleProduct
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One empty-named argument object is reused for every changing notification across all
    ''' instances.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    Private _RoleNo As Integer

    Private _ProductNo As String

    Public Sub New()
        MyBase.New()
    End Sub

    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Design", "CA1062:ValidateArgumentsOfPublicMethods")>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Together with ProductNo this forms the key, so one role may link to many products but each
    ''' pair appears at most once.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RoleNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property RoleNo() As Integer
        Get
            Return _RoleNo
        End Get
        Set(ByVal value As Integer)
            If (_RoleNo <> value) Then
                SendPropertyChanging()
                _RoleNo = value
                SendPropertyChanged("RoleNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Char(10) columns come back padded with spaces to ten characters, so a shorter product number
    ''' compares unequal to its loaded form under String.Equals.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property ProductNo() As String
        Get
            Return _ProductNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(_ProductNo, value) = False) Then
                SendPropertyChanging()
                _ProductNo = value
                SendPropertyChanged("ProductNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Raised before the write so listeners can capture the value about to be replaced.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Builds arguments only when a handler exists, and names the changed property in them.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Me.PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
