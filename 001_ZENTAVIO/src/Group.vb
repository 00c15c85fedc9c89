' Maps a row of dbo.Groups, an Integer key and a name, for LINQ to SQL, raising PropertyChanging
' before and PropertyChanged after every real change so a change tracker can keep the original
' values.
Imports System.Data.Linq.Mapping
<Table(Name:="dbo.Groups")>
Public Class Group
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _GroupNo As Integer

    Private _GroupName As String

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Unlike ContactSource and MessageType, whose keys are Byte, this key is a 32-bit Int; it is
    ''' not marked as generated by the database, so the caller sets it.
    ''' </summary>
    <Column(Storage:="_GroupNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property GroupNo() As Integer
        Get
            Return Me._GroupNo
        End Get
        Set(ByVal value As Integer)
            If (Me._GroupNo <> value) Then
                Me.SendPropertyChanging()
                Me._GroupNo = value
                Me.SendPropertyChanged("GroupNo")
            End If
        End Set
    End Property

    <Column(Storage:="_GroupName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property GroupName() As String
        Get
            Return Me._GroupName
        End Get
        Set(ByVal value As String)
            ' Comparing with the shared String.Equals avoids a NullReferenceException when the
            ' current name is still Nothing, as it is right after New().
            If (String.Equals(Me._GroupName, value) = False) Then
                Me.SendPropertyChanging()
                Me._GroupName = value
                Me.SendPropertyChanged("GroupName")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Overridable, so a subclass can change how the notice is sent; the same empty-named args
    ''' object is reused for every call.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
