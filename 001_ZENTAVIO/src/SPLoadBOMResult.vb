''' <summary>
''' Holds one bill-of-material result row mapped through LINQ to SQL. Each public property is tied
''' to a private field and a SQL column type by a ColumnAttribute. The Storage argument names the
''' field, so the mapper writes straight into it when it fills an object, and the setters run only
''' when other code assigns a value. There is no Table attribute, so the class shapes query results
''' rather than standing for a table. Every setter compares before it stores, so assigning an equal
''' value leaves the field as it was.
''' </summary>
Public Class SPLoadBOMResult

#Region "Field Members"
    ''' <summary>
    ''' Class-level Dim makes these fields Private. Each name also appears as a Storage string
    ''' below, so renaming a field without changing its attribute breaks the mapping for that
    ''' column.
    ''' </summary>
    Dim _BillOfMaterialNo As String
    Dim _BillOfMaterialID As String
    Dim _BillOfMaterialTitle As String
    Dim _ProductNo As String
    Dim _IsSuspended As Boolean
    Dim _TotalPrint As Integer
    Dim _Description As String
    Dim _CreatedBy As String
    Dim _CreatedOn As Date
    Dim _UpdateBy As String
    Dim _UpdateOn As Date
#End Region

#Region "Getter Setter"

    ''' <summary>
    ''' Char(10) is fixed width, so SQL Server pads shorter codes with trailing spaces. A stored
    ''' "BOM1" reads back as "BOM1" followed by six spaces, and comparing it with unpadded text
    ''' fails unless the value is trimmed.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BillOfMaterialNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property BillOfMaterialNo() As String
        Get
            Return Me._BillOfMaterialNo
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side and compares ordinally with
            ' case. Nothing against Nothing counts as equal, while "a" against "A" counts as a
            ' change and is stored.
            If (String.Equals(Me._BillOfMaterialNo, value) = False) Then
                Me._BillOfMaterialNo = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BillOfMaterialID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property BillOfMaterialID() As String
        Get
            Return Me._BillOfMaterialID
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._BillOfMaterialID, value) = False) Then
                Me._BillOfMaterialID = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BillOfMaterialTitle", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property BillOfMaterialTitle() As String
        Get
            Return Me._BillOfMaterialTitle
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._BillOfMaterialTitle, value) = False) Then
                Me._BillOfMaterialTitle = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property ProductNo() As String
        Get
            Return Me._ProductNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ProductNo, value) = False) Then
                Me._ProductNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Bit NOT NULL maps to a Boolean, which cannot hold Nothing. For that reason the value-type
    ''' columns here carry no CanBeNull setting.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsSuspended", DbType:="Bit NOT NULL")>
    Public Property IsSuspended() As Boolean
        Get
            Return Me._IsSuspended
        End Get
        Set(ByVal value As Boolean)
            If (Me._IsSuspended <> value) Then
                Me._IsSuspended = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Int NOT NULL matches Integer exactly, so every stored count fits without conversion.
    ''' </summary>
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
    ''' This VarChar(MAX) column has neither NOT NULL nor CanBeNull:=False, so it is the only string
    ''' here that may arrive as Nothing. The setter's String.Equals copes with that case.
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
    ''' DateTime keeps the time of day. The Date columns in the other result classes of this
    ''' document drop it.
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

    ''' <summary>
    ''' On Date, the &lt;&gt; operator compares ticks, so two stamps that differ by a single
    ''' millisecond count as different and the new one is stored.
    ''' </summary>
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

#End Region

End Class
