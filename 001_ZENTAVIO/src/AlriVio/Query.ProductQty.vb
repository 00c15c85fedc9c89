' Keeps running stock quantities and cost figures up to date for products, serial numbers and
' their per-warehouse rows, and hands out sequence numbers for history rows. Quantity methods add
' signed deltas to the stored columns in one UPDATE, so callers pass only the movements that
' changed and leave the rest at zero. The two warehouse methods read the row first and insert a
' new one when none exists. Most methods share the inherited _SQLCmd: they load its parameters,
' run it, then clear the parameters so the next method starts with an empty set. SQL text is built
' from placeholders swapped for DbTable and DbColumns names, while values go in as SqlParameters.
Imports ZENTAVIO.AlriVio
Imports System.Data
Imports System.Data.SqlClient

Namespace AlriVio

    Partial Public Class Query : Inherits IxroRel.AdoNetOOP.SQLFramework

#Region "Additional Data Table"

#Region "Hperp"
#End Region


#End Region

#Region "Main Function"

        ''' <summary>
        ''' Applies quantity deltas to the row for one product in one warehouse, creating that row
        ''' if needed. Every delta defaults to zero, so a column not passed gets "+0" and keeps its
        ''' value. Example: stored Qty 10 with Qty:=-2 becomes 8, and with no row at all a new row
        ''' starts at Qty -2. The result is the affected-row count on update, or whatever
        ''' AddInsertTransactionObject returns on insert.
        ''' </summary>
        Public Function UpdateWarehouseItem(ProductNo As String, WarehouseNo As String, Optional Qty As Decimal = 0, Optional QtyRI As Decimal = 0,
                                            Optional QtyDO As Decimal = 0, Optional QtyTrf As Decimal = 0,
                                            Optional QtyShipped As Decimal = 0, Optional QtyReceived As Decimal = 0,
                                            Optional QtyPO As Decimal = 0, Optional QtySO As Decimal = 0) As Integer
            Dim wh As WarehouseItem

            ' The lookup by ProductNo and WarehouseNo picks the branch: an existing row is changed
            ' in place, a missing one is inserted below.
            wh = SelectTable(Of WarehouseItem)(DbColumns.ProductNo, DbColumns.WarehouseNo, ProductNo, WarehouseNo, "")

            Dim ret As Integer
            If wh IsNot Nothing Then
                ' Each column is set to itself plus a parameter, so SQL Server adds the delta to
                ' the value already stored instead of overwriting it with a value read earlier.
                Dim q = "UPDATE @TableName SET @ColumnName1=@ColumnName1+@Qty, @ColumnName2=@ColumnName2+@QtyRI, @ColumnName3=@ColumnName3+@QtyDO, @ColumnName4=@ColumnName4+@QtyTrf, @ColumnName5=@ColumnName5+@QtyShipped, @ColumnName6=@ColumnName6+@QtyReceived, @ColumnName7=@ColumnName7+@QtyPO, @ColumnName8=@ColumnName8+@QtySO  "

                q &= " WHERE @WhereColumn1=@WhereValue1 AND @WhereColumn2=@WhereValue2"
                ' Only column and table placeholders are swapped as text; "@Qty" and the other
                ' value names stay in the text as real SQL parameters bound below.
                q = q.Replace("@TableName", DbTable.WarehouseItem).Replace("@ColumnName1", DbColumns.Qty) _
                    .Replace("@ColumnName2", DbColumns.QtyRI).Replace("@ColumnName3", DbColumns.QtyDO) _
                    .Replace("@ColumnName4", DbColumns.QtyTrf).Replace("@ColumnName5", DbColumns.QtyShipped) _
                    .Replace("@ColumnName6", DbColumns.QtyReceived).Replace("@ColumnName7", DbColumns.QtyPO).Replace("@ColumnName8", DbColumns.QtySO)
                q = q.Replace("@WhereColumn1", DbColumns.ProductNo).Replace("@WhereColumn2", DbColumns.WarehouseNo)

                ' The array holds ten slots (0 to 9), one per parameter that the text uses; order
                ' in the array does not matter because SqlClient binds by name.
                Dim arPar(9) As SqlParameter

                arPar(0) = New SqlParameter("@Qty", RoundDecimal(Qty, 4))
                arPar(1) = New SqlParameter("@QtyRI", RoundDecimal(QtyRI, 4))
                arPar(2) = New SqlParameter("@QtyDO", RoundDecimal(QtyDO, 4))
                arPar(3) = New SqlParameter("@QtyTrf", RoundDecimal(QtyTrf, 4))
                arPar(4) = New SqlParameter("@WhereValue1", ProductNo)
                arPar(5) = New SqlParameter("@QtyShipped", RoundDecimal(QtyShipped, 4))
                arPar(6) = New SqlParameter("@QtyReceived", RoundDecimal(QtyReceived, 4))
                arPar(7) = New SqlParameter("@WhereValue2", WarehouseNo)
                arPar(8) = New SqlParameter("@QtyPO", RoundDecimal(QtyPO, 4))
                arPar(9) = New SqlParameter("@QtySO", RoundDecimal(QtySO, 4))
                Dim arP As New List(Of SqlParameter)
                arP.AddRange(arPar)
                _SQLCmd.Parameters.AddRange(arP.ToArray)
                _SQLCmd.CommandText = q
                _SQLCmd.CommandType = CommandType.Text

                ret = _SQLCmd.ExecuteNonQuery()
                ' Clearing the shared command's parameters is needed because the next method adds
                ' its own set with overlapping names such as "@Qty".
                _SQLCmd.Parameters.Clear()

            Else
                'insert new ProductWarehouse
                Dim newWH As New WarehouseItem

                ' With no existing row the deltas become the starting values, rounded the same way
                ' as in the update branch so both paths store the same precision.
                newWH.ProductNo = ProductNo
                newWH.Qty = RoundDecimal(Qty, 4)
                newWH.QtyDO = RoundDecimal(QtyDO, 4)
                newWH.QtyRI = RoundDecimal(QtyRI, 4)
                newWH.QtyTransfer = RoundDecimal(QtyTrf, 4)
                newWH.QtyShipped = RoundDecimal(QtyShipped, 4)
                newWH.QtyReceived = RoundDecimal(QtyReceived, 4)
                newWH.WarehouseNo = WarehouseNo
                newWH.QtySO = RoundDecimal(QtySO, 4)
                newWH.QtyPO = RoundDecimal(QtyPO, 4)
                ret = AddInsertTransactionObject(newWH)

            End If

            Return ret

        End Function
        ''' <summary>
        ''' Adds quantity deltas to the product's own row and, when given, overwrites the last
        ''' purchase and last sales prices. It does not check that the product exists; an unknown
        ''' ProductNo simply updates no row and returns 0.
        ''' </summary>
        Public Function UpdateProductQty(ProductNo As String, Optional Qty As Decimal = 0, Optional QtyRI As Decimal = 0, Optional QtyDO As Decimal = 0, Optional QtyTrf As Decimal = 0, Optional QtyReceived As Decimal = 0, Optional QtyShipped As Decimal = 0, Optional QtySO As Decimal = 0, Optional QtyPO As Decimal = 0, Optional LastPurchase As Nullable(Of Decimal) = Nothing, Optional LastSales As Nullable(Of Decimal) = Nothing) As Integer

            ' Columns ten to thirteen use the placeholder spelling "@ColumnNama" because
            ' String.Replace of "@ColumnName1" would also hit the first part of "@ColumnName10"
            ' and leave a stray "0" after the column name.
            Dim q As String = "UPDATE @TableName SET @ColumnName1=@ColumnName1+@Qty, @ColumnName2=@ColumnName2+@QtyRI, @ColumnName3=@ColumnName3+@QtyDO, @ColumnName4=@ColumnName4+@QtyTrf, @ColumnNama10=@ColumnNama10+@QtyShipped, @ColumnNama11=@ColumnNama11+@QtyReceived, @ColumnNama12=@ColumnNama12+@QtyPO, @ColumnNama13=@ColumnNama13+@QtySO "
            Dim arPSave(8) As SqlParameter
            Dim ArPS As New List(Of SqlParameter)
            ' The price columns are only added to the SET list when a value is supplied, so
            ' passing Nothing keeps the stored price, while passing 0 sets it to zero.
            If LastPurchase.HasValue Then
                q &= ", @ColumnName6=@LastPurchase"
                ' The parameter is created only inside the branch, so "@LastPurchase" exists on
                ' the command just when the text refers to it.
                LastPurchase = RoundDecimal(LastPurchase.Value, 4)
                Dim ArParPurchase As New SqlParameter("@LastPurchase", LastPurchase.Value)
                ArPS.Add(ArParPurchase)
            End If
            If LastSales.HasValue Then
                q &= ", @ColumnName7=@LastSales"
                LastSales = RoundDecimal(LastSales.Value, 4)
                Dim ArParSales As New SqlParameter("@LastSales", LastSales.Value)
                ArPS.Add(ArParSales)
            End If

            q &= " WHERE @WhereColumn=@WhereValue"

            ' Placeholders that do not occur in the text, such as "@ColumnName5", leave the string
            ' unchanged, so the chain is harmless for them.
            q = q.Replace("@TableName", DbTable.Product).Replace("@ColumnName1", DbColumns.Qty).Replace("@ColumnName2", DbColumns.QtyRI).Replace("@ColumnName3", DbColumns.QtyDO).Replace("@ColumnName4", DbColumns.QtyTrf).Replace("@ColumnName5", DbColumns.TotalValue).Replace("@ColumnName6", DbColumns.LastPurchasePrice).Replace("@ColumnName7", DbColumns.LastSalesPrice).Replace("@WhereColumn", DbColumns.ProductNo).Replace("@ColumnName8", DbColumns.TotalValue).Replace("@ColumnNama10", DbColumns.QtyShipped).Replace("@ColumnNama11", DbColumns.QtyReceived).Replace("@ColumnNama12", DbColumns.QtyPO).Replace("@ColumnNama13", DbColumns.QtySO)

            q = q.Replace("@ColumnName9", DbColumns.AVGPrice)

            arPSave(0) = New SqlParameter("@Qty", RoundDecimal(Qty, 4))
            arPSave(1) = New SqlParameter("@QtyRI", RoundDecimal(QtyRI, 4))
            arPSave(2) = New SqlParameter("@QtyDO", RoundDecimal(QtyDO, 4))
            arPSave(3) = New SqlParameter("@QtyTrf", RoundDecimal(QtyTrf, 4))
            arPSave(4) = New SqlParameter("@WhereValue", ProductNo)
            arPSave(5) = New SqlParameter("@QtyShipped", RoundDecimal(QtyShipped, 4))
            arPSave(6) = New SqlParameter("@QtyReceived", RoundDecimal(QtyReceived, 4))
            arPSave(7) = New SqlParameter("@QtySO", RoundDecimal(QtySO, 4))
            arPSave(8) = New SqlParameter("@QtyPO", RoundDecimal(QtyPO, 4))

            ' The optional price parameters were added to ArPS first; the nine fixed parameters
            ' follow, and the order is irrelevant because binding is by name.
            ArPS.AddRange(arPSave)
            _SQLCmd.Parameters.AddRange(ArPS.ToArray)

            _SQLCmd.CommandText = q

            _SQLCmd.CommandType = CommandType.Text

            ' Returns the affected-row count, normally 1 for an existing product and 0 when
            ' ProductNo matches nothing.
            Dim ret As Integer = _SQLCmd.ExecuteNonQuery()
            _SQLCmd.Parameters.Clear()
            Return ret

        End Function
        ''' <summary>
        ''' Same delta update as UpdateProductQty, but on the serial-number table keyed by
        ''' ProductSerialNumberNo, again with optional overwrites of the last purchase and last
        ''' sales prices.
        ''' </summary>
        Private Function UpdateSNQty(ProductSerialNo As String, Optional Qty As Decimal = 0, Optional QtyRI As Decimal = 0, Optional QtyDO As Decimal = 0, Optional QtyTrf As Decimal = 0, Optional QtyReceived As Decimal = 0, Optional QtyShipped As Decimal = 0, Optional QtyPO As Decimal = 0, Optional QtySO As Decimal = 0, Optional LastPurchase As Nullable(Of Decimal) = Nothing, Optional LastSales As Nullable(Of Decimal) = Nothing) As Integer

            ' "@ColumnNama10" again avoids a prefix clash with "@ColumnName1" during the text
            ' replacement.
            Dim q As String = "UPDATE @TableName SET @ColumnName1=@ColumnName1+@Qty, @ColumnName2=@ColumnName2+@QtyRI,@ColumnName3=@ColumnName3+@QtyDO,@ColumnName4=@ColumnName4+@QtyTrf,@ColumnName5=@ColumnName5+@QtyReceived,@ColumnName8=@ColumnName8+@QtyShipped,@ColumnName9=@ColumnName9+@QtyPO,@ColumnNama10=@ColumnNama10+@QtySO"
            Dim ArPS As New List(Of SqlParameter)
            If LastPurchase.HasValue Then
                q &= ", @ColumnName6=@LastPurchase"
                Dim ArParPurchase As New SqlParameter("@LastPurchase", RoundDecimal(LastPurchase.Value, 4))
                ArPS.Add(ArParPurchase)
            End If
            If LastSales.HasValue Then
                q &= ", @ColumnName7=@LastSales"
                Dim ArParSales As New SqlParameter("@LastSales", RoundDecimal(LastSales.Value, 4))
                ArPS.Add(ArParSales)
            End If

            q &= " WHERE @WhereColumn=@WhereValue"

            ' The row is matched on DbColumns.ProductSerialNumberNo, so ProductSerialNo must be a
            ' serial-number key, not a product number.
            q = q.Replace("@TableName", DbTable.ProductSerialNumber).Replace("@ColumnName1", DbColumns.Qty).Replace("@ColumnName2", DbColumns.QtyRI).Replace("@ColumnName3", DbColumns.QtyDO).Replace("@ColumnName4", DbColumns.QtyTrf).Replace("@ColumnName5", DbColumns.QtyReceived).Replace("@ColumnName6", DbColumns.LastPurchasePrice).Replace("@ColumnName7", DbColumns.LastSalesPrice).Replace("@WhereColumn", DbColumns.ProductSerialNumberNo).Replace("@ColumnName8", DbColumns.QtyShipped).Replace("@ColumnName9", DbColumns.QtyPO).Replace("@ColumnNama10", DbColumns.QtySO)
            If _COGSMethod = EnumCOGSMethod.FIFO Then
                q = q.Replace("@ColumnName9", DbColumns.FIFOPrice)
            ElseIf _COGSMethod = EnumCOGSMethod.LIFO Then
                q = q.Replace("@ColumnName9", DbColumns.LIFOPrice)
            ElseIf _COGSMethod = EnumCOGSMethod.AVG Then
                q = q.Replace("@ColumnName9", DbColumns.AVGPrice)
            End If
            ' Nine slots (0 to 8) for the fixed parameters; the two optional price parameters
            ' already sit in ArPS and go before these.
            Dim arPSave(8) As SqlParameter
            arPSave(0) = New SqlParameter("@Qty", RoundDecimal(Qty, 4))
            arPSave(1) = New SqlParameter("@WhereValue", ProductSerialNo)
            arPSave(2) = New SqlParameter("@QtyDO", RoundDecimal(QtyDO, 4))
            arPSave(3) = New SqlParameter("@QtyTrf", RoundDecimal(QtyTrf, 4))
            arPSave(4) = New SqlParameter("@QtyRI", RoundDecimal(QtyRI, 4))
            arPSave(5) = New SqlParameter("@QtyShipped", RoundDecimal(QtyShipped, 4))
            arPSave(6) = New SqlParameter("@QtyReceived", RoundDecimal(QtyReceived, 4))
            arPSave(7) = New SqlParameter("@QtyPO", RoundDecimal(QtyPO, 4))
            arPSave(8) = New SqlParameter("@QtySO", RoundDecimal(QtySO, 4))
            ArPS.AddRange(arPSave)

            _SQLCmd.Parameters.AddRange(ArPS.ToArray)

            _SQLCmd.CommandText = q

            _SQLCmd.CommandType = CommandType.Text

            Dim ret As Integer = _SQLCmd.ExecuteNonQuery()
            _SQLCmd.Parameters.Clear()
            Return ret

        End Function
        ''' <summary>
        ''' Sets the product's average cost and recomputes its total stock value as Qty times that
        ''' cost. A negative stock quantity gives a total of 0 instead of a negative value. Example:
        ''' Qty 5 and AvgCogs 2.5 give TotalValue 12.5; Qty -3 gives 0.
        ''' </summary>
        Private Function UpdateProductCogsAvg(ProductNo As String, AvgCogs As Decimal) As Integer
            ' The CASE reads Qty as stored before this UPDATE; Qty itself is not changed here.
            Dim q As String = "UPDATE @TableName SET @ColumnName1=@AvgCogs,@ColumnName2=CASE WHEN @ColumnName3<0 THEN 0 ELSE @ColumnName3*@AvgCogs END WHERE @WhereColumn=@WhereValue"
            q = q.Replace("@TableName", DbTable.Product).Replace("@ColumnName1", DbColumns.AVGPrice).Replace("@ColumnName2", DbColumns.TotalValue).Replace("@ColumnName3", DbColumns.Qty).Replace("@WhereColumn", DbColumns.ProductNo)

            Dim arPSave(1) As SqlParameter
            arPSave(0) = New SqlParameter("@AvgCogs", RoundDecimal(AvgCogs, 4))
            arPSave(1) = New SqlParameter("@WhereValue", ProductNo)
            _SQLCmd.Parameters.AddRange(arPSave)
            _SQLCmd.CommandText = q
            _SQLCmd.CommandType = CommandType.Text

            Dim ret As Integer = _SQLCmd.ExecuteNonQuery()
            _SQLCmd.Parameters.Clear()
            Return ret

        End Function
        ''' <summary>
        ''' Writes a FIFO-based total value for a product and derives its average price from that
        ''' total. It can also update the first and last FIFO prices when they are supplied. The
        ''' product is read beforehand to decide between dividing by the quantity or not.
        ''' </summary>
        Private Function UpdateProductCogsFIFO(ProductNo As String, TotalValue As Decimal, LastFifo As Nullable(Of Decimal), FirstFifo As Nullable(Of Decimal)) As Integer
            'Update
            Dim q As String = "UPDATE @TableName SET @ColumnName2=@TotalValue,@ColumnName4=@TotalValue/@ColumnName3 "

            Dim PrdFifo As Product = SelectObject(Of Product)(DbColumns.ProductNo, ProductNo, "")

            ' With zero stock the division would fail in SQL, so the text is replaced and AVGPrice
            ' receives TotalValue itself. Example: TotalValue 0 and Qty 0 set both columns to 0.
            If PrdFifo.Qty = 0 Then
                q = "UPDATE @TableName SET @ColumnName2=@TotalValue,@ColumnName4=@TotalValue "
            End If
            ' Optional columns are added only when a value is present, matching the optional
            ' parameters added further down; leaving either Nothing keeps the stored FIFO price.
            If FirstFifo.HasValue Then q &= ",@ColumnName5=@FirstFifo"
            If LastFifo.HasValue Then q &= ",@ColumnName1=@FifoCogs"
            q &= " WHERE @WhereColumn=@WhereValue"
            q = q.Replace("@TableName", DbTable.Product).Replace("@ColumnName1", DbColumns.LastFIFOPrice).Replace("@ColumnName2", DbColumns.TotalValue).Replace("@ColumnName3", DbColumns.Qty).Replace("@ColumnName4", DbColumns.AVGPrice).Replace("@WhereColumn", DbColumns.ProductNo).Replace("@ColumnName5", DbColumns.FIFOPrice)
            ' Rounding happens after the text is built but before the parameter is created, so the
            ' stored total has the same four-place rounding as the other methods.
            TotalValue = RoundDecimal(TotalValue, 4)

            Dim arPSave(1) As SqlParameter
            arPSave(0) = New SqlParameter("@WhereValue", ProductNo)
            arPSave(1) = New SqlParameter("@TotalValue", TotalValue)
            _SQLCmd.Parameters.AddRange(arPSave)
            ' AddWithValue on the shared command adds these parameters next to the two fixed ones;
            ' all of them are removed by the Clear after execution.
            If FirstFifo.HasValue Then
                FirstFifo = RoundDecimal(FirstFifo.Value, 4)
                _SQLCmd.Parameters.AddWithValue("@FirstFifo", FirstFifo)
            End If
            If LastFifo.HasValue Then
                LastFifo = RoundDecimal(LastFifo.Value, 4)
                _SQLCmd.Parameters.AddWithValue("@FifoCogs", LastFifo)
            End If

            _SQLCmd.CommandText = q
            _SQLCmd.CommandType = CommandType.Text

            Dim ret As Integer = _SQLCmd.ExecuteNonQuery()
            _SQLCmd.Parameters.Clear()


            Dim NewPrdFifo As Product = SelectObject(Of Product)(DbColumns.ProductNo, ProductNo, "")

            Return ret

        End Function
        ''' <summary>
        ''' Per-warehouse delta update for one serial number, mirroring UpdateWarehouseItem: an
        ''' existing row gets the deltas added, a missing one is inserted with the deltas as
        ''' starting values.
        ''' </summary>
        Public Function UpdateProductSNWarehouse(ProductSN As String, WarehouseNo As String, Optional Qty As Decimal = 0, Optional QtyRI As Decimal = 0, Optional QtyDO As Decimal = 0, Optional QtyTrf As Decimal = 0, Optional QtyShipped As Decimal = 0, Optional QtyReceived As Decimal = 0, Optional QtyPO As Decimal = 0, Optional QtySO As Decimal = 0) As Integer
            ' The existence check keys on both the serial number and the warehouse, so the same
            ' serial number can have separate rows in different warehouses.
            Dim whsn As ProductSerialNumberWarehouse = SelectTable(Of ProductSerialNumberWarehouse)(DbColumns.ProductSerialNumberNo, DbColumns.WarehouseNo, ProductSN, WarehouseNo, "")

            Dim ret As Integer
            If whsn IsNot Nothing Then
                Dim q = "UPDATE @TableName SET @ColumnName1=@ColumnName1+@Qty, @ColumnName2=@ColumnName2+@QtyRI, @ColumnName3=@ColumnName3+@QtyDO, @ColumnName4=@ColumnName4+@QtyTrf, @ColumnName5=@ColumnName5+@QtyShipped, @ColumnName6=@ColumnName6+@QtyReceived, @ColumnName7=@ColumnName7+@QtyPO, @ColumnName8=@ColumnName8+@QtySO "

                q &= " WHERE @WhereColumn1=@WhereValue1 AND @WhereColumn2=@WhereValue2"
                q = q.Replace("@TableName", DbTable.ProductSerialNumberWarehouse).Replace("@ColumnName1", DbColumns.Qty) _
                    .Replace("@ColumnName2", DbColumns.QtyRI).Replace("@ColumnName3", DbColumns.QtyDO) _
                    .Replace("@ColumnName4", DbColumns.QtyTrf).Replace("@ColumnName5", DbColumns.QtyShipped) _
                    .Replace("@ColumnName6", DbColumns.QtyReceived).Replace("@ColumnName7", DbColumns.QtyPO).Replace("@ColumnName8", DbColumns.QtySO)

                ' "@WhereColumn1" is swapped only for the column name; "@WhereValue1" and
                ' "@WhereValue2" stay as bound parameters.
                q = q.Replace("@WhereColumn1", DbColumns.ProductSerialNumberNo).Replace("@WhereColumn2", DbColumns.WarehouseNo)

                Dim arPar(9) As SqlParameter

                arPar(0) = New SqlParameter("@Qty", RoundDecimal(Qty, 4))
                arPar(1) = New SqlParameter("@QtyRI", RoundDecimal(QtyRI, 4))
                arPar(2) = New SqlParameter("@QtyDO", RoundDecimal(QtyDO, 4))
                arPar(3) = New SqlParameter("@QtyTrf", RoundDecimal(QtyTrf, 4))
                arPar(4) = New SqlParameter("@WhereValue1", ProductSN)
                arPar(5) = New SqlParameter("@QtyShipped", RoundDecimal(QtyShipped, 4))
                arPar(6) = New SqlParameter("@QtyReceived", RoundDecimal(QtyReceived, 4))
                arPar(7) = New SqlParameter("@WhereValue2", WarehouseNo)
                arPar(8) = New SqlParameter("@QtyPO", RoundDecimal(QtyPO, 4))
                arPar(9) = New SqlParameter("@QtySO", RoundDecimal(QtySO, 4))

                Dim arP As New List(Of SqlParameter)
                arP.AddRange(arPar)
                _SQLCmd.Parameters.AddRange(arP.ToArray)
                _SQLCmd.CommandText = q
                _SQLCmd.CommandType = CommandType.Text
                ' Returns the affected-row count for the update branch; the insert branch returns
                ' the AddInsertTransactionObject result instead.
                ret = _SQLCmd.ExecuteNonQuery()
                _SQLCmd.Parameters.Clear()

            Else
                'insert new ProductWarehouse
                Dim newWH As New ProductSerialNumberWarehouse
                newWH.ProductSerialNumberNo = ProductSN
                newWH.Qty = RoundDecimal(Qty, 4)
                newWH.QtyDO = RoundDecimal(QtyDO, 4)
                newWH.QtyRI = RoundDecimal(QtyRI, 4)
                newWH.QtyTransfer = RoundDecimal(QtyTrf, 4)
                newWH.QtyShipped = RoundDecimal(QtyShipped, 4)
                newWH.QtyReceived = RoundDecimal(QtyReceived, 4)
                newWH.WarehouseNo = WarehouseNo
                newWH.QtySO = RoundDecimal(QtySO, 4)
                newWH.QtyPO = RoundDecimal(QtyPO, 4)
                ret = AddInsertTransactionObject(newWH)

            End If

            Return ret

        End Function

#End Region

#Region "Generate Order No"

        ''' <summary>
        ''' Returns the next order number for a product on a given RefDate in TableName, as the
        ''' current maximum plus one. Example: existing numbers 1 to 4 for that product and date
        ''' give 5, and no rows give 1. The IsIn flag only matters for production when
        ''' _PriorityPurchase is on.
        ''' </summary>
        Private Function GenerateOrderNo(TableName As String, ProductNo As String, RefDate As Date,
                                   Source As EnumSource, IsIn As Boolean) As Integer
            Dim q As String = "SELECT MAX(@ColumnName2) from @TableName " +
                "Where @WhereColumn1=@ProductNo AND @WhereColumn2=@RefDate "

            ' With _PriorityPurchase on, purchase, positive adjustment and material result sources
            ' count only rows whose SourceNo is one of the listed codes, so they are numbered
            ' among themselves.
            If _PriorityPurchase Then
                If Source = EnumSource.Purchase Or Source = EnumSource.AdjPlus Or Source = EnumSource.MaterialResult Then
                    Dim where As String = String.Format("(@ColumnName1={0} OR @ColumnName1={1} OR @ColumnName1={2} )", CByte(3), CByte(1), CByte(22))
                    q &= "AND " & where
                ElseIf Source = EnumSource.Production Then
                    ' Incoming production adds one more code to the same set; outgoing production
                    ' and all other sources fall through with no SourceNo filter.
                    If IsIn Then
                        Dim where As String = String.Format("(@ColumnName1={0} OR @ColumnName1={1} OR @ColumnName1={2} OR @ColumnName1={3} )", CByte(3), CByte(1), CByte(22), CByte(20))
                        q &= "AND " & where
                    End If
                End If
            End If

            ' "@ColumnName1" is replaced last, after the optional SourceNo filter has been
            ' appended, so the filter gets the real column name too.
            q = q.Replace("@ColumnName2", DbColumns.OrderNo).Replace("@TableName", TableName) _
                .Replace("@WhereColumn1", DbColumns.ProductNo).Replace("@WhereColumn2", DbColumns.RefDate) _
                    .Replace("@ColumnName1", DbColumns.SourceNo)
            Dim arPar(1) As SqlParameter
            arPar(0) = New SqlParameter("@ProductNo", ProductNo)
            arPar(1) = New SqlParameter("@RefDate", RefDate)
            Dim res As Object = ExecuteScalar(CommandType.Text, q, arPar, True)
            arPar = Nothing
            ' MAX over no matching rows returns NULL, which arrives here as DBNull, so the
            ' sequence starts at 1.
            If res Is DBNull.Value Then
                Return 1
            Else
                Return CType(res, Integer) + 1
            End If
        End Function

        ''' <summary>
        ''' Next order number for a serial-number history table, matched on ProductSerialNumberNo
        ''' and RefDate; the ProductNo argument must therefore hold a serial-number key. Purchases
        ''' are numbered only among rows with the same SourceNo.
        ''' </summary>
        Private Function GenerateSNHisOrderNo(TableName As String, ProductNo As String, RefDate As Date,
                                   Source As EnumSource) As Integer
            Dim q As String = "SELECT MAX(@ColumnName2) from @TableName " +
                "Where @WhereColumn1=@ProductNo AND @WhereColumn2=@RefDate "
            If Source = EnumSource.Purchase Then
                q &= "AND @ColumnName1=@SourceNo"
            End If


            q = q.Replace("@ColumnName2", DbColumns.OrderNo).Replace("@TableName", TableName) _
                .Replace("@WhereColumn1", DbColumns.ProductSerialNumberNo).Replace("@WhereColumn2", DbColumns.RefDate) _
                    .Replace("@ColumnName1", DbColumns.SourceNo)
            Dim arPar(2) As SqlParameter
            arPar(0) = New SqlParameter("@ProductNo", ProductNo)
            arPar(1) = New SqlParameter("@RefDate", RefDate)
            ' "@SourceNo" is always bound, holding the source's byte value, though the text refers
            ' to it only for purchases.
            arPar(2) = New SqlParameter("@SourceNo", CByte(Source))
            Dim res As Object = ExecuteScalar(CommandType.Text, q, arPar, True)
            arPar = Nothing
            If res Is DBNull.Value Then
                Return 1
            Else
                Return CType(res, Integer) + 1
            End If
        End Function

        ''' <summary>
        ''' Next order number for a serial number's change rows, counting every row dated on or
        ''' before RefDate. Example: rows numbered 1 to 3 up to that date give 4, and none give 1.
        ''' </summary>
        Private Function GenerateChangeSNDetailOrderNo(TableName As String, ProductSerialNumberNo As String, RefDate As Date) As Integer
            Dim q As String = "SELECT MAX(@ColumnName2) from @TableName " +
                "Where @WhereColumn1=@ProductSNNo AND @WhereColumn2<=@RefDate "


            q = q.Replace("@ColumnName2", DbColumns.OrderNo).Replace("@TableName", TableName) _
                .Replace("@WhereColumn1", DbColumns.ProductSerialNumberNo).Replace("@WhereColumn2", DbColumns.RefDate)
            Dim arPar(2) As SqlParameter
            arPar(0) = New SqlParameter("@ProductSNNo", ProductSerialNumberNo)
            arPar(1) = New SqlParameter("@RefDate", RefDate)
            Dim res As Object = ExecuteScalar(CommandType.Text, q, arPar, True)
            arPar = Nothing
            If res Is DBNull.Value Then
                Return 1
            Else
                Return CType(res, Integer) + 1
            End If
        End Function

        ''' <summary>
        ''' Returns the highest order number recorded for the serial number over all dates, without
        ''' adding one, so an empty history yields 0 instead of 1.
        ''' </summary>
        Private Function MaxChangeSNDetailOrderNo(TableName As String, ProductSerialNumberNo As String) As Integer
            Dim q As String = "SELECT MAX(@ColumnName2) from @TableName " +
                "Where @WhereColumn1=@ProductSNNo  "


            q = q.Replace("@ColumnName2", DbColumns.OrderNo).Replace("@TableName", TableName) _
                .Replace("@WhereColumn1", DbColumns.ProductSerialNumberNo)
            Dim arPar(2) As SqlParameter
            arPar(0) = New SqlParameter("@ProductSNNo", ProductSerialNumberNo)
            Dim res As Object = ExecuteScalar(CommandType.Text, q, arPar, True)
            arPar = Nothing
            If res Is DBNull.Value Then
                Return 0
            Else
                Return CType(res, Integer)
            End If
        End Function


        ''' <summary>
        ''' Next number in the transaction order table for RefDate, across all products, returned as
        ''' Long; purchases count only rows with the purchase SourceNo. Empty results start at 1.
        ''' </summary>
        Private Function GenerateTransactionOrderNo(RefDate As Date,
                                  Source As EnumSource) As Long
            Dim q As String = "SELECT MAX(@ColumnName2) from @TableName " +
                "Where @WhereColumn2=@RefDate "
            If Source = EnumSource.Purchase Then
                q &= "AND @ColumnName1=@SourceNo"
            End If


            q = q.Replace("@ColumnName2", DbColumns.OrderNo).Replace("@TableName", DbTable.TransactionOrder) _
                .Replace("@WhereColumn1", DbColumns.ProductNo).Replace("@WhereColumn2", DbColumns.RefDate) _
                    .Replace("@ColumnName1", DbColumns.SourceNo)
            Dim arPar(1) As SqlParameter

            arPar(0) = New SqlParameter("@RefDate", RefDate)
            arPar(1) = New SqlParameter("@SourceNo", CByte(Source))
            Dim res As Object = ExecuteScalar(CommandType.Text, q, arPar, True)
            arPar = Nothing
            If res Is DBNull.Value Then
                Return 1
            Else
                Return CType(res, Long) + 1
            End If
        End Function

        ''' <summary>
        ''' Moves every transaction order at or after OrderNo up by one, leaving OrderNo free for a
        ''' new row. Example: 1, 2, 3, 4 with OrderNo 3 become 1, 2, 4, 5. It runs through
        ''' ExecuteNonQuery instead of the shared _SQLCmd.
        ''' </summary>
        Private Sub UpdateTransactionOrder(OrderNo As Long)
            Dim q As String = "UPDATE @TableName SET @ColumnName1=@ColumnName1+1 WHERE @ColumnName1>=@WhereValue"
            q = q.Replace("@ColumnName1", DbColumns.OrderNo).Replace("@TableName", DbTable.TransactionOrder)
            Dim arPar(0) As SqlParameter
            arPar(0) = New SqlParameter("@WhereValue", OrderNo)
            ExecuteNonQuery(CommandType.Text, q, arPar, True)
        End Sub

        ''' <summary>
        ''' Same shift as UpdateTransactionOrder but only for one product's rows on one date in
        ''' TableName, so numbers for other products and dates are untouched.
        ''' </summary>
        Private Sub UpdateCOGSOrder(OrderNo As Long, ProductNo As String, RefDate As Date, TableName As String)
            Dim q As String = "UPDATE @TableName SET @ColumnName1=@ColumnName1+1 WHERE @WhereColumn1=@ProductNo AND @WhereColumn2=@RefDate AND @ColumnName1>=@WhereValue"
            q = q.Replace("@ColumnName1", DbColumns.OrderNo).Replace("@TableName", TableName) _
                .Replace("@WhereColumn1", DbColumns.ProductNo).Replace("@WhereColumn2", DbColumns.RefDate)
            Dim arPar(2) As SqlParameter
            arPar(0) = New SqlParameter("@WhereValue", OrderNo)
            arPar(1) = New SqlParameter("@ProductNo", ProductNo)
            ' Only the date part of RefDate is bound, so the match is against midnight of that day
            ' and any time of day passed in is dropped.
            arPar(2) = New SqlParameter("@RefDate", RefDate.Date)
            Dim ret As Integer = ExecuteNonQuery(CommandType.Text, q, arPar, True)
        End Sub

#End Region


    End Class


End Namespace
