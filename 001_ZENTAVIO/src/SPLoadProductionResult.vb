''' <summary>
''' Holds one production result row mapped through LINQ to SQL. Each ColumnAttribute binds a public
''' property to the private field named in Storage, and the mapper fills that field directly. The
''' three money totals, audit stamps, an optional type code and an optional finish date are kept
''' side by side. The class derives none of them from the others. Setters store only on a change,
''' using String.Equals for text, the &lt;&gt; operator for plain values, and Equals for Nullable
''' fields.
''' </summary>
Public Class SPLoadProductionResult

#Region "Field Member"
    ''' <summary>
    ''' Private fields whose names must match the Storage strings exactly, because the mapper
    ''' locates them by name.
    ''' </summary>
    Dim _ProductionNo As String
    Dim _ProductionID As String
    Dim _ProductionDate As Date
    Dim _Description As String
    Dim _TotalOtherAccount As Decimal
    Dim _TotalExpense As Decimal
    Dim _TotalProduction As Decimal
    Dim _TotalPrint As Integer
    Dim _CreatedBy As String
    Dim _CreatedOn As Date
    Dim _UpdateBy As String
    Dim _UpdateOn As Date
    Dim _ProductionTypeNo As Nullable(Of Byte)
    Dim _FinishDate As Nullable(Of Date)
#End Region

#Region "Getter Setter"

    ''' <summary>
    ''' Char(10) NOT NULL pads short numbers with trailing spaces. "PR12" reads back as "PR12" plus
    ''' six spaces.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductionNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property ProductionNo() As String
        Get
            Return Me._ProductionNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ProductionNo, value) = False) Then
                Me._ProductionNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike the ID columns of the other result classes, this VarChar(100) column allows NULL, so
    ''' ProductionID may be Nothing.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductionID", DbType:="VarChar(100)")>
    Public Property ProductionID() As String
        Get
            Return Me._ProductionID
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ProductionID, value) = False) Then
                Me._ProductionID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' A Date column with no time part, so the value arrives at midnight.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductionDate", DbType:="Date NOT NULL")>
    Public Property ProductionDate() As Date
        Get
            Return Me._ProductionDate
        End Get
        Set(ByVal value As Date)
            If (Me._ProductionDate <> value) Then
                Me._ProductionDate = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Text type cannot be compared in SQL Server. UpdateCheck.Never keeps this column out of
    ''' the optimistic concurrency check, so including it would not break the generated comparison
    ''' when the mapping is used for updates.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="Text", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(ByVal value As String)
            ' String.Equals treats two Nothing values as equal. A Text column read as NULL and
            ' then reassigned Nothing stays unchanged.
            If (String.Equals(Me._Description, value) = False) Then
                Me._Description = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money NOT NULL keeps four decimal places, and each total arrives as a Decimal, never
    ''' Nothing. An absent amount is 0.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalOtherAccount", DbType:="Money NOT NULL")>
    Public Property TotalOtherAccount() As Decimal
        Get
            Return Me._TotalOtherAccount
        End Get
        Set(ByVal value As Decimal)
            If (Me._TotalOtherAccount <> value) Then
                Me._TotalOtherAccount = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalExpense", DbType:="Money NOT NULL")>
    Public Property TotalExpense() As Decimal
        Get
            Return Me._TotalExpense
        End Get
        Set(ByVal value As Decimal)
            If (Me._TotalExpense <> value) Then
                Me._TotalExpense = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalProduction", DbType:="Money NOT NULL")>
    Public Property TotalProduction() As Decimal
        Get
            Return Me._TotalProduction
        End Get
        Set(ByVal value As Decimal)
            ' Decimal <> ignores scale, so 10 and 10.0000 compare equal and the store is skipped.
            If (Me._TotalProduction <> value) Then
                Me._TotalProduction = value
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
    ''' CanBeNull:=False marks the creator name as never Nothing, unlike ProductionID above.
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
    ''' DateTime keeps the time of day, unlike ProductionDate.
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
    ''' TinyInt maps to Byte, so a type code holds 0 to 255. The column allows NULL, and an empty
    ''' Nullable means no type was recorded.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductionTypeNo", DbType:="TinyInt")>
    Public Property ProductionTypeNo() As Nullable(Of Byte)
        Get
            Return Me._ProductionTypeNo
        End Get
        Set(ByVal value As Nullable(Of Byte))
            ' Nullable.Equals counts two empty values as equal and an empty value against 0 as
            ' different, so clearing a code of 0 to Nothing is stored.
            If (Me._ProductionTypeNo.Equals(value) = False) Then
                Me._ProductionTypeNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' A nullable Date column, so FinishDate is empty when the production has no finish date. When
    ''' present, it carries no time part.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FinishDate", DbType:="Date")>
    Public Property FinishDate() As Nullable(Of Date)
        Get
            Return Me._FinishDate
        End Get
        Set(ByVal value As Nullable(Of Date))
            ' With <> in its place, the comparison would yield Nothing whenever one side is empty,
            ' and the If would treat that as False. A first finish date assigned over an empty
            ' value would then be lost. Equals avoids that.
            If (Me._FinishDate.Equals(value) = False) Then
                Me._FinishDate = value
            End If
        End Set
    End Property
#End Region

End Class
