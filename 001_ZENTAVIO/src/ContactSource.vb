' Maps a row of dbo.ContactSources, a Byte key with a name, for LINQ to SQL. Each setter raises
' PropertyChanging, stores the value, then raises PropertyChanged, and skips all three when the
' value is unchanged.
Imports System.Data.Linq.Mapping
<Table(Name:="dbo.ContactSources")>
Public Class ContactSource
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Shared by all instances and both properties, so Changing handlers cannot tell which property
    ''' is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _ContactSourceNo As Byte

    Private _ContactSourceName As String

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' TinyInt allows 0 to 255, matching the Byte type; with no IsDbGenerated flag, the caller
    ''' supplies the key before insert.
    ''' </summary>
    <Column(Storage:="_ContactSourceNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=True)>
    Public Property ContactSourceNo() As Byte
        Get
            Return Me._ContactSourceNo
        End Get
        Set(ByVal value As Byte)
            If (Me._ContactSourceNo <> value) Then
                Me.SendPropertyChanging()
                Me._ContactSourceNo = value
                Me.SendPropertyChanged("ContactSourceNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The field is Nothing after New(), which conflicts with NOT NULL, so a name must be set
    ''' before the row is submitted.
    ''' </summary>
    <Column(Storage:="_ContactSourceName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property ContactSourceName() As String
        Get
            Return Me._ContactSourceName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ContactSourceName, value) = False) Then
                Me.SendPropertyChanging()
                Me._ContactSourceName = value
                Me.SendPropertyChanged("ContactSourceName")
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
    ''' The Nothing check on the hidden event field skips creating the args object when no handler
    ''' is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
