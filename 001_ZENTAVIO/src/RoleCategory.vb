' Represents one pairing of a role number with a category number from dbo.RoleCategory, as a LINQ
' to SQL entity whose two integer columns together form the primary key. Both setters follow one
' pattern. They ignore an equal value; otherwise they announce the coming change, store the value,
' and announce the result by property name.
Imports System.ComponentModel

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.RoleCategory")>
Public Class RoleCategory
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Reused for every PropertyChanging raise in all instances, which avoids an allocation per
    ''' change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    Private _RoleNo As Integer

    Private _CategoryNo As Integer

    Public Sub New()
        MyBase.New()
    End Sub

    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Design", "CA1062:ValidateArgumentsOfPublicMethods")>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Both RoleNo and CategoryNo carry IsPrimaryKey, so a row is identified by the pair, and one
    ''' RoleNo may appear with many CategoryNo values.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RoleNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property RoleNo() As Integer
        Get
            Return _RoleNo
        End Get
        Set(ByVal value As Integer)
            ' The field starts at 0, so setting 0 on a new object changes nothing and raises no
            ' events.
            If (_RoleNo <> value) Then
                SendPropertyChanging()
                _RoleNo = value
                SendPropertyChanged("RoleNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CategoryNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property CategoryNo() As Integer
        Get
            Return _CategoryNo
        End Get
        Set(ByVal value As Integer)
            If (_CategoryNo <> value) Then
                SendPropertyChanging()
                _CategoryNo = value
                SendPropertyChanged("CategoryNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Called before the field is written, so listeners can still read the old value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Passes the caller's name through unchanged, so it must match the property name exactly for
    ''' bound listeners to refresh the right value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Me.PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
