Imports System.Reflection
Imports HarmonyLib
Imports Xunit
Imports ZENTAVIO

''' <summary>Documents taken over from one another, as the saves and deletes of their screens write them: a document takes
''' its status from its lines, and writes back to the lines it was taken from what its deletes take back, each before its
''' procedure. No SQL Server here: PostingTests' stand-ins hold the rows, and a further patch takes note, in order, of what
''' the save writes (rows inserted and updated, increments, the counts it asks, the procedures it runs with their
''' parameters, and its commit or roll back).</summary>
Public Class DocumentSavesTests
    Private Shared Written As List(Of Object)

    ''' <summary>SQLFramework's writes, counts, procedures, commit and roll back, after PostingTests' stand-ins: noted in order.</summary>
    Private Shared Sub Wrote(__args As Object(), __originalMethod As MethodBase)
        If __args.Length = 0 Then
            Written.Add(__originalMethod.Name)
        ElseIf TypeOf __args(0) Is CommandType Then
            Written.Add(__args(1))
            If __args(2) IsNot Nothing Then Written.AddRange(CType(__args(2), Object()))
        ElseIf TypeOf __args(0) Is Object() Then
            Written.AddRange(CType(__args(0), Object()))
        ElseIf TypeOf __args(0) Is String Then
            Written.Add(String.Join(" ", __args))
        Else
            Written.Add(__args(0))
        End If
    End Sub

    ''' <summary>SqlCommand.ExecuteNonQuery, which Query's own UPDATEs call: the text and its parameters noted.</summary>
    Private Shared Sub Sent(__instance As System.Data.SqlClient.SqlCommand)
        Written.Add(__instance.CommandText)
        Written.AddRange(__instance.Parameters.Cast(Of Object))
    End Sub

    ''' <summary>SQLFramework.ExecuteScalar: what SQL Server gives an aggregate over no rows (NULL).</summary>
    Friend Shared Function NoRows(ByRef __result As Object) As Boolean
        __result = DBNull.Value
        Return False
    End Function

    ''' <summary>Runs Save through PostingTests.Post on Fixtures and gives what it wrote, in order.</summary>
    Friend Shared Function Run(Fixtures As Object(), Save As Func(Of AlriVio.Query, Boolean)) As List(Of Object)
        Written = New List(Of Object)
        Dim Framework = GetType(IxroRel.AdoNetOOP.SQLFramework)
        Dim Patches As New Harmony("BIS25Tests.DocumentSaves")
        Try
            For Each M In {"AddInsertTransactionObject", "BulkInsertObject", "ExecuteScalar", "ExecuteNonQuery", "Commit", "RollBack"}
                Patches.Patch(AccessTools.Method(Framework, M), postfix:=New HarmonyMethod(GetType(DocumentSavesTests), NameOf(Wrote)))
            Next
            Patches.Patch(AccessTools.Method(Framework, "ExecuteScalar"), New HarmonyMethod(GetType(DocumentSavesTests), NameOf(NoRows)))
            Patches.Patch(AccessTools.Method(Framework, "AddUpdateTransactionObject", {GetType(Object)}), postfix:=New HarmonyMethod(GetType(DocumentSavesTests), NameOf(Wrote)))
            Patches.Patch(AccessTools.Method(Framework, "AddIncrementUpdate", {GetType(String), GetType(String), GetType(String), GetType(Object), GetType(Object)}), postfix:=New HarmonyMethod(GetType(DocumentSavesTests), NameOf(Wrote)))
            Patches.Patch(AccessTools.Method(GetType(System.Data.SqlClient.SqlCommand), "ExecuteNonQuery"), postfix:=New HarmonyMethod(GetType(DocumentSavesTests), NameOf(Sent)))
            PostingTests.Post(Fixtures, Save, "")
        Finally
            Patches.UnpatchAll("BIS25Tests.DocumentSaves")
        End Try
        Return Written
    End Function

    ''' <summary>The last row of type T written before Procedure ran.</summary>
    Private Shared Function Before(Of T)(Written As List(Of Object), Procedure As String) As T
        Return Written.Take(Written.IndexOf(Procedure)).OfType(Of T).Last
    End Function

    ''' <summary>The count of Table's rows for the status, asked after the lines are written and before the header is.</summary>
    Private Shared Sub CountedBetween(Of TLine, THeader)(Written As List(Of Object), Table As String)
        Dim Count = Written.FindIndex(Function(o) TypeOf o Is String AndAlso CStr(o).StartsWith("Select Count(*) from " & Table & " "))
        Assert.InRange(Count, Written.FindIndex(Function(o) TypeOf o Is TLine) + 1, Written.FindIndex(Function(o) TypeOf o Is THeader) - 1)
    End Sub

    ''' <summary>A new order, quotation or requisition takes its status from its lines (UpdateSOStatus and the rest) once
    ''' they are written and before its header is, so the screens that take it over list it.</summary>
    <Fact>
    Public Sub SavedDocumentTakesItsStatusFromItsLines()
        Dim Product As New Product With {.ProductNo = "P1", .Unit = "PCS", .ProductTypeNo = 1}
        CountedBetween(Of SalesOrderDetail, SalesOrder)(Run({}, Function(SQL) SQL.SaveSOWithSP(New SalesOrder With {.SalesOrderNo = "SO1", .SalesOrderID = "SO-1"},
            New List(Of SalesOrderDetail) From {New SalesOrderDetail With {.ProductNo = "P1", .UnitName = "", .Qty = 5, .ConvertionValue = 1, .TotalQty = 5}}, Nothing, Nothing, Nothing, True)), AlriVio.DbTable.SalesOrderDetail)
        CountedBetween(Of SalesQuotationDetail, SalesQuotation)(Run({}, Function(SQL) SQL.SaveSalesQuotationWithSp(New SalesQuotation With {.SalesQuotationNo = "SQ1", .SalesQuotationID = "SQ-1"},
            New List(Of SalesQuotationDetail) From {New SalesQuotationDetail With {.ProductNo = "P1", .UnitName = "", .Qty = 5, .ConvertionValue = 1, .TotalQty = 5}}, Nothing, True)), AlriVio.DbTable.SalesQuotationDetail)
        CountedBetween(Of PurchaseOrderDetail, PurchaseOrder)(Run({Product}, Function(SQL) SQL.SavePOWithSP(New PurchaseOrder With {.PurchaseOrderNo = "PO1", .PurchaseOrderID = "PO-1"},
            New List(Of PurchaseOrderDetail) From {New PurchaseOrderDetail With {.ProductNo = "P1", .UnitName = "", .Qty = 5, .ConvertionValue = 1, .TotalQty = 5}}, Nothing, Nothing, Nothing, True)), AlriVio.DbTable.PurchaseOrderDetail)
        CountedBetween(Of PurchaseRequisitionDetail, PurchaseRequisition)(Run({Product}, Function(SQL) SQL.SavePurchaseRequisitionWithSP(New PurchaseRequisition With {.PurchaseRequisitionNo = "PR1", .PurchaseRequisitionID = "PR-1"},
            New List(Of PurchaseRequisitionDetail) From {New PurchaseRequisitionDetail With {.ProductNo = "P1", .UnitName = "", .Qty = 5, .ConvertionValue = 1, .TotalQty = 5}}, Nothing, True)), AlriVio.DbTable.PurchaseRequisitionDetail)
    End Sub

    ''' <summary>A sales order carries its lines' quantities on to the quotation lines they were taken from (Sign 1), and its
    ''' deletes, single and list, take them back (Sign -1), each before its procedure.</summary>
    <Fact>
    Public Sub SalesOrderCarriesOnItsQuotationLinesAndItsDeletesTakeThemBack()
        Dim Quote = Function(Proceeded As Decimal) New Object() {New SalesQuotationDetail With {.SalesQuotationNo = "SQ1", .SalesQuotationDetailNo = "SQD1", .TotalQty = 5, .QtyProceeded = Proceeded},
                                                                 New SalesQuotation With {.SalesQuotationNo = "SQ1"}}
        Dim Order As New SalesOrder With {.SalesOrderNo = "SO1", .SalesOrderID = "SO-1", .CustomerNo = "C1"}
        Dim Line As New SalesOrderDetail With {.ProductNo = "P1", .UnitName = "", .Qty = 5, .ConvertionValue = 1, .TotalQty = 5, .SalesQuotationNo = "SQ1", .SalesQuotationDetailNo = "SQD1"}
        Assert.Equal(5D, Before(Of SalesQuotationDetail)(Run(Quote(0), Function(SQL) SQL.SaveSOWithSP(Order, New List(Of SalesOrderDetail) From {Line}, Nothing, Nothing, Nothing, True)), "SaveSalesOrderWithSP").QtyProceeded)
        Assert.Equal(0D, Before(Of SalesQuotationDetail)(Run(Quote(5).Append(Line).ToArray, Function(SQL) SQL.DeleteSOWithSP(Order, Nothing, False)), "DeleteSOWithSP").QtyProceeded)
        Assert.Equal(0D, Before(Of SalesQuotationDetail)(Run(Quote(5).Append(Line).ToArray, Function(SQL) Not SQL.DeleteSOWithSP(New List(Of SalesOrder) From {Order}, Nothing, False)), "MultiDeleteSOWithSP").QtyProceeded)
    End Sub

    ''' <summary>A sales order line as a delivery or invoice finds it, Shipped of its 5 already shipped.</summary>
    Private Shared Function OrderLine(Shipped As Decimal) As Object()
        Return {New SalesOrderDetail With {.SalesOrderNo = "SO1", .SalesOrderDetailNo = "SOD1", .ProductNo = "P1", .TotalQty = 5, .QtyShipped = Shipped},
                New SalesOrder With {.SalesOrderNo = "SO1"}, New Product With {.ProductNo = "P1", .Unit = "PCS", .ProductTypeNo = 1}}
    End Function

    ''' <summary>A purchase order line as a receipt or purchase finds it, Received of its 5 already received.</summary>
    Private Shared Function PurchaseOrderLine(Received As Decimal) As Object()
        Return {New PurchaseOrderDetail With {.PurchaseOrderNo = "PO1", .PurchaseOrderDetailNo = "POD1", .ProductNo = "P1", .TotalQty = 5, .QtyReceived = Received},
                New PurchaseOrder With {.PurchaseOrderNo = "PO1"}, New Product With {.ProductNo = "P1", .Unit = "PCS", .ProductTypeNo = 1}}
    End Function

    ''' <summary>A delivery ships its lines on the sales order lines they were taken from, and its deletes take that back.</summary>
    <Fact>
    Public Sub DeliveryShipsItsOrderLinesAndItsDeletesTakeThemBack()
        Dim Delivery As New DeliveryOrder With {.DeliveryOrderNo = "DO1", .DeliveryOrderID = "DO-1", .CustomerNo = "C1"}
        Dim Line As New DeliveryOrderDetail With {.DeliveryOrderNo = "DO1", .ProductNo = "P1", .UnitName = "", .Qty = 5, .ConvertionValue = 1, .TotalQty = 5, .SalesOrderNo = "SO1", .SalesOrderDetailNo = "SOD1", .WarehouseNo = "W1"}
        Assert.Equal(5D, Before(Of SalesOrderDetail)(Run(OrderLine(0), Function(SQL) SQL.SaveDOWithSP(Delivery, New List(Of DeliveryOrderDetail) From {Line}, Nothing, Nothing, Nothing, True)), "SaveDOWithSP").QtyShipped)
        Assert.Equal(0D, Before(Of SalesOrderDetail)(Run(OrderLine(5).Append(Line).ToArray, Function(SQL) SQL.DeleteDOWithSP(Delivery, Nothing, False)), "DeleteDOWithSP").QtyShipped)
        Assert.Equal(0D, Before(Of SalesOrderDetail)(Run(OrderLine(5).Append(Line).ToArray, Function(SQL) Not SQL.DeleteDOWithSP(New List(Of DeliveryOrder) From {Delivery}, Nothing, False)), "MultiDeleteDOWithSP").QtyShipped)
    End Sub

    ''' <summary>The delivery order screen's save of an edit of a delivery that another user validated: the delete of the
    ''' stored delivery is refused, so the save writes no line, and tells the user why and that it failed.</summary>
    <Fact>
    Public Sub DeliveryValidatedByAnotherUserIsNotSavedOverFromItsScreen()
        Dim Stored As New DeliveryOrder With {.DeliveryOrderNo = "DO1", .DeliveryOrderID = "DO-1", .CustomerNo = "C1", .HasValidate = True, .ValidateBy = "spv"}
        Dim Product As New Product With {.ProductNo = "P1", .ProductID = "P-1", .Unit = "PCS", .ProductTypeNo = 1}
        Dim Shown As List(Of String) = Nothing
        Dim SQL = ProductEditTests.ProgramSQL()
        Dim User = SQL.LoginUser
        SQL.LoginUser = New User With {.UserName = "admin"}
        SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.XML
        Try
            Dim Written = Run({Stored, Product}, Function(Unused)
                                                     Using f As New BIS25.DeliveryOrderForm With {.Status = BIS25.DeliveryOrderForm.StatusForm.Edit, .EditedObject = Stored}
                                                         Dim Customer = Part(Of ComboBox)(f, "SupplierMultiColumnComboBox")
                                                         Customer.ValueMember = "CustomerNo"
                                                         Customer.DataSource = New List(Of Customer) From {New Customer With {.CustomerNo = "C1", .CustomerName = "Umum"}}
                                                         f.CreateControl()
                                                         Customer.SelectedIndex = 0
                                                         Part(Of Control)(f, "PurchaseNoMultiTypeTextBox").Text = "DO-1"
                                                         Dim Grid = Part(Of DataGridView)(f, "VDataGridView1")
                                                         Dim Row = Grid.Rows(Grid.Rows.Add())
                                                         Row.Cells("ProductNoColumn").Value = "P1"
                                                         Row.Cells("ProductIDColumn").Tag = Product
                                                         Row.Cells("QtyColumn").Value = 5D
                                                         Row.Cells("WarehouseColumn").Value = "W1"
                                                         Shown = POSSalesFormTests.Messages(f, "Save", False, False)
                                                     End Using
                                                     Return True
                                                 End Function)
            Assert.Empty(Written.OfType(Of DeliveryOrderDetail))
        Finally
            SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.SQLServer
            SQL.LoginUser = User
        End Try
        Assert.Equal({"Data sudah divalidasi", "Data gagal disimpan"}, Shown)
    End Sub

    ''' <summary>An invoice ships its lines taken from sales order lines there, as a delivery does, and its deletes take that back.</summary>
    <Fact>
    Public Sub InvoiceShipsItsOrderLinesAndItsDeletesTakeThemBack()
        Dim Invoice As New Sales With {.SalesNo = "S1", .SalesID = "S-1", .CustomerNo = "C1", .SalesDate = #1/5/2026#, .CurrencyConvertion = 1}
        Dim Line As New SalesDetail With {.ProductNo = "P1", .UnitName = "", .Qty = 5, .ConvertionValue = 1, .TotalQty = 5, .SalesOrderNo = "SO1", .SalesOrderDetailNo = "SOD1", .WarehouseNo = "W1"}
        Assert.Equal(5D, Before(Of SalesOrderDetail)(Run(OrderLine(0), Function(SQL) SQL.SaveSalesWithSP(Invoice, New List(Of SalesDetail) From {Line},
            Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, False, Nothing, Nothing, Nothing, Nothing, True)), "SaveSalesWithSP").QtyShipped)
        Assert.Equal(0D, Before(Of SalesOrderDetail)(Run(OrderLine(5).Append(Line).ToArray, Function(SQL) SQL.DeleteSalesWithSP(Invoice, Nothing, Nothing, Nothing, False)), "DeleteSalesWithSP").QtyShipped)
        Assert.Equal(0D, Before(Of SalesOrderDetail)(Run(OrderLine(5).Append(Line).ToArray, Function(SQL) Not SQL.DeleteSalesWithSP(New List(Of Sales) From {Invoice}, Nothing, Nothing, Nothing, False)), "MultiDeleteSales").QtyShipped)
    End Sub

    ''' <summary>A purchase order orders its lines on the requisition lines they were taken from, and its list delete takes that back.</summary>
    <Fact>
    Public Sub PurchaseOrderOrdersItsRequisitionLinesAndItsListDeleteTakesThemBack()
        Dim Requisition = Function(Ordered As Decimal) New Object() {New PurchaseRequisitionDetail With {.PurchaseRequisitionNo = "PR1", .PurchaseRequisitionDetailNo = "PRD1", .TotalQty = 5, .QtyOrder = Ordered},
            New PurchaseRequisition With {.PurchaseRequisitionNo = "PR1"}, New Product With {.ProductNo = "P1", .Unit = "PCS", .ProductTypeNo = 1}}
        Dim Order As New PurchaseOrder With {.PurchaseOrderNo = "PO1", .PurchaseOrderID = "PO-1", .SupplierNo = "V1"}
        Dim Line As New PurchaseOrderDetail With {.ProductNo = "P1", .UnitName = "", .Qty = 5, .ConvertionValue = 1, .TotalQty = 5, .PurchaseRequisitionNo = "PR1", .PurchaseRequisitionDetailNo = "PRD1"}
        Assert.Equal(5D, Before(Of PurchaseRequisitionDetail)(Run(Requisition(0), Function(SQL) SQL.SavePOWithSP(Order, New List(Of PurchaseOrderDetail) From {Line}, Nothing, Nothing, Nothing, True)), "SavePOWithSP").QtyOrder)
        Assert.Equal(0D, Before(Of PurchaseRequisitionDetail)(Run(Requisition(5).Append(Line).ToArray, Function(SQL) Not SQL.DeletePOWithSP(New List(Of PurchaseOrder) From {Order}, Nothing, False)), "MultiDeletePOWithSP").QtyOrder)
    End Sub

    ''' <summary>A receipt and a purchase receive their lines on the purchase order lines they were taken from, and their list
    ''' deletes take that back.</summary>
    <Fact>
    Public Sub ReceiptAndPurchaseReceiveTheirOrderLinesAndTheirListDeletesTakeThemBack()
        Dim Receipt As New ReceivedItem With {.ReceiptNo = "RI1", .ReceiptID = "RI-1", .SupplierNo = "V1"}
        Dim ReceiptLine As New ReceivedItemDetail With {.ReceiptNo = "RI1", .ProductNo = "P1", .UnitName = "", .Qty = 5, .ConvertionValue = 1, .TotalQty = 5, .PurchaseOrderNo = "PO1", .PurchaseOrderDetailNo = "POD1", .WarehouseNo = "W1"}
        Assert.Equal(5D, Before(Of PurchaseOrderDetail)(Run(PurchaseOrderLine(0), Function(SQL) SQL.SaveRIWithSP(Receipt, New List(Of ReceivedItemDetail) From {ReceiptLine}, Nothing, Nothing, Nothing, True)), "SaveRIWithSP").QtyReceived)
        Assert.Equal(0D, Before(Of PurchaseOrderDetail)(Run(PurchaseOrderLine(5).Append(ReceiptLine).ToArray, Function(SQL) Not SQL.DeleteRIWithSP(New List(Of ReceivedItem) From {Receipt}, Nothing, False)), "MultiDeleteRIWithSP").QtyReceived)
        Dim Purchase As New Purchase With {.PurchaseNo = "PI1", .PurchaseID = "PI-1", .SupplierNo = "V1", .PurchaseDate = #1/5/2026#, .CurrencyConvertion = 1}
        Dim PurchaseLine As New PurchaseDetail With {.ProductNo = "P1", .UnitName = "", .Qty = 5, .ConvertionValue = 1, .TotalQty = 5, .PurchaseOrderNo = "PO1", .PurchaseOrderDetailNo = "POD1", .WarehouseNo = "W1"}
        Assert.Equal(5D, Before(Of PurchaseOrderDetail)(Run(PurchaseOrderLine(0), Function(SQL) SQL.SavePurchaseWithSP(Purchase, New List(Of PurchaseDetail) From {PurchaseLine},
            Nothing, Nothing, Nothing, Nothing, Nothing, False, Nothing, Nothing, Nothing, Nothing, True)), "SavePurchaseWithSP").QtyReceived)
        Assert.Equal(0D, Before(Of PurchaseOrderDetail)(Run(PurchaseOrderLine(5).Append(PurchaseLine).ToArray, Function(SQL) Not SQL.DeletePurchaseWithSP(New List(Of Purchase) From {Purchase}, Nothing, Nothing, Nothing, False)), "MultiDeletePurchase").QtyReceived)
    End Sub

    ''' <summary>A shipping of one line each from two sales of two customers logs each sale's lines under that sale's own customer.</summary>
    <Fact>
    Public Sub ShippingLogsEachSaleUnderItsOwnCustomer()
        Dim Fixtures As Object() = {New Sales With {.SalesNo = "S1", .SalesID = "S-1", .CustomerNo = "C1"}, New Sales With {.SalesNo = "S2", .SalesID = "S-2", .CustomerNo = "C2"},
                                    New SalesDetail With {.SalesNo = "S1", .SalesDetailNo = "SD1", .TotalQty = 5}, New SalesDetail With {.SalesNo = "S2", .SalesDetailNo = "SD2", .TotalQty = 5},
                                    New Product With {.ProductNo = "P1", .Unit = "PCS", .ProductTypeNo = 1}}
        Dim Lines As New List(Of ShippingDetails2) From {New ShippingDetails2 With {.ShippingDetailNo = "SH1-1", .ProductNo = "P1", .UnitName = "", .Qty = 1, .SalesNo = "S1", .SalesDetailNo = "SD1"},
                                                         New ShippingDetails2 With {.ShippingDetailNo = "SH1-2", .ProductNo = "P1", .UnitName = "", .Qty = 1, .SalesNo = "S2", .SalesDetailNo = "SD2"}}
        Dim Written = Run(Fixtures, Function(SQL) SQL.SaveShipping2WithSP(New Shippings2 With {.ShippingNo = "SH1", .ShippingID = "SH-1", .ShippingDate = #1/5/2026#}, Lines, Nothing, Nothing, Nothing, True))
        Assert.Equal({"C1", "C2"}, Written.OfType(Of CustomerLog).Select(Function(L) L.CustomerNo).ToArray)
    End Sub

    ''' <summary>With no stock allowed below zero, a shipping of 1 BOX of 12 PCS is refused when only 10 PCS are in stock.</summary>
    <Fact>
    Public Sub ShippingChecksStockInTheBaseUnit()
        Dim Refused As String = ""
        Run({New Product With {.ProductNo = "P1", .Unit = "PCS", .ProductTypeNo = 1, .ProductControlTypeNo = 1, .Qty = 10}, New ProductUnit With {.ProductNo = "P1", .UnitName = "BOX", .ConvertionValue = 12},
             New Sales With {.SalesNo = "S1", .SalesID = "S-1", .CustomerNo = "C1"}, New SalesDetail With {.SalesNo = "S1", .SalesDetailNo = "SD1", .TotalQty = 12}},
            Function(SQL)
                SQL.AllowQtyMinus = False
                AddHandler SQL.ErrorOccured, Sub(s, e) Refused = e.ErrorInfo
                SQL.SaveShipping2WithSP(New Shippings2 With {.ShippingNo = "SH1", .ShippingID = "SH-1", .ShippingDate = #1/5/2026#}, New List(Of ShippingDetails2) From {
                                        New ShippingDetails2 With {.ShippingDetailNo = "SH1-1", .ProductNo = "P1", .UnitName = "BOX", .Qty = 1, .SalesNo = "S1", .SalesDetailNo = "SD1"}}, Nothing, Nothing, Nothing, True)
                Return True
            End Function)
        Assert.Equal("Shipping No SH-1 tidak bisa disimpan karena stok sudah 0", Refused)
    End Sub

    ''' <summary>SQLFramework.ExecuteNonQuery: the database fails a procedure, as the delete of an edited record's stored row
    ''' runs one first (GETOldObjectXMLSP or its MultiDelete...WithSP).</summary>
    Private Shared Sub Deadlocked(cmdType As CommandType)
        If cmdType = CommandType.StoredProcedure Then Throw New InvalidOperationException("Transaction was deadlocked")
    End Sub

    ''' <summary>Editor's save of its edit of Stored, whose delete the database fails and rolls back: the save then runs in no
    ''' transaction, so it must write nothing of Stored's type, and tell the user that it failed. SaveArgs are Save's own
    ''' (IsNext False where none are given).</summary>
    Private Shared Sub EditIsNotSavedWhenItsDeleteFails(Editor As Form, Stored As Object, ParamArray SaveArgs As Object())
        Dim Shown As List(Of String) = Nothing
        Dim SQL = ProductEditTests.ProgramSQL()
        Dim User = SQL.LoginUser
        SQL.LoginUser = New User With {.UserName = "admin"}
        SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.XML
        Dim Patches As New Harmony("BIS25Tests.DocumentSaves.Deadlock")
        Try
            Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "ExecuteNonQuery"), New HarmonyMethod(GetType(DocumentSavesTests), NameOf(Deadlocked)))
            Dim Written = Run({Stored}, Function(Unused)
                                            Shown = POSSalesFormTests.Messages(Editor, "Save", If(SaveArgs.Length = 0, {False}, SaveArgs))
                                            Return True
                                        End Function)
            Assert.Empty(Written.Where(Function(Row) Row.GetType Is Stored.GetType))
        Finally
            Patches.UnpatchAll("BIS25Tests.DocumentSaves.Deadlock")
            Editor.Dispose()
            SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.SQLServer
            SQL.LoginUser = User
        End Try
        Assert.Equal("Data gagal disimpan", Shown.Last)
    End Sub

    ''' <summary>An account edited on its screen, whose stored row the database fails to delete.</summary>
    <Fact>
    Public Sub EditedAccountIsNotSavedWhenItsDeleteFails()
        Dim Stored As New Account With {.AccountNo = "A1", .AccountID = "1-1100", .AccountName = "Kas", .AccountTypeNo = 1}
        Dim f As New BIS25.AccountForm With {.Status = BIS25.AccountForm.StatusForm.Edit, .EditedObject = Stored}
        Choose(f, "AccountTypeIDMultiColumnComboBox", "AccountTypeNo", New AccountType With {.AccountTypeNo = 1})
        Part(Of Control)(f, "AccountNoMultiTypeTextBox").Text = "1-1100"
        Part(Of Control)(f, "AccountNameMultiTypeTextBox").Text = "Kas Besar"
        EditIsNotSavedWhenItsDeleteFails(f, Stored)
    End Sub

    ''' <summary>A lottery schedule edited on its screen, whose stored row the database fails to delete.</summary>
    <Fact>
    Public Sub EditedLotteryScheduleIsNotSavedWhenItsDeleteFails()
        Dim Stored As New LotterySchedule With {.No = 1, .FromDate = #1/1/2026#, .ToDate = #1/31/2026#}
        Dim f As New BIS25.LotteryScheduleForm With {.Status = BIS25.LotteryScheduleForm.StatusForm.Edit, .EditedObject = Stored}
        ' Its date pickers give their text once shown.
        f.Show()
        EditIsNotSavedWhenItsDeleteFails(f, Stored)
    End Sub

    ''' <summary>A province edited on its screen, whose stored row the database fails to delete.</summary>
    <Fact>
    Public Sub EditedProvinceIsNotSavedWhenItsDeleteFails()
        Dim Stored As New Province With {.ProvinceNo = 1, .ProvinceName = "Jawa Barat"}
        Dim f As New BIS25.ProvinceForm With {.Status = BIS25.ProvinceForm.StatusForm.Edit, .EditedObject = Stored}
        Part(Of Control)(f, "CategoryNameMultiTypeTextBox").Text = "Jawa Tengah"
        EditIsNotSavedWhenItsDeleteFails(f, Stored)
    End Sub

    ''' <summary>A room status edited on its screen, whose stored row the database fails to delete.</summary>
    <Fact>
    Public Sub EditedRoomStatusIsNotSavedWhenItsDeleteFails()
        Dim Stored As New RoomStatus With {.RoomStatusNo = 1, .RoomStatusName = "Kosong"}
        Dim f As New BIS25.RoomStatusForm With {.Status = BIS25.RoomStatusForm.StatusForm.Edit, .EditedObject = Stored}
        Part(Of Control)(f, "DepartmentNameMultiTypeTextBox").Text = "Terisi"
        EditIsNotSavedWhenItsDeleteFails(f, Stored)
    End Sub

    ''' <summary>A service edited on its screen, whose stored row the database fails to delete.</summary>
    <Fact>
    Public Sub EditedServiceIsNotSavedWhenItsDeleteFails()
        Dim Stored As New Service With {.ServiceNo = "SV1", .ServiceID = "SV-1", .CustomerNo = "C1", .ProductNo = "P1", .Problem = "Mati"}
        Dim f As New BIS25.ServicesForm With {.Status = BIS25.ServicesForm.StatusForm.Edit, .EditedObject = Stored}
        Part(Of Control)(f, "IdServiceTextBox").Text = "SV-1"
        Choose(f, "CustomerMultiColumnComboBox", "CustomerNo", New Customer With {.CustomerNo = "C1"})
        Part(Of Control)(f, "ProblemTextBox").Text = "Mati total"
        Choose(f, "ProductComboBox", "ProductNo", New Product With {.ProductNo = "P1"})
        EditIsNotSavedWhenItsDeleteFails(f, Stored)
    End Sub

    ''' <summary>A technician type edited on its screen, whose stored row the database fails to delete.</summary>
    <Fact>
    Public Sub EditedTechnicianTypeIsNotSavedWhenItsDeleteFails()
        Dim Stored As New TechnicianType With {.TechnicianTypeNo = 1, .TechnicianTypeName = "Mekanik"}
        Dim f As New BIS25.TechnicianTypeForm With {.Status = BIS25.TechnicianTypeForm.StatusForm.Edit, .EditedObject = Stored}
        Part(Of Control)(f, "TechnicianTypeNameMultiTypeTextBox").Text = "Elektrik"
        EditIsNotSavedWhenItsDeleteFails(f, Stored)
    End Sub

    ''' <summary>A therapist edited on its screen, whose stored row the database fails to delete.</summary>
    <Fact>
    Public Sub EditedTherapistIsNotSavedWhenItsDeleteFails()
        Dim Stored As New Therapyst With {.TherapystNo = 1, .TherapystName = "Ani", .TherapystStatusNo = 1}
        Dim f As New BIS25.TherapystForm With {.Status = BIS25.TherapystForm.StatusForm.Edit, .EditedObject = Stored}
        Part(Of Control)(f, "CategoryNameMultiTypeTextBox").Text = "Ani S"
        Choose(f, "TherapystStatusMultiColumnComboBox", "TherapystStatusNo", New TherapystStatus With {.TherapystStatusNo = 1})
        EditIsNotSavedWhenItsDeleteFails(f, Stored)
    End Sub

    ''' <summary>A cost center edited on its screen, whose stored row the database fails to delete.</summary>
    <Fact>
    Public Sub EditedCostCenterIsNotSavedWhenItsDeleteFails()
        Dim Stored As New CostCenter With {.CostCenterNo = 1, .CostCenterName = "Gudang"}
        Dim f As New BIS25.CostCenterForm With {.Status = BIS25.CostCenterForm.StatusForm.Edit, .EditedObject = Stored}
        Part(Of Control)(f, "CostCenterNameMultiTypeTextBox").Text = "Gudang Pusat"
        EditIsNotSavedWhenItsDeleteFails(f, Stored, False, False)
    End Sub

    ''' <summary>A product group edited on its screen, whose stored row the database fails to delete.</summary>
    <Fact>
    Public Sub EditedProductGroupIsNotSavedWhenItsDeleteFails()
        Dim Stored As New Product With {.ProductNo = "P1", .ProductID = "G-1", .ProductName = "Paket", .ProductTypeNo = 6}
        Dim f As New BIS25.ProductDetailForm With {.Status = BIS25.ProductDetailForm.StatusForm.Edit, .EditedObject = Stored}
        ' The price levels its Load reads for the product: none.
        f.GetType.GetField("_SalesPrice", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(f, New List(Of SalesPriceLevel))
        Part(Of Control)(f, "ProductIDMultiTypeTextBox").Text = "G-1"
        Part(Of Control)(f, "ProductNameMultiTypeTextBox").Text = "Paket Hemat"
        Part(Of Control)(f, "SalesPriceMultiTypeTextBox").Text = "100"
        Part(Of Control)(f, "SalesOrderPriceMultiTypeTextBox").Text = "100"
        Choose(f, "WarehouseMultiColumnComboBox", "WarehouseNo", New Warehouse With {.WarehouseNo = "W1"})
        EditIsNotSavedWhenItsDeleteFails(f, Stored)
    End Sub

    ''' <summary>A voucher type edited on its screen, whose stored row the database fails to delete.</summary>
    <Fact>
    Public Sub EditedVoucherTypeIsNotSavedWhenItsDeleteFails()
        Dim Stored As New VoucherType With {.VoucherTypeNo = 1, .VoucherTypeName = "Diskon"}
        Dim f As New BIS25.VoucherTypeForm With {.Status = BIS25.VoucherTypeForm.StatusForm.Edit, .EditedObject = Stored}
        Part(Of Control)(f, "VoucherTypeNameMultiTypeTextBox").Text = "Potongan"
        EditIsNotSavedWhenItsDeleteFails(f, Stored)
    End Sub

    ''' <summary>A new field report with a photo that cannot be copied into the image folder, which is missing: the save stops
    ''' on the copy's error and writes no report naming a photo the folder lacks.</summary>
    <Fact>
    Public Sub FieldReportIsNotSavedWhenItsPhotoIsNotCopied()
        Dim Photo = IO.Path.Combine(IO.Path.GetTempPath, "FieldReportPhoto.png")
        Using Picture As New Bitmap(2, 2)
            Picture.Save(Photo)
        End Using
        Dim Folder = AlriVio.MySettings.ImageFolder
        Dim Shown As List(Of String) = Nothing
        Dim SQL = ProductEditTests.ProgramSQL()
        Dim User = SQL.LoginUser
        SQL.LoginUser = New User With {.UserName = "admin"}
        SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.XML
        AlriVio.MySettings.ImageFolder = "/NoSuchFolder/Images"
        Try
            Dim Written = Run({}, Function(Unused)
                                      Using f As New BIS25.TechnicianFieldReportForm With {.Status = BIS25.TechnicianFieldReportForm.StatusForm.Add}
                                          Choose(f, "CustomerMultiColumnComboBox", "CustomerNo", New Customer With {.CustomerNo = "C1"})
                                          Choose(f, "TechnicianMultiColumnComboBox", "TechnicianNo", New Technician With {.TechnicianNo = "T1"})
                                          Part(Of Control)(f, "TitleMultiTypeTextBox").Text = "Servis AC"
                                          Part(Of Control)(f, "DescriptionMultiTypeTextBox").Text = "Ganti freon"
                                          Part(Of PictureBox)(f, "PictureBox1").Image = New Bitmap(2, 2)
                                          f.GetType.GetField("ImagePath", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(f, Photo)
                                          Shown = POSSalesFormTests.Messages(f, "Save", False, False)
                                      End Using
                                      Return True
                                  End Function)
            Assert.Empty(Written.OfType(Of TechnicianFieldReport))
        Finally
            AlriVio.MySettings.ImageFolder = Folder
            SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.SQLServer
            SQL.LoginUser = User
        End Try
        Assert.Single(Shown)
    End Sub
End Class
