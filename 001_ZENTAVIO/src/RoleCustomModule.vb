' Maps one row of the dbo.RoleCustomModules table to an object for LINQ to SQL. Each row holds a
' role number, a module number and four permission flags, and it is keyed by the RoleNo and
' ModuleNo pair. Every property setter goes through SendPropertyChanging and SendPropertyChanged,
' so a DataContext or a bound view learns of each edit. The changing event fires before the field
' is written, and the changed event fires after.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.RoleCustomModules")>
Public Class RoleCustomModule
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name serves every changing notification, so
    ''' listeners learn that something is about to change but not which property, and no object is
    ''' allocated per set.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _RoleNo As Integer

    Private _ModuleNo As Integer

    Private _IsInsertAllowed As Boolean

    Private _IsUpdatedAllowed As Boolean

    ''' <summary>
    ''' This is a Byte mapped to TinyInt, so it holds 0 to 255 rather than True or False like the
    ''' Bit flags beside it.
    ''' </summary>
    Private _IsDeleteAllowed As Byte

    Private _IsViewAllowed As Boolean

    ''' <summary>
    ''' Storage names the backing field, so LINQ to SQL fills _RoleNo directly when it loads a row
    ''' and no events fire then. RoleNo is half of the composite key with ModuleNo.
    ''' </summary>
    <Column(Storage:="_RoleNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)> _
    Public Property RoleNo() As Integer
        Get
            Return Me._RoleNo
        End Get
        Set(ByVal value As Integer)
            ' Only a real change notifies. Setting RoleNo from 5 to 5 skips both events, so the
            ' row is not marked modified. Setting it from 5 to 7 raises changing, stores 7, then
            ' raises changed with "RoleNo".
            If ((Me._RoleNo = value) _
                        = False) Then
                ' Changing must come before the assignment so a change tracker can still read the
                ' old value.
                Me.SendPropertyChanging()
                Me._RoleNo = value
                Me.SendPropertyChanged("RoleNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ModuleNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)> _
    Public Property ModuleNo() As Integer
        Get
            Return Me._ModuleNo
        End Get
        Set(ByVal value As Integer)
            If ((Me._ModuleNo = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._ModuleNo = value
                Me.SendPropertyChanged("ModuleNo")
            End If
        End Set
    End Property

    <Column(Storage:="_IsInsertAllowed", DbType:="Bit NOT NULL")> _
    Public Property IsInsertAllowed() As Boolean
        Get
            Return Me._IsInsertAllowed
        End Get
        Set(ByVal value As Boolean)
            If ((Me._IsInsertAllowed = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._IsInsertAllowed = value
                Me.SendPropertyChanged("IsInsertAllowed")
            End If
        End Set
    End Property

    <Column(Storage:="_IsUpdatedAllowed", DbType:="Bit NOT NULL")> _
    Public Property IsUpdatedAllowed() As Boolean
        Get
            Return Me._IsUpdatedAllowed
        End Get
        Set(ByVal value As Boolean)
            If ((Me._IsUpdatedAllowed = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._IsUpdatedAllowed = value
                Me.SendPropertyChanged("IsUpdatedAllowed")
            End If
        End Set
    End Property

    <Column(Storage:="_IsDeleteAllowed", DbType:="TinyInt NOT NULL")> _
    Public Property IsDeleteAllowed() As Byte
        Get
            Return Me._IsDeleteAllowed
        End Get
        Set(ByVal value As Byte)
            ' The Bytes compare numerically, so 0 to 1 notifies while 1 to 1 does nothing.
            If ((Me._IsDeleteAllowed = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._IsDeleteAllowed = value
                Me.SendPropertyChanged("IsDeleteAllowed")
            End If
        End Set
    End Property

    <Column(Storage:="_IsViewAllowed", DbType:="Bit NOT NULL")> _
    Public Property IsViewAllowed() As Boolean
        Get
            Return Me._IsViewAllowed
        End Get
        Set(ByVal value As Boolean)
            ' For example, False to True raises changing, stores True, then raises changed with
            ' "IsViewAllowed". A second assignment of True raises nothing.
            If ((Me._IsViewAllowed = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._IsViewAllowed = value
                Me.SendPropertyChanged("IsViewAllowed")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' This is Overridable so a subclass can add work around each notification. With no handler
    ''' attached, nothing is raised.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing) _
                    = True) Then RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    ''' <summary>
    ''' Builds a fresh args object carrying the property name, unlike the shared empty one used for
    ''' changing.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing) _
                    = True) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
