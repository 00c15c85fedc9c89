' Maps one row of dbo.ProductCustomerTypes to LINQ to SQL; each row pairs a product number with a
' customer type number. The setters raise PropertyChanging before each assignment and
' PropertyChanged after it.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.ProductCustomerTypes")> _
Public Class ProductCustomerType
    Implements INotifyPropertyChanging, INotifyPropertyChanged

#Region "Define Variable"
    Private _ProductNo As String
    Private _CustomerTypeNo As Integer
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
#End Region

#Region "Property"
    ''' <summary>
    ''' ProductNo and CustomerTypeNo together form the composite key by which LINQ to SQL identifies
    ''' a row. Char(10) is fixed-width and SQL Server pads shorter values with spaces. A loaded "P1"
    ''' therefore comes back padded to 10 characters, and assigning an unpadded "P1" over it counts
    ''' as a change.
    ''' </summary>
    <Column(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
    Public Property ProductNo() As String
        Get
            Return Me._ProductNo
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._ProductNo, value) Then
                Me.SendPropertyChanging()
                Me._ProductNo = value
                Me.SendPropertyChanged("ProductNo")
            End If
        End Set
    End Property

    <Column(Storage:="_CustomerTypeNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)> _
    Public Property CustomerTypeNo() As Integer
        Get
            Return Me._CustomerTypeNo
        End Get
        Set(ByVal value As Integer)
            If Me._CustomerTypeNo <> value Then
                Me.SendPropertyChanging()
                Me._CustomerTypeNo = value
                Me.SendPropertyChanged("CustomerTypeNo")
            End If
        End Set
    End Property
#End Region

#Region "Class Initialize and Terminate"

    ''' <summary>
    ''' LINQ to SQL uses this parameterless constructor when it materializes rows.
    ''' </summary>
    Public Sub New()
    End Sub

#End Region

#Region "Event"
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' Passes the same shared, nameless PropertyChanging arguments as the setters above, so
    ''' handlers cannot tell which key column is changing.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If PropertyChangingEvent IsNot Nothing Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    Protected Overridable Sub SendPropertyChanged(propertyName As String)
        If PropertyChangedEvent IsNot Nothing Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
#End Region


End Class
