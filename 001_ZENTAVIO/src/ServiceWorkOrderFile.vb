' Maps dbo.ServiceWorkOrderFiles rows, each holding a key, a Char(10) work order number and a file
' name. It uses the same change pattern as the other event-raising entities here. Setters skip
' equal values, raise PropertyChanging with a shared empty argument before the write, and raise
' PropertyChanged with the name after it. That order lets LINQ to SQL copy original values before
' the first edit.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping
<Table(Name:="dbo.ServiceWorkOrderFiles")> _
Public Class ServiceWorkOrderFile
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _ServiceWorkOrderFilesNo As String

    Private _ServiceWorkOrderNo As String

    Private _Filename As String

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The key is VarChar(50); a longer value fails with a truncation error when inserted, and once
    ''' tracked it cannot be changed.
    ''' </summary>
    <Column(Storage:="_ServiceWorkOrderFilesNo", DbType:="VarChar(50) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
    Public Property ServiceWorkOrderFilesNo As String
        Get
            Return Me._ServiceWorkOrderFilesNo
        End Get
        Set(value As String)
            If (String.Equals(Me._ServiceWorkOrderFilesNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ServiceWorkOrderFilesNo = value
                Me.SendPropertyChanged("ServiceWorkOrderFilesNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Char(10) pads on read, so "WO1" comes back with seven trailing spaces and differs from the
    ''' unpadded string under String.Equals.
    ''' </summary>
    <Column(Storage:="_ServiceWorkOrderNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
    Public Property ServiceWorkOrderNo As String
        Get
            Return Me._ServiceWorkOrderNo
        End Get
        Set(value As String)
            If (String.Equals(Me._ServiceWorkOrderNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ServiceWorkOrderNo = value
                Me.SendPropertyChanged("ServiceWorkOrderNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Filename is required by both NOT NULL and CanBeNull False, so submitting an object that
    ''' still holds Nothing here fails.
    ''' </summary>
    <Column(Storage:="_Filename", DbType:="VarChar(200) NOT NULL", CanBeNull:=False)> _
    Public Property Filename As String
        Get
            Return Me._Filename
        End Get
        Set(value As String)
            If (String.Equals(Me._Filename, value) = False) Then
                Me.SendPropertyChanging()
                Me._Filename = value
                Me.SendPropertyChanged("Filename")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Raises the shared empty-name arguments only when a handler is attached, and always before
    ''' the field is written.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, ServiceWorkOrderFile.emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
