' Represents a role-to-supplier link stored in dbo.RoleSuppliers, where the integer role number
' and ten-character supplier number jointly form the primary key. Each setter returns at once on
' an equal value. Otherwise it warns listeners, replaces the field, and reports the change by
' name. Loaded rows fill the fields directly through Storage, bypassing these setters.
Imports System.ComponentModel

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.RoleSuppliers")>
Public Class RoleSupplier
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Static and reused for every changing event, with an empty name rather than the changing
    ''' property's.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    Private _RoleNo As Integer

    Private _SupplierNo As String

    Public Sub New()
        MyBase.New()
    End Sub

    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Design", "CA1062:ValidateArgumentsOfPublicMethods")>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Both columns are primary keys, so identity depends on the pair, not on RoleNo alone.
    ''' </summary>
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
    ''' SQL Server right-pads Char(10) values with spaces, so "S9" reads back as "S9" followed by
    ''' eight spaces.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SupplierNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property SupplierNo() As String

        Get
            Return _SupplierNo
        End Get
        Set(ByVal value As String)

            ' Ordinal comparison, so the padded and unpadded forms of one number count as a
            ' change.
            If (String.Equals(_SupplierNo, value) = False) Then
                Me.SendPropertyChanging()
                _SupplierNo = value
                Me.SendPropertyChanged("SupplierNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Runs ahead of the assignment, giving listeners the pre-change state.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()

        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Each call allocates new arguments because the property name differs from call to call.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])

        If (Me.PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
