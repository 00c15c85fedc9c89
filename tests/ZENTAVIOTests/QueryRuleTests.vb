Imports Xunit
Imports ZENTAVIO.AlriVio

''' <summary>
''' Query's rules that compute a result from their inputs alone.
''' </summary>
Public Class QueryRuleTests
    Private ReadOnly SQL As New Query()

    <Theory>
    <InlineData("10+5", 1000, 145)>
    <InlineData("10", 1000, 100)>
    <InlineData("10+x", 1000, 100)>
    <InlineData("", 1000, 0)>
    Public Sub DiscountsAreTakenOneAfterAnother(Discount As String, Value As Decimal, Expected As Decimal)
        Assert.Equal(Expected, Query.GetDiscountValue(Discount, Value))
    End Sub

    <Theory>
    <InlineData("2.1.0.7", "2.1.0.7", Query.DatabaseVersionComparerType.Same)>
    <InlineData("2.2.0.0", "2.1.0.9", Query.DatabaseVersionComparerType.HigherThanApp)>
    <InlineData("2.1.0.9", "2.1.1.0", Query.DatabaseVersionComparerType.LowerThanApp)>
    Public Sub DatabaseVersionIsComparedWithTheProgram(DbVersion As String, AppVersion As String, Expected As Query.DatabaseVersionComparerType)
        Assert.Equal(Expected, SQL.CompareDatabaseWithApp(DbVersion, AppVersion))
    End Sub

    <Fact>
    Public Sub ConditionsAreJoinedWithWhereThenAnd()
        Assert.Equal(" WHERE a=1", SQL.PutAndOrWhere("", "a=1"))
        Assert.Equal(" WHERE a=1 AND b=2", SQL.PutAndOrWhere(" WHERE a=1", "b=2"))
        Assert.Equal(" WHERE b=2", SQL.PutAndOrWhere("ORDER BY a", "b=2"))
    End Sub

    ''' <summary>A document number whose counter comes first (GenerateID): the counter is its # marks alone, the rest of the
    ''' format stays. No server here: a connection of no server's type reads no earlier number and takes the machine's clock.</summary>
    <Fact>
    Public Sub CounterBeforeTheRestOfTheFormatIsItsMarksAlone()
        Dim Numbers As New Query() With {.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.XML, .AllSettings = New List(Of ZENTAVIO.Setting) From {
            New ZENTAVIO.Setting With {.SettingNo = Query.EnumSettings.SalesNoFormat, .SettingValue = "@###/INV/@mm/@yy"}}}
        Assert.Equal("001/INV/" & Date.Now.ToString("MM") & "/" & Date.Now.ToString("yy"), Numbers.GenerateID(DbTable.Sales, DbColumns.SalesID, ""))
    End Sub

    <Theory>
    <InlineData(Query.EnumSettings.Recalc, "Recalculate")>
    <InlineData(Query.EnumSettings.AkunHPP, "Akun HPP")>
    <InlineData(Query.EnumSettings.DeliveryAccount, "Akun Ongkos Kirim")>
    <InlineData(Query.EnumSettings.ForgetPasswordSMS, "Forget Password SMS")>
    Public Sub EachSettingIsStoredUnderItsName(Setting As Query.EnumSettings, Expected As String)
        Assert.Equal(Expected, SQL.GetSettingName(Setting))
    End Sub

    <Fact>
    Public Sub TicketSMSToStaffLooksUpTheRecipientsItsDestinationNames()
        ' No SQL Server here: each lookup of the recipients fails, and the failure is reported.
        Dim lookups As New List(Of String)
        AddHandler SQL.ErrorOccured, Sub(s, e) lookups.Add(e.ErrorInfo)
        Dim send = GetType(Query).GetMethod("SentSMStoUser", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        send.Invoke(SQL, {New ZENTAVIO.Ticket With {.TicketDestinationNo = Query.EnumTicketDestinationNo.User}, Nothing,
                          New List(Of ZENTAVIO.TicketTo) From {New ZENTAVIO.TicketTo With {.ToUsername = "budi"}}, "Halo"})
        Assert.Single(lookups)
        send.Invoke(SQL, {New ZENTAVIO.Ticket With {.TicketDestinationNo = Query.EnumTicketDestinationNo.Department},
                          New List(Of ZENTAVIO.TicketDepartmentTo) From {New ZENTAVIO.TicketDepartmentTo With {.ToTicketDepartmentNo = 3}}, Nothing, "Halo"})
        Assert.Equal(2, lookups.Count)
        Assert.All(lookups, Sub(m) Assert.Contains("ConnectionString", m))
    End Sub
End Class
