' Maps a dbo.OrderTypes row for LINQ to SQL, keyed by a one-byte number and holding a required
' name. Setters notify only on a real change. PropertyChanging fires before the field is written,
' and PropertyChanged fires with the property's name after it, so a change tracker sees the old
' state first.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.OrderTypes")>
Public Class OrderType
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Byte limits keys to 0 through 255, matching the TinyInt column; converting an Integer such
    ''' as 256 into this property fails with an overflow instead of wrapping.
    ''' </summary>
    Private _OrderTypeNo As Byte

    Private _OrderTypeName As String

    Public Event PropertyChanging As PropertyChangingEventHandler _
        Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler _
        Implements INotifyPropertyChanged.PropertyChanged

    Public Sub New()
        MyBase.New()

    End Sub

    <Column(Storage:="_OrderTypeNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=true)> _
    Public Property OrderTypeNo() As Byte
        Get
            Return Me._OrderTypeNo
        End Get
        Set
            If ((Me._OrderTypeNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._OrderTypeNo = value
                Me.SendPropertyChanged("OrderTypeNo")
            End If
        End Set
    End Property

    <Column(Storage:="_OrderTypeName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property OrderTypeName() As String
        Get
            Return Me._OrderTypeName
        End Get
        Set
            If (String.Equals(Me._OrderTypeName, value) = false) Then
                Me.SendPropertyChanging
                Me._OrderTypeName = value
                Me.SendPropertyChanged("OrderTypeName")
            End If
        End Set
    End Property

    Protected Overridable Sub SendPropertyChanging()
        ' The hidden PropertyChangingEvent field stays Nothing until a handler subscribes, and in
        ' that case nothing is raised and no work is done.
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            ' A new argument object is built for each call because, unlike the changing event,
            ' this one carries the changed property's name.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub

End Class
