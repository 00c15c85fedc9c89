' Saves and deletes invoice templates, sales orders, purchase requisitions, and table and room
' reservations. The methods build on the inherited SQLFramework queue: a method opens a
' transaction, queues work through AddDeleteQuery, AddDeleteTransactionObject or
' AddInsertTransactionObject, and ends with Commit. Any exception leads to RollBack and an
' OnErrorOccured report with a Critical ErrorInfo. Delete methods that take OldObject run their
' reference and authorization checks only when IsCommit is True, and only then write the delete
' log and commit; with False, the queued work stays in the open transaction for the caller.
' Failures return False, either explicitly or as the Boolean default when a Catch block falls
' through.
Imports System.Xml.Linq
Imports ZENTAVIO.AlriVio.Query
Imports Newtonsoft.Json
Imports IxroRel.AdoNetOOP

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Delete"


#Region "Sales"

    ''' <summary>
    ''' Queues a delete of InvoiceTemplate rows whose No equals itself, which in SQL holds for every
    ''' row whose No is not null. UsingTransaction lets a caller that already holds a transaction
    ''' skip BeginTransaction, Commit and RollBack here, and Commit also needs IsCommit.
    ''' </summary>
    Public Function DeleteInvoiceTemplate(ByVal IsCommit As Boolean, Optional UsingTransaction As Boolean = True) As Boolean

        Try


            If UsingTransaction Then BeginTransaction()

            AddDeleteQuery(DbTable.InvoiceTemplate, DbColumns.No & " = " & DbColumns.No)

            If IsCommit AndAlso UsingTransaction Then Commit()

            Return True

        Catch ex As Exception

            ' RollBack runs only when this method opened the transaction, so a transaction owned
            ' by the caller is not ended here.
            If UsingTransaction Then
                RollBack()
            End If

            OnErrorOccured(Me, New ErrorInfo(EnumErrorMsgType.GeneralError, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Deletes only the listed templates, by their No values, in one IN statement. A null or empty
    ''' list queues nothing but still returns True, and still commits when both flags are set.
    ''' </summary>
    Public Function DeleteInvoiceTemplate(ByVal EditedTemplateList As List(Of InvoiceTemplate), ByVal IsCommit As Boolean, Optional UsingTransaction As Boolean = True) As Boolean

        Try


            If UsingTransaction Then BeginTransaction()

            If EditedTemplateList IsNot Nothing AndAlso EditedTemplateList.Count > 0 Then
                ' No values are joined unquoted; for example, Nos 3, 7 and 12 give " IN (3,7,12)",
                ' which is appended to the column name to form the delete condition.
                Dim ListOfID = (From Temp In EditedTemplateList Select Temp.No).ToArray
                Dim Filter As String = " IN (" & String.Join(",", ListOfID) & ")"

                AddDeleteQuery(DbTable.InvoiceTemplate, DbColumns.No & Filter)

            End If


            If IsCommit AndAlso UsingTransaction Then Commit()


            Return True

        Catch ex As Exception

            If UsingTransaction Then
                RollBack()
            End If

            OnErrorOccured(Me, New ErrorInfo(EnumErrorMsgType.GeneralError, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Deletes a sales order after reversing the stock effects of its details. The reference and
    ''' authorization checks run only with IsCommit True, but the validation check applies in both
    ''' modes.
    ''' </summary>
    Public Function DeleteSO(ByVal EditedSO As SalesOrder, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim AuthData As User = Nothing


        If IsCommit Then
            Dim CountSalesOrder As Double = 0
            ' SelectRecord with Count returns the number of rows holding this order number. The
            ' purchase order, delivery order and sales detail counts must all be zero; the first
            ' non-zero count reports an error naming the order's ID and returns before any
            ' transaction opens.
            CountSalesOrder = SelectRecord("Count", DbTable.PurchaseOrderDetail & _NOLOCK, DbColumns.SalesOrderNo, DbColumns.SalesOrderNo, EditedSO.SalesOrderNo)

            If CountSalesOrder > 0 Then
                OnErrorOccured(Me, New ErrorInfo(EnumErrorMsgType.GeneralError, String.Format("Sales Order {0} tidak bisa dihapus karena terdapat di menu Purchase Order", EditedSO.SalesOrderID), ErrorInfo.ErrorType.Critical))
                Return False
            End If

            CountSalesOrder = SelectRecord("Count", DbTable.DeliveryOrderDetail & _NOLOCK, DbColumns.SalesOrderNo, DbColumns.SalesOrderNo, EditedSO.SalesOrderNo)

            If CountSalesOrder > 0 Then
                OnErrorOccured(Me, New ErrorInfo(EnumErrorMsgType.GeneralError, String.Format("Sales Order {0} tidak bisa dihapus karena terdapat di menu Delivery Order", EditedSO.SalesOrderID), ErrorInfo.ErrorType.Critical))
                Return False
            End If

            CountSalesOrder = SelectRecord("Count", DbTable.SalesDetail & _NOLOCK, DbColumns.SalesOrderNo, DbColumns.SalesOrderNo, EditedSO.SalesOrderNo)

            If CountSalesOrder > 0 Then
                OnErrorOccured(Me, New ErrorInfo(EnumErrorMsgType.GeneralError, String.Format("Sales Order {0} tidak bisa dihapus karena terdapat di menu Penjualan", EditedSO.SalesOrderID), ErrorInfo.ErrorType.Critical))
                Return False
            End If

            If Not CheckDeleteAuthorization(ModuleItemTypes.SO, AuthData) Then
                Return False
            Else
                ' Single quotes in the order number are doubled so the literal stays intact inside
                ' the condition; for example, O'1 becomes 'O''1'. The row is also restricted to
                ' the SalesOrder source number.
                AddDeleteQuery(DbTable.CustomerLogs, DbColumns.RefNo & " = '" & Replace(EditedSO.SalesOrderNo, "'", "''") & "' AND " & DbColumns.SourceNo & " = " & EnumSource.SalesOrder)
            End If
        End If

        ' A validated order can still be deleted by the user who validated it; any other login
        ' user is refused.
        If EditedSO.HasValidate AndAlso EditedSO.ValidateBy <> _LoginUser.UserName Then
            OnErrorOccured(Me, New ErrorInfo(EnumErrorMsgType.None, "Data sudah divalidasi", ErrorInfo.ErrorType.Critical))
            Return False
        End If

        Try
            BeginTransaction(_TransactionIsoLevel)
            ' The snapshot is read before anything is queued for deletion, so the log written at
            ' commit holds the order as it was.
            OldObject = GetOldObjectXML(EditedSO.SalesOrderNo, EnumSource.SalesOrder)
            Dim PQList As New List(Of String)
            'Update Product
            Dim ListOfSalesOrderDetail = SelectTable(Of SalesOrderDetail)(String.Format("{0}='{1}'", DbColumns.SalesOrderNo, Replace(EditedSO.SalesOrderNo, "'", "''")), -1)

            Dim listofsalesordercombi = SelectTable(Of SalesOrderDetailCombination)(String.Format("{0}='{1}'", DbColumns.SalesOrderNo, Replace(EditedSO.SalesOrderNo, "'", "''")), -1)
            ' Each detail reverses its own quantity. The linked quotation detail receives
            ' -TotalQty with PQList passed along, and PQList is read afterwards as a list of
            ' quotation numbers. For an order that is not closed, the product and warehouse
            ' counters also receive -TotalQty in their last quantity argument; a detail with
            ' TotalQty 5 sends -5 to each of these calls.
            For index1 As Integer = 0 To ListOfSalesOrderDetail.Count - 1

                Dim SOD = ListOfSalesOrderDetail(index1)

                ' TotalQty is rounded to four decimals once, so the same value is subtracted from
                ' the quotation, the product and the warehouse.
                SOD.TotalQty = RoundDecimal(SOD.TotalQty, 4)
                UpdateQuotationDetail(SOD.SalesQuotationDetailNo, SOD.SalesQuotationNo, -(SOD.TotalQty), PQList)
                If EditedSO.IsClosed = False Then
                    UpdateProductQty(SOD.ProductNo, 0, 0, 0, 0, 0, 0, -(SOD.TotalQty))
                    UpdateWarehouseItem(SOD.ProductNo, SOD.WarehouseNo, 0, 0, 0, 0, 0, 0, 0, -(SOD.TotalQty))
                End If

                Dim sn = SelectTable(Of SalesOrderSN)(String.Format("{0}='{1}'", DbColumns.SalesOrderDetailNo, SOD.SalesOrderDetailNo))
                For index2 As Integer = 0 To sn.Count - 1
                    Dim findsn = sn(index2)
                    findsn.Qty = RoundDecimal(findsn.Qty, 4)

                    ' Serial quantities are scaled by the detail's ConvertionValue before
                    ' reversal; for example, Qty 2 with ConvertionValue 12 removes 24 from the
                    ' serial number and from its warehouse entry.
                    Dim sodsn = RoundDecimal(findsn.Qty * SOD.ConvertionValue, 4)
                    Dim detailsn As SalesSN = Nothing
                    If EditedSO.IsClosed = False Then
                        UpdateSNQty(findsn.ProductSerialNumberNo, 0, 0, 0, 0, 0, 0, 0, -(sodsn))
                        UpdateProductSNWarehouse(findsn.ProductSerialNumberNo, SOD.WarehouseNo, 0, 0, 0, 0, 0, 0, 0, -(sodsn))
                    End If
                Next
                If listofsalesordercombi IsNot Nothing Then
                    ' Combination rows were loaded once for the whole order and are matched here
                    ' by detail number, so no query runs per detail.
                    Dim SOcombinfind = (From X In listofsalesordercombi Where X.SalesOrderDetailNo = SOD.SalesOrderDetailNo).ToList
                    For index2 As Integer = 0 To SOcombinfind.Count - 1

                        Dim scf = SOcombinfind(index2)

                        UpdateCombinationQty(scf.CombinationNo, SOD.ProductNo, 0, 0, -(scf.Qty), 0, 0, 0, 0, 0, SOD.WarehouseNo)

                    Next
                End If

            Next

            ' After all details are reversed, each collected quotation is loaded and passed to
            ' UpdateSQStatus, once per entry in PQList.
            For index3 As Integer = 0 To PQList.Count - 1
                Dim pq = PQList(index3)
                UpdateSQStatus(SelectObject(Of SalesQuotation)(DbColumns.SalesQuotationNo, pq), True)
            Next
            ' Child rows (serials, details, combinations) are queued for deletion before the order
            ' object itself.
            AddDeleteQuery(DbTable.SalesOrderSN, DbColumns.SalesOrderNo, EditedSO.SalesOrderNo)
            AddDeleteQuery(DbTable.SalesOrderDetail, DbColumns.SalesOrderNo, EditedSO.SalesOrderNo)
            AddDeleteQuery(DbTable.SalesOrderDetailCombination, DbColumns.SalesOrderNo, EditedSO.SalesOrderNo)
            AddDeleteTransactionObject(EditedSO)
            ' Without IsCommit, the log and commit are left to the caller, who still holds the
            ' open transaction.
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedSO.SalesOrderNo, EditedSO.SalesOrderID, EnumSource.SalesOrder, "SO", Nothing, OldObject)
                Commit()
            End If

            Return True
        Catch ex As Exception
            RollBack()

            OnErrorOccured(Me, New ErrorInfo(EnumErrorMsgType.DeleteTablePOFailed, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try

    End Function

#End Region

#Region "Purchase Request"


    ''' <summary>
    ''' Writes a purchase requisition and its details, normalising each detail's unit and
    ''' recomputing its ordered and received totals before queuing the insert. The log action is
    ''' Insert when IsCommit is True and Update otherwise, and a transaction is opened only in the
    ''' first case.
    ''' </summary>
    Public Function SavePurchaseRequisition(ByVal NewPO As PurchaseRequisition, PODetails As List(Of PurchaseRequisitionDetail), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean

        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)

                InsertLog(EnumActionType.Insert, NewPO.PurchaseRequisitionNo, NewPO.PurchaseRequisitionID, EnumSource.PurchaseRequisition, "Permintaan Pembelian", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewPO.PurchaseRequisitionNo, NewPO.PurchaseRequisitionID, EnumSource.PurchaseRequisition, "Permintaan Pembelian", Nothing, OldObject)
            End If

            Dim listSO As New List(Of String)
            Dim Number = 1


            For index = 0 To PODetails.Count - 1

                Dim POD = PODetails(index)

                POD.Qty = RoundDecimal(POD.Qty, 4)
                Dim MasterProduct = SelectObject(Of Product)(DbColumns.ProductNo, POD.ProductNo)
                Dim ListOfProductUnit = SelectProductUnitByProductNo(POD.ProductNo)
                ' A blank unit, or the product's base unit compared case-insensitively, gives
                ' conversion 1. Otherwise, the first product unit with exactly the same name
                ' supplies the factor, and an unknown name falls back to the base unit with factor
                ' 1.
                If POD.UnitName.Trim = "" Then
                    POD.UnitName = MasterProduct.Unit
                    POD.ConvertionValue = 1
                ElseIf POD.UnitName.ToUpper = MasterProduct.Unit.ToUpper Then
                    POD.ConvertionValue = 1
                Else
                    Dim FilterPU = (From PU In ListOfProductUnit Where PU.UnitName = POD.UnitName Select PU)

                    If FilterPU.Count > 0 Then
                        POD.ConvertionValue = FilterPU.ToList(0).ConvertionValue
                    Else
                        POD.UnitName = MasterProduct.Unit
                        POD.ConvertionValue = 1
                    End If
                End If
                ' TotalQty is in base units; for example, Qty 3 of a unit with ConvertionValue 12
                ' gives 36.
                POD.TotalQty = RoundDecimal(POD.ConvertionValue * POD.Qty, 4)
                ' QtyOrder sums the TotalQty of purchase order details linked to this requisition
                ' detail, so both sides of the closing comparison below are in base units.
                POD.QtyOrder = RoundDecimal(SelectRecord("Sum", DbTable.PurchaseOrderDetail, DbColumns.TotalQty, DbColumns.PurchaseRequisitionDetailNo, POD.PurchaseRequisitionDetailNo), 4)
                POD.QtyReceived = RoundDecimal(SUMQtyReceivedPurchaseRequisition(POD.PurchaseRequisitionDetailNo), 4)

                POD.QtyOrder = RoundDecimal(POD.QtyOrder, 4)
                ' A detail already marked closed stays closed. Otherwise it closes once the
                ' ordered quantity reaches the requested total: 36 ordered of 36 closes it, while
                ' 30 leaves it open.
                If Not POD.IsClosed Then
                    If POD.QtyOrder < POD.TotalQty Then
                        POD.IsClosed = False
                    Else
                        POD.IsClosed = True
                    End If
                End If

                AddInsertTransactionObject(POD)

            Next

            ' UpdatePQStatus runs after every detail has been queued and before the header object
            ' is queued.
            UpdatePQStatus(NewPO, False)

            AddInsertTransactionObject(NewPO)

            Commit()

            Return True
        Catch ex As Exception
            RollBack()

            OnErrorOccured(Me, New ErrorInfo(EnumErrorMsgType.InsertTablePOFailed, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try

    End Function

    ''' <summary>
    ''' With IsCommit, deletion is refused when any purchase order detail refers to the requisition
    ''' number, and delete authorization is checked next. The validation check applies in both
    ''' modes.
    ''' </summary>
    Public Function DeletePurchaseRequisition(ByVal EditedPO As PurchaseRequisition, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim AuthData As User = Nothing

        If IsCommit Then
            Dim CountPO As Double = 0
            CountPO = SelectRecord("Count", DbTable.PurchaseOrderDetail & _NOLOCK, DbColumns.PurchaseOrderNo, DbColumns.PurchaseRequisitionNo, EditedPO.PurchaseRequisitionNo)

            If CountPO > 0 Then
                OnErrorOccured(Me, New ErrorInfo(EnumErrorMsgType.GeneralError, "Permintaan Pembelian " & EditedPO.PurchaseRequisitionID & " tidak bisa dihapus karena terdapat di PO", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            If Not CheckDeleteAuthorization(ModuleItemTypes.PermintaanPembelian, AuthData) Then
                Return False
            End If

        End If

        If EditedPO.HasValidate AndAlso EditedPO.ValidateBy <> _LoginUser.UserName Then
            OnErrorOccured(Me, New ErrorInfo(EnumErrorMsgType.None, "Data sudah divalidasi", ErrorInfo.ErrorType.Critical))
            Return False
        End If


        Try
            BeginTransaction(_TransactionIsoLevel)

            ' The snapshot is taken inside the transaction before anything is queued for deletion,
            ' and it is returned to the caller through OldObject.
            OldObject = GetOldObjectXML(EditedPO.PurchaseRequisitionNo, EnumSource.PurchaseRequisition)

            ' Details are queued for deletion before the requisition header.
            AddDeleteQuery(DbTable.PurchaseRequisitionDetail, DbColumns.PurchaseRequisitionNo, EditedPO.PurchaseRequisitionNo)

            AddDeleteTransactionObject(EditedPO)

            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedPO.PurchaseRequisitionNo, EditedPO.PurchaseRequisitionID, EnumSource.PurchaseRequisition, "Permintaan Pembelian", Nothing, OldObject)
                Commit()
            End If

            Return True
        Catch ex As Exception
            RollBack()

            OnErrorOccured(Me, New ErrorInfo(EnumErrorMsgType.DeleteTablePOFailed, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try

    End Function

#End Region

#Region "Reservation"

    ''' <summary>
    ''' Logs an Insert when IsCommit is True and an Update otherwise, then queues the reservation
    ''' for insert and commits. The reservation number is logged as text, with no ID.
    ''' </summary>
    Public Function SaveTableReservation(ByVal NewReservasi As TableReservation, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean

        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)

                InsertLog(EnumActionType.Insert, NewReservasi.TableReservationNo.ToString, Nothing, EnumSource.TableReservation, "Reservasi Meja", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewReservasi.TableReservationNo.ToString, Nothing, EnumSource.TableReservation, "Reservasi Meja", Nothing, OldObject)
            End If

            AddInsertTransactionObject(NewReservasi)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(EnumErrorMsgType.InsertTableTableReservationFailed, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Only authorization is checked, and only when IsCommit is True; reservations have no
    ''' validation check.
    ''' </summary>
    Public Function DeleteTableReservation(ByVal EditedReservasi As TableReservation, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim AuthData As User = Nothing

        If IsCommit Then
            If Not CheckDeleteAuthorization(ModuleItemTypes.TableReservation, AuthData) Then
                Return False
            End If
        End If

        Try
            BeginTransaction(_TransactionIsoLevel)

            ' The reservation number is converted to text to match the key used when the
            ' reservation was logged on save.
            OldObject = GetOldObjectXML(EditedReservasi.TableReservationNo.ToString, EnumSource.TableReservation)

            AddDeleteTransactionObject(EditedReservasi)

            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedReservasi.TableReservationNo.ToString, Nothing, EnumSource.TableReservation, "Reservasi Meja", Nothing, OldObject)
                Commit()
            End If

            Return True
        Catch ex As Exception
            RollBack()

            OnErrorOccured(Me, New ErrorInfo(EnumErrorMsgType.DeleteTableTableReservationFailed, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try

    End Function

    ''' <summary>
    ''' Follows the same steps as the table reservation save, but for rooms, and reports failures
    ''' with the same error message type.
    ''' </summary>
    Public Function SaveRoomReservation(ByVal NewReservasi As RoomReservation, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean

        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)

                InsertLog(EnumActionType.Insert, NewReservasi.RoomReservationNo.ToString, Nothing, EnumSource.RoomReservation, "Reservasi Ruangan", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewReservasi.RoomReservationNo.ToString, Nothing, EnumSource.RoomReservation, "Reservasi Ruangan", Nothing, OldObject)
            End If

            AddInsertTransactionObject(NewReservasi)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(EnumErrorMsgType.InsertTableTableReservationFailed, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Mirrors the table reservation delete for rooms: authorization is checked only with IsCommit,
    ''' the snapshot is returned through OldObject, and the log and commit follow only with
    ''' IsCommit.
    ''' </summary>
    Public Function DeleteRoomReservation(ByVal EditedReservasi As RoomReservation, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim AuthData As User = Nothing

        If IsCommit Then
            If Not CheckDeleteAuthorization(ModuleItemTypes.RoomReservation, AuthData) Then
                Return False
            End If
        End If

        Try
            BeginTransaction(_TransactionIsoLevel)

            OldObject = GetOldObjectXML(EditedReservasi.RoomReservationNo.ToString, EnumSource.RoomReservation)

            AddDeleteTransactionObject(EditedReservasi)

            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedReservasi.RoomReservationNo.ToString, Nothing, EnumSource.RoomReservation, "Reservasi Ruangan", Nothing, OldObject)
                Commit()
            End If

            Return True
        Catch ex As Exception
            RollBack()

            OnErrorOccured(Me, New ErrorInfo(EnumErrorMsgType.DeleteTableTableReservationFailed, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try

    End Function

#End Region

#End Region

End Class
End Namespace
