''' <summary>
''' Holds one customer payment result row mapped through LINQ to SQL. Each public property is bound
''' by a ColumnAttribute to a private field named in Storage, and the mapper fills that field
''' directly. The ten-character codes, money totals, cheque details and audit stamps are stored
''' independently. The class holds no rule that links them, such as a cheque amount matching a
''' total. Every setter stores only when the new value differs from the old one. Value-type columns
''' that allow NULL use Nullable fields, and their setters compare with Equals.
''' </summary>
Public Class SPLoadCutomerPaymentResult
#Region "Field Member"
    ''' <summary>
    ''' Private fields whose names must match the Storage strings below exactly. The mapper finds
    ''' them by name, so a rename breaks the mapping for that column without any compile-time error.
    ''' </summary>
    Dim _CustomerPaymentNo As String
    Dim _CustomerPaymentID As String
    Dim _CollectorNo As String
    Dim _CustomerPaymentDate As Date
    Dim _AccountNo As String
    Dim _FineAccountNo As String
    Dim _FineDiscountAccountNo As String
    Dim _SalesTermDiscountNo As String
    Dim _RealizeAccountNo As String
    Dim _CustomerNo As String
    Dim _CurrencyConvertion As Decimal
    Dim _TotalTermDiscountValue As Decimal
    Dim _TotalDP As Decimal
    Dim _TotalPaid As Decimal
    Dim _TotalReturn As Decimal
    Dim _ChequeNo As String
    ''' <summary>
    ''' These Nullable fields stand for columns that allow NULL. HasValue is False when the database
    ''' returned no value, so callers must check it before reading Value.
    ''' </summary>
    Dim _ReconciledDate As Nullable(Of Date)
    Dim _ChequeDate As Nullable(Of Date)
    Dim _IsChequeVoid As Boolean
    Dim _ChequeAmount As Nullable(Of Decimal)
    Dim _Description As String
    Dim _TotalPrint As Integer
    Dim _CreatedBy As String
    Dim _CreatedOn As Date
    Dim _UpdateBy As String
    Dim _UpdateOn As Date
    Dim _AuthorizationBy As String
    Dim _AuthorizationOn As Nullable(Of Date)
#End Region

#Region "Getter Setter"

    ''' <summary>
    ''' Char(10) NOT NULL with CanBeNull:=False declares the key as never Nothing. Its fixed width
    ''' pads short codes with trailing spaces, so "CP1" reads back as "CP1" plus seven spaces.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerPaymentNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property CustomerPaymentNo() As String
        Get
            Return Me._CustomerPaymentNo
        End Get
        Set(ByVal value As String)
            ' String.Equals compares ordinally with case and treats two Nothing values as equal.
            ' Only a real difference in text causes the store.
            If (String.Equals(Me._CustomerPaymentNo, value) = False) Then
                Me._CustomerPaymentNo = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerPaymentID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property CustomerPaymentID() As String
        Get
            Return Me._CustomerPaymentID
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CustomerPaymentID, value) = False) Then
                Me._CustomerPaymentID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike CustomerNo, this Char(10) column allows NULL. A payment row may therefore carry
    ''' Nothing here, and the same holds for the account codes that follow.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CollectorNo", DbType:="Char(10)")>
    Public Property CollectorNo() As String
        Get
            Return Me._CollectorNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CollectorNo, value) = False) Then
                Me._CollectorNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Date type carries no time part, so the value arrives with its time at midnight. An
    ''' equality test against DateTime.Now would fail unless that is first truncated to .Date.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerPaymentDate", DbType:="Date NOT NULL")>
    Public Property CustomerPaymentDate() As Date
        Get
            Return Me._CustomerPaymentDate
        End Get
        Set(ByVal value As Date)
            If (Me._CustomerPaymentDate <> value) Then
                Me._CustomerPaymentDate = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AccountNo", DbType:="Char(10)")>
    Public Property AccountNo() As String
        Get
            Return Me._AccountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._AccountNo, value) = False) Then
                Me._AccountNo = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FineAccountNo", DbType:="Char(10)")>
    Public Property FineAccountNo() As String
        Get
            Return Me._FineAccountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._FineAccountNo, value) = False) Then
                Me._FineAccountNo = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FineDiscountAccountNo", DbType:="Char(10)")>
    Public Property FineDiscountAccountNo() As String
        Get
            Return Me._FineDiscountAccountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._FineDiscountAccountNo, value) = False) Then
                Me._FineDiscountAccountNo = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesTermDiscountNo", DbType:="Char(10)")>
    Public Property SalesTermDiscountNo() As String
        Get
            Return Me._SalesTermDiscountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SalesTermDiscountNo, value) = False) Then
                Me._SalesTermDiscountNo = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RealizeAccountNo", DbType:="Char(10)")>
    Public Property RealizeAccountNo() As String
        Get
            Return Me._RealizeAccountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._RealizeAccountNo, value) = False) Then
                Me._RealizeAccountNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' CustomerNo is the only Char(10) code in this class marked NOT NULL with CanBeNull:=False.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property CustomerNo() As String
        Get
            Return Me._CustomerNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CustomerNo, value) = False) Then
                Me._CustomerNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money keeps four decimal places. A conversion rate of 0.000067 is therefore held in the
    ''' column as 0.0001, and that rounded figure is what this Decimal receives.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CurrencyConvertion", DbType:="Money NOT NULL")>
    Public Property CurrencyConvertion() As Decimal
        Get
            Return Me._CurrencyConvertion
        End Get
        Set(ByVal value As Decimal)
            ' Decimal equality ignores scale, so 1500.5 and the money read-back 1500.5000 compare
            ' equal and the store is skipped.
            If (Me._CurrencyConvertion <> value) Then
                Me._CurrencyConvertion = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money NOT NULL means each of these totals arrives as a Decimal, never Nothing. A payment
    ''' without a discount or down payment shows 0 rather than an empty value.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalTermDiscountValue", DbType:="Money NOT NULL")>
    Public Property TotalTermDiscountValue() As Decimal
        Get
            Return Me._TotalTermDiscountValue
        End Get
        Set(ByVal value As Decimal)
            If (Me._TotalTermDiscountValue <> value) Then
                Me._TotalTermDiscountValue = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalDP", DbType:="Money NOT NULL")>
    Public Property TotalDP() As Decimal
        Get
            Return Me._TotalDP
        End Get
        Set(ByVal value As Decimal)
            If (Me._TotalDP <> value) Then
                Me._TotalDP = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalPaid", DbType:="Money NOT NULL")>
    Public Property TotalPaid() As Decimal
        Get
            Return Me._TotalPaid
        End Get
        Set(ByVal value As Decimal)
            If (Me._TotalPaid <> value) Then
                Me._TotalPaid = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalReturn", DbType:="Money NOT NULL")>
    Public Property TotalReturn() As Decimal
        Get
            Return Me._TotalReturn
        End Get
        Set(ByVal value As Decimal)
            If (Me._TotalReturn <> value) Then
                Me._TotalReturn = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar(50) that allows NULL. Unlike the Char(10) codes, it keeps no padding, so it reads
    ''' back exactly as stored.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ChequeNo", DbType:="VarChar(50)")>
    Public Property ChequeNo() As String
        Get
            Return Me._ChequeNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ChequeNo, value) = False) Then
                Me._ChequeNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' A NULL in this Date column arrives as an empty Nullable, so HasValue is False.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReconciledDate", DbType:="Date")>
    Public Property ReconciledDate() As Nullable(Of Date)
        Get
            Return Me._ReconciledDate
        End Get
        Set(ByVal value As Nullable(Of Date))
            ' Nullable.Equals returns True when both sides are empty or both hold the same date.
            ' With <> in its place, the result would be Nothing whenever a side is empty, and the
            ' If would treat that as False. A change from Nothing to a date would then be dropped.
            If (Me._ReconciledDate.Equals(value) = False) Then
                Me._ReconciledDate = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ChequeDate", DbType:="Date")>
    Public Property ChequeDate() As Nullable(Of Date)
        Get
            Return Me._ChequeDate
        End Get
        Set(ByVal value As Nullable(Of Date))
            If (Me._ChequeDate.Equals(value) = False) Then
                Me._ChequeDate = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' IsChequeVoid is a Bit NOT NULL flag, so it reads False even on rows where ChequeNo and
    ''' ChequeDate are Nothing.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsChequeVoid", DbType:="Bit NOT NULL")>
    Public Property IsChequeVoid() As Boolean
        Get
            Return Me._IsChequeVoid
        End Get
        Set(ByVal value As Boolean)
            If (Me._IsChequeVoid <> value) Then
                Me._IsChequeVoid = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Money. Four decimal places apply as with the totals, and an empty value means the
    ''' column held NULL, not zero.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ChequeAmount", DbType:="Money")>
    Public Property ChequeAmount() As Nullable(Of Decimal)
        Get
            Return Me._ChequeAmount
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            ' Nullable(Of Decimal).Equals compares values when both are present, so 100 and
            ' 100.0000 count as equal. An empty Nullable against 0 counts as different.
            If (Me._ChequeAmount.Equals(value) = False) Then
                Me._ChequeAmount = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar(MAX) that allows NULL, so the value may be Nothing.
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

    ''' <summary>
    ''' Int NOT NULL, so the count is always present and fits an Integer.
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
    ''' DateTime NOT NULL keeps the time of day, unlike CustomerPaymentDate.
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
    ''' The authorization columns both allow NULL. AuthorizationBy may be Nothing, and
    ''' AuthorizationOn may be empty. The class does not check that they are both set or both empty.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AuthorizationBy", DbType:="VarChar(100)")>
    Public Property AuthorizationBy() As String
        Get
            Return Me._AuthorizationBy
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._AuthorizationBy, value) = False) Then
                Me._AuthorizationBy = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AuthorizationOn", DbType:="DateTime")>
    Public Property AuthorizationOn() As Nullable(Of Date)
        Get
            Return Me._AuthorizationOn
        End Get
        Set(ByVal value As Nullable(Of Date))
            ' Equals treats two empty Nullables as equal, so reassigning Nothing leaves the field
            ' as it is.
            If (Me._AuthorizationOn.Equals(value) = False) Then
                Me._AuthorizationOn = value
            End If
        End Set
    End Property
#End Region

End Class
