' Saves a caller-supplied batch of invoice templates in one bulk insert, as part of the Query
' class built on SQLFramework. SaveInvoiceTemplate takes one starting number from GenerateNo and
' walks the list type by type in a fixed order. It stamps consecutive No values and marks the
' first template of each type as the default, then hands the list to BulkInsertObject. Transaction
' control comes from the inherited BeginTransaction, Commit and RollBack, which are used only when
' the caller asks this method to commit. Failures are reported through OnErrorOccured and a False
' result rather than a thrown exception.
Imports ZENTAVIO.AlriVio
Imports System.Transactions
Imports IxroRel.AdoNetOOP
Imports System.Data.SqlClient
Imports System.Data.Linq
Imports IxroRel.Linq
Imports System.Web
Imports IxroRel.BusinessFramework
Imports System.Transactions.TransactionManager
Imports ZENTAVIO.AlriVio.Transaction
Imports Newtonsoft.Json

Namespace AlriVio

    Partial Public Class Query
        Inherits SQLFramework

#Region "Invoice Template"

        ''' <summary>
        ''' Returns True when the work finishes without an exception, including when there is
        ''' nothing to insert, and returns False after any exception. IsCommit and UsingTransaction
        ''' must both be True for this method to open, commit and roll back its own transaction.
        ''' With either one False, none of the three is called, so a caller batching several saves
        ''' can pass IsCommit False and commit its own transaction afterwards. IsDefault and No are
        ''' overwritten on each item taken from the type groups below.
        ''' </summary>
        Public Function SaveInvoiceTemplate(TemplateList As List(Of InvoiceTemplate), IsCommit As Boolean, Optional UsingTransaction As Boolean = True) As Boolean
            ' BeginTransaction, GenerateNo and the bulk insert all run inside this Try, so an
            ' exception from any of them ends in the Catch and becomes a False return.
            Try
                ' The same two-flag test guards Commit and RollBack below, so a transaction begun
                ' here is ended here and a caller's transaction is left alone.
                If IsCommit AndAlso UsingTransaction Then
                    ' If BeginTransaction itself throws, the Catch still calls RollBack, because
                    ' the same two flags are True there.
                    BeginTransaction()
                End If
                ' A Nothing or empty list skips GenerateNo and the insert entirely, so no starting
                ' number is requested and the method still returns True.
                If TemplateList IsNot Nothing AndAlso TemplateList.Count > 0 Then
                    Dim TempList As New List(Of InvoiceTemplate)
                    ' One starting number serves the whole batch and is not reset per type. For
                    ' example, if GenerateNo gives 10, two SalesQuotation templates get 10
                    ' and 11, and three PurchaseOrder templates then get 12, 13 and 14. A value
                    ' CInt cannot convert throws and ends in the Catch below.
                    Dim No As Integer = CInt(GenerateNo(DbTable.InvoiceTemplate, DbColumns.No))
                    ' Each group is one EnumInvoiceTemplateType (the template's
                    ' InvoiceTemplateTypeNo), so a template falls in one group at most.
                    Dim templateListPerfItem = TemplateList.Where(Function(x) x.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.SalesQuotation).ToList
                    ' Only the Count test decides whether this block runs. A type absent from the
                    ' input leaves No unchanged for the next group.
                    If templateListPerfItem IsNot Nothing AndAlso templateListPerfItem.Count > 0 Then
                        For i = 0 To templateListPerfItem.Count - 1
                            Dim obj = templateListPerfItem(i)
                            ' The first SalesQuotation template in input order becomes the default
                            ' and any later ones are set to False, whatever IsDefault they arrived
                            ' with. Reordering the input list therefore changes which template is
                            ' the default.
                            If i = 0 Then
                                obj.IsDefault = True
                            Else
                                obj.IsDefault = False
                            End If
                            ' The number is taken before the increment, so the first template
                            ' numbered in the batch gets exactly the value GenerateNo returned.
                            obj.No = No
                            ' No is an Integer, and with Visual Basic's default overflow checking
                            ' an increment past Integer.MaxValue throws an OverflowException that
                            ' the Catch turns into a False return.
                            No += 1
                        Next
                        TempList.AddRange(templateListPerfItem)
                    End If
                    ' PurchaseOrder numbers continue from where the SalesQuotation group stopped.
                    ' Example: with a start of 10, three quotations use 10 to 12, so two purchase
                    ' orders get 13 and 14 and the first of them becomes the default.
                    Dim templateListPO = TemplateList.Where(Function(x) x.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.PurchaseOrder).ToList
                    If templateListPO IsNot Nothing AndAlso templateListPO.Count > 0 Then
                        For i = 0 To templateListPO.Count - 1
                            Dim obj = templateListPO(i)
                            If i = 0 Then
                                obj.IsDefault = True
                            Else
                                obj.IsDefault = False
                            End If
                            obj.No = No
                            No += 1
                        Next
                        TempList.AddRange(templateListPO)
                    End If

                    ' Ticket templates come third in the numbering order. If the list holds no
                    ' Ticket template, this block adds nothing and SalesOrder templates start at
                    ' the next unused value.
                    Dim templateListReg = TemplateList.Where(Function(x) x.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.Ticket).ToList
                    If templateListReg IsNot Nothing AndAlso templateListReg.Count > 0 Then
                        For i = 0 To templateListReg.Count - 1
                            Dim obj = templateListReg(i)
                            If i = 0 Then
                                obj.IsDefault = True
                            Else
                                obj.IsDefault = False
                            End If
                            obj.No = No
                            No += 1
                        Next
                        TempList.AddRange(templateListReg)
                    End If

                    ' Numbers follow the order of these blocks, not the order of the input list.
                    ' Example: the input [SalesOrder A, SalesQuotation B] with a start of 10 gives
                    ' B the number 10 and A the number 11.
                    Dim templateListCustomerSO = TemplateList.Where(Function(x) x.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.SalesOrder).ToList
                    If templateListCustomerSO IsNot Nothing AndAlso templateListCustomerSO.Count > 0 Then
                        For i = 0 To templateListCustomerSO.Count - 1
                            Dim obj = templateListCustomerSO(i)
                            If i = 0 Then
                                obj.IsDefault = True
                            Else
                                obj.IsDefault = False
                            End If
                            obj.No = No
                            No += 1
                        Next
                        TempList.AddRange(templateListCustomerSO)
                    End If

                    ' Each group is marked on its own, so after all the loops the list can hold
                    ' one default per type present, for example one Adjustment default beside one
                    ' SalesQuotation default.
                    Dim templateListSC = TemplateList.Where(Function(x) x.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.Adjustment).ToList
                    If templateListSC IsNot Nothing AndAlso templateListSC.Count > 0 Then
                        For i = 0 To templateListSC.Count - 1
                            Dim obj = templateListSC(i)
                            If i = 0 Then
                                obj.IsDefault = True
                            Else
                                obj.IsDefault = False
                            End If
                            obj.No = No
                            No += 1
                        Next
                        TempList.AddRange(templateListSC)
                    End If

                    ' ItemTransferIn and ItemTransferOut are separate groups, each with its own
                    ' default, even though their numbers run on from one another.
                    Dim templateListSi = TemplateList.Where(Function(x) x.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.ItemTransferIn).ToList
                    If templateListSi IsNot Nothing AndAlso templateListSi.Count > 0 Then
                        For i = 0 To templateListSi.Count - 1
                            Dim obj = templateListSi(i)
                            If i = 0 Then
                                obj.IsDefault = True
                            Else
                                obj.IsDefault = False
                            End If
                            obj.No = No
                            No += 1
                        Next
                        TempList.AddRange(templateListSi)
                    End If

                    ' An ItemTransferOut group of one template makes that template its default and
                    ' uses up one number.
                    Dim templateListSo = TemplateList.Where(Function(x) x.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.ItemTransferOut).ToList
                    If templateListSo IsNot Nothing AndAlso templateListSo.Count > 0 Then
                        For i = 0 To templateListSo.Count - 1
                            Dim obj = templateListSo(i)
                            If i = 0 Then
                                obj.IsDefault = True
                            Else
                                obj.IsDefault = False
                            End If
                            obj.No = No
                            No += 1
                        Next
                        TempList.AddRange(templateListSo)
                    End If

                    ' ReceivedItem templates are numbered after both item transfer groups. If the
                    ' numbering so far ended at 14 and one ItemTransferIn and one ItemTransferOut
                    ' template took 15 and 16, the first ReceivedItem template gets 17.
                    Dim templateListStockReg = TemplateList.Where(Function(x) x.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.ReceivedItem).ToList
                    If templateListStockReg IsNot Nothing AndAlso templateListStockReg.Count > 0 Then
                        For i = 0 To templateListStockReg.Count - 1
                            Dim obj = templateListStockReg(i)
                            If i = 0 Then
                                obj.IsDefault = True
                            Else
                                obj.IsDefault = False
                            End If
                            obj.No = No
                            No += 1
                        Next
                        TempList.AddRange(templateListStockReg)
                    End If

                    ' Because one GenerateNo call covers every group, the grouped templates use a
                    ' contiguous range. With a start of 10 and eight grouped templates in total,
                    ' the numbers run from 10 to 17.
                    Dim templateListInstrument = TemplateList.Where(Function(x) x.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.BillOfMaterial).ToList
                    If templateListInstrument IsNot Nothing AndAlso templateListInstrument.Count > 0 Then
                        For i = 0 To templateListInstrument.Count - 1
                            Dim obj = templateListInstrument(i)
                            If i = 0 Then
                                obj.IsDefault = True
                            Else
                                obj.IsDefault = False
                            End If
                            obj.No = No
                            No += 1
                        Next
                        TempList.AddRange(templateListInstrument)
                    End If

                    ' Receiving has its own block after BillOfMaterial. Its first template becomes
                    ' the Receiving default regardless of what the ReceivedItem group set.
                    Dim templateListGRN = TemplateList.Where(Function(x) x.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.Receiving).ToList
                    If templateListGRN IsNot Nothing AndAlso templateListGRN.Count > 0 Then
                        For i = 0 To templateListGRN.Count - 1
                            Dim obj = templateListGRN(i)
                            If i = 0 Then
                                obj.IsDefault = True
                            Else
                                obj.IsDefault = False
                            End If
                            obj.No = No
                            No += 1
                        Next
                        TempList.AddRange(templateListGRN)
                    End If

                    ' The default marking here follows the same pattern as the other groups, with
                    ' numbers continuing from the Receiving group.
                    Dim templateListOnCall = TemplateList.Where(Function(x) x.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.ServiceWorkOrder).ToList
                    If templateListOnCall IsNot Nothing AndAlso templateListOnCall.Count > 0 Then
                        For i = 0 To templateListOnCall.Count - 1
                            Dim obj = templateListOnCall(i)
                            If i = 0 Then
                                ' The first OnCallNo template becomes the default; later OnCallNo
                                ' templates are cleared.
                                obj.IsDefault = True
                            Else
                                obj.IsDefault = False
                            End If
                            obj.No = No
                            No += 1
                        Next
                        TempList.AddRange(templateListOnCall)
                    End If

                    ' Journal templates are numbered after ServiceWorkOrder. If two Journal
                    ' templates both arrive with IsDefault True, the first leaves this loop as
                    ' True and the second as False.
                    Dim templateListJournal = TemplateList.Where(Function(x) x.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.Journal).ToList
                    If templateListJournal IsNot Nothing AndAlso templateListJournal.Count > 0 Then
                        For i = 0 To templateListJournal.Count - 1
                            Dim obj = templateListJournal(i)
                            If i = 0 Then
                                obj.IsDefault = True
                            Else
                                obj.IsDefault = False
                            End If
                            obj.No = No
                            No += 1
                        Next
                        TempList.AddRange(templateListJournal)
                    End If

                    ' MaterialRelease templates follow Journal. Removing or moving any block
                    ' changes the No given to every template in later groups, not only the
                    ' templates of the group moved.
                    Dim templateListStockMovement = TemplateList.Where(Function(x) x.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.MaterialRelease).ToList
                    If templateListStockMovement IsNot Nothing AndAlso templateListStockMovement.Count > 0 Then
                        For i = 0 To templateListStockMovement.Count - 1
                            Dim obj = templateListStockMovement(i)
                            If i = 0 Then
                                obj.IsDefault = True
                            Else
                                obj.IsDefault = False
                            End If
                            obj.No = No
                            No += 1
                        Next
                        TempList.AddRange(templateListStockMovement)
                    End If

                    ' WorkOrderFormula is numbered here, ahead of WorkOrder and WorkOrderMaterial
                    ' further down, which form groups of their own.
                    Dim templateListGeneralLedger = TemplateList.Where(Function(x) x.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.WorkOrderFormula).ToList
                    If templateListGeneralLedger IsNot Nothing AndAlso templateListGeneralLedger.Count > 0 Then
                        For i = 0 To templateListGeneralLedger.Count - 1
                            Dim obj = templateListGeneralLedger(i)
                            If i = 0 Then
                                obj.IsDefault = True
                            Else
                                obj.IsDefault = False
                            End If
                            obj.No = No
                            No += 1
                        Next
                        TempList.AddRange(templateListGeneralLedger)
                    End If

                    ' FakturPajak templates form their own group with their own default. The
                    ' numbering gives them no reserved range, only the next values after
                    ' WorkOrderFormula.
                    Dim templateListFinanceSales = TemplateList.Where(Function(x) x.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.FakturPajak).ToList
                    If templateListFinanceSales IsNot Nothing AndAlso templateListFinanceSales.Count > 0 Then
                        For i = 0 To templateListFinanceSales.Count - 1
                            Dim obj = templateListFinanceSales(i)
                            If i = 0 Then
                                obj.IsDefault = True
                            Else
                                obj.IsDefault = False
                            End If
                            obj.No = No
                            No += 1
                        Next
                        TempList.AddRange(templateListFinanceSales)
                    End If

                    ' PurchaseRequisition numbers continue the same shared sequence. A template
                    ' type with no block like this one reaches the insert with the No and
                    ' IsDefault it arrived with.
                    Dim templateListFinancePurchase = TemplateList.Where(Function(x) x.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.PurchaseRequisition).ToList
                    If templateListFinancePurchase IsNot Nothing AndAlso templateListFinancePurchase.Count > 0 Then
                        For i = 0 To templateListFinancePurchase.Count - 1
                            Dim obj = templateListFinancePurchase(i)
                            If i = 0 Then
                                obj.IsDefault = True
                            Else
                                obj.IsDefault = False
                            End If
                            obj.No = No
                            No += 1
                        Next
                        TempList.AddRange(templateListFinancePurchase)
                    End If

                    ' Sales and SalesOrder are distinct groups, and a template of type Sales is
                    ' matched only here.
                    Dim templateListSales = TemplateList.Where(Function(x) x.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.Sales).ToList
                    If templateListSales IsNot Nothing AndAlso templateListSales.Count > 0 Then
                        For i = 0 To templateListSales.Count - 1
                            Dim obj = templateListSales(i)
                            If i = 0 Then
                                obj.IsDefault = True
                            Else
                                obj.IsDefault = False
                            End If
                            obj.No = No
                            No += 1
                        Next
                        TempList.AddRange(templateListSales)
                    End If

                    ' Purchase is grouped apart from PurchaseOrder and PurchaseRequisition, so
                    ' each of the three can have its own default.
                    Dim templateListPurchase = TemplateList.Where(Function(x) x.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.Purchase).ToList
                    If templateListPurchase IsNot Nothing AndAlso templateListPurchase.Count > 0 Then
                        For i = 0 To templateListPurchase.Count - 1
                            Dim obj = templateListPurchase(i)
                            If i = 0 Then
                                obj.IsDefault = True
                            Else
                                obj.IsDefault = False
                            End If
                            obj.No = No
                            No += 1
                        Next
                        TempList.AddRange(templateListPurchase)
                    End If

                    ' CustomerPayment templates are numbered here. CustomerDP and
                    ' InstallmentCustomerPayment are handled by later blocks of their own.
                    Dim templateListCustomerPayment = TemplateList.Where(Function(x) x.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.CustomerPayment).ToList
                    If templateListCustomerPayment IsNot Nothing AndAlso templateListCustomerPayment.Count > 0 Then
                        For i = 0 To templateListCustomerPayment.Count - 1
                            Dim obj = templateListCustomerPayment(i)
                            If i = 0 Then
                                obj.IsDefault = True
                            Else
                                obj.IsDefault = False
                            End If
                            obj.No = No
                            No += 1
                        Next
                        TempList.AddRange(templateListCustomerPayment)
                    End If

                    ' SupplierPayment follows the CustomerPayment block, and its numbers continue
                    ' directly after it when both types are present.
                    Dim templateListSupplierPayment = TemplateList.Where(Function(x) x.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.SupplierPayment).ToList
                    If templateListSupplierPayment IsNot Nothing AndAlso templateListSupplierPayment.Count > 0 Then
                        For i = 0 To templateListSupplierPayment.Count - 1
                            Dim obj = templateListSupplierPayment(i)
                            If i = 0 Then
                                obj.IsDefault = True
                            Else
                                obj.IsDefault = False
                            End If
                            obj.No = No
                            No += 1
                        Next
                        TempList.AddRange(templateListSupplierPayment)
                    End If

                    ' WorkOrder templates are numbered here. With no WorkOrder template the block
                    ' adds nothing and the next group takes the current value of No.
                    Dim templateListProjectCost = TemplateList.Where(Function(x) x.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.WorkOrder).ToList
                    If templateListProjectCost IsNot Nothing AndAlso templateListProjectCost.Count > 0 Then
                        For i = 0 To templateListProjectCost.Count - 1
                            Dim obj = templateListProjectCost(i)
                            If i = 0 Then
                                obj.IsDefault = True
                            Else
                                obj.IsDefault = False
                            End If
                            obj.No = No
                            No += 1
                        Next
                        TempList.AddRange(templateListProjectCost)
                    End If

                    ' SWOItemOut follows WorkOrder. Its default is chosen only among SWOItemOut
                    ' templates, not among ServiceWorkOrder ones.
                    Dim templateListServicePart = TemplateList.Where(Function(x) x.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.SWOItemOut).ToList
                    If templateListServicePart IsNot Nothing AndAlso templateListServicePart.Count > 0 Then
                        For i = 0 To templateListServicePart.Count - 1
                            Dim obj = templateListServicePart(i)
                            If i = 0 Then
                                obj.IsDefault = True
                            Else
                                obj.IsDefault = False
                            End If
                            obj.No = No
                            No += 1
                        Next
                        TempList.AddRange(templateListServicePart)
                    End If

                    ' Shipping templates are numbered after SWOItemOut, using the same
                    ' first-is-default rule.
                    Dim templateListServiceCall = TemplateList.Where(Function(x) x.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.Shipping).ToList
                    If templateListServiceCall IsNot Nothing AndAlso templateListServiceCall.Count > 0 Then
                        For i = 0 To templateListServiceCall.Count - 1
                            Dim obj = templateListServiceCall(i)
                            If i = 0 Then
                                obj.IsDefault = True
                            Else
                                obj.IsDefault = False
                            End If
                            obj.No = No
                            No += 1
                        Next
                        TempList.AddRange(templateListServiceCall)
                    End If

                    ' MaterialResult is grouped apart from MaterialRelease above, and each gets
                    ' its own default.
                    Dim templateListRAD = TemplateList.Where(Function(x) x.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.MaterialResult).ToList
                    If templateListRAD IsNot Nothing AndAlso templateListRAD.Count > 0 Then
                        For i = 0 To templateListRAD.Count - 1
                            Dim obj = templateListRAD(i)
                            If i = 0 Then
                                obj.IsDefault = True
                            Else
                                obj.IsDefault = False
                            End If
                            obj.No = No
                            No += 1
                        Next
                        TempList.AddRange(templateListRAD)
                    End If

                    ' InstallmentCustomerPayment templates get their own default, separate from
                    ' the CustomerPayment group.
                    Dim templateListLoan = TemplateList.Where(Function(x) x.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.InstallmentCustomerPayment).ToList
                    If templateListLoan IsNot Nothing AndAlso templateListLoan.Count > 0 Then
                        For i = 0 To templateListLoan.Count - 1
                            Dim obj = templateListLoan(i)
                            If i = 0 Then
                                obj.IsDefault = True
                            Else
                                obj.IsDefault = False
                            End If
                            obj.No = No
                            No += 1
                        Next
                        TempList.AddRange(templateListLoan)
                    End If

                    ' DeliveryOrder and SalesDO are separate groups, so one default can exist for
                    ' each.
                    Dim templateListDO = TemplateList.Where(Function(x) x.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.DeliveryOrder).ToList
                    If templateListDO IsNot Nothing AndAlso templateListDO.Count > 0 Then
                        For i = 0 To templateListDO.Count - 1
                            Dim obj = templateListDO(i)
                            If i = 0 Then
                                obj.IsDefault = True
                            Else
                                obj.IsDefault = False
                            End If
                            obj.No = No
                            No += 1
                        Next
                        TempList.AddRange(templateListDO)
                    End If

                    ' OtherDeposit templates are numbered here, and OtherPayment is handled by the
                    ' last block.
                    Dim templateListCashReceipt = TemplateList.Where(Function(x) x.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.OtherDeposit).ToList
                    If templateListCashReceipt IsNot Nothing AndAlso templateListCashReceipt.Count > 0 Then
                        For i = 0 To templateListCashReceipt.Count - 1
                            Dim obj = templateListCashReceipt(i)
                            If i = 0 Then
                                obj.IsDefault = True
                            Else
                                obj.IsDefault = False
                            End If
                            obj.No = No
                            No += 1
                        Next
                        TempList.AddRange(templateListCashReceipt)
                    End If

                    ' SalesReturn and PurchaseReturn are separate groups, each with its own
                    ' first-in-list default.
                    Dim templateListCDN = TemplateList.Where(Function(x) x.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.SalesReturn).ToList
                    If templateListCDN IsNot Nothing AndAlso templateListCDN.Count > 0 Then
                        For i = 0 To templateListCDN.Count - 1
                            Dim obj = templateListCDN(i)
                            If i = 0 Then
                                obj.IsDefault = True
                            Else
                                obj.IsDefault = False
                            End If
                            obj.No = No
                            No += 1
                        Next
                        TempList.AddRange(templateListCDN)
                    End If

                    ' CustomerDP is grouped here and SupplierDP later. Their numbers are adjacent
                    ' only if every group between them is empty.
                    Dim templateListPrepayment = TemplateList.Where(Function(x) x.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.CustomerDP).ToList
                    If templateListPrepayment IsNot Nothing AndAlso templateListPrepayment.Count > 0 Then
                        For i = 0 To templateListPrepayment.Count - 1
                            Dim obj = templateListPrepayment(i)
                            If i = 0 Then
                                obj.IsDefault = True
                            Else
                                obj.IsDefault = False
                            End If
                            obj.No = No
                            No += 1
                        Next
                        TempList.AddRange(templateListPrepayment)
                    End If

                    ' SalesDO follows CustomerDP in the numbering order.
                    Dim templateListInvoice = TemplateList.Where(Function(x) x.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.SalesDO).ToList
                    If templateListInvoice IsNot Nothing AndAlso templateListInvoice.Count > 0 Then
                        For i = 0 To templateListInvoice.Count - 1
                            Dim obj = templateListInvoice(i)
                            If i = 0 Then
                                obj.IsDefault = True
                            Else
                                obj.IsDefault = False
                            End If
                            obj.No = No
                            No += 1
                        Next
                        TempList.AddRange(templateListInvoice)
                    End If

                    ' PurchaseReturn templates continue the sequence after SalesDO.
                    Dim templateListCreditControl = TemplateList.Where(Function(x) x.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.PurchaseReturn).ToList
                    If templateListCreditControl IsNot Nothing AndAlso templateListCreditControl.Count > 0 Then
                        For i = 0 To templateListCreditControl.Count - 1
                            Dim obj = templateListCreditControl(i)
                            If i = 0 Then
                                obj.IsDefault = True
                            Else
                                obj.IsDefault = False
                            End If
                            obj.No = No
                            No += 1
                        Next
                        TempList.AddRange(templateListCreditControl)
                    End If

                    ' Production templates are numbered here, after PurchaseReturn.
                    Dim templateListAROpeningBalance = TemplateList.Where(Function(x) x.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.Production).ToList
                    If templateListAROpeningBalance IsNot Nothing AndAlso templateListAROpeningBalance.Count > 0 Then
                        For i = 0 To templateListAROpeningBalance.Count - 1
                            Dim obj = templateListAROpeningBalance(i)
                            If i = 0 Then
                                obj.IsDefault = True
                            Else
                                obj.IsDefault = False
                            End If
                            obj.No = No
                            No += 1
                        Next
                        TempList.AddRange(templateListAROpeningBalance)
                    End If

                    ' SupplierDP gets its own default, independent of the CustomerDP group above.
                    Dim templateListAPOpeningBalance = TemplateList.Where(Function(x) x.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.SupplierDP).ToList
                    If templateListAPOpeningBalance IsNot Nothing AndAlso templateListAPOpeningBalance.Count > 0 Then
                        For i = 0 To templateListAPOpeningBalance.Count - 1
                            Dim obj = templateListAPOpeningBalance(i)
                            If i = 0 Then
                                obj.IsDefault = True
                            Else
                                obj.IsDefault = False
                            End If
                            obj.No = No
                            No += 1
                        Next
                        TempList.AddRange(templateListAPOpeningBalance)
                    End If

                    ' WorkOrderMaterial is grouped separately from WorkOrder and WorkOrderFormula.
                    Dim templateListGLOpeningBalance = TemplateList.Where(Function(x) x.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.WorkOrderMaterial).ToList
                    If templateListGLOpeningBalance IsNot Nothing AndAlso templateListGLOpeningBalance.Count > 0 Then
                        For i = 0 To templateListGLOpeningBalance.Count - 1
                            Dim obj = templateListGLOpeningBalance(i)
                            If i = 0 Then
                                obj.IsDefault = True
                            Else
                                obj.IsDefault = False
                            End If
                            obj.No = No
                            No += 1
                        Next
                        TempList.AddRange(templateListGLOpeningBalance)
                    End If

                    ' OtherPayment is the last group, so its templates take the highest numbers in
                    ' the batch. Example: if earlier groups used 10 to 20, two OtherPayment
                    ' templates get 21 and 22.
                    Dim templateListARAPGLPayment = TemplateList.Where(Function(x) x.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.OtherPayment).ToList
                    If templateListARAPGLPayment IsNot Nothing AndAlso templateListARAPGLPayment.Count > 0 Then
                        For i = 0 To templateListARAPGLPayment.Count - 1
                            Dim obj = templateListARAPGLPayment(i)
                            If i = 0 Then
                                obj.IsDefault = True
                            Else
                                obj.IsDefault = False
                            End If
                            obj.No = No
                            No += 1
                        Next
                        TempList.AddRange(templateListARAPGLPayment)
                    End If

                    ' The whole input list is inserted, not only the templates picked up by the
                    ' groups above. A template whose type no group names is still saved,
                    ' with the No and IsDefault it arrived with.
                    BulkInsertObject(TemplateList.ToArray)
                End If

                ' Commit and RollBack run only when this method opened the transaction. A Nothing or
                ' empty list also reaches this commit.
                If IsCommit AndAlso UsingTransaction Then
                    ' Commit runs after BulkInsertObject returns. An exception from Commit itself
                    ' also goes to the Catch, which then calls RollBack.
                    Commit()
                End If

                ' True means no exception was raised, not that any row was written, since a
                ' Nothing or empty list also ends here.
                Return True
            Catch ex As Exception
                ' With IsCommit or UsingTransaction False, nothing is rolled back here, so undoing
                ' any partial work is left to the caller after a False return.
                If IsCommit AndAlso UsingTransaction Then
                    RollBack()
                End If

                ' The exception is not rethrown. Only its message reaches OnErrorOccured, inside a
                ' Critical ErrorInfo with the code 1, so the stack trace and exception type are
                ' not passed on.
                OnErrorOccured(Me, New ErrorInfo(1, ex.Message, ErrorInfo.ErrorType.Critical))
                ' Callers learn of the failure only from this False and the error event raised
                ' just above.
                Return False
            End Try
        End Function

#End Region

    End Class

End Namespace
