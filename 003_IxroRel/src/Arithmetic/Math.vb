' Static helpers that merge and intersect integer arrays, build Fibonacci terms and factorials,
' spell numbers in Indonesian, compute areas and fold Double arrays with one operator. No method
' keeps state, so calls may come in any order; ReadIndonesianNumber and Factorial recurse on
' smaller values down to a base case.
Namespace Arithmetic
Public Class Math

    ''' <summary>
    ''' Returns the values of DiagramOne not found in DiagramTwo, then all of DiagramTwo. For
    ''' example, {1,2,3} and {3,4} give {1,2,3,4}.
    ''' </summary>
    Public Shared Function JoinDiagramVenn(DiagramOne As Integer(), DiagramTwo As Integer()) As Integer()
        Dim ResultArray As New List(Of Integer)
        ' IsMatch is True while the current DiagramOne value has not been seen in DiagramTwo,
        ' despite its name.
        Dim IsMatch As Boolean = True
        For i As Integer = 0 To DiagramOne.Length - 1
            For j As Integer = 0 To DiagramTwo.Length - 1
                If DiagramOne(i) <> DiagramTwo(j) Then
                    IsMatch = True
                Else
                    IsMatch = False
                    ' Leaving at the first equal value stops later unequal values from setting the
                    ' flag back to True.
                    Exit For
                End If
            Next
            If IsMatch Then ResultArray.Add(DiagramOne(i))
            ' Reset the flag so each DiagramOne value counts as not found until the inner scan finds
            ' it; with an empty DiagramTwo every value is kept.
            IsMatch = True
        Next
        For j As Integer = 0 To DiagramTwo.Length - 1
            ResultArray.Add(DiagramTwo(j))
        Next
        Return ResultArray.ToArray
    End Function

    ''' <summary>
    ''' Adds a DiagramOne value once per equal value in DiagramTwo, so {1,1,2} and {1,1} give
    ''' {1,1,1,1}.
    ''' </summary>
    Public Shared Function SlatJoinDiagramVenn(DiagramOne As Integer(), DiagramTwo As Integer()) As Integer()
        Dim ResultArray As New List(Of Integer)
        For i As Integer = 0 To DiagramOne.Length - 1
            For j As Integer = 0 To DiagramTwo.Count - 1
                If DiagramOne(i) = DiagramTwo(j) Then ResultArray.Add(DiagramOne(i))
            Next
        Next
        Return ResultArray.ToArray
    End Function

    ''' <summary>
    ''' Number 5 gives {1,1,2,3,5}; zero or a negative Number gives an empty array.
    ''' </summary>
    Public Shared Function Fibonacci(Number As Integer) As Integer()
        Dim ResultArray As New List(Of Integer)
        Dim Current As Integer = 1
        Dim Previous As Integer = 1
        Dim Result As Integer
        For i As Integer = 1 To Number
            If i = 1 Or i = 2 Then
                ResultArray.Add(1)
            Else
                ' Previous holds the newer term, so at i = 4 the sum 1 + 2 gives 3, then Current
                ' becomes 2 and Previous 3.
                Result = Current + Previous
                ResultArray.Add(Result)
                Current = Previous
                Previous = Result
            End If
        Next
        Return ResultArray.ToArray
    End Function

    Public Shared Function Factorial(Number As Integer) As Integer
        ' Negative inputs also return 1; 4 gives 4 * 3 * 2 * 1 = 24.
        If Number <= 1 Then
            Return 1
        Else
            Return Number * Factorial(Number - 1)
        End If
    End Function

    ''' <summary>
    ''' Splits Number at the highest matching place value and recurses on the quotient and
    ''' remainder, each word with a leading space; 215 gives " Dua Ratus" plus the words for 15, "
    ''' Lima Belas".
    ''' </summary>
    Public Shared Function ReadIndonesianNumber(Number As Double) As String
        Dim Result As String = ""
        Dim Numbers As String() = {"", "Satu", "Dua", "Tiga", "Empat", "Lima", "Enam", "Tujuh", "Delapan", "Sembilan", "Sepuluh", "Sebelas"}
        ' Ten and eleven are whole words in the table, so the Belas range begins at 12.
        If System.Math.Floor(Number) >= 0 AndAlso System.Math.Floor(Number) <= 11 Then
            Result = " " + Numbers(Fix(Number))
        ElseIf System.Math.Floor(Number) >= 12 AndAlso System.Math.Floor(Number) <= 19 Then
            Result = ReadIndonesianNumber(Number Mod 10) + " Belas"
        ElseIf System.Math.Floor(Number) >= 20 AndAlso System.Math.Floor(Number) <= 99 Then
            Result = ReadIndonesianNumber(Fix(Number / 10)) + " Puluh" + ReadIndonesianNumber(Number Mod 10)
        ElseIf System.Math.Floor(Number) >= 100 AndAlso System.Math.Floor(Number) <= 199 Then
            ' Hundreds and thousands below two use Seratus and Seribu instead of Satu Ratus or
            ' Satu Ribu; 1500 gives " Seribu Lima Ratus".
            Result = " Seratus" + ReadIndonesianNumber(Number - 100)
        ElseIf System.Math.Floor(Number) >= 200 AndAlso System.Math.Floor(Number) <= 999 Then
            Result = ReadIndonesianNumber(Fix(Number / 100)) + " Ratus" + ReadIndonesianNumber(Number Mod 100)
        ElseIf System.Math.Floor(Number) >= 1000 AndAlso System.Math.Floor(Number) <= 1999 Then
            Result = " Seribu" + ReadIndonesianNumber(Number - 1000)
        ElseIf System.Math.Floor(Number) >= 2000 AndAlso System.Math.Floor(Number) <= 999999 Then
            Result = ReadIndonesianNumber(Fix(Number / 1000)) + " Ribu" + ReadIndonesianNumber(Number Mod 1000)
        ElseIf System.Math.Floor(Number) >= 1000000 AndAlso System.Math.Floor(Number) <= 999999999 Then
            Result = ReadIndonesianNumber(Fix(Number / 1000000)) + " Juta" + ReadIndonesianNumber(Number Mod 1000000)
        ElseIf Number < 0 Then
            Throw New System.ArgumentOutOfRangeException("Number")
        Else
            Result = ReadIndonesianNumber(Fix(Number / 1000000000)) + " Milyar" + ReadIndonesianNumber(Number Mod 1000000000)
        End If
        Return Result
    End Function

    Public Shared Function CountCircleArea(radius As Integer) As Integer
        Dim pi As Double = System.Math.PI 'πr2
        ' CInt rounds, so radius 3 gives 28 from 28.27.
        Return CInt(pi * radius * radius)
    End Function

    Public Shared Function CountQuadrangleArea(Length As Integer, Width As Integer) As Integer
        Return Length * Width
    End Function

    Public Shared Function Add(numbers As Double()) As Double
        Dim ResultNumber As Double = 0
        For i As Integer = 0 To numbers.Length - 1
            ResultNumber += numbers(i)
        Next
        Return ResultNumber
    End Function

    Public Shared Function Minus(numbers As Double()) As Double
        ' An empty array throws here; {10, 3, 2} gives 5.
        Dim ResultNumber As Double = numbers(0)
        For i As Integer = 1 To numbers.Length - 1
            ResultNumber -= numbers(i)
        Next
        Return ResultNumber
    End Function

    Public Shared Function Multiply(numbers As Double()) As Double
        Dim ResultNumber As Double = 1
        For i As Integer = 0 To numbers.Length - 1
            ResultNumber *= numbers(i)
        Next
        Return ResultNumber
    End Function

    Public Shared Function Divide(numbers As Double()) As Double
        Dim ResultNumber As Double = 1
        For i As Integer = 0 To numbers.Length - 1
            ' The first element is the dividend and each later one divides it, so {100, 5, 2}
            ' gives 10; an empty array returns 1.
            If i = 0 Then
                ResultNumber = numbers(i)
            Else
                ResultNumber /= numbers(i)
            End If
        Next
        Return ResultNumber
    End Function

End Class
End Namespace
