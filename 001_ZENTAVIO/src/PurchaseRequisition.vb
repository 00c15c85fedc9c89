' Maps one row of dbo.PurchaseRequisitions to an object for LINQ to SQL, following the same
' pattern as the purchase order entity with fewer columns. Each setter skips unchanged values,
' then raises PropertyChanging with a shared empty-name argument, writes its backing field and
' raises PropertyChanged with its own name, letting a tracking DataContext capture originals
' before any edit. Rows loaded from the database fill the backing fields through each
' ColumnAttribute's Storage and raise no events.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

''' <summary>
''' The table name is plural while the class is singular; only this attribute decides which table
''' LINQ to SQL queries.
''' </summary>
<Table(Name:="dbo.PurchaseRequisitions")> _
Public Class PurchaseRequisition
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Reused for every PropertyChanging event, so no allocation happens per set; the empty name
    ''' signals a whole-object change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _PurchaseRequisitionNo As String

    Private _PurchaseRequisitionID As String

    ''' <summary>
    ''' Date fields start at Date.MinValue; CreatedOn and UpdateOn map to DateTime, which cannot
    ''' store dates before 1753, so they must be set before an insert.
    ''' </summary>
    Private _RequisitionDate As Date

    Private _IsClosed As Boolean

    Private _TotalPrint As Integer

    Private _Description As String

    Private _CreatedBy As String

    Private _CreatedOn As Date

    Private _UpdateBy As String

    Private _UpdateOn As Date

    Private _HasValidate As Boolean

    Private _ValidateBy As String

    Private _ValidateOn As Nullable(Of Date)

    Private _RequisitionStatusNo As Byte

    Private _BranchNo As Nullable(Of Integer)

    ''' <summary>
    ''' Fields keep their defaults, so NOT NULL strings such as PurchaseRequisitionNo,
    ''' PurchaseRequisitionID, Description, CreatedBy and UpdateBy start as Nothing and must be
    ''' assigned before the row can be inserted.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' Primary key used to locate the row for UPDATE and DELETE; Char(10) pads shorter text with
    ''' spaces, so a reloaded key can differ from the unpadded string assigned.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseRequisitionNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
    Public Property PurchaseRequisitionNo() As String
        Get
            Return Me._PurchaseRequisitionNo
        End Get
        Set
            ' Static String.Equals accepts Nothing on either side and compares ordinally, so a
            ' change of case alone counts as a change.
            If (String.Equals(Me._PurchaseRequisitionNo, value) = false) Then
                ' Must come before the assignment so a tracking DataContext records the old value;
                ' reversing the order would hide the edit from SubmitChanges.
                Me.SendPropertyChanging
                Me._PurchaseRequisitionNo = value
                Me.SendPropertyChanged("PurchaseRequisitionNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseRequisitionID", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property PurchaseRequisitionID() As String
        Get
            Return Me._PurchaseRequisitionID
        End Get
        Set
            If (String.Equals(Me._PurchaseRequisitionID, value) = false) Then
                Me.SendPropertyChanging
                Me._PurchaseRequisitionID = value
                Me.SendPropertyChanged("PurchaseRequisitionID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored as Date, so any time of day is dropped on save.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RequisitionDate", DbType:="Date NOT NULL")>  _
    Public Property RequisitionDate() As Date
        Get
            Return Me._RequisitionDate
        End Get
        Set
            ' Compares tick counts only, ignoring DateTimeKind.
            If ((Me._RequisitionDate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._RequisitionDate = value
                Me.SendPropertyChanged("RequisitionDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsClosed", DbType:="Bit NOT NULL")>  _
    Public Property IsClosed() As Boolean
        Get
            Return Me._IsClosed
        End Get
        Set
            If ((Me._IsClosed = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._IsClosed = value
                Me.SendPropertyChanged("IsClosed")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A plain count; callers increment it themselves, and the default concurrency check makes
    ''' overlapping increments conflict.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalPrint", DbType:="Int NOT NULL")>  _
    Public Property TotalPrint() As Integer
        Get
            Return Me._TotalPrint
        End Get
        Set
            If ((Me._TotalPrint = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._TotalPrint = value
                Me.SendPropertyChanged("TotalPrint")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike the purchase order's, this Description is NOT NULL, so Nothing cannot be saved, yet
    ''' an empty string can. UpdateCheck.Never keeps the Text column out of the concurrency WHERE
    ''' clause, since SQL Server cannot compare Text with =.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="Text NOT NULL", CanBeNull:=false, UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>  _
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set
            If (String.Equals(Me._Description, value) = false) Then
                Me.SendPropertyChanging
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property CreatedBy() As String
        Get
            Return Me._CreatedBy
        End Get
        Set
            If (String.Equals(Me._CreatedBy, value) = false) Then
                Me.SendPropertyChanging
                Me._CreatedBy = value
                Me.SendPropertyChanged("CreatedBy")
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime rounds to steps of about three milliseconds, so a reloaded value may not equal the
    ''' one assigned.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>  _
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set
            If ((Me._CreatedOn = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property UpdateBy() As String
        Get
            Return Me._UpdateBy
        End Get
        Set
            If (String.Equals(Me._UpdateBy, value) = false) Then
                Me.SendPropertyChanging
                Me._UpdateBy = value
                Me.SendPropertyChanged("UpdateBy")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")>  _
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set
            If ((Me._UpdateOn = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._UpdateOn = value
                Me.SendPropertyChanged("UpdateOn")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_HasValidate", DbType:="Bit NOT NULL")>  _
    Public Property HasValidate() As Boolean
        Get
            Return Me._HasValidate
        End Get
        Set
            If ((Me._HasValidate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._HasValidate = value
                Me.SendPropertyChanged("HasValidate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ValidateBy", DbType:="VarChar(100)")>  _
    Public Property ValidateBy() As String
        Get
            Return Me._ValidateBy
        End Get
        Set
            If (String.Equals(Me._ValidateBy, value) = false) Then
                Me.SendPropertyChanging
                Me._ValidateBy = value
                Me.SendPropertyChanged("ValidateBy")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ValidateOn", DbType:="DateTime")>  _
    Public Property ValidateOn() As Nullable(Of Date)
        Get
            Return Me._ValidateOn
        End Get
        Set
            ' Two empty values are equal under Nullable.Equals, while going from Nothing to any
            ' date raises both events.
            If (Me._ValidateOn.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._ValidateOn = value
                Me.SendPropertyChanged("ValidateOn")
            End If
        End Set
    End Property

    ''' <summary>
    ''' TinyInt limits the value to 0 through 255.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RequisitionStatusNo", DbType:="TinyInt NOT NULL")>  _
    Public Property RequisitionStatusNo() As Byte
        Get
            Return Me._RequisitionStatusNo
        End Get
        Set
            If ((Me._RequisitionStatusNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._RequisitionStatusNo = value
                Me.SendPropertyChanged("RequisitionStatusNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BranchNo", DbType:="Int")>  _
    Public Property BranchNo() As Nullable(Of Integer)
        Get
            Return Me._BranchNo
        End Get
        Set
            ' Nothing to 0 counts as a change here, since an empty Nullable never equals a value.
            If (Me._BranchNo.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._BranchNo = value
                Me.SendPropertyChanged("BranchNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' These declarations create the hidden delegate fields that the Send methods test for Nothing.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Overridable; an override that skips raising the event hides edits from a tracking
    ''' DataContext.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        ' Skips allocating PropertyChangedEventArgs when no handler is attached.
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub

End Class
