' Maps one row of dbo.RoleOtherModules for LINQ to SQL, pairing a role number with a module number
' and a Boolean permission. Rows read from the database fill the private storage fields directly.
' Assignments made in code pass through setters that notify listeners only when the value really
' changes, with the changing event raised before the write and the changed event after it.
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.RoleOtherModules")> _
Public Class RoleOtherModule
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

#Region " Properties "
    Private _RoleNo As Integer
    Private _OtherModuleNo As Integer
    Private _IsAllowed As Boolean


    ''' <summary>
    ''' RoleNo and OtherModuleNo together form the primary key, so there is at most one row, and one
    ''' IsAllowed value, per role and module pair.
    ''' </summary>
    <Column(Storage:="_RoleNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)> _
    Public Property RoleNo() As Integer
        Get
            Return Me._RoleNo
        End Get
        Set(value As Integer)
            If ((Me._RoleNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._RoleNo = value
                Me.SendPropertyChanged("RoleNo")
            End If
        End Set
    End Property

    <Column(Storage:="_OtherModuleNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)> _
    Public Property OtherModuleNo() As Integer
        Get
            Return Me._OtherModuleNo
        End Get
        Set(value As Integer)
            If ((Me._OtherModuleNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._OtherModuleNo = value
                Me.SendPropertyChanged("OtherModuleNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A Bit NOT NULL column maps to Boolean; a new object starts as False until it is set.
    ''' </summary>
    <Column(Storage:="_IsAllowed", DbType:="Bit NOT NULL")> _
    Public Property IsAllowed() As Boolean
        Get
            Return Me._IsAllowed
        End Get
        Set(value As Boolean)
            ' Setting False over False raises nothing, so listeners see only real flips.
            If ((Me._IsAllowed = value) = False) Then
                Me.SendPropertyChanging()
                Me._IsAllowed = value
                Me.SendPropertyChanged("IsAllowed")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

#End Region

#Region " Methods "

    ''' <summary>
    ''' A single shared empty-name instance is reused for every changing notice.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Protected Overridable Sub SendPropertyChanging()
        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        If (Me.PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub


#End Region
End Class
