' Maps rows of dbo.SupplierBankInherit to plain objects for LINQ to SQL: a supplier number joined
' with bank account details. No column is a primary key and no change events are raised, so LINQ
' to SQL treats these objects as read-only results. Each setter only stores a differing value, and
' edits are not written back through this type.
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.SupplierBankInherit")>
Public Class SupplierBankInherit

    Private _SupplierNo As String

    Private _BankNo As Integer

    Private _BankAccountNo As String

    Private _BankBranch As String

    Private _BankAccountName As String

    Private _BankName As String

    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' Char(10) pads on read, so a short supplier number comes back with trailing spaces and will
    ''' not equal the unpadded string under the ordinal comparison.
    ''' </summary>
    <Column(Storage:="_SupplierNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)> _
    Public Property SupplierNo() As String
        Get
            Return Me._SupplierNo
        End Get
        Set
            If (String.Equals(Me._SupplierNo, value) = false) Then
                Me._SupplierNo = value
            End If

        End Set
    End Property

    ''' <summary>
    ''' BankNo is the only non-string column; it maps to Int, so any Integer value fits.
    ''' </summary>
    <Column(Storage:="_BankNo", DbType:="Int NOT NULL")> _
    Public Property BankNo() As Integer
        Get
            Return Me._BankNo
        End Get
        Set
            If ((Me._BankNo = value) _
                        = false) Then
                Me._BankNo = value
            End If

        End Set
    End Property

    ''' <summary>
    ''' Account number, branch, account name and bank name are each VarChar(50) NOT NULL; longer
    ''' strings pass the setter unchecked.
    ''' </summary>
    <Column(Storage:="_BankAccountNo", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)> _
    Public Property BankAccountNo() As String
        Get
            Return Me._BankAccountNo
        End Get
        Set
            If (String.Equals(Me._BankAccountNo, value) = false) Then
                Me._BankAccountNo = value
            End If

        End Set
    End Property

    <Column(Storage:="_BankBranch", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)> _
    Public Property BankBranch() As String
        Get
            Return Me._BankBranch
        End Get
        Set
            If (String.Equals(Me._BankBranch, value) = false) Then
                Me._BankBranch = value
            End If

        End Set
    End Property

    <Column(Storage:="_BankAccountName", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)> _
    Public Property BankAccountName() As String
        Get
            Return Me._BankAccountName
        End Get
        Set
            If (String.Equals(Me._BankAccountName, value) = false) Then
                Me._BankAccountName = value
            End If

        End Set
    End Property

    <Column(Storage:="_BankName", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)> _
    Public Property BankName() As String
        Get
            Return Me._BankName
        End Get
        Set
            If (String.Equals(Me._BankName, value) = false) Then
                Me._BankName = value
            End If

        End Set
    End Property
End Class
