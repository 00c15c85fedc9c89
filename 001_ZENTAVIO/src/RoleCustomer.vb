' Links a role to a customer as an entity of dbo.RoleCustomers, keyed by the integer role number
' and a ten-character customer number together. Each setter skips equal values. Otherwise it
' raises PropertyChanging, writes the field, and raises PropertyChanged with its own name, the
' order LINQ to SQL change tracking relies on.
Imports System.ComponentModel

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.RoleCustomers")>
Public Class RoleCustomer
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Shared by every instance; its property name is empty, so changing handlers learn only which
    ''' object is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    Private _RoleNo As Integer

    Private _CustomerNo As String

    Public Sub New()
        MyBase.New()
    End Sub

    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Design", "CA1062:ValidateArgumentsOfPublicMethods")>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RoleNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property RoleNo() As Integer

        Get
            Return _RoleNo
        End Get
        Set(ByVal value As Integer)

            If (_RoleNo <> value) Then
                Me.SendPropertyChanging()
                _RoleNo = value
                Me.SendPropertyChanged("RoleNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' SQL Server pads Char(10) values with trailing spaces, so "C1" stored here reads back as "C1"
    ''' plus eight spaces, which String.Equals treats as different from "C1".
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property CustomerNo() As String

        Get
            Return _CustomerNo
        End Get
        Set(ByVal value As String)

            ' Two Nothing values compare equal here, so clearing a number that is already Nothing
            ' raises nothing.
            If (String.Equals(_CustomerNo, value) = False) Then
                Me.SendPropertyChanging()
                _CustomerNo = value
                Me.SendPropertyChanged("CustomerNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Runs before the assignment, while the old value is still in the field.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()

        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Skips allocating the argument object when no handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])

        If (Me.PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
