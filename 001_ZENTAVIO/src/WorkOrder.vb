' Maps one row of the dbo.WorkOrders table to an object for LINQ to SQL, keyed by the Char(10)
' WorkOrderNo. Each Column attribute points at a private backing field, and LINQ to SQL writes
' loaded values straight into those fields, so loading a row raises no events. Each setter
' compares the new value with its field and, only on a difference, raises PropertyChanging,
' assigns the field, then raises PropertyChanged with the property name. That order lets a
' DataContext record the old value before it changes and lets bound controls read the new value
' afterwards. The dates, status, department and branch are stored as plain values here, with no
' association to other entities declared.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.WorkOrders")>
Public Class WorkOrder
    Implements INotifyPropertyChanging
    Implements INotifyPropertyChanged


    ''' <summary>
    ''' Shared by all instances and passed with every PropertyChanging event; its empty property
    ''' name means listeners cannot tell from the arguments which property is changing.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    ''' <summary>
    ''' Primary key in a Char(10) column; a value shorter than ten characters, such as "WO12", is
    ''' padded with trailing spaces when stored, so the value read back differs from the one set.
    ''' </summary>
    Dim _WorkOrderNo As String
    Dim _WorkOrderID As String
    Dim _WorkOrderTitle As String

    ''' <summary>
    ''' Both StartDate and ExpectedDate map to Date columns, which keep only the day; any time of
    ''' day set on these fields is lost on save.
    ''' </summary>
    Dim _StartDate As Date
    Dim _ExpectedDate As Date
    ''' <summary>
    ''' The PersonInCharge column accepts NULL, so this field may be Nothing for a saved row.
    ''' </summary>
    Dim _PersonInCharge As String


    ''' <summary>
    ''' Nullable so a work order can exist without a production department; Nothing maps to NULL.
    ''' </summary>
    Dim _ProductionDepartmentNo As Nullable(Of Integer)
    Dim _TotalPrint As Integer
    ''' <summary>
    ''' A Byte covers 0 to 255, the same range as the TinyInt column it maps to, so every value that
    ''' fits here also fits the column.
    ''' </summary>
    Dim _WorkOrderStatusNo As Byte

    Dim _CreatedBy As String
    Dim _CreatedOn As Date
    Dim _UpdateBy As String
    Dim _UpdateOn As Date
    Dim _BranchNo As Nullable(Of Integer)
    ''' <summary>
    ''' LINQ to SQL uses this key to identify the row when it writes updates and deletes for this
    ''' entity.
    ''' </summary>
    <Column(Storage:="_WorkOrderNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property WorkOrderNo() As String
        Get
            Return Me._WorkOrderNo
        End Get
        Set(ByVal value As String)
            ' String.Equals compares ordinally and accepts Nothing: Nothing against Nothing is
            ' equal and skips the events, but Nothing against an empty string is a change.
            If (String.Equals(Me._WorkOrderNo, value) = False) Then
                ' Raised before the field is overwritten so a change tracker can still read the
                ' original value.
                Me.SendPropertyChanging()
                Me._WorkOrderNo = value
                ' Raised after the assignment, so a handler reading the property gets the new
                ' value; the name passed must match the property, as bindings match on it.
                Me.SendPropertyChanged("WorkOrderNo")
            End If
        End Set
    End Property
    <Column(Storage:="_WorkOrderID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property WorkOrderID() As String
        Get
            Return Me._WorkOrderID
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._WorkOrderID, value) = False) Then
                Me.SendPropertyChanging()
                Me._WorkOrderID = value
                Me.SendPropertyChanged("WorkOrderID")
            End If
        End Set
    End Property
    <Column(Storage:="_WorkOrderTitle", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property WorkOrderTitle() As String
        Get
            Return Me._WorkOrderTitle
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._WorkOrderTitle, value) = False) Then
                Me.SendPropertyChanging()
                Me._WorkOrderTitle = value
                Me.SendPropertyChanged("WorkOrderTitle")
            End If
        End Set
    End Property
    <Column(Storage:="_StartDate", DbType:="Date NOT NULL")>
    Public Property StartDate() As Date
        Get
            Return Me._StartDate
        End Get
        Set(ByVal value As Date)
            ' <> compares the time of day too, so a value on the same day at a different time
            ' raises both events although the saved date does not change.
            If (Me._StartDate <> value) Then
                Me.SendPropertyChanging()
                Me._StartDate = value
                Me.SendPropertyChanged("StartDate")
            End If
        End Set
    End Property
    <Column(Storage:="_ExpectedDate", DbType:="Date NOT NULL")>
    Public Property ExpectedDate() As Date
        Get
            Return Me._ExpectedDate
        End Get
        Set(ByVal value As Date)
            If (Me._ExpectedDate <> value) Then
                Me.SendPropertyChanging()
                Me._ExpectedDate = value
                Me.SendPropertyChanged("ExpectedDate")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Without NOT NULL or a CanBeNull setting, this column allows NULL, unlike the title and ID
    ''' columns.
    ''' </summary>
    <Column(Storage:="_PersonInCharge", DbType:="VarChar(100)")>
    Public Property PersonInCharge() As String
        Get
            Return Me._PersonInCharge
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._PersonInCharge, value) = False) Then
                Me.SendPropertyChanging()
                Me._PersonInCharge = value
                Me.SendPropertyChanged("PersonInCharge")
            End If
        End Set
    End Property
    <Column(Storage:="_ProductionDepartmentNo", DbType:="Int")>
    Public Property ProductionDepartmentNo() As Nullable(Of Integer)
        Get
            Return Me._ProductionDepartmentNo
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nullable(Of Integer).Equals works on an empty value: Nothing against Nothing skips
            ' the events, while Nothing against 2 or 2 against 3 raises them.
            If ((Me._ProductionDepartmentNo.Equals(value) = False)) Then
                Me.SendPropertyChanging()
                Me._ProductionDepartmentNo = value
                Me.SendPropertyChanged("ProductionDepartmentNo")
            End If
        End Set
    End Property
    <Column(Storage:="_TotalPrint", DbType:="Int NOT NULL")>
    Public Property TotalPrint() As Integer
        Get
            Return Me._TotalPrint
        End Get
        Set(ByVal value As Integer)
            If (Me._TotalPrint <> value) Then
                Me.SendPropertyChanging()
                Me._TotalPrint = value
                Me.SendPropertyChanged("TotalPrint")
            End If
        End Set
    End Property
    <Column(Storage:="_WorkOrderStatusNo", DbType:="TinyInt NOT NULL")>
    Public Property WorkOrderStatusNo() As Byte
        Get
            Return Me._WorkOrderStatusNo
        End Get
        Set(ByVal value As Byte)
            ' Setting the status to the number it already holds raises no events.
            If (Me._WorkOrderStatusNo <> value) Then
                Me.SendPropertyChanging()
                Me._WorkOrderStatusNo = value
                Me.SendPropertyChanged("WorkOrderStatusNo")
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
    ''' <summary>
    ''' DateTime keeps the time of day, rounded by SQL Server to steps of about three milliseconds,
    ''' unlike the Date columns above.
    ''' </summary>
    <Column(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(ByVal value As Date)
            If (Me._CreatedOn <> value) Then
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
            If (Me._UpdateOn <> value) Then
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
            ' Same empty-value handling as ProductionDepartmentNo: only a real difference between
            ' the old and new Nullable values raises the events.
            If ((Me._BranchNo.Equals(value) = False)) Then
                Me.SendPropertyChanging()
                Me._BranchNo = value
                Me.SendPropertyChanged("BranchNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The trailing underscore continues the attribute onto the property line; the column allows
    ''' NULL, so POID may be saved as Nothing.
    ''' </summary>
    <Column(Storage:="_POID", DbType:="VarChar(100)")> _
    Public Property POID() As String
        Get
            Return Me._POID
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._POID, value) = False) Then
                Me.SendPropertyChanging()
                Me._POID = value
                Me.SendPropertyChanged("POID")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Declared after the property that uses it, which Visual Basic allows, since field order
    ''' within a class does not affect access.
    ''' </summary>
    Private _POID As String

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' Raises PropertyChanging only when a handler is attached; since it is Overridable, a derived
    ''' class that overrides it without calling this version stops every setter from notifying.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    ''' <summary>
    ''' Creates a new PropertyChangedEventArgs for each notification, and only when a handler is
    ''' attached, so setters cost no allocation when nothing listens.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub
End Class
