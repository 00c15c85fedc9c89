' Maps one row of dbo.JournalVoucherImages for LINQ to SQL: the image key, the number of the
' voucher it belongs to and a stored file name. Each setter ignores a value equal to the current
' one. Otherwise it raises PropertyChanging, writes the backing field, then raises
' PropertyChanged, so a change tracker can note the row before it is modified and bound views can
' refresh afterwards.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.JournalVoucherImages")>
Partial Public Class JournalVoucherImage
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared args instance with an empty property name is reused for every PropertyChanging
    ''' event, so nothing is allocated per change; listeners learn that something will change, not
    ''' which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _JournalVoucherImageNo As String

    Private _JournalVoucherNo As String

    Private _FileName As String

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Storage points LINQ to SQL at the private field, so rows loaded from the database fill it
    ''' directly without running the setter or raising events.
    ''' </summary>
    <Column(Storage:="_JournalVoucherImageNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property JournalVoucherImageNo() As String
        Get
            Return Me._JournalVoucherImageNo
        End Get
        Set(ByVal value As String)
            ' Shared String.Equals is ordinal and accepts Nothing: Nothing against Nothing counts
            ' as equal and raises nothing, while "ab" against "AB" counts as a change.
            If (String.Equals(Me._JournalVoucherImageNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._JournalVoucherImageNo = value
                Me.SendPropertyChanged("JournalVoucherImageNo")
            End If
        End Set
    End Property

    <Column(Storage:="_JournalVoucherNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property JournalVoucherNo() As String
        Get
            Return Me._JournalVoucherNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._JournalVoucherNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._JournalVoucherNo = value
                Me.SendPropertyChanged("JournalVoucherNo")
            End If
        End Set
    End Property

    <Column(Storage:="_FileName", DbType:="VarChar(MAX) NOT NULL", CanBeNull:=False)>
    Public Property FileName() As String
        Get
            Return Me._FileName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._FileName, value) = False) Then
                Me.SendPropertyChanging()
                Me._FileName = value
                Me.SendPropertyChanged("FileName")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

End Class
