Imports System.ComponentModel
Imports System.Globalization

Namespace Control
''' <summary>
''' VTextbox that accepts only the characters its TextboxType allows and shows numbers in
''' FormatString. TextToDecimal, TextToInteger and TextToDouble read the number back, formatted or
''' not; text that is empty or not a number reads as 0.
''' </summary>
Public Class MultiTypeTextBox
    Inherits VTextbox

    ''' <summary>
    ''' The kinds of input. Each of the first ten is a rule of its own; the names after them are
    ''' other names the forms use for one of those ten.
    ''' </summary>
    Public Enum TextBoxSpecialField
        ''' <summary>Any character.</summary>
        [Any]
        ''' <summary>Digits only: a whole number of zero or more.</summary>
        NumericOnly
        ''' <summary>Digits, with a minus sign in front.</summary>
        NumericWithNegative
        ''' <summary>Digits, one decimal separator and a minus sign in front.</summary>
        [Decimal]
        ''' <summary>Any character, shown as the system's password character.</summary>
        Password
        ''' <summary>Any character, turned to upper case.</summary>
        AllCapital
        ''' <summary>Letters and white space.</summary>
        AllCharacter
        ''' <summary>Letters, digits and white space.</summary>
        AlphaNumeric
        ''' <summary>Digits, white space and + - ( ).</summary>
        Phone
        ''' <summary>Any character but white space.</summary>
        Email

        All = [Any] : AllField = [Any] : Anything = [Any] : [Default] = [Any] : DefaultNCharacter = [Any]
        General = [Any] : GeneralText = [Any] : Loose = [Any] : Merge = [Any] : NoLimit = [Any]
        Non = [Any] : None = [Any] : NonSpecialField = [Any] : NoSpecialField = [Any] : Normal = [Any]
        NormalField = [Any] : NormalText = [Any] : [Nothing] = [Any] : OTHER = [Any] : Plain = [Any]
        Regular = [Any] : ShortText = [Any] : Singkatan = [Any] : Standar = [Any] : [String] = [Any]
        Text = [Any] : TextBox = [Any] : TextBoxString = [Any] : [Type] = [Any] : TypeString = [Any]
        Unknown = [Any] : Unused = [Any] : Values = [Any] : VTextBox = [Any] : explicitt = [Any]
        CustomFormat = [Any] : PO = [Any] : Time = [Any]

        Angka = NumericOnly : Days = NumericOnly : Int = NumericOnly : [Integer] = NumericOnly
        IntegerField = NumericOnly : IntegerNumber = NumericOnly : NumberIsPositive = NumericOnly
        Numberonly = NumericOnly : NumbericOnly = NumericOnly : NumeralPositive = NumericOnly
        OnlyNumeric = NumericOnly : OverdueDays = NumericOnly : TextBoxNumber = NumericOnly
        TypeInt = NumericOnly : UnSign = NumericOnly : Year = NumericOnly
        TypeInt32 = NumericOnly : Non_Decimal = NumericOnly

        AllowNegativeNumericOnly = NumericWithNegative

        Amount = [Decimal] : CommaSeparator = [Decimal] : CreditDebetCoaAmount = [Decimal]
        Currency = [Decimal] : DecimalNo = [Decimal] : DecimalNumber = [Decimal] : [Double] = [Decimal]
        DoubleField = [Decimal] : Float = [Decimal] : Freight = [Decimal] : Money = [Decimal]
        MoneyTextBox = [Decimal] : NullNumber = [Decimal] : Number = [Decimal]
        NumberCurrencyBlankOnNull = [Decimal] : NumberDecimal = [Decimal] : Numeric = [Decimal]
        Numerical = [Decimal] : NumericTextField = [Decimal] : Percent = [Decimal] : Percentage = [Decimal]
        PercentageField = [Decimal] : PercentageValue = [Decimal] : Portion = [Decimal] : Qty = [Decimal]
        Quantity = [Decimal] : Rate = [Decimal] : StorageAndDiscountPurchaseAmount = [Decimal]
        TriggerDecimal = [Decimal] : TwoDecimalNumeric = [Decimal] : TwoDigitDecimalPlance = [Decimal]
        UANG = [Decimal] : UnitPrice = [Decimal] : VCurrencyTextBox = [Decimal] : VNumericTextBox = [Decimal]
        VPercentageTextBox = [Decimal] : PO_Rate = [Decimal] : Percentage_WithoutSign = [Decimal]

        PasswordField = Password : PasswordString = Password : uspassword = Password : vTextBoxPassword = Password

        AutoAllCaps = AllCapital : UpperCase = AllCapital

        Character = AllCharacter : AlphabeticWhiteSpace = AllCharacter : Letter = AllCharacter
        Name = AllCharacter : TextOnly = AllCharacter : Words = AllCharacter

        AlfaNumeric = AlphaNumeric : AllCharAndNumber = AlphaNumeric : AlphabetNumericBlank = AlphaNumeric
        OnlyAlphaNumeric = AlphaNumeric

        CellPhone = Phone : HPNO = Phone : PhoneFax = Phone : PhoneNumber = Phone : Phone1 = Phone
    End Enum

    Private _TextboxType As TextBoxSpecialField = TextBoxSpecialField.Any
    Private _FormatString As String = ""
    Private _Reformat As Boolean = False
    Private _FormatOnLostFocus As Boolean = False
    Private _Formatting As Boolean = False

    ''' <summary>
    ''' Password shows the system's password character and AllCapital upper-cases the text; leaving
    ''' either kind turns that off again.
    ''' </summary>
    <Description("The kind of input the control accepts"), DefaultValue(GetType(TextBoxSpecialField), "Any")>
    Public Property TextboxType As TextBoxSpecialField
        Get
            Return _TextboxType
        End Get
        Set(ByVal value As TextBoxSpecialField)
            Dim old = _TextboxType
            _TextboxType = value
            If value = TextBoxSpecialField.Password OrElse old = TextBoxSpecialField.Password Then
                UseSystemPasswordChar = (value = TextBoxSpecialField.Password)
            End If
            If value = TextBoxSpecialField.AllCapital OrElse old = TextBoxSpecialField.AllCapital Then
                CharacterCasing = If(value = TextBoxSpecialField.AllCapital, CharacterCasing.Upper, CharacterCasing.Normal)
            End If
        End Set
    End Property

    <Description("The .NET number format of a numeric text, e.g. ""#,###0.##""")>
    Public Property FormatString As String
        Get
            Return _FormatString
        End Get
        Set(ByVal value As String)
            _FormatString = value
        End Set
    End Property

    ''' <summary>
    ''' Formats a number set as Text while the control does not have focus, such as a total that
    ''' the form fills in.
    ''' </summary>
    <Description("Format the text when it is set while the control has no focus"), DefaultValue(False)>
    Public Property Reformat As Boolean
        Get
            Return _Reformat
        End Get
        Set(ByVal value As Boolean)
            _Reformat = value
        End Set
    End Property

    <Description("Format the text when the control loses focus"), DefaultValue(False)>
    Public Property FormatOnLostFocus As Boolean
        Get
            Return _FormatOnLostFocus
        End Get
        Set(ByVal value As Boolean)
            _FormatOnLostFocus = value
        End Set
    End Property

    <Browsable(False)>
    Public ReadOnly Property TextToDecimal As Decimal
        Get
            Dim d As Decimal
            If Decimal.TryParse(Text, NumberStyles.Number, CultureInfo.CurrentCulture, d) Then Return d
            Return 0D
        End Get
    End Property

    ''' <summary>
    ''' The number rounded to a whole one, banker's rounding as CInt does.
    ''' </summary>
    <Browsable(False)>
    Public ReadOnly Property TextToInteger As Integer
        Get
            Return CInt(TextToDecimal)
        End Get
    End Property

    <Browsable(False)>
    Public ReadOnly Property TextToDouble As Double
        Get
            Return CDbl(TextToDecimal)
        End Get
    End Property

    Private ReadOnly Property IsNumber As Boolean
        Get
            Return _TextboxType = TextBoxSpecialField.NumericOnly OrElse _TextboxType = TextBoxSpecialField.NumericWithNegative OrElse _TextboxType = TextBoxSpecialField.Decimal
        End Get
    End Property

    ''' <summary>
    ''' Rewrites a numeric text in FormatString and tells whether the text changed. Text that is not
    ''' a number is left as it is.
    ''' </summary>
    Private Function FormatText() As Boolean
        If _Formatting OrElse Not IsNumber OrElse String.IsNullOrEmpty(_FormatString) OrElse Text.Trim = "" Then Return False
        Dim d As Decimal
        If Not Decimal.TryParse(Text, NumberStyles.Number, CultureInfo.CurrentCulture, d) Then Return False
        Dim formatted = d.ToString(_FormatString)
        If formatted = Text Then Return False
        _Formatting = True
        Try
            Text = formatted
        Finally
            _Formatting = False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Control keys such as Backspace and Enter always pass; other characters are dropped unless the
    ''' TextboxType allows them.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(e As System.Windows.Forms.KeyPressEventArgs)
        If Not Char.IsControl(e.KeyChar) AndAlso Not IsAllowed(e.KeyChar) Then
            e.Handled = True
        End If
        MyBase.OnKeyPress(e)
    End Sub

    ''' <summary>
    ''' Whether c may be typed at the caret, given the text that is left once the selection is
    ''' replaced.
    ''' </summary>
    Protected Function IsAllowed(ByVal c As Char) As Boolean
        Dim nf = CultureInfo.CurrentCulture.NumberFormat
        Dim rest = Text.Remove(SelectionStart, SelectionLength)
        Select Case _TextboxType
            Case TextBoxSpecialField.NumericOnly
                Return Char.IsDigit(c)
            Case TextBoxSpecialField.NumericWithNegative, TextBoxSpecialField.Decimal
                If Char.IsDigit(c) Then Return True
                If c.ToString() = nf.NegativeSign Then Return SelectionStart = 0 AndAlso Not rest.Contains(nf.NegativeSign)
                If _TextboxType = TextBoxSpecialField.Decimal AndAlso c.ToString() = nf.NumberDecimalSeparator Then Return Not rest.Contains(nf.NumberDecimalSeparator)
                Return False
            Case TextBoxSpecialField.AllCharacter
                Return Char.IsLetter(c) OrElse Char.IsWhiteSpace(c)
            Case TextBoxSpecialField.AlphaNumeric
                Return Char.IsLetterOrDigit(c) OrElse Char.IsWhiteSpace(c)
            Case TextBoxSpecialField.Phone
                Return Char.IsDigit(c) OrElse Char.IsWhiteSpace(c) OrElse "+-()".IndexOf(c) >= 0
            Case TextBoxSpecialField.Email
                Return Not Char.IsWhiteSpace(c)
            Case Else
                Return True
        End Select
    End Function

    ''' <summary>
    ''' When Reformat rewrites the text, the rewrite raises TextChanged once, with the formatted
    ''' text.
    ''' </summary>
    Protected Overrides Sub OnTextChanged(e As System.EventArgs)
        If _Reformat AndAlso Not Focused AndAlso FormatText() Then Return
        MyBase.OnTextChanged(e)
    End Sub

    Protected Overrides Sub OnLostFocus(ByVal e As System.EventArgs)
        MyBase.OnLostFocus(e)
        If _FormatOnLostFocus Then FormatText()
    End Sub
End Class
End Namespace
