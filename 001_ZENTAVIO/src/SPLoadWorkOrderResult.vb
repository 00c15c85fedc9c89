''' <summary>
''' One row of the work order load procedure. It is mapped by property name, and values are written
''' to the Storage fields without passing through the setters.
''' </summary>
Public Class SPLoadWorkOrderResult

#Region "Field Members"
    ''' <summary>
    ''' Backing fields that LINQ to SQL fills from the result row. An instance created in code
    ''' starts with Nothing in each String, Date.MinValue in each Date, zero in the numbers and
    ''' Nothing in the nullable department number.
    ''' </summary>
    Dim _WorkOrderNo As String
    Dim _WorkOrderID As String
    Dim _WorkOrderTitle As String
    Dim _StartDate As Date
    Dim _ExpectedDate As Date
    Dim _PersonInCharge As String
    Dim _ProductionDepartmentNo As Nullable(Of Integer)
    Dim _TotalPrint As Integer
    Dim _WorkOrderStatusNo As Byte
    Dim _CreatedBy As String
    Dim _CreatedOn As Date
    Dim _UpdateBy As String
    Dim _UpdateOn As Date
#End Region

#Region "Getter Setter"

    ''' <summary>
    ''' Char(10) is fixed width, so SQL Server pads shorter values with trailing spaces. A
    ''' three-character work order number comes back ten characters long, and an equality test
    ''' against the unpadded text fails unless it is trimmed first.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WorkOrderNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property WorkOrderNo() As String
        Get
            Return Me._WorkOrderNo
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals is ordinal and case-sensitive and counts two Nothing values
            ' as equal. A value that differs only in case is therefore still written; when the
            ' values match, the write is simply skipped.
            If (String.Equals(Me._WorkOrderNo, value) = False) Then
                Me._WorkOrderNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar columns are not padded, unlike WorkOrderNo, so these strings keep the length stored
    ''' in the database.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WorkOrderID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property WorkOrderID() As String
        Get
            Return Me._WorkOrderID
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._WorkOrderID, value) = False) Then
                Me._WorkOrderID = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WorkOrderTitle", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property WorkOrderTitle() As String
        Get
            Return Me._WorkOrderTitle
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._WorkOrderTitle, value) = False) Then
                Me._WorkOrderTitle = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' StartDate and ExpectedDate are Date NOT NULL, with no time part. A NULL from the procedure
    ''' throws on load, because Date cannot hold it.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_StartDate", DbType:="Date NOT NULL")>
    Public Property StartDate() As Date
        Get
            Return Me._StartDate
        End Get
        Set(ByVal value As Date)
            ' Date comparison uses ticks only, so two values at the same instant but with a
            ' different Kind count as equal and leave the field unchanged.
            If (Me._StartDate <> value) Then
                Me._StartDate = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ExpectedDate", DbType:="Date NOT NULL")>
    Public Property ExpectedDate() As Date
        Get
            Return Me._ExpectedDate
        End Get
        Set(ByVal value As Date)
            If (Me._ExpectedDate <> value) Then
                Me._ExpectedDate = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' PersonInCharge is VarChar(100) without NOT NULL, so it is not padded and may be Nothing.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PersonInCharge", DbType:="VarChar(100)")>
    Public Property PersonInCharge() As String
        Get
            Return Me._PersonInCharge
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._PersonInCharge, value) = False) Then
                Me._PersonInCharge = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Int NULL maps to Nullable(Of Integer). Nullable.Equals in the setter treats two Nothing
    ''' values as equal.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductionDepartmentNo", DbType:="Int")>
    Public Property ProductionDepartmentNo() As Nullable(Of Integer)
        Get
            Return Me._ProductionDepartmentNo
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' A value set over Nothing, for example 5 over an empty field, compares unequal and is
            ' written. Setting Nothing over 5 is also unequal and clears the field.
            If (Me._ProductionDepartmentNo.Equals(value) = False) Then
                Me._ProductionDepartmentNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Int NOT NULL maps to a plain Integer with the full Int range, negative values included, and
    ''' no Nothing state.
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
    ''' TinyInt maps to Byte, so values range from 0 to 255. The column is NOT NULL, unlike
    ''' ProductionTypeNo, so it is never Nothing.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WorkOrderStatusNo", DbType:="TinyInt NOT NULL")>
    Public Property WorkOrderStatusNo() As Byte
        Get
            Return Me._WorkOrderStatusNo
        End Get
        Set(ByVal value As Byte)
            ' Byte comparison is numeric, so setting 4 over a stored 3 replaces it while 3 over 3
            ' skips the write.
            If (Me._WorkOrderStatusNo <> value) Then
                Me._WorkOrderStatusNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' CreatedBy and UpdateBy follow the other NOT NULL VarChar columns: CanBeNull:=False marks
    ''' Nothing as not allowed for the column, and the values are not padded.
    ''' </summary>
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
    ''' DateTime, unlike the Date columns above, keeps the time of day. SQL Server DateTime rounds
    ''' to steps of about three milliseconds, so a value read back may differ slightly from the one
    ''' that was stored.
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
            ' This uses the same tick comparison as the other Date setters. It only runs when code
            ' assigns the property, since loading writes _UpdateOn directly.
            If (Me._UpdateOn <> value) Then
                Me._UpdateOn = value
            End If
        End Set
    End Property
#End Region

End Class
