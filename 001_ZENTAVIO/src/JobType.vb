' Maps dbo.JobTypes rows, with an integer key and an optional name of up to 100 characters, to
' objects that announce each real change. The announcement uses the same PropertyChanging then
' PropertyChanged pair as the other entity classes, and the changing event is raised before the
' field is written.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.JobTypes")> _
Public Class JobType
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _JobTypeNo As Integer

    Private _JobTypeName As String

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    <Column(Storage:="_JobTypeNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
    Public Property JobTypeNo() As Integer
        Get
            Return Me._JobTypeNo
        End Get
        Set
            ' An equal integer returns early, so no events are raised and a change tracker does
            ' not treat the object as modified.
            If ((Me._JobTypeNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._JobTypeNo = value
                Me.SendPropertyChanged("JobTypeNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' There is no NOT NULL and no CanBeNull:=false, so the column accepts NULL and JobTypeName can
    ''' be Nothing on rows that are read back.
    ''' </summary>
    <Column(Storage:="_JobTypeName", DbType:="VarChar(100)")>  _
    Public Property JobTypeName() As String
        Get
            Return Me._JobTypeName
        End Get
        Set
            If (String.Equals(Me._JobTypeName, value) = false) Then
                Me.SendPropertyChanging
                Me._JobTypeName = value
                Me.SendPropertyChanged("JobTypeName")
            End If
        End Set
    End Property

    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' A new PropertyChangedEventArgs is built on each call because it carries the property's name,
    ''' unlike the shared empty args used for the changing event.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
