' Maps a row of dbo.LoginTypes, a small numeric key and a display name, for LINQ to SQL with
' change notification. Both setters compare against the stored value first and do nothing on an
' equal assignment. On a real change they raise PropertyChanging, store the value, and raise
' PropertyChanged with the property name, in that order.
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.LoginTypes")>
Public Class LoginType
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Byte mirrors the TinyInt column, so login type numbers range from 0 to 255 and a new
    ''' instance starts at 0.
    ''' </summary>
    Private _LoginTypeNo As Byte

    Private _LoginTypeName As String

    Public Sub New()
        MyBase.New()
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LoginTypeNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=True)>
    Public Property LoginTypeNo() As Byte
        Get
            Return Me._LoginTypeNo
        End Get
        Set(ByVal value As Byte)
            ' For example, setting 2 when the field already holds 2 returns without any event, so
            ' repeated writes of the same value leave the entity unmodified for change tracking.
            If ((Me._LoginTypeNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._LoginTypeNo = value
                Me.SendPropertyChanged("LoginTypeNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LoginTypeName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property LoginTypeName() As String
        Get
            Return Me._LoginTypeName
        End Get
        Set(ByVal value As String)
            ' Case-sensitive ordinal comparison; Nothing and an empty string are treated as
            ' different values.
            If ((String.Equals(Me._LoginTypeName, value) = False)) Then
                Me.SendPropertyChanging()
                Me._LoginTypeName = value
                Me.SendPropertyChanged("LoginTypeName")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' A new args object carrying the property name is created only when a handler is attached,
    ''' letting listeners tell which column changed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
