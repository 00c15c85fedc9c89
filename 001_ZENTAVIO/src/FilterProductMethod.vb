' Maps rows of dbo.FilterProductMethods to objects for LINQ to SQL and tells listeners when either
' column is edited. Each setter compares the new value with its field. Only when they differ does
' it call SendPropertyChanging, write the field, and then call SendPropertyChanged with the
' property's name. When rows are loaded, LINQ to SQL writes the fields named in Storage directly,
' so no events fire during loading.
Imports System.ComponentModel

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.FilterProductMethods")>
Public Class FilterProductMethod
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name serves every changing notification of every
    ''' object, so a handler learns only that this object is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    Private _FilterProductMethodNo As Byte

    Private _FilterProductMethodName As String

    Public Sub New()
        MyBase.New()
    End Sub

    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Design", "CA1062:ValidateArgumentsOfPublicMethods")>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Byte matches the TinyInt column, so keys run from 0 through 255 and a larger number cannot
    ''' even be assigned.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FilterProductMethodNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=True)>
    Public Property FilterProductMethodNo() As Byte
        Get
            Return _FilterProductMethodNo
        End Get
        Set(ByVal value As Byte)
            If (_FilterProductMethodNo <> value) Then
                SendPropertyChanging()
                _FilterProductMethodNo = value
                SendPropertyChanged("FilterProductMethodNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FilterProductMethodName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property FilterProductMethodName() As String
        Get
            Return _FilterProductMethodName
        End Get
        Set(ByVal value As String)
            ' String.Equals treats two Nothing values as equal, so assigning Nothing to a name
            ' that was never set raises no events.
            If (String.Equals(_FilterProductMethodName, value) = False) Then
                SendPropertyChanging()
                _FilterProductMethodName = value
                SendPropertyChanged("FilterProductMethodName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Must run before the field is written, because a listener reacting here still sees the old
    ''' value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' The check skips building new event arguments when nobody is listening.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Me.PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
