Imports ZENTAVIO.AlriVio
Imports IxroRel.CRUDUtil
Imports IxroRel.AdoNetOOP
Imports IxroRel.ValidationUtil
Imports DevExpress.XtraPivotGrid
Imports BIS.ViewModel
Imports IxroRel
Imports GarvaRia


Partial Public Class BISGlobalFunction

    ''' <summary>
    ''' Opens the read-only view of the earlier copy of a record held in the user log entry with
    ''' this LogNo. It does nothing and shows no message if no entry matches, if the entry holds no
    ''' earlier copy, or if its SourceNo has no branch below.
    ''' </summary>
    Public Shared Sub ShowOldObject(ByVal UserLogDataNo As Long)
        Dim lsTemp As List(Of ZENTAVIO.UserLog)
        Dim o As ZENTAVIO.UserLog = Nothing

        ' Rows are selected by LogNo. Only the first returned row is used, so any further rows
        ' that share the same number are ignored.
        lsTemp = SQL.SelectTable(Of ZENTAVIO.UserLog)(DbColumns.LogNo, UserLogDataNo, "")
        ' A Nothing result and an empty list are handled the same way. Both leave o as Nothing, so
        ' no screen opens.
        If Not lsTemp Is Nothing AndAlso lsTemp.Count > 0 Then
            o = lsTemp(0)
        Else
            o = Nothing
        End If

        If Not o Is Nothing Then
            ' Entries without an earlier copy are skipped before SourceNo is read. No view method
            ' is ever called with an entry whose OldObject is Nothing.
            If Not o.OldObject Is Nothing Then
                ' SourceNo picks the module's view screen. Each branch compares against one
                ' distinct value, so the order of the branches does not change the result. A value
                ' listed twice would only ever reach its first branch. Numbers without a branch
                ' fall through and nothing opens. These include 23, 26, 33, 35, 38, 43 to 45, 80,
                ' 81, 123 and anything above 124. Each view method gets the whole log entry, not
                ' just OldObject.
                If o.SourceNo = 4 Then
                    Call ShowViewSalesForm(o)
                ElseIf o.SourceNo = 1 OrElse o.SourceNo = 2 Then
                    Call ShowViewAdjusmentForm(o)
                ElseIf o.SourceNo = 3 Then
                    Call ShowViewPurchaseForm(o)
                ElseIf o.SourceNo = 5 Then
                    Call ShowViewPurchaseReturnForm(o)
                ElseIf o.SourceNo = 6 Then
                    Call ShowViewSalesReturnForm(o)
                ElseIf o.SourceNo = 7 Then
                    Call ShowViewJournalVoucherForm(o)
                ElseIf o.SourceNo = 8 Then
                    Call ShowViewOtherPaymentForm(o)
                ElseIf o.SourceNo = 9 Then
                    Call ShowViewOtherDepositForm(o)
                ElseIf o.SourceNo = 10 Then
                    Call ShowViewSupplierPaymnetForm(o)
                ElseIf o.SourceNo = 11 Then
                    Call ShowViewCustomerPaymnetForm(o)
                ElseIf o.SourceNo = 12 Then
                    Call ShowViewReceivedItemForm(o)
                ElseIf o.SourceNo = 13 Then
                    Call ShowViewSupplierDPForm(o)
                ElseIf o.SourceNo = 14 Then
                    Call ShowViewCustomerDPForm(o)
                ElseIf o.SourceNo = 15 Then
                    Call ShowViewDeliveryOrderForm(o)
                ElseIf o.SourceNo = 16 Then
                    Call ShowViewFixedAssetForm(o)
                ElseIf o.SourceNo = 17 Then
                    Call ShowViewRecurringForm(o)
                ElseIf o.SourceNo = 18 Then
                    Call ShowViewItemTransferInForm(o)
                ElseIf o.SourceNo = 19 Then
                    Call ShowViewItemTransferOutForm(o)
                ElseIf o.SourceNo = 20 Then
                    Call ShowViewProductionForm(o)
                ElseIf o.SourceNo = 21 Then
                    Call ShowViewMaterialReleaseForm(o)
                ElseIf o.SourceNo = 22 Then
                    Call ShowViewMaterialResultForm(o)
                ElseIf o.SourceNo = 24 Then
                    Call ShowViewLotteryScheduleForm(o)
                ElseIf o.SourceNo = 25 Then
                    Call ShowViewTicketForm(o)
                ElseIf o.SourceNo = 27 Then
                    Call ShowViewSalesQuotationForm(o)
                ElseIf o.SourceNo = 28 Then
                    Call ShowViewSalesOrderForm(o)
                ElseIf o.SourceNo = 29 Then
                    Call ShowViewShippingForm(o)
                ElseIf o.SourceNo = 30 Then
                    Call ShowViewServiceWorkOrderForm(o)
                ElseIf o.SourceNo = 31 Then
                    Call ShowViewTechnicianFieldReportForm(o)
                ElseIf o.SourceNo = 32 Then
                    Call ShowViewPurchaseOrderForm(o)
                ElseIf o.SourceNo = 34 Then
                    Call ShowViewPOSSalesForm(o)
                ElseIf o.SourceNo = 36 Then
                    Call ShowViewSupplierForm(o)
                ElseIf o.SourceNo = 37 Then
                    Call ShowViewCustomerForm(o)
                ElseIf o.SourceNo = 39 Then
                    Call ShowViewServiceForm(o)
                ElseIf o.SourceNo = 41 Then
                    Call ShowViewAdvanceReportForm(o)
                ElseIf o.SourceNo = 42 Then
                    Call ShowViewChangeSNForm(o)
                ElseIf o.SourceNo = 46 Then
                    Call ShowViewTableReservationForm(o)
                ElseIf o.SourceNo = 47 Then
                    Call ShowViewSalesmanAttendenceForm(o)
                ElseIf o.SourceNo = 48 Then
                ElseIf o.SourceNo = 49 Then
                    Call ShowViewRejectReasonForm(o)
                ElseIf o.SourceNo = 50 Then
                ElseIf o.SourceNo = 51 Then
                    Call ShowViewSalesmanForm(o)
                ElseIf o.SourceNo = 52 Then
                    Call ShowViewAttributeForm(o)
                ElseIf o.SourceNo = 53 Then
                    Call ShowViewFixedAssetTypeForm(o)
                ElseIf o.SourceNo = 54 Then
                    Call ShowViewBudgetForm(o)
                ElseIf o.SourceNo = 55 Then
                    Call ShowViewCollectorForm(o)
                ElseIf o.SourceNo = 56 Then
                    Call ShowViewPointForm(o)
                ElseIf o.SourceNo = 57 Then
                    Call ShowViewSalesTeamForm(o)
                ElseIf o.SourceNo = 58 Then
                    Call ShowViewWareHouseForm(o)
                ElseIf o.SourceNo = 59 Then
                    Call ShowViewTaxForm(o)
                ElseIf o.SourceNo = 60 Then
                    Call ShowViewTermForm(o)
                ElseIf o.SourceNo = 61 Then
                    Call ShowViewShipmentForm(o)
                ElseIf o.SourceNo = 62 Then
                    Call ShowViewCustomerTypeForm(o)
                ElseIf o.SourceNo = 63 Then
                    Call ShowViewTransactionPointTypeForm(o)
                ElseIf o.SourceNo = 64 Then
                    Call ShowViewPaymentMethodeForm(o)
                ElseIf o.SourceNo = 65 Then
                    Call ShowViewSupplierTypeForm(o)
                ElseIf o.SourceNo = 66 Then
                    Call ShowViewProspectiveCustomerForm(o)
                ElseIf o.SourceNo = 67 Then
                    Call ShowViewContactForm(o)
                ElseIf o.SourceNo = 68 Then
                    Call ShowViewGroupForm(o)
                ElseIf o.SourceNo = 69 Then
                    Call ShowViewCostCenterForm(o)
                ElseIf o.SourceNo = 70 Then
                    Call ShowViewCurrencyForm(o)
                ElseIf o.SourceNo = 71 Then
                    Call ShowViewTicketDepartmentform(o)
                ElseIf o.SourceNo = 72 Then
                    Call ShowViewVoucherTypeform(o)
                ElseIf o.SourceNo = 73 Then
                    Call ShowViewTicketCategoryform(o)
                ElseIf o.SourceNo = 74 Then
                    Call ShowViewCategoryform(o)
                ElseIf o.SourceNo = 75 Then
                    Call ShowViewConvertionCostform(o)
                ElseIf o.SourceNo = 76 Then
                    Call ShowViewProductionDepartmentform(o)
                ElseIf o.SourceNo = 77 Then
                    Call ShowViewWorkOrderForm(o)
                ElseIf o.SourceNo = 78 Then
                    Call ShowViewBillOfMaterialform(o)
                ElseIf o.SourceNo = 79 Then
                    Call ShowViewProductform(o)
                ElseIf o.SourceNo = 82 Then
                    Call ShowViewAccountform(o)
                ElseIf o.SourceNo = 83 Then
                    ' Source 83 has its own shipping view, separate from source 29. A new branch
                    ' for either number must keep the two apart.
                    Call ShowViewShippingForm2(o)
                ElseIf o.SourceNo = 84 Then
                    Call ShowViewReceivingform(o)
                ElseIf o.SourceNo = 85 Then
                    ' Source 85 has its own receiving view, separate from source 84.
                    Call ShowViewReceivingForm2(o)
                ElseIf o.SourceNo = 86 Then
                    Call ShowViewWareHouseTransferform(o)
                ElseIf o.SourceNo = 87 Then
                    Call ShowViewPOSVoucherform(o)
                ElseIf o.SourceNo = 88 Then
                    Call ShowViewPrinterform(o)
                ElseIf o.SourceNo = 89 Then
                    Call ShowViewPrizeform(o)
                ElseIf o.SourceNo = 90 Then
                    Call ShowViewSalesVoucherform(o)
                ElseIf o.SourceNo = 91 Then
                    Call ShowViewUserform(o)
                ElseIf o.SourceNo = 92 Then
                    Call ShowViewRoleForm(o)
                ElseIf o.SourceNo = 93 Then
                    Call ShowViewProductSerialNumberForm(o)
                ElseIf o.SourceNo = 94 Then
                    Call ShowViewPurchaseRequisitionForm(o)
                ElseIf o.SourceNo = 95 Then
                    Call ShowViewRoomReservationForm(o)
                ElseIf o.SourceNo = 96 Then
                    Call ShowViewPromoForm(o)
                ElseIf o.SourceNo = 97 Then
                    Call ShowViewRoomForm(o)
                ElseIf o.SourceNo = 98 Then
                    Call ShowViewLokerForm(o)
                ElseIf o.SourceNo = 99 Then
                    Call ShowViewFeedbackForm(o)
                ElseIf o.SourceNo = 100 Then
                    Call ShowViewAreaForm(o)
                ElseIf o.SourceNo = 101 Then
                    Call ShowViewTemplateForm(o)
                ElseIf o.SourceNo = 102 Then
                    Call ShowViewRegionForm(o)
                ElseIf o.SourceNo = 103 Then
                    Call ShowViewBranchForm(o)
                ElseIf o.SourceNo = 104 Then
                    Call ShowViewCountryForm(o)
                ElseIf o.SourceNo = 105 Then
                    Call ShowViewProvinceForm(o)
                ElseIf o.SourceNo = 106 Then
                    Call ShowViewCityForm(o)
                ElseIf o.SourceNo = 107 Then
                    Call ShowViewQueueDepartmentForm(o)
                ElseIf o.SourceNo = 108 Then
                    Call ShowViewRoomStatusForm(o)
                ElseIf o.SourceNo = 109 Then
                    Call ShowViewLockerStatusForm(o)
                ElseIf o.SourceNo = 110 Then
                    Call ShowViewTherapystStatusForm(o)
                ElseIf o.SourceNo = 111 Then
                    Call ShowViewTableStatusForm(o)
                ElseIf o.SourceNo = 112 Then
                    Call ShowViewTechnicianForm(o)
                ElseIf o.SourceNo = 113 Then
                    Call ShowViewTechnicianTypeForm(o)
                ElseIf o.SourceNo = 114 Then
                    Call ShowViewBrandForm(o)
                ElseIf o.SourceNo = 115 Then
                    Call ShowViewPOSRequestInfoForm(o)
                ElseIf o.SourceNo = 116 Then
                    Call ShowViewServiceHistoryForm(o)
                ElseIf o.SourceNo = 117 Then
                    Call ShowViewTherapystForm(o)
                ElseIf o.SourceNo = 118 Then
                    Call ShowViewTableForm(o)
                ElseIf o.SourceNo = 119 Then
                    Call ShowViewNewsForm(o)
                ElseIf o.SourceNo = 40 Then
                    Call ShowViewProductDetailForm(o)
                ElseIf o.SourceNo = 120 Then
                    Call ShowViewJournalTemplateForm(o)
                ElseIf o.SourceNo = 121 Then
                    Call ShowViewEFakturForm(o)
                ElseIf o.SourceNo = 122 Then
                    Call ShowViewSPTTahunanForm(o)
                ElseIf o.SourceNo = 124 Then
                    ' The chain skips 123 and stops at 124. A log entry with a higher or skipped
                    ' SourceNo passes every test and ends without opening a screen.
                    Call ShowViewJobTypeform(o)
                End If
            End If
        End If


    End Sub


End Class
