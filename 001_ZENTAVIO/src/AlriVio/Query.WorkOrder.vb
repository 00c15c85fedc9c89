' Saves and deletes manufacturing master data (categories, transaction point types, conversion
' costs, production departments, bills of material) and work orders through the shared
' SQLFramework transaction helpers. Each method follows the same sequence: it validates, begins a
' transaction when IsCommit is True, writes an audit log entry, queues insert or delete objects,
' and commits. Save methods log an Insert action when IsCommit is True and an Update action
' otherwise. Delete methods run their usage and authorization checks, and commit, only when
' IsCommit is True. Failures go to OnErrorOccured rather than being thrown, and the function then
' returns False.
Imports System.Data.SqlClient
Imports ZENTAVIO.AlriVio.Lib
Imports IxroRel
Imports IxroRel.AdoNetOOP
Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "product"
    ''' <summary>
    ''' Queues the category and its language rows. It also derives the category's depth, its own
    ''' child count, and an increment of its parent's child counter. On any exception the
    ''' transaction is rolled back, the error is raised through OnErrorOccured, and the function
    ''' reaches its end without a Return, so it yields False, the Boolean default.
    ''' </summary>
    Public Function SaveCategory(ByVal NewCategory As Category, CatLangs As List(Of CategoryLanguage), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        If IsCommit Then
        End If

        Try
            ' With IsCommit True the method opens its own transaction and logs an Insert.
            ' Otherwise it logs an Update inside whatever transaction is already open.
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewCategory.CategoryNo.ToString, Nothing, EnumSource.Category, "Kategori", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewCategory.CategoryNo.ToString, Nothing, EnumSource.Category, "Kategori", Nothing, OldObject)
            End If

            ' A category that directly holds products cannot become a parent. If any Product row
            ' carries the proposed parent's CategoryNo, the save is rejected before anything is
            ' queued.
            If NewCategory.ParentCategoryNo.HasValue Then
                Dim InUse As Double = SelectRecord("COUNT", DbTable.Product & _NOLOCK, "*", DbColumns.CategoryNo, NewCategory.ParentCategoryNo)
                If InUse > 0 Then
                    RollBack()
                    OnErrorOccured(Me, New ErrorInfo(1, "Kategori " & NewCategory.CategoryName & " tidak bisa disimpan karena terdapat di merupakan induk kategori", ErrorInfo.ErrorType.Critical))
                    Return False
                End If
            End If

            ' Recounts the category's children from the database on every save instead of trusting
            ' the incoming value.
            NewCategory.TotalChild = SelectRecord("COUNT", DbTable.Category & _NOLOCK, "*", DbColumns.ParentCategoryNo, NewCategory.CategoryNo)
            ' Depth is one more than the parent's LevelNo, so a parent at level 2 gives level 3. A
            ' root category, or one whose parent number matches no stored category, is forced to
            ' level 0 with no parent.
            If NewCategory.ParentCategoryNo Is Nothing Then
                NewCategory.LevelNo = 0
            Else
                Dim ParentCategory As Category = SelectObject(Of Category)(DbColumns.CategoryNo, NewCategory.ParentCategoryNo, "")
                If Not ParentCategory Is Nothing Then
                    NewCategory.LevelNo = ParentCategory.LevelNo + 1
                    ' Only a parent that exists gets its TotalChild bumped by 1. When the parent
                    ' is missing, the category is detached and no counter changes.
                    AddIncrementUpdate(DbTable.Category, DbColumns.TotalChild, DbColumns.CategoryNo, NewCategory.ParentCategoryNo, 1)
                Else
                    NewCategory.ParentCategoryNo = Nothing
                    NewCategory.LevelNo = 0
                End If
            End If
            AddInsertTransactionObject(NewCategory)

            ' Language rows are optional. A Nothing list skips the bulk insert, while an empty
            ' list is passed through as an empty array.
            If CatLangs IsNot Nothing Then
                BulkInsertObject(CatLangs.ToArray())
            End If

            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(EnumErrorCode.ErrorQuery, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try

    End Function
#End Region


#Region "transaction point"
    ''' <summary>
    ''' System-defined point types are rejected only on the update path (IsCommit False), before any
    ''' transaction or log work. When IsCommit is True, IsSystem is not checked.
    ''' </summary>
    Public Function SaveTransactionPointType(ByVal NewTransactionPointType As TransactionPointType, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        If IsCommit Then

        Else
            If NewTransactionPointType.IsSystem Then
                OnErrorOccured(Me, New ErrorInfo(1, "Tipe Transaksi point " & NewTransactionPointType.TransactionPointTypeName & " tidak bisa disimpan karena merupakan data sistem", ErrorInfo.ErrorType.Critical))
                Return False
            End If
        End If

        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewTransactionPointType.TransactionPointTypeNo.ToString, Nothing, EnumSource.TransactionPointType, "Jenis Transaksi Poin", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewTransactionPointType.TransactionPointTypeNo.ToString, Nothing, EnumSource.TransactionPointType, "Jenis Transaksi Poin", Nothing, OldObject)
            End If

            AddInsertTransactionObject(NewTransactionPointType)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(EnumErrorCode.ErrorQuery, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try

    End Function
#End Region

#Region "output cost"
    ''' <summary>
    ''' Same save pattern as the other master records, but the log entry carries both the numeric
    ''' ConvertionCostNo and the readable ConvertionCostID.
    ''' </summary>
    Public Function SaveConvertionCost(ByVal NewCategory As ConvertionCost, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        If IsCommit Then
        End If

        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewCategory.ConvertionCostNo, NewCategory.ConvertionCostID, EnumSource.ConvertionCost, "Conversion Cost", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewCategory.ConvertionCostNo, NewCategory.ConvertionCostID, EnumSource.ConvertionCost, "Conversion Cost", Nothing, OldObject)
            End If

            AddInsertTransactionObject(NewCategory)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(EnumErrorCode.ErrorQuery, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try

    End Function
    ''' <summary>
    ''' Deleting is refused while any BOM cost line or work order cost line references this
    ''' conversion cost. Those checks and the authorization check run only when IsCommit is True.
    ''' </summary>
    Public Function DeleteConvertionCost(ByVal EditedCategory As ConvertionCost, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean

        Dim Auth As User = Nothing
        If IsCommit Then
            ' Each count is a COUNT over the named column filtered by ConvertionCostNo. Any result
            ' above zero stops the delete with a message naming the referencing document type.
            Dim InUse As Double = 0
            InUse = SelectRecord("Count", DbTable.BillOfMaterialCost & _NOLOCK, DbColumns.BillOfMaterialCostDetailNo, DbColumns.ConvertionCostNo, EditedCategory.ConvertionCostNo)
            If InUse > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Convertion Cost " & EditedCategory.ConvertionCostID & " tidak bisa dihapus karena terdapat di BOM", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            InUse = SelectRecord("Count", DbTable.WorkOrderCost & _NOLOCK, DbColumns.WorkOrderDetailNo, DbColumns.ConvertionCostNo, EditedCategory.ConvertionCostNo)
            If InUse > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Convertion Cost " & EditedCategory.ConvertionCostID & " tidak bisa dihapus karena terdapat di WO", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            If Not CheckDeleteAuthorization(ModuleItemTypes.ConvertionCost, Auth) Then
                Return False
            End If
        End If

        Try
            ' A transaction is begun whatever IsCommit is, so the queued delete can later be
            ' committed by the caller when IsCommit is False.
            BeginTransaction(_TransactionIsoLevel)
            ' The XML snapshot is taken before the delete is queued, so the log keeps the row as
            ' it was.
            OldObject = GetOldObjectXML(EditedCategory.ConvertionCostNo, EnumSource.ConvertionCost)
            AddDeleteTransactionObject(EditedCategory)
            ' Logging and committing happen only when IsCommit is True. Otherwise the method
            ' returns True with the delete still pending in the open transaction.
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedCategory.ConvertionCostNo, EditedCategory.ConvertionCostID, EnumSource.ConvertionCost, "Conversion Cost", Nothing, OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(EnumErrorCode.ErrorDeletingData, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region

#Region "production department"
    ''' <summary>
    ''' Follows the same save path as the other master records: log Insert or Update by IsCommit,
    ''' queue the object, then commit.
    ''' </summary>
    Public Function SaveProductionDepartment(ByVal NewObj As ProductionDepartment, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        If IsCommit Then
        End If

        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewObj.ProductionDepartmentNo.ToString, Nothing, EnumSource.ProductionDepartment, "Production Department", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewObj.ProductionDepartmentNo.ToString, Nothing, EnumSource.ProductionDepartment, "Production Department", Nothing, OldObject)
            End If

            AddInsertTransactionObject(NewObj)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(EnumErrorCode.ErrorQuery, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try

    End Function
    ''' <summary>
    ''' A department referenced by any work order cannot be deleted. Like the other deletes, the
    ''' check and the authorization step are skipped when IsCommit is False.
    ''' </summary>
    Public Function DeleteProductiomDepartment(ByVal EditedObj As ProductionDepartment, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim Auth As User = Nothing
        If IsCommit Then
            Dim InUse As Double = 0
            InUse = SelectRecord("Count", DbTable.WorkOrder & _NOLOCK, DbColumns.WorkOrderNo, DbColumns.ProductionDepartmentNo, EditedObj.ProductionDepartmentNo)
            If InUse > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Production Department " & EditedObj.ProductionDepartmentName & " tidak bisa dihapus karena terdapat di WO", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            If Not CheckDeleteAuthorization(ModuleItemTypes.ProductionDepartment, Auth) Then
                Return False
            End If
        End If

        Try
            BeginTransaction(_TransactionIsoLevel)
            OldObject = GetOldObjectXML(EditedObj.ProductionDepartmentNo.ToString, EnumSource.ProductionDepartment)
            AddDeleteTransactionObject(EditedObj)
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedObj.ProductionDepartmentNo.ToString, Nothing, EnumSource.ProductionDepartment, "Production Department", Nothing, OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(EnumErrorCode.ErrorDeletingData, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region
#Region "work order"
    ''' <summary>
    ''' Normalises each work order detail and its materials before queuing them, then bulk inserts
    ''' the costs and refreshes the order status in the same transaction. Any exception, including a
    ''' null detail, material or cost list or a product number that finds no Product, rolls
    ''' everything back and returns False.
    ''' </summary>
    Public Function SaveWorkOrder(ByVal NewWO As WorkOrder, ByVal NewWODetail As List(Of WorkOrderDetail), NewWOMaterial As List(Of WorkOrderMaterial), NewWOCost As List(Of WorkOrderCost), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean

        If IsCommit Then

        End If

        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewWO.WorkOrderNo, NewWO.WorkOrderID, EnumSource.WorkOrder, "Work Order", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewWO.WorkOrderNo, NewWO.WorkOrderID, EnumSource.WorkOrder, "Work Order", Nothing, OldObject)
            End If

            AddInsertTransactionObject(NewWO)
            ' Only materials whose WorkOrderDetailNo matches one of the supplied details are
            ' queued. Materials belonging to no detail in NewWODetail are not inserted here.
            For DetailIdx As Integer = 0 To NewWODetail.Count - 1
                Dim CurrentDetail As WorkOrderDetail = NewWODetail(DetailIdx)
                CurrentDetail.Qty = RoundDecimal(CurrentDetail.Qty)
                Dim Product As Product = SelectObject(Of Product)(DbColumns.ProductNo, CurrentDetail.ProductNo)
                Dim ProductUnits As List(Of ProductUnit) = SelectProductUnitByProductNo(CurrentDetail.ProductNo)
                ' Unit resolution works in steps. A blank unit falls back to the product's base
                ' unit with conversion 1. A unit equal to the base unit, ignoring case, also gets
                ' 1. Otherwise the first product unit with the same name supplies its
                ' ConvertionValue, and an unknown unit is replaced by the base unit with
                ' conversion 1.
                If CurrentDetail.UnitName.Trim = "" Then
                    CurrentDetail.UnitName = Product.Unit
                    CurrentDetail.ConversionValue = 1
                Else
                    If CurrentDetail.UnitName.ToUpper = Product.Unit.ToUpper Then
                        CurrentDetail.ConversionValue = 1
                    Else
                        Dim CurrentProductUnits = From items In ProductUnits
                                                  Where items.UnitName.ToUpper = CurrentDetail.UnitName.ToUpper
                                                  Select items
                        If CurrentProductUnits.Count > 0 Then
                            CurrentDetail.ConversionValue = CurrentProductUnits.ToList(0).ConvertionValue
                        Else
                            CurrentDetail.UnitName = Product.Unit
                            CurrentDetail.ConversionValue = 1
                        End If
                    End If
                End If
                ' TotalQty is expressed in base units. For example, Qty 3 in a unit whose
                ' ConvertionValue is 12 gives TotalQty 36, rounded by RoundDecimal.
                CurrentDetail.TotalQty = RoundDecimal(CurrentDetail.ConversionValue * CurrentDetail.Qty)
                ' The query filters by WorkOrderDetailNo. Reassigning the same WorkOrderDetailNo
                ' inside the loop therefore leaves the set being iterated unchanged.
                Dim WOMaterial = From items In NewWOMaterial
                                 Where items.WorkOrderDetailNo = CurrentDetail.WorkOrderDetailNo
                                 Select items
                ' Counts how many of this detail's materials have already been released in full.
                Dim FullyTaken = 0
                For DetailMaterial As Integer = 0 To WOMaterial.Count - 1
                    Dim CurrentWOMaterial As WorkOrderMaterial = WOMaterial(DetailMaterial)
                    CurrentWOMaterial.WorkOrderNo = NewWO.WorkOrderNo
                    CurrentWOMaterial.WorkOrderDetailNo = CurrentDetail.WorkOrderDetailNo
                    CurrentWOMaterial.Qty = RoundDecimal(CurrentWOMaterial.Qty)
                    ' QtyTaken is recomputed from the released quantities in MaterialReleaseDetail
                    ' for this detail and product, so any incoming value is overwritten.
                    CurrentWOMaterial.QtyTaken = RoundDecimal(SelectRecord("SUM", DbTable.MaterialReleaseDetail, DbColumns.TotalQty, DbColumns.WorkOrderDetailNo, CurrentDetail.WorkOrderDetailNo, DbColumns.ProductNo, CurrentWOMaterial.ProductNo))
                    ' Product and ProductUnits are reused here for the material, replacing the
                    ' values loaded for the detail; the detail's unit has already been resolved.
                    Product = SelectObject(Of Product)(DbColumns.ProductNo, CurrentWOMaterial.ProductNo)

                    ProductUnits = SelectProductUnitByProductNo(CurrentWOMaterial.ProductNo)
                    If CurrentWOMaterial.UnitName.Trim = "" Then
                        CurrentWOMaterial.UnitName = Product.Unit
                        CurrentWOMaterial.ConvertionValue = 1
                    Else
                        If CurrentWOMaterial.UnitName.ToUpper = Product.Unit.ToUpper Then
                            CurrentWOMaterial.ConvertionValue = 1
                        Else
                            Dim ProductUnit = From items In ProductUnits
                                              Where items.UnitName.ToUpper = CurrentWOMaterial.UnitName.ToUpper
                                              Select items
                            If ProductUnit.Count > 0 Then
                                CurrentWOMaterial.ConvertionValue = ProductUnit.ToList(0).ConvertionValue
                            Else
                                CurrentWOMaterial.UnitName = Product.Unit
                                CurrentWOMaterial.ConvertionValue = 1
                            End If
                        End If
                    End If
                    ' A material counts as fully taken when the released base quantity reaches its
                    ' required base quantity. For example, TotalQty 10 with QtyTaken 10 counts.
                    CurrentWOMaterial.TotalQty = RoundDecimal(CurrentWOMaterial.ConvertionValue * CurrentWOMaterial.Qty)
                    If CurrentWOMaterial.QtyTaken >= CurrentWOMaterial.TotalQty Then FullyTaken += 1

                    AddInsertTransactionObject(CurrentWOMaterial)
                Next
                ' Sums produced quantities from MaterialResultDetail for this detail to decide
                ' whether the detail can close.
                Dim TotalResult As Decimal = SelectRecord("SUM", DbTable.MaterialResultDetail, DbColumns.TotalQty, DbColumns.WorkOrderDetailNo, CurrentDetail.WorkOrderDetailNo)
                TotalResult = RoundDecimal(TotalResult)
                ' A detail closes only when output reaches its TotalQty and every material is
                ' fully taken. With no materials, FullyTaken 0 is at least Count 0, so output
                ' alone decides. IsClosed is only ever set to True here, never reset.
                If TotalResult >= CurrentDetail.TotalQty AndAlso FullyTaken >= WOMaterial.Count Then CurrentDetail.IsClosed = True

                AddInsertTransactionObject(CurrentDetail)
            Next
            BulkInsertObject(NewWOCost.ToArray)
            ' Runs after all detail and material inserts are queued and before Commit, so the
            ' status update works inside the same transaction.
            UpdateWOStatus(NewWO.WorkOrderNo)

            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(EnumErrorCode.ErrorQuery, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' Only orders still in the WaitingList status may be deleted when IsCommit is True. Anything
    ''' already processed is refused before the authorization check.
    ''' </summary>
    Public Function DeleteWorkOrder(ByVal EditedWO As WorkOrder, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim Auth As User = Nothing
        If IsCommit Then
            If EditedWO.WorkOrderStatusNo <> WOStatus.WaitingList Then
                OnErrorOccured(Me, New ErrorInfo(1, "WO No " & EditedWO.WorkOrderID & " tidak bisa dihapus karena sudah di proses", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            If Not CheckDeleteAuthorization(ModuleItemTypes.WorkOrder, Auth) Then
                Return False
            End If
        End If

        Try

            BeginTransaction(_TransactionIsoLevel)
            OldObject = GetOldObjectXML(EditedWO.WorkOrderNo, EnumSource.WorkOrder)
            ' Detail, material and cost rows are removed by WorkOrderNo before the header delete
            ' is queued, so no child rows are left pointing at a deleted order.
            AddDeleteQuery(DbTable.WorkOrderDetail, DbColumns.WorkOrderNo, EditedWO.WorkOrderNo)
            AddDeleteQuery(DbTable.WorkOrderMaterial, DbColumns.WorkOrderNo, EditedWO.WorkOrderNo)
            AddDeleteQuery(DbTable.WorkOrderCost, DbColumns.WorkOrderNo, EditedWO.WorkOrderNo)
            AddDeleteTransactionObject(EditedWO)
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedWO.WorkOrderNo, EditedWO.WorkOrderID, EnumSource.WorkOrder, "Work Order", Nothing, OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(EnumErrorCode.ErrorDeletingData, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region

#Region "bom"
    ''' <summary>
    ''' Queues the BOM header, then its cost lines and detail lines. Passing Nothing for either list
    ''' throws inside the Try, which rolls back and returns False.
    ''' </summary>
    Public Function SaveBillOfMaterial(NewBOM As BillOfMaterial, NewBOMCost As List(Of BillOfMaterialCost), NewBOMDetail As List(Of BillOfMaterialDetail), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        If IsCommit Then

        End If

        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewBOM.BillOfMaterialNo, NewBOM.BillOfMaterialID, EnumSource.BillOfMaterial, "Bill of Material", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewBOM.BillOfMaterialNo, NewBOM.BillOfMaterialID, EnumSource.BillOfMaterial, "Bill of Material", Nothing, OldObject)
            End If

            AddInsertTransactionObject(NewBOM)

            BulkInsertObject(NewBOMCost.ToArray)
            BulkInsertObject(NewBOMDetail.ToArray)

            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(EnumErrorCode.ErrorQuery, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try

    End Function
    ''' <summary>
    ''' Authorization is checked before usage here, the reverse of the other deletes.
    ''' </summary>
    Public Function DeleteBillOfMaterial(ByVal EditedBOM As BillOfMaterial, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim Auth As User = Nothing
        If IsCommit Then
            If Not CheckDeleteAuthorization(ModuleItemTypes.BillOfMaterial, Auth) Then
                Return False
            End If

            Dim InUse As Double = 0
            ' A BOM referenced by any production detail blocks the delete. This path returns False
            ' without raising an error through OnErrorOccured.
            InUse = SelectRecord("COUNT", DbTable.ProductionDetail & _NOLOCK, DbColumns.BillOfMaterialNo, DbColumns.BillOfMaterialNo, EditedBOM.BillOfMaterialNo)
            If InUse > 0 Then
                Return False
            End If

        End If

        Try
            BeginTransaction(_TransactionIsoLevel)
            OldObject = GetOldObjectXML(EditedBOM.BillOfMaterialNo, EnumSource.BillOfMaterial)
            ' Detail and cost rows go first, keyed by BillOfMaterialNo, then the header. The
            ' commit and log entry follow only when IsCommit is True.
            AddDeleteQuery(DbTable.BillOfMaterialDetail, DbColumns.BillOfMaterialNo, EditedBOM.BillOfMaterialNo)
            AddDeleteQuery(DbTable.BillOfMaterialCost, DbColumns.BillOfMaterialNo, EditedBOM.BillOfMaterialNo)
            AddDeleteTransactionObject(EditedBOM)
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedBOM.BillOfMaterialNo, EditedBOM.BillOfMaterialID, EnumSource.BillOfMaterial, "Bill of Material", Nothing, OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(EnumErrorCode.ErrorDeletingData, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region

End Class
End Namespace
