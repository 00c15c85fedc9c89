' Maps rows of dbo.Licenses to objects for LINQ to SQL, with CustomerID and LicenseNo together
' forming the primary key. Each setter compares the new value with the stored field. Only when
' they differ does it raise PropertyChanging, write the field, then raise PropertyChanged with the
' property's name, so listeners hear of an edit both before and after it happens.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.Licenses")>
Public Class License
    Implements INotifyPropertyChanging, INotifyPropertyChanged
#Region "Private Variables"
    Private _CustomerID As String

    Private _LicenseNo As String

#End Region


    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Sub New()
        MyBase.New()

    End Sub

    ''' <summary>
    ''' Storage names the backing field, so LINQ to SQL fills it directly when loading rows, without
    ''' running the setter or raising events; renaming the field means changing this string too.
    ''' </summary>
    <Column(Storage:="_CustomerID", DbType:="VarChar(50) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property CustomerID As String
        Get
            Return Me._CustomerID
        End Get
        Set(ByVal value As String)
            ' String.Equals is ordinal and case-sensitive: changing "abc" to "ABC" raises both
            ' events, while assigning Nothing over Nothing raises none.
            If String.Equals(Me._CustomerID, value) = False Then
                Me.SendPropertyChanging()
                Me._CustomerID = value
                Me.SendPropertyChanged("CustomerID")
            End If
        End Set
    End Property

    <Column(Storage:="_LicenseNo", DbType:="VarChar(50) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property LicenseNo As String
        Get
            Return Me._LicenseNo
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._LicenseNo, value) = False Then
                Me.SendPropertyChanging()
                Me._LicenseNo = value
                Me.SendPropertyChanged("LicenseNo")
            End If
        End Set
    End Property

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
