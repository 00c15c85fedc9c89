' Posts the stock effect of one document line to per-warehouse quantity rows and to overall
' totals: UpdateMasterQty does it for a plain product through UpdateWarehouseItem and
' UpdateProductQty, and UpdateChildQty does it for a serial-numbered item through
' UpdateProductSNWarehouse and UpdateSNQty. Both methods branch first on whether OldWarehouse is
' given, then on whether it differs from NewWarehouseNo, then on the EnumSource value and
' IsUpdateQtyShipped. Each branch sends fixed signed deltas built from one rounded Qty. With an
' OldWarehouse, most branches also lower the amounts the inline comments call Qty Committed or Qty
' On Purchase, while without one only the forward movement is posted. Outgoing sources
' (DeliveryOrder, Sales, MaterialRelease) send -Qty to on hand, and incoming ones (RI, Purchase,
' MaterialResult) send +Qty.
Imports IxroRel.AdoNetOOP

Namespace AlriVio

    Partial Public Class Query
        Inherits SQLFramework

#Region "Methods"
        ''' <summary>
        ''' Adjusts a plain product's quantities for one document line. When OldWarehouse is set,
        ''' the warehouse rows are adjusted first and the product totals afterwards in a separate
        ''' block, because those totals do not depend on which warehouse holds the stock. A Source
        ''' with no matching branch in a path changes nothing in that path.
        ''' </summary>
        Private Function UpdateMasterQty(ByVal OldWarehouse As String, ByVal NewWarehouseNo As String, ByVal ProductNo As String, ByVal Qty As Decimal, Source As EnumSource, Optional IsUpdateQtyShipped As Boolean = False, Optional LastPurchasePrice As Nullable(Of Decimal) = Nothing, Optional LastSalesPrice As Nullable(Of Decimal) = Nothing) As Boolean
            ' Qty and both prices go through RoundDecimal with 4 before any arithmetic, so every
            ' delta below and its negation come from the same value. For Qty 2.5, the old
            ' warehouse gets -2.5 committed and the new one gets -2.5 on hand, both from that one
            ' rounded number.
            Qty = RoundDecimal(Qty, 4)
            ' A price that is not supplied stays Nothing, and only a given value is rounded.
            ' Either way the Nullable is forwarded to the UpdateProductQty calls below.
            If LastPurchasePrice.HasValue Then
                LastPurchasePrice = RoundDecimal(LastPurchasePrice.Value, 4)
            End If
            If LastSalesPrice.HasValue Then
                LastSalesPrice = RoundDecimal(LastSalesPrice.Value, 4)
            End If

            ' OldWarehouse being Nothing selects the second path below, which posts only to
            ' NewWarehouseNo and never touches a previous warehouse row. A non-Nothing
            ' OldWarehouse equal to NewWarehouseNo means the line stayed in the same warehouse.
            If Not OldWarehouse Is Nothing Then
                'update qty di warehouse item
                If OldWarehouse <> NewWarehouseNo Then
                    ' When the warehouse changed, each source lowers what the old warehouse held
                    ' for the line and posts the movement to the new one, so two rows are updated.
                    ' Deltas go by position in UpdateWarehouseItem's eight quantity slots. The
                    ' inline comments name them: first Qty On Hand, second Available Stock, third
                    ' Qty On Delivery, fifth to be shipped, sixth to be received, seventh Qty On
                    ' Purchase and eighth Qty Committed.
                    If Source = EnumSource.DeliveryOrder Then
                        ' Worked example: Qty 10 moved from warehouse A to B on a delivery order
                        ' posts -10 committed on A, then -10 on hand and +10 on delivery on B.
                        UpdateWarehouseItem(ProductNo, OldWarehouse, 0, 0, 0, 0, 0, 0, 0, (Qty * -1)) 'update old WH (Qty Commited)
                        UpdateWarehouseItem(ProductNo, NewWarehouseNo, (Qty * -1), 0, Qty, 0, 0, 0, 0, 0) 'update new WH (Qty On Hand + Qty On Delivery)
                    ElseIf Source = EnumSource.Sales Then
                        ' Sales lowers Qty Committed on the old warehouse before posting the stock
                        ' drop on the new one. Unlike DeliveryOrder, neither call raises on
                        ' delivery.
                        UpdateWarehouseItem(ProductNo, OldWarehouse, 0, 0, 0, 0, 0, 0, 0, (Qty * -1)) 'update old WH (Qty Commited)
                        ' IsUpdateQtyShipped decides whether the fifth slot is raised along with
                        ' the on-hand drop; when it is True only on hand moves.
                        If IsUpdateQtyShipped Then
                            UpdateWarehouseItem(ProductNo, NewWarehouseNo, (Qty * -1), 0, 0, 0, 0, 0, 0, 0) 'update new WH (Qty On Hand)
                        Else
                            UpdateWarehouseItem(ProductNo, NewWarehouseNo, (Qty * -1), 0, 0, 0, Qty, 0, 0, 0) 'update new WH (Qty On Hand & to be shipped)
                        End If
                    ElseIf Source = EnumSource.RI Then
                        ' All eight deltas are zero here, so the old warehouse row receives a call
                        ' that changes no quantity, and RI adds its stock to the new warehouse
                        ' only.
                        UpdateWarehouseItem(ProductNo, OldWarehouse, 0, 0, 0, 0, 0, 0, 0, 0) 'update old WH 
                        UpdateWarehouseItem(ProductNo, NewWarehouseNo, Qty, Qty, 0, 0, 0, 0, 0, 0) 'update new WH (Qty On Hand & Available Stock)
                    ElseIf Source = EnumSource.Purchase Then
                        ' Purchase lowers Qty On Purchase (seventh slot) on the old warehouse and
                        ' books the quantity on hand at the new one. It also raises the new row's
                        ' sixth slot unless IsUpdateQtyShipped is True.
                        UpdateWarehouseItem(ProductNo, OldWarehouse, 0, 0, 0, 0, 0, 0, (Qty * -1), 0) 'update old warehouse (Qty On Purchase)
                        If IsUpdateQtyShipped Then
                            UpdateWarehouseItem(ProductNo, NewWarehouseNo, Qty, 0, 0, 0, 0, 0, 0, 0) 'update new WH (Qty on Hand)
                        Else
                            UpdateWarehouseItem(ProductNo, NewWarehouseNo, Qty, 0, 0, 0, 0, Qty, 0, 0) 'update new WH (Qty on Hand & to be receive)
                        End If
                    ElseIf Source = EnumSource.MaterialRelease Then
                        ' MaterialRelease follows the Sales pattern: committed is lowered on the
                        ' old warehouse, and on hand is lowered on the new one.
                        UpdateWarehouseItem(ProductNo, OldWarehouse, 0, 0, 0, 0, 0, 0, 0, (Qty * -1)) 'update old WH (Qty Commited)
                        If IsUpdateQtyShipped Then
                            UpdateWarehouseItem(ProductNo, NewWarehouseNo, (Qty * -1), 0, 0, 0, 0, 0, 0, 0) 'update new WH
                        Else
                            UpdateWarehouseItem(ProductNo, NewWarehouseNo, (Qty * -1), 0, 0, 0, Qty, 0, 0, 0) 'update new WH (Qty On Hand & to be shipped)
                        End If
                    End If
                Else
                    ' In the same warehouse, one call per source carries both the movement and the
                    ' release. A delivery order of 4 posts -4 on hand, +4 on delivery and -4
                    ' committed in a single UpdateWarehouseItem call.
                    If Source = EnumSource.DeliveryOrder Then
                        UpdateWarehouseItem(ProductNo, NewWarehouseNo, (Qty * -1), 0, Qty, 0, 0, 0, 0, (Qty * -1)) 'update qty On Hand (-) Qty On Delivery (+)
                    ElseIf Source = EnumSource.Sales Then
                        ' For same-warehouse Sales, on hand and committed both fall by Qty in one
                        ' call, and the fifth slot also rises unless IsUpdateQtyShipped is True.
                        If IsUpdateQtyShipped Then
                            UpdateWarehouseItem(ProductNo, NewWarehouseNo, (Qty * -1), 0, 0, 0, 0, 0, 0, (Qty * -1)) 'update warehouse
                        Else
                            UpdateWarehouseItem(ProductNo, NewWarehouseNo, (Qty * -1), 0, 0, 0, Qty, 0, 0, (Qty * -1)) 'update warehouse
                        End If
                    ElseIf Source = EnumSource.RI Then
                        ' RI here also takes Qty off the seventh slot (Qty On Purchase) of the
                        ' same warehouse. The different-warehouse RI branch does not do this on
                        ' either row.
                        UpdateWarehouseItem(ProductNo, NewWarehouseNo, Qty, Qty, 0, 0, 0, 0, (Qty * -1), 0) 'update warehouse (Qty On Hand, Available Stock (+) Qty On Purchase (-)
                    ElseIf Source = EnumSource.Purchase Then
                        ' With IsUpdateQtyShipped False, the sixth slot is also raised by Qty. In
                        ' both cases Qty On Purchase falls by Qty.
                        If IsUpdateQtyShipped Then
                            UpdateWarehouseItem(ProductNo, NewWarehouseNo, Qty, 0, 0, 0, 0, 0, (Qty * -1), 0) 'update warehouse (Qty On Hand (+) Qty On Purchase (-)
                        Else
                            UpdateWarehouseItem(ProductNo, NewWarehouseNo, Qty, 0, 0, 0, 0, Qty, (Qty * -1), 0) 'update warehouse (Qty On Hand (+) Qty On Purchase (-)
                        End If

                    ElseIf Source = EnumSource.MaterialRelease Then
                        ' OldWarehouse equals NewWarehouseNo in this branch, so both calls hit the
                        ' same row. The first lowers Qty Committed; the second lowers on hand and,
                        ' unless shipped, raises the fifth slot.
                        UpdateWarehouseItem(ProductNo, OldWarehouse, 0, 0, 0, 0, 0, 0, 0, (Qty * -1)) 'update WH (Qty Commited)
                        If IsUpdateQtyShipped Then
                            UpdateWarehouseItem(ProductNo, NewWarehouseNo, (Qty * -1), 0, 0, 0, 0, 0, 0, 0) 'update WH (Qty On Hand)
                        Else
                            UpdateWarehouseItem(ProductNo, NewWarehouseNo, (Qty * -1), 0, 0, 0, Qty, 0, 0, 0) 'update WH (Qty On Hand & to be shipped)
                        End If

                    End If
                End If

                ' Product-wide totals are adjusted once per call, whether or not the warehouse
                ' changed. UpdateProductQty's slot order differs from UpdateWarehouseItem's,
                ' judging by the matching branches. The release the warehouse call puts in its
                ' eighth slot appears here in the seventh, and the on-purchase reduction moves
                ' from seventh to eighth. The to-be-shipped and to-be-received amounts sit in the
                ' sixth and fifth slots instead of the fifth and sixth.
                If Source = EnumSource.DeliveryOrder Then
                    ' For a delivery order of 10, this posts on hand -10, third slot +10 and
                    ' seventh slot -10, plus the two rounded prices.
                    UpdateProductQty(ProductNo,
                                 (Qty * -1),
                                 0,
                                 Qty,
                                 0,
                                 0,
                                 0,
                                 (Qty * -1),
                                 0,
                                 LastPurchasePrice,
                                 LastSalesPrice)
                ElseIf Source = EnumSource.Sales Then
                    If IsUpdateQtyShipped Then
                        UpdateProductQty(ProductNo,
                                 (Qty * -1),
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 (Qty * -1),
                                 0,
                                 LastPurchasePrice,
                                 LastSalesPrice)
                    Else
                        ' When not yet shipped, Qty also goes into the sixth slot, the
                        ' product-level counterpart of the warehouse to-be-shipped amount.
                        UpdateProductQty(ProductNo,
                                 (Qty * -1),
                                 0,
                                 0,
                                 0,
                                 0,
                                 Qty,
                                 (Qty * -1),
                                 0,
                                 LastPurchasePrice,
                                 LastSalesPrice)
                    End If
                ElseIf Source = EnumSource.RI Then
                    ' RI raises the first two slots and lowers the eighth by Qty for every RI line
                    ' with an OldWarehouse. This includes the different-warehouse case, where
                    ' neither warehouse row had its on-purchase amount lowered.
                    UpdateProductQty(ProductNo,
                                 Qty,
                                 Qty,
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 (Qty * -1),
                                 LastPurchasePrice,
                                 LastSalesPrice)
                ElseIf Source = EnumSource.Purchase Then
                    If IsUpdateQtyShipped Then
                        UpdateProductQty(ProductNo,
                                 Qty,
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 (Qty * -1),
                                 LastPurchasePrice,
                                 LastSalesPrice)
                    Else
                        ' An unshipped purchase puts +Qty in the fifth slot alongside +Qty on hand
                        ' and -Qty in the eighth slot.
                        UpdateProductQty(ProductNo,
                                 Qty,
                                 0,
                                 0,
                                 0,
                                 Qty,
                                 0,
                                 0,
                                 (Qty * -1),
                                 LastPurchasePrice,
                                 LastSalesPrice)
                    End If
                ElseIf Source = EnumSource.MaterialRelease Then
                    ' MaterialRelease totals mirror Sales: on hand -Qty and seventh slot -Qty,
                    ' with the sixth slot +Qty only when not yet shipped.
                    If IsUpdateQtyShipped Then
                        UpdateProductQty(ProductNo,
                                 (Qty * -1),
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 (Qty * -1),
                                 0,
                                 LastPurchasePrice,
                                 LastSalesPrice)
                    Else
                        UpdateProductQty(ProductNo,
                                 (Qty * -1),
                                 0,
                                 0,
                                 0,
                                 0,
                                 Qty,
                                 (Qty * -1),
                                 0,
                                 LastPurchasePrice,
                                 LastSalesPrice)
                    End If


                End If
            Else
                ' With no previous warehouse, each source posts its movement to NewWarehouseNo and
                ' to the totals as a pair. Neither call lowers a committed or on-purchase amount,
                ' so those slots are zero throughout this path.
                If Source = EnumSource.DeliveryOrder Then
                    UpdateWarehouseItem(ProductNo, NewWarehouseNo, (Qty * -1), 0, Qty, 0, 0, 0, 0, 0) 'update warehouse (On Hand (-) , On Delivery (+)
                    UpdateProductQty(ProductNo,
                                 (Qty * -1),
                                 0,
                                 Qty,
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 LastPurchasePrice,
                                 LastSalesPrice)
                ElseIf Source = EnumSource.Sales Then
                    ' Sales splits on IsUpdateQtyShipped as in the other path: the warehouse fifth
                    ' slot and the product sixth slot get +Qty only when it is False.
                    If IsUpdateQtyShipped Then
                        UpdateWarehouseItem(ProductNo, NewWarehouseNo, (Qty * -1), 0, 0, 0, 0, 0, 0, 0) 'update warehouse
                        UpdateProductQty(ProductNo,
                                 (Qty * -1),
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 LastPurchasePrice,
                                 LastSalesPrice)
                    Else
                        UpdateWarehouseItem(ProductNo, NewWarehouseNo, (Qty * -1), 0, 0, 0, Qty, 0, 0, 0) 'update warehouse (Qty to be shipped)
                        UpdateProductQty(ProductNo,
                                 (Qty * -1),
                                 0,
                                 0,
                                 0,
                                 0,
                                 Qty,
                                 0,
                                 0,
                                 LastPurchasePrice,
                                 LastSalesPrice)
                    End If
                ElseIf Source = EnumSource.RI Then
                    ' RI with no previous warehouse raises on hand and available stock by Qty in
                    ' both the warehouse row and the totals.
                    UpdateWarehouseItem(ProductNo, NewWarehouseNo, Qty, Qty, 0, 0, 0, 0, 0, 0) 'update warehouse (Qty On Hand, Available Stock)
                    UpdateProductQty(ProductNo,
                                 Qty,
                                 Qty,
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 LastPurchasePrice,
                                 LastSalesPrice)
                ElseIf Source = EnumSource.Purchase Then

                    ' Purchase raises on hand. When not yet shipped, it also raises the warehouse
                    ' sixth slot and the product fifth slot, following the slot swap between the
                    ' two helpers.
                    If IsUpdateQtyShipped Then
                        UpdateWarehouseItem(ProductNo, NewWarehouseNo, Qty, 0, 0, 0, 0, 0, 0, 0) 'update warehouse (Qty On Hand)
                        UpdateProductQty(ProductNo,
                                 Qty,
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 LastPurchasePrice,
                                 LastSalesPrice)
                    Else
                        UpdateWarehouseItem(ProductNo, NewWarehouseNo, Qty, 0, 0, 0, 0, Qty, 0, 0) 'update warehouse (Qty On Hand (+), On Purchase (+))
                        UpdateProductQty(ProductNo,
                                 Qty,
                                 0,
                                 0,
                                 0,
                                 Qty,
                                 0,
                                 0,
                                 0,
                                 LastPurchasePrice,
                                 LastSalesPrice)
                    End If

                ElseIf Source = EnumSource.MaterialRelease Then

                    ' MaterialRelease with no previous warehouse lowers on hand by Qty in both
                    ' calls. The to-be-shipped amount (warehouse fifth slot, product sixth slot)
                    ' rises only when IsUpdateQtyShipped is False.
                    If IsUpdateQtyShipped Then
                        UpdateWarehouseItem(ProductNo, NewWarehouseNo, (Qty * -1), 0, 0, 0, 0, 0, 0, 0) 'update warehouse (Qty On Hand (-))
                        UpdateProductQty(ProductNo,
                                 (Qty * -1),
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 LastPurchasePrice,
                                 LastSalesPrice)
                    Else
                        UpdateWarehouseItem(ProductNo, NewWarehouseNo, (Qty * -1), 0, 0, 0, Qty, 0, 0, 0) 'update warehouse (Qty On Hand (-), to be shipped (+))
                        UpdateProductQty(ProductNo,
                                 (Qty * -1),
                                 0,
                                 0,
                                 0,
                                 0,
                                 Qty,
                                 0,
                                 0,
                                 LastPurchasePrice,
                                 LastSalesPrice)
                    End If

                ElseIf Source = EnumSource.MaterialResult Then

                    ' MaterialResult is handled only on this path. With IsUpdateQtyShipped True it
                    ' adds Qty to on hand in both calls; with it False the empty Else leaves every
                    ' quantity as it was.
                    If IsUpdateQtyShipped Then
                        UpdateWarehouseItem(ProductNo, NewWarehouseNo, Qty, 0, 0, 0, 0, 0, 0, 0) 'update warehouse (Qty On Hand (+))
                        UpdateProductQty(ProductNo,
                                 Qty,
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 LastPurchasePrice,
                                 LastSalesPrice)
                    Else
                    End If

                End If
            End If

        End Function

        ''' <summary>
        ''' Follows the same flow as UpdateMasterQty for a serial-numbered item keyed by
        ''' ProductSNNo, posting through UpdateProductSNWarehouse and UpdateSNQty. With an
        ''' OldWarehouse, only DeliveryOrder, Sales, RI and Purchase are handled. MaterialRelease
        ''' and MaterialResult act only when OldWarehouse is Nothing.
        ''' </summary>
        Private Function UpdateChildQty(ByVal OldWarehouse As String, ByVal NewWarehouseNo As String, ByVal ProductSNNo As String, ByVal Qty As Decimal, Source As EnumSource, Optional IsUpdateQtyShipped As Boolean = False, Optional LastPurchasePrice As Nullable(Of Decimal) = Nothing, Optional LastSalesPrice As Nullable(Of Decimal) = Nothing) As Boolean
            ' Rounded as in UpdateMasterQty, so the paired positive and negative deltas come from
            ' one value.
            Qty = RoundDecimal(Qty, 4)
            If LastPurchasePrice.HasValue Then
                LastPurchasePrice = RoundDecimal(LastPurchasePrice.Value, 4)
            End If
            If LastSalesPrice.HasValue Then
                LastSalesPrice = RoundDecimal(LastSalesPrice.Value, 4)
            End If

            ' The warehouse branches below fill UpdateProductSNWarehouse's eight slots in the same
            ' positions that UpdateWarehouseItem uses in the master method.
            If Not OldWarehouse Is Nothing Then
                'update qty di warehouse item
                If OldWarehouse <> NewWarehouseNo Then
                    ' Worked example: a serial line of 2 moved from A to B on a delivery order
                    ' posts -2 committed on A, then -2 on hand and +2 on delivery on B.
                    If Source = EnumSource.DeliveryOrder Then
                        UpdateProductSNWarehouse(ProductSNNo, OldWarehouse, 0, 0, 0, 0, 0, 0, 0, (Qty * -1)) 'update old WH (Qty Commited)
                        UpdateProductSNWarehouse(ProductSNNo, NewWarehouseNo, (Qty * -1), 0, Qty, 0, 0, 0, 0, 0) 'update new WH (Qty On Hand + Qty On Delivery)
                    ElseIf Source = EnumSource.Sales Then
                        UpdateProductSNWarehouse(ProductSNNo, OldWarehouse, 0, 0, 0, 0, 0, 0, 0, (Qty * -1)) 'update old WH (Qty Commited)
                        If IsUpdateQtyShipped Then
                            UpdateProductSNWarehouse(ProductSNNo, NewWarehouseNo, (Qty * -1), 0, 0, 0, 0, 0, 0, 0)
                        Else
                            UpdateProductSNWarehouse(ProductSNNo, NewWarehouseNo, (Qty * -1), 0, 0, 0, Qty, 0, 0, 0) 'update new WH (Qty On Hand & to be shipped)
                        End If
                    ElseIf Source = EnumSource.RI Then
                        ' As in the master method, the old warehouse row gets an all-zero call,
                        ' and the new row gets Qty on hand and available stock.
                        UpdateProductSNWarehouse(ProductSNNo, OldWarehouse, 0, 0, 0, 0, 0, 0, 0, 0) 'update old WH 
                        UpdateProductSNWarehouse(ProductSNNo, NewWarehouseNo, Qty, Qty, 0, 0, 0, 0, 0, 0) 'update new WH (Qty On Hand & Available Stock)
                    ElseIf Source = EnumSource.Purchase Then
                        UpdateProductSNWarehouse(ProductSNNo, OldWarehouse, 0, 0, 0, 0, 0, 0, (Qty * -1), 0) 'update old warehouse (Qty On Purchase)
                        If IsUpdateQtyShipped Then
                            UpdateProductSNWarehouse(ProductSNNo, NewWarehouseNo, Qty, 0, 0, 0, 0, 0, 0, 0) 'update new WH (Qty on Hand)
                        Else
                            UpdateProductSNWarehouse(ProductSNNo, NewWarehouseNo, Qty, 0, 0, 0, 0, Qty, 0, 0) 'update new WH (Qty on Hand & to be receive)
                        End If
                    End If
                Else
                    ' A single call per source updates the one serial warehouse row. For
                    ' DeliveryOrder and Sales, the committed reduction is folded into that same
                    ' call.
                    If Source = EnumSource.DeliveryOrder Then
                        UpdateProductSNWarehouse(ProductSNNo, NewWarehouseNo, (Qty * -1), 0, Qty, 0, 0, 0, 0, (Qty * -1)) 'update qty On Hand (-) Qty On Delivery (+)
                    ElseIf Source = EnumSource.Sales Then
                        If IsUpdateQtyShipped Then
                            UpdateProductSNWarehouse(ProductSNNo, NewWarehouseNo, (Qty * -1), 0, 0, 0, 0, 0, 0, (Qty * -1)) 'update warehouse
                        Else
                            UpdateProductSNWarehouse(ProductSNNo, NewWarehouseNo, (Qty * -1), 0, 0, 0, Qty, 0, 0, (Qty * -1)) 'update warehouse
                        End If
                    ElseIf Source = EnumSource.RI Then
                        ' Unlike the master same-warehouse RI branch, no Qty On Purchase reduction
                        ' is sent for the serial row.
                        UpdateProductSNWarehouse(ProductSNNo, NewWarehouseNo, Qty, Qty, 0, 0, 0, 0, 0, 0) 'update warehouse (Qty On Hand, Available Stock (+))
                    ElseIf Source = EnumSource.Purchase Then
                        If IsUpdateQtyShipped Then
                            UpdateProductSNWarehouse(ProductSNNo, NewWarehouseNo, Qty, 0, 0, 0, 0, 0, (Qty * -1), 0) 'update warehouse (Qty On Hand (+) Qty On Purchase (-)
                        Else
                            UpdateProductSNWarehouse(ProductSNNo, NewWarehouseNo, Qty, 0, 0, 0, 0, Qty, (Qty * -1), 0) 'update warehouse (Qty On Hand (+) Qty On Purchase (-)
                        End If
                    End If
                End If

                ' UpdateSNQty's slots do not line up with UpdateProductQty's. Here the committed
                ' reduction sits in the eighth slot and the on-purchase reduction in the seventh,
                ' matching the warehouse order. The to-be-shipped amount is in the sixth slot and
                ' the to-be-received amount in the fifth.
                If Source = EnumSource.DeliveryOrder Then
                    ' DeliveryOrder passes Nothing for both prices, so a LastPurchasePrice or
                    ' LastSalesPrice given for a delivery order is not forwarded at the serial
                    ' level; RI does the same.
                    UpdateSNQty(ProductSNNo,
                                 (Qty * -1),
                                 0,
                                 Qty,
                                 0,
                                 0,
                                 0,
                                 0,
                                 (Qty * -1),
                                 Nothing,
                                 Nothing)
                ElseIf Source = EnumSource.Sales Then
                    ' Sales forwards the rounded prices, unlike DeliveryOrder and RI in this
                    ' block.
                    If IsUpdateQtyShipped Then
                        UpdateSNQty(ProductSNNo,
                                 (Qty * -1),
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 (Qty * -1),
                                 LastPurchasePrice,
                                 LastSalesPrice)
                    Else
                        UpdateSNQty(ProductSNNo,
                                 (Qty * -1),
                                 0,
                                 0,
                                 0,
                                 0,
                                 Qty,
                                 0,
                                 (Qty * -1),
                                 LastPurchasePrice,
                                 LastSalesPrice)
                    End If
                ElseIf Source = EnumSource.RI Then
                    ' RI adds Qty to on hand and available stock only. No on-purchase reduction is
                    ' sent, and the prices are again Nothing.
                    UpdateSNQty(ProductSNNo,
                                 Qty,
                                 Qty,
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 Nothing,
                                 Nothing)
                ElseIf Source = EnumSource.Purchase Then
                    If IsUpdateQtyShipped Then
                        UpdateSNQty(ProductSNNo,
                                 Qty,
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 (Qty * -1),
                                 0,
                                 LastPurchasePrice,
                                 LastSalesPrice)
                    Else
                        ' For Qty 3, this posts +3 to the first, second and fifth slots and -3 to
                        ' the seventh.
                        UpdateSNQty(ProductSNNo,
                                 Qty,
                                 Qty,
                                 0,
                                 0,
                                 Qty,
                                 0,
                                 (Qty * -1),
                                 0,
                                 LastPurchasePrice,
                                 LastSalesPrice)
                    End If
                End If
            Else
                ' With no previous warehouse, each source posts its movement to the serial
                ' warehouse row and the serial totals as a pair, with no committed or on-purchase
                ' reduction.
                If Source = EnumSource.DeliveryOrder Then
                    UpdateProductSNWarehouse(ProductSNNo, NewWarehouseNo, (Qty * -1), 0, Qty, 0, 0, 0, 0, 0) 'update warehouse (On Hand (-) , On Delivery (+)
                    ' Prices are Nothing here too, as in the OldWarehouse DeliveryOrder branch.
                    UpdateSNQty(ProductSNNo,
                                 (Qty * -1),
                                 0,
                                 Qty,
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 Nothing,
                                 Nothing)
                ElseIf Source = EnumSource.Sales Then
                    If IsUpdateQtyShipped Then
                        UpdateProductSNWarehouse(ProductSNNo, NewWarehouseNo, (Qty * -1), 0, 0, 0, 0, 0, 0, 0) 'update warehouse
                        UpdateSNQty(ProductSNNo,
                                 (Qty * -1),
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 LastPurchasePrice,
                                 LastSalesPrice)
                    Else
                        UpdateProductSNWarehouse(ProductSNNo, NewWarehouseNo, (Qty * -1), 0, 0, 0, Qty, 0, 0, 0) 'update warehouse (Qty to be shipped)
                        UpdateSNQty(ProductSNNo,
                                 (Qty * -1),
                                 0,
                                 0,
                                 0,
                                 0,
                                 Qty,
                                 0,
                                 0,
                                 LastPurchasePrice,
                                 LastSalesPrice)
                    End If
                ElseIf Source = EnumSource.RI Then
                    UpdateProductSNWarehouse(ProductSNNo, NewWarehouseNo, Qty, Qty, 0, 0, 0, 0, 0, 0) 'update warehouse (Qty On Hand, Available Stock)
                    UpdateSNQty(ProductSNNo,
                                 Qty,
                                 Qty,
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 Nothing,
                                 Nothing)
                ElseIf Source = EnumSource.Purchase Then

                    ' On an unshipped purchase, the warehouse row's sixth slot and the totals'
                    ' fifth slot take +Qty, following the slot layout described above.
                    If IsUpdateQtyShipped Then
                        UpdateProductSNWarehouse(ProductSNNo, NewWarehouseNo, Qty, 0, 0, 0, 0, 0, 0, 0) 'update warehouse (Qty On Hand)
                        UpdateSNQty(ProductSNNo,
                                 Qty,
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 LastPurchasePrice,
                                 LastSalesPrice)
                    Else
                        UpdateProductSNWarehouse(ProductSNNo, NewWarehouseNo, Qty, 0, 0, 0, 0, Qty, 0, 0) 'update warehouse (Qty On Hand (+), On Purchase (+))
                        UpdateSNQty(ProductSNNo,
                                 Qty,
                                 0,
                                 0,
                                 0,
                                 Qty,
                                 0,
                                 0,
                                 0,
                                 LastPurchasePrice,
                                 LastSalesPrice)
                    End If

                ElseIf Source = EnumSource.MaterialRelease Then

                    ' Only the IsUpdateQtyShipped case is handled. With it False, neither the
                    ' serial warehouse row nor the serial totals change.
                    If IsUpdateQtyShipped Then
                        UpdateProductSNWarehouse(ProductSNNo, NewWarehouseNo, (Qty * -1), 0, 0, 0, 0, 0, 0, 0) 'update warehouse (Qty On Hand (-))
                        UpdateSNQty(ProductSNNo,
                                 (Qty * -1),
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 LastPurchasePrice,
                                 LastSalesPrice)
                    End If

                ElseIf Source = EnumSource.MaterialResult Then

                    ' MaterialResult adds Qty to on hand in both the serial warehouse row and the
                    ' serial totals when IsUpdateQtyShipped is True, and changes nothing
                    ' otherwise.
                    If IsUpdateQtyShipped Then
                        UpdateProductSNWarehouse(ProductSNNo, NewWarehouseNo, Qty, 0, 0, 0, 0, 0, 0, 0) 'update warehouse (Qty On Hand (+))
                        UpdateSNQty(ProductSNNo,
                                 Qty,
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 0,
                                 LastPurchasePrice,
                                 LastSalesPrice)
                    End If

                End If
            End If

        End Function
#End Region

    End Class

End Namespace
