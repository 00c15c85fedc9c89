Imports System.Reflection
Imports HarmonyLib
Imports Xunit

''' <summary>SPA check-in/check-out job: MainForm's menu, as SetPrivilegesMenu sets it after the login from the role's rights, set
''' here on the program's Query in place of the SQL Server login.</summary>
Public Class CheckInOutTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>A role holding Check In Out (and no module) finds Check In / Check Out on the menu.</summary>
    <Fact>
    Public Sub ARoleWithCheckInOutFindsItsMenuItem()
        Dim SQL = CType(GetType(BIS25.RegistrationForm).Assembly.GetType("BIS25.GlobalModule").GetProperty("SQL").GetValue(Nothing), ZENTAVIO.AlriVio.Query)
        Dim Lists As New Dictionary(Of String, Object) From {
            {"_AllOtherModule", New List(Of ZENTAVIO.OtherModule) From {New ZENTAVIO.OtherModule With {.OtherModuleNo = 7}}},
            {"_LoginRoleOtherModule", New List(Of ZENTAVIO.RoleOtherModule) From {New ZENTAVIO.RoleOtherModule With {.RoleNo = 2, .OtherModuleNo = 7, .IsAllowed = True}}},
            {"_AllModule", New List(Of ZENTAVIO.Module)}, {"_LoginRoleModule", New List(Of ZENTAVIO.RoleModule)},
            {"_AllCustomModule", New List(Of ZENTAVIO.CustomModule)}, {"_LoginRoleCustomModule", New List(Of ZENTAVIO.RoleCustomModule)},
            {"_AllCustomOtherModule", New List(Of ZENTAVIO.CustomOtherModule)}, {"_LoginRoleCustomOtherModule", New List(Of ZENTAVIO.RoleCustomOtherModule)}}
        Dim Kept As New Dictionary(Of String, Object)
        For Each List In Lists
            Dim Field = GetType(ZENTAVIO.AlriVio.Query).GetField(List.Key, Flags)
            Kept(List.Key) = Field.GetValue(SQL)
            Field.SetValue(SQL, List.Value)
        Next
        Try
            Using Main As New BIS25.MainForm
                Main.SetPrivilegesMenu()
                Dim Item = CType(GetType(BIS25.MainForm).GetField("_CheckInToolStripMenuItem", Flags).GetValue(Main), ToolStripMenuItem)
                Assert.True(Item.Available AndAlso Item.Enabled)
            End Using
        Finally
            For Each List In Kept
                GetType(ZENTAVIO.AlriVio.Query).GetField(List.Key, Flags).SetValue(SQL, List.Value)
            Next
        End Try
    End Sub

    Private Shared Checked As List(Of ZENTAVIO.Sales)
    Private Shared Therapists As List(Of String)

    ''' <summary>SQLFramework.AddUpdateTransactionObject(Old, New): the sale written is kept.</summary>
    Private Shared Function KeepSale(NewObj As Object, ByRef __result As Integer) As Boolean
        If TypeOf NewObj Is ZENTAVIO.Sales Then Checked.Add(CType(NewObj, ZENTAVIO.Sales))
        __result = 1
        Return False
    End Function

    ''' <summary>SQLFramework.AddUpdateQuery(Table, Column, WhereColumn, WhereValue, Value): the therapist written is kept.</summary>
    Private Shared Function KeepTherapist(ColumnName As String, WhereValue As Object, Value As Object, ByRef __result As Integer) As Boolean
        If ColumnName = ZENTAVIO.AlriVio.DbColumns.TherapystNo Then Therapists.Add(WhereValue.ToString & "=" & Value.ToString)
        __result = 1
        Return False
    End Function

    ''' <summary>Checks sale S1 in to room 1 with therapist 9 on CheckInForm, loaded as the program loads it, on PostingTests'
    ''' stand-ins for SQL Server holding Busy; gives the messages shown and whether the form closed as checked in.</summary>
    Private Shared Function CheckIn(ParamArray Busy As Object()) As String
        Dim SQL = CType(GetType(BIS25.RegistrationForm).Assembly.GetType("BIS25.GlobalModule").GetProperty("SQL").GetValue(Nothing), ZENTAVIO.AlriVio.Query)
        Dim User = SQL.LoginUser
        Dim Patches As New Harmony("BIS25Tests.CheckIn")
        Dim Framework = GetType(IxroRel.AdoNetOOP.SQLFramework)
        Dim Shown As New List(Of String)
        Dim Result As DialogResult
        Checked = New List(Of ZENTAVIO.Sales)
        Therapists = New List(Of String)
        SQL.LoginUser = New ZENTAVIO.User With {.UserName = "kasir"}
        ' No SQL Server here: a connection of no server's type opens no transaction.
        SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.XML
        Try
            Patches.Patch(AccessTools.Method(Framework, "AddUpdateTransactionObject", {GetType(Object), GetType(Object)}), New HarmonyMethod(GetType(CheckInOutTests), NameOf(KeepSale)))
            Patches.Patch(AccessTools.Method(Framework, "AddUpdateQuery", {GetType(String), GetType(String), GetType(String), GetType(Object), GetType(Object)}), New HarmonyMethod(GetType(CheckInOutTests), NameOf(KeepTherapist)))
            Dim Fixtures As New List(Of Object) From {New ZENTAVIO.Sales With {.SalesNo = "S1"}, New ZENTAVIO.Room With {.RoomNo = 1, .RoomName = "Melati"},
                New ZENTAVIO.SalesDetail With {.SalesNo = "S1", .SalesDetailNo = "S1-1", .ProductNo = "P1", .TotalQty = 1.5D},
                New ZENTAVIO.Product With {.ProductNo = "P1", .ProductTypeNo = 3, .ProductControlTypeNo = 4, .Duration = 45},
                New ZENTAVIO.Therapyst With {.TherapystNo = 9, .TherapystName = "Ayu"}}
            Fixtures.AddRange(Busy)
            PostingTests.Post(Fixtures.ToArray, Function(Unused)
                                                    Using f As New BIS25.CheckInForm With {.EditedSales = New ZENTAVIO.Sales With {.SalesNo = "S1"}}
                                                        f.GetType.GetMethod("CheckInForm_Load", Flags).Invoke(f, {f, EventArgs.Empty})
                                                        f.CreateControl()
                                                        Part(Of ComboBox)(f, "RoomMultiColumnComboBox").SelectedIndex = 0
                                                        Dim Lines = Part(Of DataGridView)(f, "VDataGridView1")
                                                        Lines.Rows(0).Cells("TherapystColumn").Value = 9L
                                                        Shown.AddRange(POSSalesFormTests.Messages(f, "CheckButton_Click", f, EventArgs.Empty))
                                                        Result = f.DialogResult
                                                    End Using
                                                    Return True
                                                End Function, "")
        Finally
            Patches.UnpatchAll("BIS25Tests.CheckIn")
            SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.SQLServer
            SQL.LoginUser = User
        End Try
        Return String.Join(", ", Shown) & If(Result = DialogResult.OK, " checked in", " kept open")
    End Function

    ''' <summary>A line of 1.5 units of a 45-minute service: the sale is checked in for 67 minutes, the whole minutes that the
    ''' check-in list counts for it, its therapist written. With the therapist busy in another stay, the check-in is rolled back
    ''' and the form stays open, no therapist written.</summary>
    <Fact>
    Public Sub CheckInTakesTheListsMinutesAndStopsAtABusyTherapist()
        Assert.Equal(" checked in", CheckIn())
        Assert.Equal({67}, Checked.Select(Function(S) S.TotalDuration))
        Assert.Equal({"S1-1=9"}, Therapists)
        Dim Message = CheckIn(New ZENTAVIO.Sales With {.SalesNo = "S2", .DateIn = #1/5/2026#, .RoomNo = 2},
                              New ZENTAVIO.SalesDetail With {.SalesNo = "S2", .SalesDetailNo = "S2-1", .TherapystNo = 9})
        Assert.EndsWith(" kept open", Message)
        Assert.Empty(Therapists)
    End Sub

    ''' <summary>Checks out sale S1, checked in on 5 January 2026, on CheckOutForm as the program opens it, on PostingTests'
    ''' stand-ins for SQL Server: the sale written is stamped as updated at its check-out, not at its check-in.</summary>
    <Fact>
    Public Sub CheckOutStampsTheSaleUpdatedAtTheCheckOut()
        Dim SQL = CType(GetType(BIS25.RegistrationForm).Assembly.GetType("BIS25.GlobalModule").GetProperty("SQL").GetValue(Nothing), ZENTAVIO.AlriVio.Query)
        Dim User = SQL.LoginUser
        Dim Patches As New Harmony("BIS25Tests.CheckOut")
        Checked = New List(Of ZENTAVIO.Sales)
        SQL.LoginUser = New ZENTAVIO.User With {.UserName = "kasir"}
        SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.XML
        Try
            Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "AddUpdateTransactionObject", {GetType(Object), GetType(Object)}), New HarmonyMethod(GetType(CheckInOutTests), NameOf(KeepSale)))
            PostingTests.Post({New ZENTAVIO.Sales With {.SalesNo = "S1", .DateIn = #1/5/2026#, .RoomNo = 1}}, Function(Unused)
                                                                                                       Using f As New BIS25.CheckOutForm With {.EditedSales = New ZENTAVIO.Sales With {.SalesNo = "S1"}}
                                                                                                           f.GetType.GetMethod("SaveButton_Click", Flags).Invoke(f, {f, EventArgs.Empty})
                                                                                                       End Using
                                                                                                       Return True
                                                                                                   End Function, "")
        Finally
            Patches.UnpatchAll("BIS25Tests.CheckOut")
            SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.SQLServer
            SQL.LoginUser = User
        End Try
        Assert.Equal(1, Checked.Count)
        Assert.InRange(Checked(0).UpdateOn, Checked(0).DateOut.Value, Date.MaxValue)
    End Sub
End Class
