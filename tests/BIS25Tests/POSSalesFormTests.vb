Imports System.Reflection
Imports Xunit

''' <summary>POS sales as the program saves and copies them from its forms (a sale's lines and payments kept as entered), the forms made as the program makes
''' them; their Load, which reads SQL Server, is left out, and what it would bind is handed to them.</summary>
Public Class POSSalesFormTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>Runs the form's member, closing each message it shows and handing back their texts (Mono's message box
    ''' keeps its text in msgbox_text).</summary>
    Friend Shared Function Messages(owner As Object, name As String, ParamArray args As Object()) As List(Of String)
        Dim shown As New List(Of String)
        Using closer As New Timer With {.Interval = 200}
            AddHandler closer.Tick, Sub()
                                        For Each dialog In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
                                            Dim text = dialog.GetType().GetField("msgbox_text", Flags)
                                            shown.Add(If(text Is Nothing, dialog.Text, CStr(text.GetValue(dialog))))
                                            dialog.Close()
                                        Next
                                    End Sub
            closer.Start()
            owner.GetType().GetMethod(name, Flags).Invoke(owner, args)
        End Using
        Return shown
    End Function

    ''' <summary>The program's GlobalModule (a Friend module), whose members its start and login set.</summary>
    Private Shared ReadOnly GlobalModule As Type = GetType(BIS25.RegistrationForm).Assembly.GetType("BIS25.GlobalModule")

    <Fact>
    Public Sub SaleByVoucherIsNotSavedWithoutTheVoucherItsCardNumberNames()
        Dim SQL = CType(GlobalModule.GetProperty("SQL").GetValue(Nothing), ZENTAVIO.AlriVio.Query)
        Dim User = SQL.LoginUser
        SQL.LoginUser = New ZENTAVIO.User With {.UserName = "kasir"}
        ' No SQL Server here: a connection of no server's type reads no rows and takes the machine's clock.
        SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.XML
        Try
            Using f As New BIS25.POSSalesForm
                f.Status = BIS25.POSSalesForm.StatusForm.Add
                Dim customer = Part(Of ComboBox)(f, "SupplierMultiColumnComboBox")
                customer.ValueMember = "CustomerNo"
                customer.DataSource = New List(Of ZENTAVIO.Customer) From {New ZENTAVIO.Customer With {.CustomerNo = "C1", .CustomerName = "Umum"}}
                Dim method = Part(Of ComboBox)(f, "MethodePaymenComboBox")
                method.ValueMember = "PaymentMethodNo"
                method.DataSource = New List(Of ZENTAVIO.PaymentMethod) From {New ZENTAVIO.PaymentMethod With {.PaymentMethodNo = ZENTAVIO.AlriVio.Query.EnumPaymentMethod.Voucher}}
                f.CreateControl()
                customer.SelectedIndex = 0
                method.SelectedIndex = 0
                Part(Of Control)(f, "CardNoMultiTypeTextBox").Text = "VC-404"
                Dim lines = Part(Of DataGridView)(f, "VDataGridView1")
                Dim line = lines.Rows(lines.Rows.Add())
                line.Cells("ProductNoColumn").Value = "P1"
                line.Cells("QtyColumn").Value = 1D

                ' No voucher has that ID, so the sale is not taken to be saved without one.
                Assert.Equal({"Voucher harus diinput"}, Messages(f, "SaveAndPay", False, False, False))
            End Using
        Finally
            SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.SQLServer
            SQL.LoginUser = User
        End Try
    End Sub

    <Fact>
    Public Sub TotalHoldsTheTaxWithTheCursorOutOfTheDiscountBox()
        Using f As New BIS25.POSSalesForm
            Dim customer = Part(Of ComboBox)(f, "SupplierMultiColumnComboBox")
            customer.ValueMember = "CustomerNo"
            customer.DataSource = New List(Of ZENTAVIO.Customer) From {New ZENTAVIO.Customer With {.CustomerNo = "C1", .TaxCalcTypeNo = 1}}
            f.CreateControl()
            customer.SelectedIndex = 0
            Part(Of CheckBox)(f, "IsTaxableCheckBox").Checked = True
            Part(Of Control)(f, "TaxMultiTypeTextBox").Text = "10"
            Dim lines = Part(Of DataGridView)(f, "VDataGridView1")
            Dim line = lines.Rows(lines.Rows.Add())
            line.Cells("PriceColumn").Value = 150D
            line.Cells("QtyColumn").Value = 1D
            line.Cells("IsTaxableColumn").Value = True
            f.GetType().GetMethod("VDataGridView1_CellEndEdit", Flags).Invoke(f, {lines, New DataGridViewCellEventArgs(lines.Columns("QtyColumn").Index, 0)})

            ' 15 typed in the discount-value box, the cursor back in the grid: 150 - 15 + 13.5 tax.
            Part(Of Control)(f, "DiscountValueMultiTypeTextBox").Text = "15"
            Assert.Equal("13.5", Part(Of Control)(f, "TaxValueMultiTypeTextBox").Text)
            Assert.Equal("148.5", Part(Of Control)(f, "GrandTotalMultiTypeTextBox").Text)
        End Using
    End Sub

    <Fact>
    Public Sub TaxableLineIsTotalledBeforeACustomerIsChosen()
        Using f As New BIS25.POSSalesForm
            f.CreateControl()
            Part(Of CheckBox)(f, "IsTaxableCheckBox").Checked = True
            Part(Of Control)(f, "TaxMultiTypeTextBox").Text = "10"
            Dim lines = Part(Of DataGridView)(f, "VDataGridView1")
            Dim line = lines.Rows(lines.Rows.Add())
            line.Cells("PriceColumn").Value = 150D
            line.Cells("QtyColumn").Value = 1D
            line.Cells("IsTaxableColumn").Value = True
            f.GetType().GetMethod("VDataGridView1_CellEndEdit", Flags).Invoke(f, {lines, New DataGridViewCellEventArgs(lines.Columns("QtyColumn").Index, 0)})

            ' No customer yet, so no tax kind: the line counts without tax.
            Assert.Equal("150", Part(Of Control)(f, "GrandTotalMultiTypeTextBox").Text)
        End Using
    End Sub

    <Fact>
    Public Sub CopyPOSSalesGoesToAnotherDatabaseOfTheServer()
        GlobalModule.GetField("CurrentServer").SetValue(Nothing, "SRV")
        GlobalModule.GetField("CurrentDatabase").SetValue(Nothing, "Shop")
        Using f As New BIS25.ImportForm2
            f.SelectedObject = New List(Of Object)
            Part(Of Control)(f, "ServerNameVTextbox").Text = "SRV"
            Dim databases = Part(Of ComboBox)(f, "DatabaseComboBox")
            databases.Items.Add("Branch")
            databases.SelectedIndex = 0
            f.GetType().GetField("CS", Flags).SetValue(f, "Data Source=127.0.0.1,1;Initial Catalog=master;Connect Timeout=1")

            Messages(f, "CopyPOSSales")
            Assert.Contains("Initial Catalog=Branch", Part(Of ZENTAVIO.AlriVio.Query)(f, "Sql2").ConnectionString)
        End Using
    End Sub

    ''' <summary>SerialNumberForm's ShowDialog: the user picks serial S3 for the line and confirms.</summary>
    Private Shared Function PickS3(__instance As Form, ByRef __result As DialogResult) As Boolean
        If Not TypeOf __instance Is BIS25.SerialNumberForm Then Return True
        CType(__instance, BIS25.SerialNumberForm).RowSN = New List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit) From {Serial("S3")}
        __result = DialogResult.OK
        Return False
    End Function

    Private Shared Function Serial(No As String) As ZENTAVIO.AlriVio.ProductSerialNumberInherit
        Return New ZENTAVIO.AlriVio.ProductSerialNumberInherit With {.ProductNo = "P1", .ProductSerialNumberNo = No, .ProductSerialNumberID = "IMEI-" & No, .DetailNo = "", .Qty = 1}
    End Function

    <Fact>
    Public Sub ChangingALinesSerialKeepsTheOtherLinesSerials()
        Dim Patches As New HarmonyLib.Harmony("BIS25Tests.POSSalesSerials")
        Try
            Patches.Patch(HarmonyLib.AccessTools.Method(GetType(Form), "ShowDialog", Type.EmptyTypes), New HarmonyLib.HarmonyMethod(GetType(POSSalesFormTests), NameOf(PickS3)))
            Using f As New BIS25.POSSalesForm
                ' Two new lines of the same serial-controlled product, holding S1 and S2.
                Dim Product As New ZENTAVIO.Product With {.ProductNo = "P1", .ProductControlTypeNo = ZENTAVIO.AlriVio.Query.EnumProductControlType.SNControl}
                Dim lines = Part(Of DataGridView)(f, "VDataGridView1")
                Dim AllRowSN As New List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit)
                For Each No In {"S1", "S2"}
                    Dim line = lines.Rows(lines.Rows.Add())
                    line.Cells("ProductIDColumn").Tag = Product
                    line.Cells("SerialNumberColumn").Tag = New List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit) From {Serial(No)}
                    AllRowSN.Add(Serial(No))
                Next
                f.GetType().GetField("AllRowSN", Flags).SetValue(f, AllRowSN)

                ' The first line's serial is changed to S3.
                f.GetType().GetMethod("VDataGridView1_CellContentClick", Flags).Invoke(f, {lines, New DataGridViewCellEventArgs(lines.Columns("SerialNumberColumn").Index, 0)})
                Dim Kept = CType(f.GetType().GetField("AllRowSN", Flags).GetValue(f), List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit))
                Assert.Equal({"S2", "S3"}, Kept.Select(Function(S) S.ProductSerialNumberNo).OrderBy(Function(N) N))
            End Using
        Finally
            Patches.UnpatchAll("BIS25Tests.POSSalesSerials")
        End Try
    End Sub
End Class
