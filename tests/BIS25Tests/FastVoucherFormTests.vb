Imports Xunit

''' <summary>Voucher codes drawn by the fast voucher form (FastVoucherForm.RandomString) for its OK button, and the vouchers a
''' line takes on the voucher entry form (InputVoucherForm) that the sale and purchase lines open.</summary>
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

    ''' <summary>A stored voucher that another line of the sale already holds (in AllRowSN) is refused on this line with the
    ''' add warning, as a new ID held by another line is, and the line takes no voucher. The voucher is read from PostingTests'
    ''' stand-ins for SQL Server.</summary>
    <Fact>
    Public Sub VoucherHeldByAnotherLineIsRefused()
        Dim SQL = CType(GetType(BIS25.RegistrationForm).Assembly.GetType("BIS25.GlobalModule").GetProperty("SQL").GetValue(Nothing), ZENTAVIO.AlriVio.Query)
        Dim Shown As New List(Of String)
        Dim Taken As Integer
        ' No SQL Server here: a connection of no server's type reads no rows.
        SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.XML
        Try
            PostingTests.Post({New ZENTAVIO.Voucher With {.VoucherID = "VC-1", .ProductNo = "V1", .Amount = 50000}},
                              Function(Unused)
                                  Dim Product As New ZENTAVIO.Product With {.ProductNo = "V1", .ProductTypeNo = 1, .ProductControlTypeNo = ZENTAVIO.AlriVio.Query.EnumProductControlType.Voucher}
                                  Dim OtherLine As New ZENTAVIO.AlriVio.VoucherInherit With {.VoucherID = "VC-1", .ProductNo = "V1", .Amount = 50000}
                                  Using f As New BIS25.InputVoucherForm With {.Product = Product, .IsIn = False, .AllRowSN = New List(Of ZENTAVIO.AlriVio.VoucherInherit) From {OtherLine}}
                                      f.CreateControl()
                                      Part(Of Control)(f, "SerialNoMultiTypeTextBox").Text = "VC-1"
                                      Shown.AddRange(POSSalesFormTests.Messages(f, "AddButton_Click", f, EventArgs.Empty))
                                      Taken = Part(Of DataGridView)(f, "VDataGridView1").Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow)
                                  End Using
                                  Return True
                              End Function, "")
        Finally
            SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.SQLServer
        End Try
        Assert.Equal({"SN sudah diinput"}, Shown)
        Assert.Equal(0, Taken)
    End Sub
End Class
