' Maps a row of dbo.MessageTypes, a Byte key and a name, for LINQ to SQL. Every setter compares
' first, and only on a real change raises PropertyChanging, stores the new value and raises
' PropertyChanged with the property name.
Imports System.Data.Linq.Mapping
<Table(Name:="dbo.MessageTypes")>
Public Class MessageType
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' One args instance is shared across all objects and carries an empty name, which saves an
    ''' allocation per change but does not say which property is changing.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _MessageTypeNo As Byte

    Private _MessageTypeName As String

    Public Sub New()
        MyBase.New()
    End Sub

    <Column(Storage:="_MessageTypeNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=True)>
    Public Property MessageTypeNo() As Byte
        Get
            Return Me._MessageTypeNo
        End Get
        Set(ByVal value As Byte)
            ' This is a Byte comparison, so values are limited to 0 through 255 as in the TinyInt
            ' column; assigning the same number raises no events.
            If (Me._MessageTypeNo <> value) Then
                Me.SendPropertyChanging()
                Me._MessageTypeNo = value
                Me.SendPropertyChanged("MessageTypeNo")
            End If
        End Set
    End Property

    <Column(Storage:="_MessageTypeName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property MessageTypeName() As String
        Get
            Return Me._MessageTypeName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._MessageTypeName, value) = False) Then
                Me.SendPropertyChanging()
                Me._MessageTypeName = value
                Me.SendPropertyChanged("MessageTypeName")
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
    ''' Runs after the field is stored, so a handler that reads the property gets the new value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
