' Saves whole lists of records by turning each list into one XML document and passing it to a
' stored procedure in a single call. Every Save...List method takes the same path: Up traces the
' list, Util.ModelListToXML serializes it sorted by its number, MkParam wraps the XML in an in-out
' parameter, Q_SP runs the procedure, and the method reads the success count back from
' OutputParams. OutputParams is shared state that each Q_SP call rewrites, so its lookups only
' reflect the Q_SP call made just before them in the same method. Q_SP catches procedure failures
' and reports them through OnErrorOccured; once that returns, the save returns False.
Imports System.Data.Common
Imports ZENTAVIO.AlriVio.Enums
Imports IxroRel.AES
Imports IxroRel.AdoNetOOP
Imports IxroRel.ListExtension
Imports IxroRel.Util

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Parameter Names"

#End Region

#Region "Tax"

    ''' <summary>
    ''' Sends every tax in TaxList to uspfn_ProcessTaxXML in one call and returns whether the
    ''' procedure reported a nonzero success count. A Nothing list is traced as 0 items by Up, but
    ''' OrderBy then throws ArgumentNullException before any procedure runs. An empty list still
    ''' runs the procedure, with an empty &lt;Taxes /&gt; document.
    ''' </summary>
    Public Function SaveTaxList(TaxList As List(Of ZENTAVIO.Tax)) As Boolean
        Up("SaveTaxList", TaxList)

        ' OrderBy is a stable sort, so items go out in ascending TaxNo order and equal numbers
        ' keep their list order. For TaxNo values 3, 1, 2, the document holds the Tax elements for
        ' 1, 2, 3 in that order.
        Dim XML As String = Util.ModelListToXML("Taxes", "Tax", TaxList.OrderBy(Function(p) p.TaxNo))

        ' XMLParameter must match the name MkParam gets below, because the ParamXML lookup matches
        ' on it. MkParam makes the parameter InputOutput, so Q_SP keeps it in OutputParams along
        ' with whatever the procedure writes back into it.
        XMLParameter = "@XML"
        Dim Param As DbParameter() = {MkParam("@XML", GetType(String), XML)}


        ' Q_SP appends the error text and success count outputs itself, so only the XML parameter
        ' is passed here.
        Q_SP("uspfn_ProcessTaxXML", Param)

        ' These lookups read OutputParams as Q_SP left it; after a failed call it is empty and
        ' each lookup yields Nothing.
        Dim ParamError As DbParameter = (From p In OutputParams Where p.ParameterName = _ErrorParamText Select p).FirstOrDefault()
        Dim ParamXML As DbParameter = (From p In OutputParams Where p.ParameterName = XMLParameter Select p).FirstOrDefault()
        Dim ParamSuccess As DbParameter = (From p In OutputParams Where p.ParameterName = ParamSuccessCount Select p).FirstOrDefault()
        ' Up traces the same name and item count a second time, after the procedure has run.
        Up("SaveTaxList", TaxList)

        ' The success count converts to Boolean: a count of 4 gives True and 0 gives False. A
        ' missing parameter from a failed call makes the expression Nothing, which converts to
        ' False.
        Return ParamSuccess?.Value
    End Function

#End Region

#Region "Currency"

    ''' <summary>
    ''' Follows the SaveTaxList steps for currencies: Currency elements under a Currencies root,
    ''' ordered by CurrencyNo, processed by uspfn_ProcessCurrencyXML.
    ''' </summary>
    Public Function SaveCurrencyList(CurrencyList As List(Of ZENTAVIO.Currency)) As Boolean
        Up("SaveCurrencyList", CurrencyList)

        Dim XML As String = Util.ModelListToXML("Currencies", "Currency", CurrencyList.OrderBy(Function(p) p.CurrencyNo))

        XMLParameter = "@XML"
        Dim Param As DbParameter() = {MkParam("@XML", GetType(String), XML)}


        Q_SP("uspfn_ProcessCurrencyXML", Param)

        Dim ParamError As DbParameter = (From p In OutputParams Where p.ParameterName = _ErrorParamText Select p).FirstOrDefault()
        Dim ParamXML As DbParameter = (From p In OutputParams Where p.ParameterName = XMLParameter Select p).FirstOrDefault()
        Dim ParamSuccess As DbParameter = (From p In OutputParams Where p.ParameterName = ParamSuccessCount Select p).FirstOrDefault()
        Up("SaveCurrencyList", CurrencyList)

        Return ParamSuccess?.Value
    End Function

#End Region

#Region "SalesTeam"

    ''' <summary>
    ''' Follows the SaveTaxList steps for sales teams, ordered by SalesTeamNo, processed by
    ''' uspfn_ProcessSalesTeamXML.
    ''' </summary>
    Public Function SaveSalesTeamList(SalesTeamList As List(Of ZENTAVIO.SalesTeam)) As Boolean
        Up("SaveSalesTeamList", SalesTeamList)

        Dim XML As String = Util.ModelListToXML("SalesTeams", "SalesTeam", SalesTeamList.OrderBy(Function(p) p.SalesTeamNo))

        XMLParameter = "@XML"
        Dim Param As DbParameter() = {MkParam("@XML", GetType(String), XML)}


        Q_SP("uspfn_ProcessSalesTeamXML", Param)

        Dim ParamError As DbParameter = (From p In OutputParams Where p.ParameterName = _ErrorParamText Select p).FirstOrDefault()
        Dim ParamXML As DbParameter = (From p In OutputParams Where p.ParameterName = XMLParameter Select p).FirstOrDefault()
        Dim ParamSuccess As DbParameter = (From p In OutputParams Where p.ParameterName = ParamSuccessCount Select p).FirstOrDefault()
        Up("SaveSalesTeamList", SalesTeamList)

        Return ParamSuccess?.Value
    End Function

#End Region

#Region "Region"

    ''' <summary>
    ''' Follows the SaveTaxList steps for regions, ordered by RegionNo, processed by
    ''' uspfn_ProcessRegionXML.
    ''' </summary>
    Public Function SaveRegionList(RegionList As List(Of ZENTAVIO.Region)) As Boolean
        Up("SaveRegionList", RegionList)

        Dim XML As String = Util.ModelListToXML("Regions", "Region", RegionList.OrderBy(Function(p) p.RegionNo))

        XMLParameter = "@XML"
        Dim Param As DbParameter() = {MkParam("@XML", GetType(String), XML)}


        Q_SP("uspfn_ProcessRegionXML", Param)

        Dim ParamError As DbParameter = (From p In OutputParams Where p.ParameterName = _ErrorParamText Select p).FirstOrDefault()
        Dim ParamXML As DbParameter = (From p In OutputParams Where p.ParameterName = XMLParameter Select p).FirstOrDefault()
        Dim ParamSuccess As DbParameter = (From p In OutputParams Where p.ParameterName = ParamSuccessCount Select p).FirstOrDefault()
        Up("SaveRegionList", RegionList)

        Return ParamSuccess?.Value
    End Function

#End Region

#Region "Brand"

    ''' <summary>
    ''' Follows the SaveTaxList steps for brands, ordered by BrandNo, processed by
    ''' uspfn_ProcessBrandXML.
    ''' </summary>
    Public Function SaveBrandList(BrandList As List(Of ZENTAVIO.Brand)) As Boolean
        Up("SaveBrandList", BrandList)

        Dim XML As String = Util.ModelListToXML("Brands", "Brand", BrandList.OrderBy(Function(p) p.BrandNo))

        XMLParameter = "@XML"
        Dim Param As DbParameter() = {MkParam("@XML", GetType(String), XML)}

        Q_SP("uspfn_ProcessBrandXML", Param)

        Dim ParamError As DbParameter = (From p In OutputParams Where p.ParameterName = _ErrorParamText Select p).FirstOrDefault()
        Dim ParamXML As DbParameter = (From p In OutputParams Where p.ParameterName = XMLParameter Select p).FirstOrDefault()
        Dim ParamSuccess As DbParameter = (From p In OutputParams Where p.ParameterName = ParamSuccessCount Select p).FirstOrDefault()
        Up("SaveBrandList", BrandList)

        Return ParamSuccess?.Value
    End Function

#End Region

#Region "Branch"

    Public Function SaveBranchList(BranchList As List(Of ZENTAVIO.Branch)) As Boolean
        Up("SaveBranchList", BranchList)

        ' The plural root name "Branches" is passed in explicitly, because ModelListToXML uses
        ' both names exactly as given and derives nothing from the item name.
        Dim XML As String = Util.ModelListToXML("Branches", "Branch", BranchList.OrderBy(Function(p) p.BranchNo))

        XMLParameter = "@XML"
        Dim Param As DbParameter() = {MkParam("@XML", GetType(String), XML)}


        Q_SP("uspfn_ProcessBranchXML", Param)

        Dim ParamError As DbParameter = (From p In OutputParams Where p.ParameterName = _ErrorParamText Select p).FirstOrDefault()
        Dim ParamXML As DbParameter = (From p In OutputParams Where p.ParameterName = XMLParameter Select p).FirstOrDefault()
        Dim ParamSuccess As DbParameter = (From p In OutputParams Where p.ParameterName = ParamSuccessCount Select p).FirstOrDefault()
        Up("SaveBranchList", BranchList)

        Return ParamSuccess?.Value
    End Function

#End Region

#Region "City"

    ''' <summary>
    ''' Follows the SaveTaxList steps for cities, ordered by CityNo, processed by
    ''' uspfn_ProcessCityXML.
    ''' </summary>
    Public Function SaveCityList(CityList As List(Of ZENTAVIO.City)) As Boolean
        Up("SaveCityList", CityList)

        ' The root is spelled "Cities" here, so whatever the procedure reads must look for that
        ' exact element name.
        Dim XML As String = Util.ModelListToXML("Cities", "City", CityList.OrderBy(Function(p) p.CityNo))

        XMLParameter = "@XML"
        Dim Param As DbParameter() = {MkParam("@XML", GetType(String), XML)}

        Q_SP("uspfn_ProcessCityXML", Param)

        Dim ParamError As DbParameter = (From p In OutputParams Where p.ParameterName = _ErrorParamText Select p).FirstOrDefault()
        Dim ParamXML As DbParameter = (From p In OutputParams Where p.ParameterName = XMLParameter Select p).FirstOrDefault()
        Dim ParamSuccess As DbParameter = (From p In OutputParams Where p.ParameterName = ParamSuccessCount Select p).FirstOrDefault()
        Up("SaveCityList", CityList)

        Return ParamSuccess?.Value
    End Function

#End Region

#Region "OtherPayment"

    ''' <summary>
    ''' Follows the SaveTaxList steps for other payments, ordered by OtherPaymentNo, processed by
    ''' uspfn_ProcessOtherPaymentXML.
    ''' </summary>
    Public Function SaveOtherPaymentList(OtherPaymentList As List(Of ZENTAVIO.OtherPayment)) As Boolean
        Up("SaveOtherPaymentList", OtherPaymentList)

        Dim XML As String = Util.ModelListToXML("OtherPayments", "OtherPayment", OtherPaymentList.OrderBy(Function(p) p.OtherPaymentNo))

        XMLParameter = "@XML"
        Dim Param As DbParameter() = {MkParam("@XML", GetType(String), XML)}


        Q_SP("uspfn_ProcessOtherPaymentXML", Param)

        Dim ParamError As DbParameter = (From p In OutputParams Where p.ParameterName = _ErrorParamText Select p).FirstOrDefault()
        Dim ParamXML As DbParameter = (From p In OutputParams Where p.ParameterName = XMLParameter Select p).FirstOrDefault()
        Dim ParamSuccess As DbParameter = (From p In OutputParams Where p.ParameterName = ParamSuccessCount Select p).FirstOrDefault()
        Up("SaveOtherPaymentList", OtherPaymentList)

        Return ParamSuccess?.Value
    End Function

#End Region

#Region "OtherDeposit"

    ''' <summary>
    ''' Follows the SaveTaxList steps for other deposits, ordered by OtherDepositNo, processed by
    ''' uspfn_ProcessOtherDepositXML.
    ''' </summary>
    Public Function SaveOtherDepositList(OtherDepositList As List(Of ZENTAVIO.OtherDeposit)) As Boolean
        Up("SaveOtherDepositList", OtherDepositList)

        Dim XML As String = Util.ModelListToXML("OtherDeposits", "OtherDeposit", OtherDepositList.OrderBy(Function(p) p.OtherDepositNo))

        XMLParameter = "@XML"
        Dim Param As DbParameter() = {MkParam("@XML", GetType(String), XML)}


        Q_SP("uspfn_ProcessOtherDepositXML", Param)

        Dim ParamError As DbParameter = (From p In OutputParams Where p.ParameterName = _ErrorParamText Select p).FirstOrDefault()
        Dim ParamXML As DbParameter = (From p In OutputParams Where p.ParameterName = XMLParameter Select p).FirstOrDefault()
        Dim ParamSuccess As DbParameter = (From p In OutputParams Where p.ParameterName = ParamSuccessCount Select p).FirstOrDefault()
        Up("SaveOtherDepositList", OtherDepositList)

        Return ParamSuccess?.Value
    End Function

#End Region

#Region "JournalVoucher"

    ''' <summary>
    ''' Follows the SaveTaxList steps for journal vouchers, ordered by JournalVoucherNo, processed
    ''' by uspfn_ProcessJournalVoucherXML.
    ''' </summary>
    Public Function SaveJournalVoucherList(JournalVoucherList As List(Of ZENTAVIO.JournalVoucher)) As Boolean
        Up("SaveJournalVoucherList", JournalVoucherList)

        Dim XML As String = Util.ModelListToXML("JournalVouchers", "JournalVoucher", JournalVoucherList.OrderBy(Function(p) p.JournalVoucherNo))

        XMLParameter = "@XML"
        Dim Param As DbParameter() = {MkParam("@XML", GetType(String), XML)}

        Q_SP("uspfn_ProcessJournalVoucherXML", Param)

        Dim ParamError As DbParameter = (From p In OutputParams Where p.ParameterName = _ErrorParamText Select p).FirstOrDefault()
        Dim ParamXML As DbParameter = (From p In OutputParams Where p.ParameterName = XMLParameter Select p).FirstOrDefault()
        Dim ParamSuccess As DbParameter = (From p In OutputParams Where p.ParameterName = ParamSuccessCount Select p).FirstOrDefault()
        Up("SaveJournalVoucherList", JournalVoucherList)

        Return ParamSuccess?.Value
    End Function

#End Region

#Region "Budget"

    ''' <summary>
    ''' Follows the SaveTaxList steps for budgets, ordered by BudgetNo, processed by
    ''' uspfn_ProcessBudgetXML.
    ''' </summary>
    Public Function SaveBudgetList(BudgetList As List(Of ZENTAVIO.Budget)) As Boolean
        Up("SaveBudgetList", BudgetList)

        Dim XML As String = Util.ModelListToXML("Budgets", "Budget", BudgetList.OrderBy(Function(p) p.BudgetNo))

        XMLParameter = "@XML"
        Dim Param As DbParameter() = {MkParam("@XML", GetType(String), XML)}

        Q_SP("uspfn_ProcessBudgetXML", Param)

        Dim ParamError As DbParameter = (From p In OutputParams Where p.ParameterName = _ErrorParamText Select p).FirstOrDefault()
        Dim ParamXML As DbParameter = (From p In OutputParams Where p.ParameterName = XMLParameter Select p).FirstOrDefault()
        Dim ParamSuccess As DbParameter = (From p In OutputParams Where p.ParameterName = ParamSuccessCount Select p).FirstOrDefault()
        Up("SaveBudgetList", BudgetList)

        Return ParamSuccess?.Value
    End Function

#End Region

#Region "Province"

    ''' <summary>
    ''' Follows the SaveTaxList steps for provinces, ordered by ProvinceNo, processed by
    ''' uspfn_ProcessProvinceXML.
    ''' </summary>
    Public Function SaveProvinceList(ProvinceList As List(Of ZENTAVIO.Province)) As Boolean
        Up("SaveProvinceList", ProvinceList)

        Dim XML As String = Util.ModelListToXML("Provinces", "Province", ProvinceList.OrderBy(Function(p) p.ProvinceNo))

        XMLParameter = "@XML"
        Dim Param As DbParameter() = {MkParam("@XML", GetType(String), XML)}

        Q_SP("uspfn_ProcessProvinceXML", Param)

        Dim ParamError As DbParameter = (From p In OutputParams Where p.ParameterName = _ErrorParamText Select p).FirstOrDefault()
        Dim ParamXML As DbParameter = (From p In OutputParams Where p.ParameterName = XMLParameter Select p).FirstOrDefault()
        Dim ParamSuccess As DbParameter = (From p In OutputParams Where p.ParameterName = ParamSuccessCount Select p).FirstOrDefault()
        Up("SaveProvinceList", ProvinceList)

        Return ParamSuccess?.Value
    End Function

#End Region

#Region "Country"

    Public Function SaveCountryList(CountryList As List(Of ZENTAVIO.Country)) As Boolean
        Up("SaveCountryList", CountryList)

        ' The root is spelled "Countries", passed in by hand like every other root name here.
        Dim XML As String = Util.ModelListToXML("Countries", "Country", CountryList.OrderBy(Function(p) p.CountryNo))

        XMLParameter = "@XML"
        Dim Param As DbParameter() = {MkParam("@XML", GetType(String), XML)}

        Q_SP("uspfn_ProcessCountryXML", Param)

        Dim ParamError As DbParameter = (From p In OutputParams Where p.ParameterName = _ErrorParamText Select p).FirstOrDefault()
        Dim ParamXML As DbParameter = (From p In OutputParams Where p.ParameterName = XMLParameter Select p).FirstOrDefault()
        Dim ParamSuccess As DbParameter = (From p In OutputParams Where p.ParameterName = ParamSuccessCount Select p).FirstOrDefault()
        Up("SaveCountryList", CountryList)

        Return ParamSuccess?.Value
    End Function

#End Region

#Region "JournalTemplate"

    ''' <summary>
    ''' Follows the SaveTaxList steps for journal templates, ordered by JournalTemplateNo, processed
    ''' by uspfn_ProcessJournalTemplateXML.
    ''' </summary>
    Public Function SaveJournalTemplateList(JournalTemplateList As List(Of ZENTAVIO.JournalTemplate)) As Boolean
        Up("SaveJournalTemplateList", JournalTemplateList)

        Dim XML As String = Util.ModelListToXML("JournalTemplates", "JournalTemplate", JournalTemplateList.OrderBy(Function(p) p.JournalTemplateNo))

        XMLParameter = "@XML"
        Dim Param As DbParameter() = {MkParam("@XML", GetType(String), XML)}

        Q_SP("uspfn_ProcessJournalTemplateXML", Param)

        Dim ParamError As DbParameter = (From p In OutputParams Where p.ParameterName = _ErrorParamText Select p).FirstOrDefault()
        Dim ParamXML As DbParameter = (From p In OutputParams Where p.ParameterName = XMLParameter Select p).FirstOrDefault()
        Dim ParamSuccess As DbParameter = (From p In OutputParams Where p.ParameterName = ParamSuccessCount Select p).FirstOrDefault()
        Up("SaveJournalTemplateList", JournalTemplateList)

        Return ParamSuccess?.Value
    End Function

#End Region

#Region "ProductSerialNumber"

    ''' <summary>
    ''' Follows the SaveTaxList steps for product serial numbers, ordered by ProductSerialNumberNo,
    ''' processed by uspfn_ProcessProductSerialNumberXML.
    ''' </summary>
    Public Function SaveProductSerialNumberList(ProductSerialNumberList As List(Of ZENTAVIO.ProductSerialNumber)) As Boolean
        Up("SaveProductSerialNumberList", ProductSerialNumberList)

        Dim XML As String = Util.ModelListToXML("ProductSerialNumbers", "ProductSerialNumber", ProductSerialNumberList.OrderBy(Function(p) p.ProductSerialNumberNo))

        XMLParameter = "@XML"
        Dim Param As DbParameter() = {MkParam("@XML", GetType(String), XML)}


        Q_SP("uspfn_ProcessProductSerialNumberXML", Param)

        Dim ParamError As DbParameter = (From p In OutputParams Where p.ParameterName = _ErrorParamText Select p).FirstOrDefault()
        Dim ParamXML As DbParameter = (From p In OutputParams Where p.ParameterName = XMLParameter Select p).FirstOrDefault()
        Dim ParamSuccess As DbParameter = (From p In OutputParams Where p.ParameterName = ParamSuccessCount Select p).FirstOrDefault()
        Up("SaveProductSerialNumberList", ProductSerialNumberList)

        Return ParamSuccess?.Value
    End Function

#End Region

#Region "SalesPriceSchedule"

    Public Function SaveSalesPriceScheduleList(SalesPriceScheduleList As List(Of ZENTAVIO.SalesPriceSchedule)) As Boolean
        Up("SaveSalesPriceScheduleList", SalesPriceScheduleList)

        ' Unlike the other saves, this sort key is the property named No rather than one named
        ' after the type.
        Dim XML As String = Util.ModelListToXML("SalesPriceSchedules", "SalesPriceSchedule", SalesPriceScheduleList.OrderBy(Function(p) p.No))

        XMLParameter = "@XML"
        Dim Param As DbParameter() = {MkParam("@XML", GetType(String), XML)}


        Q_SP("uspfn_ProcessSalesPriceScheduleXML", Param)

        Dim ParamError As DbParameter = (From p In OutputParams Where p.ParameterName = _ErrorParamText Select p).FirstOrDefault()
        Dim ParamXML As DbParameter = (From p In OutputParams Where p.ParameterName = XMLParameter Select p).FirstOrDefault()
        Dim ParamSuccess As DbParameter = (From p In OutputParams Where p.ParameterName = ParamSuccessCount Select p).FirstOrDefault()
        Up("SaveSalesPriceScheduleList", SalesPriceScheduleList)

        Return ParamSuccess?.Value
    End Function

#End Region

#Region "Promo"

    ''' <summary>
    ''' Follows the SaveTaxList steps for promos, ordered by PromoNo, processed by
    ''' uspfn_ProcessPromoXML.
    ''' </summary>
    Public Function SavePromoList(PromoList As List(Of ZENTAVIO.Promo)) As Boolean
        Up("SavePromoList", PromoList)

        Dim XML As String = Util.ModelListToXML("Promos", "Promo", PromoList.OrderBy(Function(p) p.PromoNo))

        XMLParameter = "@XML"
        Dim Param As DbParameter() = {MkParam("@XML", GetType(String), XML)}


        Q_SP("uspfn_ProcessPromoXML", Param)

        Dim ParamError As DbParameter = (From p In OutputParams Where p.ParameterName = _ErrorParamText Select p).FirstOrDefault()
        Dim ParamXML As DbParameter = (From p In OutputParams Where p.ParameterName = XMLParameter Select p).FirstOrDefault()
        Dim ParamSuccess As DbParameter = (From p In OutputParams Where p.ParameterName = ParamSuccessCount Select p).FirstOrDefault()
        Up("SavePromoList", PromoList)

        Return ParamSuccess?.Value
    End Function

#End Region

#Region "PaymentMethod"

    ''' <summary>
    ''' Follows the SaveTaxList steps for payment methods, ordered by PaymentMethodNo, processed by
    ''' uspfn_ProcessPaymentMethodXML.
    ''' </summary>
    Public Function SavePaymentMethodList(PaymentMethodList As List(Of ZENTAVIO.PaymentMethod)) As Boolean
        Up("SavePaymentMethodList", PaymentMethodList)

        Dim XML As String = Util.ModelListToXML("PaymentMethods", "PaymentMethod", PaymentMethodList.OrderBy(Function(p) p.PaymentMethodNo))

        XMLParameter = "@XML"
        Dim Param As DbParameter() = {MkParam("@XML", GetType(String), XML)}


        Q_SP("uspfn_ProcessPaymentMethodXML", Param)

        Dim ParamError As DbParameter = (From p In OutputParams Where p.ParameterName = _ErrorParamText Select p).FirstOrDefault()
        Dim ParamXML As DbParameter = (From p In OutputParams Where p.ParameterName = XMLParameter Select p).FirstOrDefault()
        Dim ParamSuccess As DbParameter = (From p In OutputParams Where p.ParameterName = ParamSuccessCount Select p).FirstOrDefault()
        Up("SavePaymentMethodList", PaymentMethodList)

        Return ParamSuccess?.Value
    End Function

#End Region

#Region "What the list saves above run on"

    ''' <summary>
    ''' The output parameters of the last procedure that Q_SP ran.
    ''' </summary>
    Private OutputParams As New List(Of DbParameter)

    ''' <summary>
    ''' Traces a list save with the number of items it carries.
    ''' </summary>
    Private Sub Up(ByVal SaveName As String, ByVal Items As IEnumerable)
        ' The parameter is the non-generic IEnumerable, so Cast(Of Object) is needed before Count,
        ' which walks the list once. A Nothing list reports 0 instead of throwing. The line goes
        ' to whatever trace listeners are configured.
        Trace.WriteLine(SaveName & ": " & If(Items Is Nothing, 0, Items.Cast(Of Object).Count) & " item(s)")
    End Sub

    ''' <summary>
    ''' A parameter that goes in with Value and comes back with what the procedure sets; text has
    ''' no length limit.
    ''' </summary>
    Private Function MkParam(ByVal Name As String, ByVal ValueType As Type, ByVal Value As Object) As DbParameter
        ' A Nothing value is sent as DBNull.Value, because SqlClient treats a parameter whose
        ' Value is Nothing as not supplied rather than as NULL. The database type is inferred from
        ' Value.
        Dim Param As New SqlClient.SqlParameter(Name, If(Value, DBNull.Value)) With {.Direction = ParameterDirection.InputOutput}
        ' ValueType is consulted only here. A Size of -1 is the SqlClient marker for a (max) text
        ' type, so the size is not taken from the first value's length.
        If ValueType Is GetType(String) Then Param.Size = -1
        Return Param
    End Function

    ''' <summary>
    ''' Runs a stored procedure with the given parameters and the error text and success count
    ''' outputs, and keeps every output in OutputParams. A failure is raised as error 38 and leaves
    ''' OutputParams empty.
    ''' </summary>
    Private Sub Q_SP(ByVal ProcedureName As String, ByVal Params As DbParameter())
        ' Copying into a new list means the two added outputs never change the caller's array.
        Dim AllParams As New List(Of DbParameter)(Params)
        ' The error text output is varchar(max), so the procedure can return a message of any
        ' length.
        AllParams.Add(New SqlClient.SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1) With {.Direction = ParameterDirection.Output})
        ' The success count is an Int output, which is what each save converts to its Boolean
        ' result.
        AllParams.Add(New SqlClient.SqlParameter(ParamSuccessCount, SqlDbType.Int) With {.Value = 0, .Direction = ParameterDirection.Output})
        ' OutputParams is cleared before the call, so a failed run cannot leave the previous
        ' procedure's outputs for the caller's lookups to find.
        OutputParams = New List(Of DbParameter)
        Try
            ' The parameters are handed over as an array. Their Value properties hold what the
            ' procedure set once this returns, which is why the filtering below comes after it.
            ExecuteNonQuery(CommandType.StoredProcedure, ProcedureName, AllParams.ToArray, True)
            ' Everything but pure inputs is kept: the InputOutput XML parameter from MkParam plus
            ' the two Output parameters added above.
            OutputParams = AllParams.Where(Function(p) p.Direction <> ParameterDirection.Input).ToList
        Catch ex As Exception
            ' Every exception is caught here, so callers never see a throw from the procedure
            ' call; only ex.Message is passed on with the error.
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Sub

#End Region

End Class

''' <summary>
''' Model lists as the XML documents that the list-saving procedures read.
''' </summary>
Public Module Util
    ''' <summary>
    ''' One RootName element holding an ItemName element per item, with a child element per
    ''' public property of a plain value (text, number, date, Boolean), for example
    ''' &lt;Taxes&gt;&lt;Tax&gt;&lt;TaxNo&gt;1&lt;/TaxNo&gt;...&lt;/Tax&gt;&lt;/Taxes&gt;. Properties holding Nothing are left out.
    ''' </summary>
    Public Function ModelListToXML(Of T)(ByVal RootName As String, ByVal ItemName As String, ByVal Items As IEnumerable(Of T)) As String
        ' The property list is built once per T by reflection, not once per item. Indexers are
        ' excluded because GetValue is called with no index arguments, and properties that cannot
        ' be read are excluded too.
        Dim Properties = GetType(T).GetProperties().Where(Function(p) p.CanRead AndAlso p.GetIndexParameters().Length = 0 AndAlso IsPlainValue(p.PropertyType)).ToList
        ' With no items the root stays empty and serializes as a self-closed element such as
        ' <Taxes />.
        Dim Root As New XElement(RootName)
        For Each Item In Items
            ' Each item gets its own element even when none of its properties has a value, so an
            ' item with every property Nothing still appears as an empty element.
            Dim Element As New XElement(ItemName)
            For Each p In Properties
                ' The value comes back boxed; a Nullable property with no value comes back as
                ' Nothing.
                Dim Value = p.GetValue(Item, Nothing)
                ' LINQ to XML writes the value with XmlConvert rules rather than the current
                ' culture. A Boolean becomes true, a Decimal 12.5 stays 12.5 even where the comma
                ' is the decimal separator, a Date takes ISO 8601 form and an enum is written by
                ' name.
                If Value IsNot Nothing Then Element.Add(New XElement(p.Name, Value))
            Next
            Root.Add(Element)
        Next
        ' DisableFormatting writes the document on one line, with no indentation whitespace
        ' between elements.
        Return Root.ToString(SaveOptions.DisableFormatting)
    End Function

    ''' <summary>
    ''' Nullable.GetUnderlyingType returns Nothing for non-nullable types, so If falls back to the
    ''' type itself, and Integer? is judged as Integer. Decimal, Date, String and Guid are not
    ''' primitive, so they are listed by name. IsPrimitive already covers Boolean, Char, the integer
    ''' types, Single and Double. Nested models and collections fail this test and never reach the
    ''' XML.
    ''' </summary>
    Private Function IsPlainValue(ByVal ValueType As Type) As Boolean
        Dim BaseType As Type = If(Nullable.GetUnderlyingType(ValueType), ValueType)
        Return BaseType.IsPrimitive OrElse BaseType.IsEnum OrElse BaseType Is GetType(String) OrElse BaseType Is GetType(Decimal) OrElse
               BaseType Is GetType(Date) OrElse BaseType Is GetType(Guid)
    End Function
End Module
End Namespace
