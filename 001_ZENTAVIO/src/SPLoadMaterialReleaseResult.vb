''' <summary>
''' Holds one material release result row mapped through LINQ to SQL. Each ColumnAttribute binds a
''' public property to the private field named in Storage, and the mapper fills those fields
''' directly. The setters compare before they store, and a setter runs only when other code assigns
''' a value. All columns here except Description are NOT NULL. The string keys are declared with
''' CanBeNull:=False, and the value-type columns use plain Date, Integer and Decimal types rather
''' than Nullable ones.
''' </summary>
Public Class SPLoadMaterialReleaseResult

#Region "Field Members"
    ''' <summary>
    ''' Class-level Dim makes these fields Private. Their names are repeated verbatim in the Storage
    ''' arguments, so the two must change together.
    ''' </summary>
    Dim _MaterialReleaseNo As String
    Dim _MaterialReleaseID As String
    Dim _MaterialReleaseTitle As String
    Dim _ReleaseDate As Date
    Dim _WorkOrderNo As String
    Dim _TotalPrint As Integer
    Dim _Description As String
    Dim _CreatedBy As String
    Dim _CreatedOn As Date
    Dim _UpdateBy As String
    Dim _UpdateOn As Date
    Dim _GrandTotal As Decimal
#End Region

#Region "Getter Setter"

    ''' <summary>
    ''' Char(10) pads values shorter than ten characters with trailing spaces. A release number
    ''' "MR7" reads back as "MR7" plus seven spaces.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MaterialReleaseNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property MaterialReleaseNo() As String
        Get
            Return Me._MaterialReleaseNo
        End Get
        Set(ByVal value As String)
            ' String.Equals is ordinal and case-sensitive and treats Nothing on both sides as
            ' equal. A value that differs only in case is stored.
            If (String.Equals(Me._MaterialReleaseNo, value) = False) Then
                Me._MaterialReleaseNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar(100) keeps no padding, so this identifier reads back at its stored length, unlike
    ''' the Char(10) number above.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MaterialReleaseID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property MaterialReleaseID() As String
        Get
            Return Me._MaterialReleaseID
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._MaterialReleaseID, value) = False) Then
                Me._MaterialReleaseID = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MaterialReleaseTitle", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property MaterialReleaseTitle() As String
        Get
            Return Me._MaterialReleaseTitle
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._MaterialReleaseTitle, value) = False) Then
                Me._MaterialReleaseTitle = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Date column drops the time of day, so the release date arrives at midnight.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReleaseDate", DbType:="Date NOT NULL")>
    Public Property ReleaseDate() As Date
        Get
            Return Me._ReleaseDate
        End Get
        Set(ByVal value As Date)
            ' Date <> compares ticks, so a value carrying a time part would count as a change even
            ' when the calendar day is the same.
            If (Me._ReleaseDate <> value) Then
                Me._ReleaseDate = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' WorkOrderNo is a Char(10) NOT NULL link code. It is padded like MaterialReleaseNo, so any
    ''' match against another table's code has to allow for trailing spaces.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WorkOrderNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property WorkOrderNo() As String
        Get
            Return Me._WorkOrderNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._WorkOrderNo, value) = False) Then
                Me._WorkOrderNo = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalPrint", DbType:="Int NOT NULL")>
    Public Property TotalPrint() As Integer
        Get
            Return Me._TotalPrint
        End Get
        Set(ByVal value As Integer)
            If (Me._TotalPrint <> value) Then
                Me._TotalPrint = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar(MAX) with no NOT NULL, so Description is the one property here that can be Nothing.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="VarChar(MAX)")>
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Description, value) = False) Then
                Me._Description = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property CreatedBy() As String
        Get
            Return Me._CreatedBy
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CreatedBy, value) = False) Then
                Me._CreatedBy = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime keeps the time of day, unlike ReleaseDate.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(ByVal value As Date)
            If (Me._CreatedOn <> value) Then
                Me._CreatedOn = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property UpdateBy() As String
        Get
            Return Me._UpdateBy
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._UpdateBy, value) = False) Then
                Me._UpdateBy = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")>
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set(ByVal value As Date)
            If (Me._UpdateOn <> value) Then
                Me._UpdateOn = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money NOT NULL keeps four decimal places. A stored 2500.75 arrives as 2500.7500, and Decimal
    ''' equality treats that as equal to 2500.75 in the setter.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_GrandTotal", DbType:="Money NOT NULL")>
    Public Property GrandTotal() As Decimal
        Get
            Return Me._GrandTotal
        End Get
        Set(ByVal value As Decimal)
            If (Me._GrandTotal <> value) Then
                Me._GrandTotal = value
            End If
        End Set
    End Property

#End Region

End Class
