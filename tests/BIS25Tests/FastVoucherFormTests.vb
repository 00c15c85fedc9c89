Imports Xunit

''' <summary>Voucher codes drawn by the fast voucher form (FastVoucherForm.RandomString) for its OK button.</summary>
Public Class FastVoucherFormTests
    ''' <summary>Upper-case letters only (type 4): each of the 200 characters asked for is one letter, A to Z.</summary>
    <Fact>
    Public Sub UpperCaseCodeIsMadeOfLettersOnly()
        Using f As New BIS25.FastVoucherForm
            Dim Code = f.RandomString(4, 200)
            Assert.Equal(200, Code.Length)
            Assert.All(Code, Sub(c) Assert.InRange(c, "A"c, "Z"c))
        End Using
    End Sub
End Class
