' Maps one row of the dbo.Actions table to an object for LINQ to SQL, with an integer key and a
' required name. Each property setter compares the new value with the stored field. Only when they
' differ does it raise PropertyChanging, write the field, then raise PropertyChanged with the
' property name. This lets a tracking DataContext capture the old state before the first edit, and
' lets bound views refresh afterwards.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.Actions")>
Public Class [Action]
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    ''' <summary>
    ''' One shared instance serves every notification on every Action object, because the changing
    ''' event here never carries a property name.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _ActionNo As Integer

    Private _ActionName As String

    Public Event PropertyChanging As PropertyChangingEventHandler _
        Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler _
        Implements INotifyPropertyChanged.PropertyChanged

    Public Sub New()
        MyBase.New()

    End Sub

    <Column(Storage:="_ActionNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)> _
    Public Property ActionNo() As Integer
        Get
            Return Me._ActionNo
        End Get
        Set
            If ((Me._ActionNo = value) _
                        = false) Then
                Me.SendPropertyChanging
                Me._ActionNo = value
                Me.SendPropertyChanged("ActionNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ActionName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property ActionName() As String
        Get
            Return Me._ActionName
        End Get
        Set
            ' The shared String.Equals accepts Nothing on either side, so assigning Nothing to a
            ' name that is already Nothing raises no events.
            If (String.Equals(Me._ActionName, value) = false) Then
                Me.SendPropertyChanging
                Me._ActionName = value
                Me.SendPropertyChanged("ActionName")
            End If
        End Set
    End Property

    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub

End Class
