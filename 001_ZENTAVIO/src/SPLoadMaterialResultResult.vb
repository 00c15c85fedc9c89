''' <summary>
''' Holds one row of a query result mapped with LINQ to SQL column attributes, one property per
''' column. Each attribute's Storage name points at the matching private field, so rows can be
''' filled through the fields directly and the property setters skipped. The setters assign only
''' when the new value differs from the stored one. They raise no change notification, so the class
''' is a plain data holder with no state shared beyond its own fields.
''' </summary>
Public Class SPLoadMaterialResultResult

    ''' <summary>
    ''' Each private field name must match the Storage string in its property's attribute. Renaming
    ''' one without the other breaks the column mapping.
    ''' </summary>
    Private _MaterialResultNo As String

    Private _MaterialResultID As String

    Private _MaterialResultTitle As String

    ''' <summary>
    ''' Unset Date fields stay at Date.MinValue, because a Date is a value type and cannot hold
    ''' Nothing.
    ''' </summary>
    Private _ResultDate As Date

    Private _WorkOrderNo As String

    Private _TotalPrint As Integer

    Private _Description As String

    Private _CreatedBy As String

    Private _CreatedOn As Date

    Private _UpdateBy As String

    Private _UpdateOn As Date

    Private _GrandTotal As Decimal

    Public Sub New()
        ' LINQ to SQL needs a public parameterless constructor to create a row object before
        ' filling its fields.
        MyBase.New
    End Sub

    ''' <summary>
    ''' CanBeNull:=false and NOT NULL only describe the column. The setter still accepts Nothing
    ''' without complaint.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MaterialResultNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
    Public Property MaterialResultNo() As String
        Get
            Return Me._MaterialResultNo
        End Get
        Set
            ' The shared String.Equals compares by value and handles Nothing on either side.
            ' Nothing compared with Nothing counts as equal, so no assignment happens. The nested
            ' comparisons with false and then true amount to "not equal".
            If ((String.Equals(Me._MaterialResultNo, value)  _
                        = false)  _
                        = true) Then
                Me._MaterialResultNo = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MaterialResultID", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property MaterialResultID() As String
        Get
            Return Me._MaterialResultID
        End Get
        Set
            If ((String.Equals(Me._MaterialResultID, value)  _
                        = false)  _
                        = true) Then
                Me._MaterialResultID = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MaterialResultTitle", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property MaterialResultTitle() As String
        Get
            Return Me._MaterialResultTitle
        End Get
        Set
            If ((String.Equals(Me._MaterialResultTitle, value)  _
                        = false)  _
                        = true) Then
                Me._MaterialResultTitle = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column type is Date rather than DateTime, unlike CreatedOn and UpdateOn, so any time
    ''' part of this value has no matching column storage.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ResultDate", DbType:="Date NOT NULL")>  _
    Public Property ResultDate() As Date
        Get
            Return Me._ResultDate
        End Get
        Set
            ' Date equality compares ticks only, so two values with the same ticks but a different
            ' Kind count as equal, and the assignment is skipped.
            If ((Me._ResultDate = value)  _
                        = false) Then
                Me._ResultDate = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WorkOrderNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
    Public Property WorkOrderNo() As String
        Get
            Return Me._WorkOrderNo
        End Get
        Set
            If ((String.Equals(Me._WorkOrderNo, value)  _
                        = false)  _
                        = true) Then
                Me._WorkOrderNo = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalPrint", DbType:="Int NOT NULL")>  _
    Public Property TotalPrint() As Integer
        Get
            Return Me._TotalPrint
        End Get
        Set
            If ((Me._TotalPrint = value)  _
                        = false) Then
                Me._TotalPrint = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Description is the only column without NOT NULL, and its attribute leaves CanBeNull at its
    ''' default of true. A database null therefore arrives here as Nothing.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="VarChar(MAX)")>  _
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set
            If ((String.Equals(Me._Description, value)  _
                        = false)  _
                        = true) Then
                Me._Description = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property CreatedBy() As String
        Get
            Return Me._CreatedBy
        End Get
        Set
            If ((String.Equals(Me._CreatedBy, value)  _
                        = false)  _
                        = true) Then
                Me._CreatedBy = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>  _
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set
            If ((Me._CreatedOn = value)  _
                        = false) Then
                Me._CreatedOn = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property UpdateBy() As String
        Get
            Return Me._UpdateBy
        End Get
        Set
            If ((String.Equals(Me._UpdateBy, value)  _
                        = false)  _
                        = true) Then
                Me._UpdateBy = value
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
                Me._UpdateOn = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The SQL money type keeps four decimal places, while a VB Decimal can hold more. Digits
    ''' beyond the fourth place have no column storage.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_GrandTotal", DbType:="Money NOT NULL")>  _
    Public Property GrandTotal() As Decimal
        Get
            Return Me._GrandTotal
        End Get
        Set
            ' As with the other setters, an equal value leaves the field untouched. 10.50 and 10.5
            ' compare equal as Decimals, so the stored value keeps its original scale.
            If ((Me._GrandTotal = value)  _
                        = false) Then
                Me._GrandTotal = value
            End If
        End Set
    End Property
End Class
