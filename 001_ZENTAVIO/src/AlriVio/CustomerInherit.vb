' Extends Customer with member discount and tax settings held in plain fields; none is checked or
' derived, so each holds whatever the filler assigns.
Namespace AlriVio
    Public Class CustomerInherit
        Inherits Customer
        ''' <summary>
        ''' MemberDiscount is text, not a number, so any arithmetic on it needs the caller to parse
        ''' it first.
        ''' </summary>
        Private _MemberDiscount As String
        ''' <summary>
        ''' The two tax numbers are Nullable(Of Integer): Nothing means no value and differs from 0,
        ''' so callers must check HasValue before reading Value.
        ''' </summary>
        Private _MemberTaxNo As Nullable(Of Integer)
        Private _MemberServiceTaxNo As Nullable(Of Integer)
        Private _MemberTaxCalcType As Integer
        Public Property MemberTaxCalcType As Integer
            Get
                Return _MemberTaxCalcType
            End Get
            Set(value As Integer)
                _MemberTaxCalcType = value
            End Set
        End Property
        Public Property MemberServiceTaxNo As Nullable(Of Integer)
            Get
                Return _MemberServiceTaxNo
            End Get
            Set(value As Nullable(Of Integer))
                _MemberServiceTaxNo = value
            End Set
        End Property
        Public Property MemberTaxNo As Nullable(Of Integer)
            Get
                Return _MemberTaxNo
            End Get
            Set(value As Nullable(Of Integer))
                _MemberTaxNo = value
            End Set
        End Property
        Public Property MemberDiscount As String
            Get
                Return _MemberDiscount
            End Get
            Set(value As String)
                _MemberDiscount = value
            End Set
        End Property
    End Class
End Namespace
