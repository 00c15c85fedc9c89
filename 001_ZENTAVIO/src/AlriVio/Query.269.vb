Imports System.Data.Common
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Purchase side saves"
    ''' <summary>
    ''' Opens a save as SaveDOWithSP and SaveRIWithSP do: with IsCommit a transaction of its own and
    ''' an insert log; without it the caller's delete has opened the transaction, and the save is
    ''' logged as an update.
    ''' </summary>
    Private Sub BeginSaveWithSP(No As String, ID As String, Source As EnumSource, ModuleName As String, OldObject As XElement, IsCommit As Boolean)
        If IsCommit Then BeginTransaction(_TransactionIsoLevel)
        InsertLog(If(IsCommit, EnumActionType.Insert, EnumActionType.Update), No, ID, Source, ModuleName, Nothing, OldObject)
    End Sub

    ''' <summary>
    ''' Writes the rows and the header as the siblings do, once every detail holds its number, unit
    ''' and totals: each non-empty list in bulk, then the header. The stored procedure runs after.
    ''' </summary>
    Private Sub InsertDocumentRows(Header As Object, ParamArray Rows() As IEnumerable)
        For Each Items In Rows
            Dim Objects = If(Items Is Nothing, Nothing, Items.Cast(Of Object).ToArray)
            If Objects IsNot Nothing AndAlso Objects.Length > 0 Then BulkInsertObject(Objects)
        Next
        AddInsertTransactionObject(Header)
    End Sub

    ''' <summary>A stock failure rejects the whole document, as in SaveDOWithSP.</summary>
    Private Function RejectSave(Caption As String) As Boolean
        RollBack()
        OnErrorOccured(Me, New ErrorInfo(1, Caption & " tidak bisa disimpan karena stok sudah 0", ErrorInfo.ErrorType.Critical))
        Return False
    End Function

    ''' <summary>
    ''' The detail numbering of SaveDOWithSP: DocNo-i, skipping numbers the list already holds, so
    ''' with DocNo-1 taken the next free detail gets DocNo-2. Used is read afresh on each try.
    ''' </summary>
    Private Shared Function NextDetailNo(DocNo As String, Used As IEnumerable(Of String), ByRef i As Integer) As String
        Do
            Dim No As String = String.Concat(DocNo, "-", i.ToString)
            i += 1
            If Not Used.Contains(No) Then Return No
        Loop
    End Function

    ''' <summary>
    ''' The unit rule of SaveDOWithSP and SaveRIWithSP: a blank unit or the product's own gets factor
    ''' 1, a listed unit its own factor, an unknown unit falls back to the product's with factor 1.
    ''' Qty is kept to four places; the result is the quantity in base units.
    ''' </summary>
    Private Function ApplyDetailUnit(P As Product, Units As List(Of ProductUnit), ByRef UnitName As String, ByRef ConvertionValue As Decimal, ByRef Qty As Decimal) As Decimal
        Dim Name As String = If(UnitName, "").Trim
        Dim Unit = If(Name = "" OrElse Name.ToUpper = P.Unit.ToUpper, Nothing,
                      Units.FirstOrDefault(Function(U) U.ProductNo = P.ProductNo AndAlso U.UnitName.ToUpper = Name.ToUpper))
        If Unit IsNot Nothing Then
            ConvertionValue = Unit.ConvertionValue
        Else
            If Name = "" OrElse Name.ToUpper <> P.Unit.ToUpper Then UnitName = P.Unit
            ConvertionValue = 1
        End If
        Qty = RoundDecimal(Qty, 4)
        Return RoundDecimal(ConvertionValue * Qty, 4)
    End Function

    ''' <summary>
    ''' The serial rule of SaveRIWithSP for goods coming in: a known serial number is reused, moved
    ''' to the detail's product if it named another; an unknown one is created with Qty 0 under the
    ''' next free number (LastSN, then LastSN + 1). Returns the serial number.
    ''' </summary>
    Private Function IncomingSerialNo(SN As ProductSerialNumberInherit, ProductNo As String, RefNo As String, ByRef LastSN As Integer) As String
        SN.Qty = RoundDecimal(SN.Qty, 4)
        Dim Current As ProductSerialNumber = SelectObject(Of ProductSerialNumber)(DbColumns.ProductSerialNumberID, SN.ProductSerialNumberID, "")
        If Current IsNot Nothing Then
            If Current.ProductNo <> ProductNo Then
                Current.ProductNo = ProductNo
                AddUpdateTransactionObject(Current)
            End If
            Return Current.ProductSerialNumberNo
        End If
        Dim NewSN As New ProductSerialNumber With {.ProductSerialNumberNo = PrimaryColumns.StrProductSerialNo & LastSN.ToString("00000000"), .Qty = 0,
            .ExpiredDate = SN.ExpiredDate, .ProductNo = ProductNo, .ProductSerialNumberID = SN.ProductSerialNumberID, .RefNo = RefNo}
        SN.ProductSerialNumberNo = NewSN.ProductSerialNumberNo
        SN.RefNo = RefNo
        AddInsertTransactionObject(NewSN)
        LastSN += 1
        Return NewSN.ProductSerialNumberNo
    End Function

    ''' <summary>
    ''' The serial rule of SaveDOWithSP for goods going out: the serial is found by its ID and its
    ''' stock checked against all the rows naming it; an unknown serial leaves the row without a
    ''' number and unchecked. False when the stock is short.
    ''' </summary>
    Private Function OutgoingSerialNo(SN As ProductSerialNumberInherit, AllSN As List(Of ProductSerialNumberInherit), ByRef SerialNo As String) As Boolean
        SN.Qty = RoundDecimal(SN.Qty, 4)
        Dim Serial As ProductSerialNumber = SelectObject(Of ProductSerialNumber)(DbColumns.ProductSerialNumberID, SN.ProductSerialNumberID)
        SerialNo = If(Serial Is Nothing, Nothing, Serial.ProductSerialNumberNo)
        Return Serial Is Nothing OrElse PassQtyMinus(Serial, RoundDecimal(AllSN.Where(Function(S) S.ProductSerialNumberID = SN.ProductSerialNumberID).Sum(Function(S) S.Qty), 4))
    End Function

    ''' <summary>The serial rows of one detail; none when the caller passed no list.</summary>
    Private Shared Function SerialsOf(SNs As List(Of ProductSerialNumberInherit), DetailNo As String) As List(Of ProductSerialNumberInherit)
        Return If(SNs, New List(Of ProductSerialNumberInherit)).Where(Function(S) S.DetailNo = DetailNo).ToList
    End Function

    ''' <summary>The next free serial number, as SaveRIWithSP reads it.</summary>
    Private Function FirstFreeSerialNo() As Integer
        Return GenerateNo(DbTable.ProductSerialNumber, DbColumns.ProductSerialNumberNo, PrimaryColumns.StrProductSerialNo, 10).Replace(PrimaryColumns.StrProductSerialNo, "")
    End Function

    ''' <summary>
    ''' Saves a purchase order as SaveRIWithSP saves a receipt: details numbered, unit factors and
    ''' totals set, the received quantity read back from the receipt lines, serials kept as
    ''' PurchaseOrderSN rows, combinations tied to the order, then SavePOWithSP.
    ''' </summary>
    Public Function SavePOWithSP(NewPO As PurchaseOrder, PODetails As List(Of PurchaseOrderDetail), POSN As List(Of ProductSerialNumberInherit), Combinations As List(Of PurchaseOrderDetailCombination), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            BeginSaveWithSP(NewPO.PurchaseOrderNo, NewPO.PurchaseOrderID, EnumSource.PurchaseOrder, "PO Barang", OldObject, IsCommit)
            Dim ProductNos = PODetails.Select(Function(D) D.ProductNo).ToArray
            Dim Products = SelectProductsFromSource(ProductNos), Units = SelectProductsUnitFromSource(ProductNos)
            Dim LastSN As Integer = FirstFreeSerialNo(), i As Integer = 1
            Dim SNs As New List(Of PurchaseOrderSN)
            For Each D In PODetails
                If String.IsNullOrEmpty(D.PurchaseOrderDetailNo) Then D.PurchaseOrderDetailNo = NextDetailNo(NewPO.PurchaseOrderNo, PODetails.Select(Function(X) X.PurchaseOrderDetailNo), i)
                D.PurchaseOrderNo = NewPO.PurchaseOrderNo
                D.Price = RoundDecimal(D.Price, 4)
                D.TotalQty = ApplyDetailUnit(Products.First(Function(P) P.ProductNo = D.ProductNo), Units, D.UnitName, D.ConvertionValue, D.Qty)
                D.QtyReceived = RoundDecimal(SelectRecord("Sum", DbTable.ReceivedItemDetail, DbColumns.TotalQty, DbColumns.PurchaseOrderDetailNo, D.PurchaseOrderDetailNo), 4)
                For Each SN In SerialsOf(POSN, D.PurchaseOrderDetailNo)
                    SNs.Add(New PurchaseOrderSN With {.PurchaseOrderNo = NewPO.PurchaseOrderNo, .PurchaseOrderDetailNo = D.PurchaseOrderDetailNo,
                            .ProductSerialNumberNo = IncomingSerialNo(SN, D.ProductNo, NewPO.PurchaseOrderNo, LastSN), .Qty = SN.Qty})
                Next
            Next
            For Each C In If(Combinations, New List(Of PurchaseOrderDetailCombination))
                C.PurchaseOrderNo = NewPO.PurchaseOrderNo
                C.Qty = RoundDecimal(C.Qty, 4)
            Next
            InsertDocumentRows(NewPO, PODetails, SNs, Combinations)
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.SavePOWithSP, {New SqlParameter("@PONo", NewPO.PurchaseOrderNo)}, True)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorCode.TransactionFailed, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>The purchase order form's name for SavePOWithSP.</summary>
    Public Function SavePurchaseOrderWithSP(NewPO As PurchaseOrder, PODetails As List(Of PurchaseOrderDetail), POSN As List(Of ProductSerialNumberInherit), Combinations As List(Of PurchaseOrderDetailCombination), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Return SavePOWithSP(NewPO, PODetails, POSN, Combinations, OldObject, IsCommit)
    End Function

    ''' <summary>The purchase order form's name for DeletePOWithSP over a list.</summary>
    Public Function DeletePurchaseOrderWithSP(EditedPO As List(Of PurchaseOrder), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Return DeletePOWithSP(EditedPO, OldObject, IsCommit)
    End Function

    ''' <summary>The received items form's name for SaveRIWithSP; a receipt moves no cost, so mResult stays as it is.</summary>
    Public Function SaveReceivedItemWithSP(NewRI As ReceivedItem, RIDetails As List(Of ReceivedItemDetail), RISN As List(Of ProductSerialNumberInherit), Combinations As List(Of ReceivedItemDetailCombination), ByRef mResult As List(Of RefProcess), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Return SaveRIWithSP(NewRI, RIDetails, RISN, Combinations, OldObject, IsCommit)
    End Function

    ''' <summary>The received items form's name for DeleteRIWithSP over a list.</summary>
    Public Function DeleteReceivedItemWithSP(EditedRI As List(Of ReceivedItem), UpdatedDet As List(Of ReceivedItemDetail), ByRef mResult As List(Of RefProcess), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Return DeleteRIWithSP(EditedRI, OldObject, IsCommit)
    End Function
#End Region

End Class
End Namespace
