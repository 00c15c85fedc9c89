' Maps one row of the dbo.BillOfMaterials table to an object that LINQ to SQL can load, track and
' save, with each column tied to a private field through its Column attribute. Every setter runs
' the same sequence: compare the new value with the stored one, raise PropertyChanging, write the
' field, then raise PropertyChanged with the property name. Both events go through the two
' overridable Send methods at the end. Assigning a value equal to the stored one raises nothing.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.BillOfMaterials")>
Public Class BillOfMaterial
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One instance is shared by every BillOfMaterial and reused on every change, so
    ''' PropertyChanging listeners always get an empty property name and cannot tell which column is
    ''' about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _BillOfMaterialNo As String
    Private _BillOfMaterialID As String
    Private _BillOfMaterialTitle As String
    Private _ProductNo As String
    Private _IsSuspended As Boolean
    Private _TotalPrint As Integer
    Private _Description As String
    Private _CreatedBy As String
    Private _CreatedOn As Date
    Private _UpdateBy As String
    Private _UpdateOn As Date
    Private _BranchNo As Nullable(Of Integer)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Every field starts at its type default: the NOT NULL string columns hold Nothing, and
    ''' CreatedOn and UpdateOn hold the minimum Date, which is below the range of SQL Server
    ''' DateTime. Callers must fill these before the row is inserted.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Because Storage names the private field, LINQ to SQL fills it directly when loading rows, so
    ''' no change events fire then. As the primary key, it defines the object's identity in the
    ''' DataContext. Char(10) pads shorter values with trailing spaces, so "BOM1" read back is not
    ''' String.Equals to "BOM1" as assigned.
    ''' </summary>
    <Column(Storage:="_BillOfMaterialNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property BillOfMaterialNo() As String
        Get
            Return Me._BillOfMaterialNo
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side. Nothing against Nothing is
            ' equal and raises no events, while Nothing against any string counts as a change. The
            ' comparison is case-sensitive, so changing "abc" to "ABC" fires both events.
            If (String.Equals(Me._BillOfMaterialNo, value) = False) Then
                ' Raised before the field is written, so a listener still sees the old value and
                ' change tracking can record the original before it is overwritten.
                Me.SendPropertyChanging()
                Me._BillOfMaterialNo = value
                Me.SendPropertyChanged("BillOfMaterialNo")
            End If
        End Set
    End Property

    <Column(Storage:="_BillOfMaterialID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property BillOfMaterialID() As String
        Get
            Return Me._BillOfMaterialID
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._BillOfMaterialID, value) = False) Then
                Me.SendPropertyChanging()
                Me._BillOfMaterialID = value
                Me.SendPropertyChanged("BillOfMaterialID")
            End If
        End Set
    End Property

    <Column(Storage:="_BillOfMaterialTitle", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property BillOfMaterialTitle() As String
        Get
            Return Me._BillOfMaterialTitle
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._BillOfMaterialTitle, value) = False) Then
                Me.SendPropertyChanging()
                Me._BillOfMaterialTitle = value
                Me.SendPropertyChanged("BillOfMaterialTitle")
            End If
        End Set
    End Property

    <Column(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property ProductNo() As String
        Get
            Return Me._ProductNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ProductNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ProductNo = value
                Me.SendPropertyChanged("ProductNo")
            End If
        End Set
    End Property

    <Column(Storage:="_IsSuspended", DbType:="Bit NOT NULL")>
    Public Property IsSuspended() As Boolean
        Get
            Return Me._IsSuspended
        End Get
        Set(ByVal value As Boolean)
            If ((Me._IsSuspended = value) = False) Then
                Me.SendPropertyChanging()
                Me._IsSuspended = value
                Me.SendPropertyChanged("IsSuspended")
            End If
        End Set
    End Property

    <Column(Storage:="_TotalPrint", DbType:="Int NOT NULL")>
    Public Property TotalPrint() As Integer
        Get
            Return Me._TotalPrint
        End Get
        Set(ByVal value As Integer)
            If ((Me._TotalPrint = value) = False) Then
                Me.SendPropertyChanging()
                Me._TotalPrint = value
                Me.SendPropertyChanged("TotalPrint")
            End If
        End Set
    End Property

    <Column(Storage:="_Description", DbType:="VarChar(MAX)")>
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Description, value) = False) Then
                Me.SendPropertyChanging()
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property

    <Column(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property CreatedBy() As String
        Get
            Return Me._CreatedBy
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CreatedBy, value) = False) Then
                Me.SendPropertyChanging()
                Me._CreatedBy = value
                Me.SendPropertyChanged("CreatedBy")
            End If
        End Set
    End Property

    <Column(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(ByVal value As Date)
            ' Date equality compares ticks only and ignores Kind. Assigning the same instant with
            ' a different Kind therefore raises no events and keeps the old Kind.
            If ((Me._CreatedOn = value) = False) Then
                Me.SendPropertyChanging()
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
            End If
        End Set
    End Property

    <Column(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property UpdateBy() As String
        Get
            Return Me._UpdateBy
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._UpdateBy, value) = False) Then
                Me.SendPropertyChanging()
                Me._UpdateBy = value
                Me.SendPropertyChanged("UpdateBy")
            End If
        End Set
    End Property

    <Column(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")>
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set(ByVal value As Date)
            If ((Me._UpdateOn = value) = False) Then
                Me.SendPropertyChanging()
                Me._UpdateOn = value
                Me.SendPropertyChanged("UpdateOn")
            End If
        End Set
    End Property

    <Column(Storage:="_BranchNo", DbType:="Int")>
    Public Property BranchNo() As Nullable(Of Integer)
        Get
            Return Me._BranchNo
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nullable Equals treats two empty values as equal and an empty value as unequal to
            ' any number. Nothing to Nothing is no change; Nothing to 3, or 3 to Nothing, is a
            ' change; 3 to 3 is none.
            If (Me._BranchNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._BranchNo = value
                Me.SendPropertyChanged("BranchNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Protected and Overridable so a derived class can change what every setter signals before a
    ''' write. The handler check skips the raise when nobody listens.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' The check keeps a new PropertyChangedEventArgs from being allocated on every assignment when
    ''' nothing is attached. The name passed must match the property name exactly for listeners to
    ''' refresh the right member.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
