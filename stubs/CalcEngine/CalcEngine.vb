' Stand-in for the CalcEngine formula library (not served by any registry here).
' Parses and evaluates formula text: numbers, "strings", operators with precedence
' (comparison, &, + -, * /, ^, unary -), parentheses, variables and registered functions.
Imports System.Globalization

Namespace CalcEngine

    ''' <summary>A function that a formula can call; it gets its arguments unevaluated.</summary>
    Public Delegate Function CalcEngineFunction(parms As List(Of Expression)) As Object

    Public Class FunctionDefinition
        Public ReadOnly ParmMin As Integer
        Public ReadOnly ParmMax As Integer
        Public ReadOnly [Function] As CalcEngineFunction
        Public Sub New(parmMin As Integer, parmMax As Integer, fn As CalcEngineFunction)
            Me.ParmMin = parmMin
            Me.ParmMax = parmMax
            Me.Function = fn
        End Sub
    End Class

    Public Class CalcEngine
        Private ReadOnly _functions As New Dictionary(Of String, FunctionDefinition)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly _variables As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Public Sub New()
            RegisterFunction("IF", 2, 3, Function(p) If(CBool(p(0)), p(1).Evaluate(), If(p.Count > 2, p(2).Evaluate(), False)))
            RegisterFunction("AND", 1, Integer.MaxValue, Function(p) p.All(Function(e) CBool(e)))
            RegisterFunction("OR", 1, Integer.MaxValue, Function(p) p.Any(Function(e) CBool(e)))
            RegisterFunction("NOT", 1, 1, Function(p) Not CBool(p(0)))
            RegisterFunction("MIN", 1, Integer.MaxValue, Function(p) p.Min(Function(e) CDbl(e)))
            RegisterFunction("MAX", 1, Integer.MaxValue, Function(p) p.Max(Function(e) CDbl(e)))
            RegisterFunction("ABS", 1, 1, Function(p) Math.Abs(CDbl(p(0))))
            RegisterFunction("ROUND", 1, 2, Function(p) Math.Round(CDbl(p(0)), If(p.Count > 1, CInt(CDbl(p(1))), 0), MidpointRounding.AwayFromZero))
        End Sub

        Public ReadOnly Property Functions As Dictionary(Of String, FunctionDefinition)
            Get
                Return _functions
            End Get
        End Property

        Public ReadOnly Property Variables As Dictionary(Of String, Object)
            Get
                Return _variables
            End Get
        End Property

        Public Sub RegisterFunction(functionName As String, parmMin As Integer, parmMax As Integer, fn As CalcEngineFunction)
            _functions(functionName) = New FunctionDefinition(parmMin, parmMax, fn)
        End Sub

        Public Function Parse(expression As String) As Expression
            Return New Parser(Me, expression).ParseAll()
        End Function

        Public Function Evaluate(expression As String) As Object
            Return Parse(expression).Evaluate()
        End Function
    End Class

    ''' <summary>A parsed piece of a formula; converting it to a value type evaluates it.</summary>
    Public MustInherit Class Expression
        Public MustOverride Function Evaluate() As Object

        Public Shared Narrowing Operator CType(e As Expression) As String
            Return ToText(e.Evaluate())
        End Operator
        Public Shared Narrowing Operator CType(e As Expression) As Double
            Return ToNumber(e.Evaluate())
        End Operator
        Public Shared Narrowing Operator CType(e As Expression) As Decimal
            Return CDec(ToNumber(e.Evaluate()))
        End Operator
        Public Shared Narrowing Operator CType(e As Expression) As Integer
            Return CInt(ToNumber(e.Evaluate()))
        End Operator
        Public Shared Narrowing Operator CType(e As Expression) As Boolean
            Return ToBool(e.Evaluate())
        End Operator

        Friend Shared Function ToNumber(v As Object) As Double
            If v Is Nothing Then Return 0
            If TypeOf v Is Boolean Then Return If(CBool(v), 1, 0)
            If TypeOf v Is String Then
                Dim s = CStr(v).Trim()
                If s = "" Then Return 0
                Return Double.Parse(s, NumberStyles.Float, CultureInfo.InvariantCulture)
            End If
            Return Convert.ToDouble(v, CultureInfo.InvariantCulture)
        End Function

        Friend Shared Function ToText(v As Object) As String
            If v Is Nothing Then Return ""
            If TypeOf v Is Double Then Return CDbl(v).ToString(CultureInfo.InvariantCulture)
            Return Convert.ToString(v, CultureInfo.InvariantCulture)
        End Function

        Friend Shared Function ToBool(v As Object) As Boolean
            If TypeOf v Is Boolean Then Return CBool(v)
            If TypeOf v Is String Then
                Dim b As Boolean
                If Boolean.TryParse(CStr(v), b) Then Return b
            End If
            Return ToNumber(v) <> 0
        End Function
    End Class

    Friend Class ConstantExpression
        Inherits Expression
        Private ReadOnly _value As Object
        Public Sub New(value As Object)
            _value = value
        End Sub
        Public Overrides Function Evaluate() As Object
            Return _value
        End Function
    End Class

    Friend Class VariableExpression
        Inherits Expression
        Private ReadOnly _engine As CalcEngine
        Private ReadOnly _name As String
        Public Sub New(engine As CalcEngine, name As String)
            _engine = engine
            _name = name
        End Sub
        Public Overrides Function Evaluate() As Object
            Dim v As Object = Nothing
            If Not _engine.Variables.TryGetValue(_name, v) Then Throw New InvalidOperationException("Unknown identifier: " & _name)
            Return v
        End Function
    End Class

    Friend Class FunctionExpression
        Inherits Expression
        Private ReadOnly _definition As FunctionDefinition
        Private ReadOnly _parms As List(Of Expression)
        Public Sub New(definition As FunctionDefinition, parms As List(Of Expression))
            _definition = definition
            _parms = parms
        End Sub
        Public Overrides Function Evaluate() As Object
            Return _definition.Function(_parms)
        End Function
    End Class

    Friend Class UnaryExpression
        Inherits Expression
        Private ReadOnly _operand As Expression
        Public Sub New(operand As Expression)
            _operand = operand
        End Sub
        Public Overrides Function Evaluate() As Object
            Return -ToNumber(_operand.Evaluate())
        End Function
    End Class

    Friend Class BinaryExpression
        Inherits Expression
        Private ReadOnly _op As String
        Private ReadOnly _left, _right As Expression
        Public Sub New(op As String, left As Expression, right As Expression)
            _op = op
            _left = left
            _right = right
        End Sub
        Public Overrides Function Evaluate() As Object
            Dim a = _left.Evaluate(), b = _right.Evaluate()
            Select Case _op
                Case "&" : Return ToText(a) & ToText(b)
                Case "+" : Return ToNumber(a) + ToNumber(b)
                Case "-" : Return ToNumber(a) - ToNumber(b)
                Case "*" : Return ToNumber(a) * ToNumber(b)
                Case "/" : Return ToNumber(a) / ToNumber(b)
                Case "^" : Return Math.Pow(ToNumber(a), ToNumber(b))
            End Select
            Dim c As Integer
            If TypeOf a Is String OrElse TypeOf b Is String Then
                c = String.Compare(ToText(a), ToText(b), StringComparison.OrdinalIgnoreCase)
            Else
                c = ToNumber(a).CompareTo(ToNumber(b))
            End If
            Select Case _op
                Case "=" : Return c = 0
                Case "<>" : Return c <> 0
                Case "<" : Return c < 0
                Case ">" : Return c > 0
                Case "<=" : Return c <= 0
                Case Else : Return c >= 0
            End Select
        End Function
    End Class

    ''' <summary>Recursive-descent parser, lowest precedence first.</summary>
    Friend Class Parser
        Private ReadOnly _engine As CalcEngine
        Private ReadOnly _text As String
        Private _pos As Integer

        Public Sub New(engine As CalcEngine, text As String)
            _engine = engine
            _text = If(text, "")
        End Sub

        Public Function ParseAll() As Expression
            Dim e = ParseComparison()
            SkipSpaces()
            If _pos < _text.Length Then Throw Fail("Unexpected '" & _text(_pos) & "'")
            Return e
        End Function

        Private Function ParseComparison() As Expression
            Dim e = ParseConcat()
            Do
                Dim op = Accept("<>", "<=", ">=", "=", "<", ">")
                If op Is Nothing Then Return e
                e = New BinaryExpression(op, e, ParseConcat())
            Loop
        End Function

        Private Function ParseConcat() As Expression
            Dim e = ParseAdditive()
            While Accept("&") IsNot Nothing
                e = New BinaryExpression("&", e, ParseAdditive())
            End While
            Return e
        End Function

        Private Function ParseAdditive() As Expression
            Dim e = ParseTerm()
            Do
                Dim op = Accept("+", "-")
                If op Is Nothing Then Return e
                e = New BinaryExpression(op, e, ParseTerm())
            Loop
        End Function

        Private Function ParseTerm() As Expression
            Dim e = ParseUnary()
            Do
                Dim op = Accept("*", "/")
                If op Is Nothing Then Return e
                e = New BinaryExpression(op, e, ParseUnary())
            Loop
        End Function

        Private Function ParseUnary() As Expression
            If Accept("-") IsNot Nothing Then Return New UnaryExpression(ParseUnary())
            If Accept("+") IsNot Nothing Then Return ParseUnary()
            Return ParsePower()
        End Function

        Private Function ParsePower() As Expression
            Dim e = ParsePrimary()
            If Accept("^") IsNot Nothing Then Return New BinaryExpression("^", e, ParseUnary())
            Return e
        End Function

        Private Function ParsePrimary() As Expression
            SkipSpaces()
            If _pos >= _text.Length Then Throw Fail("Unexpected end of formula")
            Dim ch = _text(_pos)
            If ch = "("c Then
                _pos += 1
                Dim e = ParseComparison()
                Expect(")")
                Return e
            End If
            If ch = """"c Then Return New ConstantExpression(ReadString())
            If Char.IsDigit(ch) OrElse ch = "."c Then Return New ConstantExpression(ReadNumber())
            If Char.IsLetter(ch) OrElse ch = "_"c Then
                Dim start = _pos
                While _pos < _text.Length AndAlso (Char.IsLetterOrDigit(_text(_pos)) OrElse _text(_pos) = "_"c OrElse _text(_pos) = "."c)
                    _pos += 1
                End While
                Dim name = _text.Substring(start, _pos - start)
                If Accept("(") Is Nothing Then
                    If String.Equals(name, "TRUE", StringComparison.OrdinalIgnoreCase) Then Return New ConstantExpression(True)
                    If String.Equals(name, "FALSE", StringComparison.OrdinalIgnoreCase) Then Return New ConstantExpression(False)
                    Return New VariableExpression(_engine, name)
                End If
                Dim parms As New List(Of Expression)
                If Accept(")") Is Nothing Then
                    Do
                        parms.Add(ParseComparison())
                    Loop While Accept(",") IsNot Nothing
                    Expect(")")
                End If
                Dim def As FunctionDefinition = Nothing
                If Not _engine.Functions.TryGetValue(name, def) Then Throw Fail("Unknown function: " & name)
                If parms.Count < def.ParmMin OrElse parms.Count > def.ParmMax Then Throw Fail("Wrong number of parameters for " & name)
                Return New FunctionExpression(def, parms)
            End If
            Throw Fail("Unexpected '" & ch & "'")
        End Function

        Private Function ReadString() As String
            Dim sb As New System.Text.StringBuilder()
            _pos += 1
            Do
                If _pos >= _text.Length Then Throw Fail("Unterminated string")
                If _text(_pos) = """"c Then
                    If _pos + 1 < _text.Length AndAlso _text(_pos + 1) = """"c Then
                        sb.Append(""""c)
                        _pos += 2
                        Continue Do
                    End If
                    _pos += 1
                    Return sb.ToString()
                End If
                sb.Append(_text(_pos))
                _pos += 1
            Loop
        End Function

        Private Function ReadNumber() As Double
            Dim start = _pos
            While _pos < _text.Length AndAlso (Char.IsDigit(_text(_pos)) OrElse _text(_pos) = "."c)
                _pos += 1
            End While
            If _pos < _text.Length AndAlso (_text(_pos) = "e"c OrElse _text(_pos) = "E"c) Then
                Dim save = _pos
                _pos += 1
                If _pos < _text.Length AndAlso (_text(_pos) = "+"c OrElse _text(_pos) = "-"c) Then _pos += 1
                If _pos < _text.Length AndAlso Char.IsDigit(_text(_pos)) Then
                    While _pos < _text.Length AndAlso Char.IsDigit(_text(_pos))
                        _pos += 1
                    End While
                Else
                    _pos = save
                End If
            End If
            Dim value As Double
            If Not Double.TryParse(_text.Substring(start, _pos - start), NumberStyles.Float, CultureInfo.InvariantCulture, value) Then
                Throw Fail("Bad number")
            End If
            Return value
        End Function

        Private Sub SkipSpaces()
            While _pos < _text.Length AndAlso Char.IsWhiteSpace(_text(_pos))
                _pos += 1
            End While
        End Sub

        Private Function Accept(ParamArray ops() As String) As String
            SkipSpaces()
            For Each op In ops
                If String.CompareOrdinal(_text, _pos, op, 0, op.Length) = 0 Then
                    _pos += op.Length
                    Return op
                End If
            Next
            Return Nothing
        End Function

        Private Sub Expect(op As String)
            If Accept(op) Is Nothing Then Throw Fail("Expected '" & op & "'")
        End Sub

        Private Function Fail(message As String) As Exception
            Return New FormatException(message & " at position " & _pos & " in formula: " & _text)
        End Function
    End Class

End Namespace
