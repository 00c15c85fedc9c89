Imports System.Data.Linq
Imports System.Reflection
Imports HarmonyLib
Imports Xunit
Imports ZENTAVIO.AlriVio

''' <summary>A user's source as SalesmanForm, CollectorForm and UserForm write it (the UserSource rows, EnumUserSourceNo), read
''' by the resend of a password by SMS. No SQL Server here: Harmony patches stand in for it, finding no rows and keeping the
''' lookups Query asks for.</summary>
Public Class UserSourceTests
    Private Shared ReadOnly Asked As New List(Of String)

    ''' <summary>SQLFramework.Fill, which SelectObject reads: the query with its values, and no row.</summary>
    Private Shared Function Fill(cmdText As String, commandParameters As Common.DbParameter(), ByRef __result As DataTable) As Boolean
        Asked.Add(cmdText & " " & String.Join(",", commandParameters.Select(Function(P) Convert.ToString(P.Value))))
        __result = New DataTable
        Return False
    End Function

    ''' <summary>DataContext.ExecuteMethodCall, which every SelectTable hands its query to: an empty List(Of T).</summary>
    Private Shared Function NoRows(methodInfo As MethodInfo, ByRef __result As IExecuteResult) As Boolean
        __result = New PostingTests.Result(Activator.CreateInstance(GetType(List(Of )).MakeGenericType(methodInfo.GetGenericArguments()(0))))
        Return False
    End Function


    <Theory>
    <InlineData(Query.EnumUserSourceNo.Pelanggan, GetType(ZENTAVIO.Customer))>
    <InlineData(Query.EnumUserSourceNo.Kolektor, GetType(ZENTAVIO.Collector))>
    <InlineData(Query.EnumUserSourceNo.Teknisi, GetType(ZENTAVIO.Technician))>
    Public Sub ResendPasswordBySMSLooksUpTheNumberOfTheUsersSource(Source As Query.EnumUserSourceNo, Contact As Type)
        Dim SQL As New Query() With {.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.XML, .AllSettings = New List(Of ZENTAVIO.Setting) From {
            New ZENTAVIO.Setting With {.SettingNo = Query.EnumSettings.SMSAPI, .SettingValue = "http://localhost/sms"},
            New ZENTAVIO.Setting With {.SettingNo = Query.EnumSettings.SMSUserName, .SettingValue = "u"},
            New ZENTAVIO.Setting With {.SettingNo = Query.EnumSettings.SMSPassword, .SettingValue = "p"}}}
        Dim Errors As New List(Of String)
        AddHandler SQL.ErrorOccured, Sub(s, e) Errors.Add(e.ErrorInfo)
        Asked.Clear()
        Dim Patches As New Harmony("BIS25Tests.UserSource")
        Try
            Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "Fill"), New HarmonyMethod(GetType(UserSourceTests), NameOf(Fill)))
            Patches.Patch(AccessTools.Method(GetType(DataContext), "ExecuteMethodCall"), New HarmonyMethod(GetType(UserSourceTests), NameOf(NoRows)))
            Assert.False(SQL.ResendPasswordSMS(New ZENTAVIO.User With {.UserName = "budi", .UserSourceNo = Source, .UserRefNo = "R1"}, False))
        Finally
            Patches.UnpatchAll("BIS25Tests.UserSource")
        End Try
        ' The contact is looked up by the user's reference; it has no number here.
        Assert.Contains(Asked, Function(A) A.Contains("From " & IxroRel.Linq.LinQQueryBuilder.GetTableName(Contact) & " ") AndAlso A.EndsWith(" R1"))
        Assert.Equal({"User Tidak Memiliki No HP"}, Errors)
    End Sub

    ''' <summary>SQLFramework.ExecuteScalar: a contact holds the number asked for.</summary>
    Private Shared Function NumberTaken(cmdText As String, ByRef __result As Object) As Boolean
        __result = If(cmdText.Contains(" from " & DbTable.Contacts & " "), CObj(1), DBNull.Value)
        Return False
    End Function

    ''' <summary>Save, where numbers may not repeat, on Fixtures: whether it saved.</summary>
    Private Shared Function SavedWithTheNumber(Fixtures As Object(), Save As Func(Of Query, Boolean)) As Boolean
        Dim Saved As Boolean
        Dim Patches As New Harmony("BIS25Tests.UserSource")
        Try
            Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "ExecuteScalar"), New HarmonyMethod(GetType(UserSourceTests), NameOf(NumberTaken)))
            PostingTests.Post(Fixtures, Function(SQL)
                                            GetType(Query).GetField("_AllowMultipNumberSave", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(SQL, False)
                                            Saved = Save(SQL)
                                            Return True
                                        End Function, "")
        Finally
            Patches.UnpatchAll("BIS25Tests.UserSource")
        End Try
        Return Saved
    End Function

    ''' <summary>A customer's mobile number, where numbers may not repeat (the contact the resend reads): a number another
    ''' contact holds stops the save that SaveContactList rolled back, writing none of its details; the customer's own contact
    ''' keeping its number, as an edit finds it, is no repeat, nor is a prospective customer's.</summary>
    <Fact>
    Public Sub CustomerIsSavedOnlyWithANumberNoOtherContactHolds()
        Dim Customer = Function(SQL As Query) SQL.SaveCustomer(New ZENTAVIO.Customer With {.CustomerNo = "C1", .HP = "0811"}, Nothing, Nothing,
                                                               New List(Of ZENTAVIO.CustomerDetail) From {New ZENTAVIO.CustomerDetail With {.CustomerNo = "C1"}}, Nothing, Nothing, False)
        Assert.False(SavedWithTheNumber({}, Customer))
        Assert.Empty(PostingTests.Rows.OfType(Of ZENTAVIO.CustomerDetail))
        Assert.True(SavedWithTheNumber({New ZENTAVIO.Contact With {.RefNo = "C1", .ContactSourceNo = Query.EnumContactSource.Customer, .PhoneNumber = "0811", .IsDefault = True}}, Customer))
        Assert.Single(PostingTests.Rows.OfType(Of ZENTAVIO.CustomerDetail))
        Assert.True(SavedWithTheNumber({New ZENTAVIO.Contact With {.RefNo = "7", .ContactSourceNo = Query.EnumContactSource.ProspectiveCustomer, .PhoneNumber = "0811", .IsDefault = True}},
                                       Function(SQL) SQL.SaveProspectiveCustomer(New ZENTAVIO.ProspectiveCustomer With {.ProspectiveCustomerNo = 7, .HP = "0811"}, Nothing, False)))
        ' A ticket and a work order write the customer's number to its contact too.
        Dim Held = {New ZENTAVIO.Customer With {.CustomerNo = "C1", .HP = "0899"}}
        Assert.False(SavedWithTheNumber(Held, Function(SQL) SQL.SaveTicket(New ZENTAVIO.Ticket With {.TicketNo = "T1", .TicketID = "T1", .CustomerNo = "C1", .HP = "0811"}, New List(Of ZENTAVIO.TicketFile), Nothing, False)))
        Assert.Empty(PostingTests.Rows.OfType(Of ZENTAVIO.Ticket))
        Assert.False(SavedWithTheNumber(Held, Function(SQL) SQL.SaveServiceWorkOrder(New ZENTAVIO.ServiceWorkOrder With {.ServiceWorkOrderNo = "W1", .ServiceWorkOrderID = "W1", .CustomerNo = "C1", .HP = "0811"}, Nothing, Nothing, Nothing, False)))
        Assert.Empty(PostingTests.Rows.OfType(Of ZENTAVIO.ServiceWorkOrder))
    End Sub
End Class
