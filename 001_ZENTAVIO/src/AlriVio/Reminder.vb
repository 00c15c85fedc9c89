' Holds one reminder entry: a number, reference identifiers, display texts, an amount and a due
' date. Every property is a plain wrapper over a private field with no validation, so callers fill
' and read them directly.
Namespace AlriVio
Public Class Reminder
    ''' <summary>
    ''' No is an Integer that defaults to 0, and nothing here makes it unique.
    ''' </summary>
    Private _No As Integer
    ''' <summary>
    ''' RefNo and RefID are separate Strings and are never derived from each other, so both must be
    ''' set when both are needed.
    ''' </summary>
    Private _RefNo As String
    Private _RefID As String
    Private _Name As String
    Private _Description As String
    Private _TitleName As String
    Private _Amount As Decimal
    ''' <summary>
    ''' Date is a value type, so an unset reminder reports Date's default rather than Nothing.
    ''' </summary>
    Private _DueDate As Date

    Public Property DueDate() As Date
        Get
            Return _DueDate
        End Get
        Set(ByVal value As Date)
            _DueDate = value
        End Set
    End Property
    Public Property TitleName() As String
        Get
            Return _TitleName
        End Get
        Set(ByVal value As String)
            _TitleName = value
        End Set
    End Property
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property
    Public Property Amount() As Decimal
        Get
            Return _Amount
        End Get
        Set(ByVal value As Decimal)
            _Amount = value
        End Set
    End Property
    Public Property No() As Integer
        Get
            Return _No
        End Get
        Set(ByVal value As Integer)
            _No = value
        End Set
    End Property
    Public Property RefID() As String
        Get
            Return _RefID
        End Get
        Set(ByVal value As String)
            _RefID = value
        End Set
    End Property
    Public Property RefNo() As String
        Get
            Return _RefNo
        End Get
        Set(ByVal value As String)
            _RefNo = value
        End Set
    End Property
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property
End Class
End Namespace
