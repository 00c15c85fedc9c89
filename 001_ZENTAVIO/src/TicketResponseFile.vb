' Maps dbo.TicketResponseFiles rows for LINQ to SQL, linking a FileName to a TicketReplyDetailNo
' and a TicketNo. Only TicketReplyDetailNo is the primary key, so each reply detail number has at
' most one row. Each setter does nothing when the new value equals the current one; otherwise it
' raises PropertyChanging, stores the value, then raises PropertyChanged.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.TicketResponseFiles")>
Public Class TicketResponseFile
    Implements INotifyPropertyChanging, INotifyPropertyChanged
#Region "Private Variables"
    Private _TicketReplyDetailNo As String

    Private _TicketNo As String

    Private _FileName As String

#End Region

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Shared across all instances; because its property name is empty, one object serves every
    ''' change with no allocation per call.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Sub New()
        MyBase.New()

    End Sub

    <Column(Storage:="_TicketReplyDetailNo", DbType:="VarChar(50) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property TicketReplyDetailNo As String
        Get
            Return Me._TicketReplyDetailNo
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._TicketReplyDetailNo, value) = False Then
                Me.SendPropertyChanging()
                Me._TicketReplyDetailNo = value
                Me.SendPropertyChanged("TicketReplyDetailNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' TicketNo is not part of the key, so rows with different TicketReplyDetailNo values may name
    ''' the same ticket.
    ''' </summary>
    <Column(Storage:="_TicketNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property TicketNo As String
        Get
            Return Me._TicketNo
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._TicketNo, value) = False Then
                Me.SendPropertyChanging()
                Me._TicketNo = value
                Me.SendPropertyChanged("TicketNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter does not check the VarChar(100) limit, so length is enforced only by the database
    ''' when changes are saved.
    ''' </summary>
    <Column(Storage:="_FileName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property FileName As String
        Get
            Return Me._FileName
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._FileName, value) = False Then
                Me.SendPropertyChanging()
                Me._FileName = value
                Me.SendPropertyChanged("FileName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Overridable so a derived class can add work before a change; with no subscriber attached the
    ''' handler field is Nothing and nothing is raised.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
