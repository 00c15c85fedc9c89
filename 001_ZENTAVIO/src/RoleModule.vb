' Maps one row of the dbo.RoleModules table for LINQ to SQL, with the same shape as
' RoleCustomModule but bound to a different table. Setters compare the new value with the stored
' one and, only on a difference, raise PropertyChanging, write the field and raise
' PropertyChanged. That order lets a DataContext record originals and detect modified rows before
' SubmitChanges.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.RoleModules")>
Public Class RoleModule
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' The same empty-named args object is reused for every property, so a PropertyChanging handler
    ''' cannot tell which column is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _RoleNo As Integer

    Private _ModuleNo As Integer

    Private _IsInsertAllowed As Boolean

    Private _IsUpdatedAllowed As Boolean

    ''' <summary>
    ''' The type is Byte, not Boolean, matching the TinyInt column. Callers test it as a number from
    ''' 0 to 255.
    ''' </summary>
    Private _IsDeleteAllowed As Byte

    Private _IsViewAllowed As Boolean

    ''' <summary>
    ''' RoleNo and ModuleNo together form the primary key, so two rows may share a RoleNo if their
    ''' ModuleNo differs. Loading writes the Storage field directly and bypasses this setter.
    ''' </summary>
    <Column(Storage:="_RoleNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)> _
    Public Property RoleNo() As Integer
        Get
            Return Me._RoleNo
        End Get
        Set(ByVal value As Integer)
            ' An equal value returns without any event, so repeated assignments leave the entity
            ' unmodified.
            If ((Me._RoleNo = value) _
                        = False) Then
                ' Raised before the write so listeners observe the entity in its prior state.
                Me.SendPropertyChanging()
                Me._RoleNo = value
                Me.SendPropertyChanged("RoleNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Changing ModuleNo on a loaded row changes half of its key.
    ''' </summary>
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
            ' Setting it from 2 to 3 raises changing, stores 3, then raises changed with
            ' "IsDeleteAllowed".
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
            ' When the value is already True, assigning True skips both events.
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
    ''' Raises nothing when no handler is attached, so entities built outside a DataContext cost
    ''' only the comparison.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing) _
                    = True) Then RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    ''' <summary>
    ''' The name passed in is the property name, not the column name. Each setter supplies its own
    ''' literal.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing) _
                    = True) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
