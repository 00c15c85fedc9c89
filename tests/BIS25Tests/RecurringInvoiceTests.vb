Imports System.Reflection
Imports HarmonyLib
Imports Xunit

''' <summary>Recurring invoice job: an invoice saved on SalesForm recurs only when its lines give it days, and only then does
''' the Recurring Invoice reminder (Query.CreateReminder) list it. No SQL Server here: the save's SaveSalesWithSP hands its sale
''' to the test, and the reminder's LINQ query runs over that sale through PostingTests' stand-in.</summary>
Public Class RecurringInvoiceTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
    Private Shared Saved As ZENTAVIO.Sales

    ''' <summary>Query.SaveSalesWithSP: the sale it is handed is kept.</summary>
    Private Shared Function SaveSales(NewSales As ZENTAVIO.Sales, ByRef __result As Boolean) As Boolean
        Saved = NewSales
        __result = True
        Return False
    End Function

    ''' <summary>Query.GenerateNo, which reads the last number from SQL Server: the first number.</summary>
    Private Shared Function FirstNo(ByRef __result As String) As Boolean
        __result = "SA00000001"
        Return False
    End Function

    ''' <summary>An invoice of one service: an ordinary one gives no days, so the invoice is saved with no RecurringValue or
    ''' RecurringDate and is not among the Recurring Invoice reminders; a package of 30 active days, sold 30 days ago, gives
    ''' the invoice a RecurringDate of today, and the reminder lists it on that date.</summary>
    <Theory>
    <InlineData(0)>
    <InlineData(30)>
    Public Sub AnInvoiceRecursOnlyWhenItsLinesGiveDays(Days As Integer)
        Dim SQL = ProductEditTests.ProgramSQL()
        Dim User = SQL.LoginUser
        SQL.LoginUser = New ZENTAVIO.User With {.UserName = "admin"}
        ' No SQL Server here: a connection of no server's type reads no rows (the ID is free).
        SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.XML
        Saved = Nothing
        Dim Reminders As List(Of ZENTAVIO.AlriVio.Reminder)
        Dim Patches As New Harmony("BIS25Tests.RecurringInvoice")
        Try
            Patches.Patch(AccessTools.Method(GetType(ZENTAVIO.AlriVio.Query), "SaveSalesWithSP"), New HarmonyMethod(GetType(RecurringInvoiceTests), NameOf(SaveSales)))
            Patches.Patch(AccessTools.Method(GetType(ZENTAVIO.AlriVio.Query), "GenerateNo", {GetType(String), GetType(String), GetType(String), GetType(Integer)}), New HarmonyMethod(GetType(RecurringInvoiceTests), NameOf(FirstNo)))
            Using f As New BIS25.SalesForm
                f.CreateControl()
                f.Status = BIS25.SalesForm.StatusForm.Add
                Part(Of Control)(f, "SalesNoMultiTypeTextBox").Text = "INV-1"
                Part(Of DateTimePicker)(f, "PurchaseDateTimePicker").Value = Date.Today.AddDays(-Days)
                Choose(f, "CustomerMultiColumnComboBox", "CustomerNo", New ZENTAVIO.Customer With {.CustomerNo = "C1", .CustomerName = "Umum"})
                Choose(f, "ARAccountMultiColumnComboBox", "AccountNo", New ZENTAVIO.Account With {.AccountNo = "1-1200", .AccountName = "Piutang"})
                Dim Grid = Part(Of DataGridView)(f, "VDataGridView1")
                Dim RowIdx = Grid.Rows.Add()
                Dim Service As New ZENTAVIO.Product With {.ProductNo = "P2", .ProductID = "JASA", .ProductName = "Jasa Pasang", .Unit = "", .ProductTypeNo = 3,
                                                          .ProductControlTypeNo = 1, .SalesPrice = 100, .ActiveDays = If(Days = 0, CType(Nothing, Integer?), Days)}
                GetType(BIS25.SalesForm).GetMethod("UpdateRow", Flags).Invoke(f, {RowIdx, Service, Nothing, Nothing, New List(Of ZENTAVIO.ProductUnit), True})
                Grid.Rows(RowIdx).Cells("QtyColumn").Value = 1
                Grid.Rows(RowIdx).Cells("PriceColumn").Value = 100
                GetType(BIS25.SalesForm).GetMethod("CalculateRecurring", Flags).Invoke(f, Nothing)
                Assert.Empty(POSSalesFormTests.Messages(f, "SaveButton_Click", Nothing, EventArgs.Empty))
            End Using
            Assert.NotNull(Saved)
            Patches.Patch(AccessTools.Method(AccessTools.TypeByName("System.Data.Linq.SqlClient.SqlProvider"), "System.Data.Linq.Provider.IProvider.Execute"), New HarmonyMethod(GetType(PostingTests), NameOf(PostingTests.Linq)))
            PostingTests.Rows = New List(Of Object) From {Saved, New ZENTAVIO.Customer With {.CustomerNo = "C1", .CustomerName = "Umum"}}
            Dim Reminder As New ZENTAVIO.AlriVio.Query With {.ConnectionString = SQL.ConnectionString}
            Reminder.LoginRoleReminder = New List(Of ZENTAVIO.RoleReminder) From {New ZENTAVIO.RoleReminder With {.ReminderTypeNo = ZENTAVIO.AlriVio.Query.EnumReminderTypes.RecurringInvoice}}
            Reminders = Reminder.CreateReminder()
        Finally
            Patches.UnpatchAll("BIS25Tests.RecurringInvoice")
            SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.SQLServer
            SQL.LoginUser = User
        End Try
        If Days = 0 Then
            Assert.Empty(Reminders)
            Assert.Equal(New Object() {Nothing, Nothing}, New Object() {Saved.RecurringValue, Saved.RecurringDate})
        Else
            Assert.Equal(Date.Today, Saved.RecurringDate.Value.Date)
            Assert.Equal({"INV-1 " & Saved.RecurringDate.Value.ToString("s")}, Reminders.Select(Function(r) r.RefID & " " & r.DueDate.ToString("s")))
        End If
    End Sub
End Class
