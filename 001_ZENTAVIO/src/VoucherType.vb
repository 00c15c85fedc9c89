' Maps dbo.VoucherTypes rows for LINQ to SQL, keyed by the integer VoucherTypeNo, with a required
' VoucherTypeName. Setters notify listeners before and after each real change, which lets a
' tracking DataContext record the old values before they are overwritten.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
<Table(Name:="dbo.VoucherTypes")>
Public Class VoucherType
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    Private _VoucherTypeNo As Integer
    Private _VoucherTypeName As String
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' An Integer cannot be Nothing, so no CanBeNull is given; a new object holds 0 until set, and
    ''' assigning 0 to it raises no events.
    ''' </summary>
    <Column(Storage:="_VoucherTypeNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property VoucherTypeNo As Integer
        Get
            Return Me._VoucherTypeNo
        End Get
        Set(ByVal value As Integer)
            ' Raising both events only on a real change keeps listeners from hearing about
            ' assignments that leave the value as it was.
            If (Me._VoucherTypeNo <> value) Then
                Me.SendPropertyChanging()
                Me._VoucherTypeNo = value
                Me.SendPropertyChanged("VoucherTypeNo")
            End If
        End Set
    End Property

    <Column(Storage:="_VoucherTypeName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property VoucherTypeName As String
        Get
            Return Me._VoucherTypeName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._VoucherTypeName, value) = False) Then
                Me.SendPropertyChanging()
                Me._VoucherTypeName = value
                Me.SendPropertyChanged("VoucherTypeName")
            End If
        End Set
    End Property

    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' A new PropertyChangedEventArgs is built on each call because, unlike the changing event, it
    ''' carries the name of the specific property.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
