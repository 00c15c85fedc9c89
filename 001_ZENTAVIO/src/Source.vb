' Maps rows of dbo.Sources to objects via LINQ to SQL, with a one-byte primary key and a required
' name column. Property setters skip work when the new value equals the current one. Otherwise
' they raise PropertyChanging, store the value, and raise PropertyChanged naming the property.
Imports System.Data.Linq.Mapping
<Table(Name:="dbo.Sources")> _
Public Class Source
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _SourceNo As Byte

    Private _SourceName As String

    ''' <summary>
    ''' The constructor sets nothing, so SourceNo starts at 0 and SourceName at Nothing until
    ''' assigned or loaded from a row.
    ''' </summary>
    Public Sub New()
    End Sub


    <Column(Storage:="_SourceNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=True)>
    Public Property SourceNo() As Byte
        Get
            Return Me._SourceNo
        End Get
        Set(ByVal value As Byte)
            If Me._SourceNo <> value Then
                Me.SendPropertyChanging()
                Me._SourceNo = value
                Me.SendPropertyChanged("SourceNo")
            End If
        End Set
    End Property


    <Column(Storage:="_SourceName", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property SourceName() As String
        Get
            Return Me._SourceName
        End Get
        Set(ByVal value As String)
            ' Comparison is ordinal and case-sensitive, so renaming "air" to "Air" counts as a
            ' change and raises both events.
            If (String.Equals(Me._SourceName, value) = False) Then
                Me.SendPropertyChanging()
                Me._SourceName = value
                Me.SendPropertyChanged("SourceName")
            End If
        End Set
    End Property


    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' A new argument object is built per call because it carries the changed property's name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Me.PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
