' Builds SQL text from query templates stored in data set rows and runs it. It also formats a
' member's active service packages, visits and ticket usage as display text. GetXMLQuery looks up
' a template by ID and, for a few IDs, inserts extra select columns before a FROM clause and
' appends LEFT JOIN pivot subqueries. Those subqueries come from other templates fetched
' recursively. It then resolves the #lock# marker. The SelectInherit overloads append a caller's
' WHERE text and run the result through Fill or a LINQ to SQL DataContext inside a
' TransactionScope; the custom variants do the same with CustomQueryDataSet templates, unexpanded.
Imports IxroRel.AdoNetOOP
Imports System.Data
Imports System.Data.Common
Imports System.Data.Linq
Imports System.Data.SqlClient
Imports System.Transactions
Imports IxroRel
Imports System.Windows.Forms
Imports ZENTAVIO.AlriVio.ProcessTable

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Text member info"
    ''' <summary>
    ''' Builds a multi-line text summary of a member and each active service package. Any exception
    ''' is reported through OnErrorOccured and turns the whole result into an empty string, so a
    ''' caller cannot get partial text.
    ''' </summary>
    Function ShowCustomerInfo(obj As Customer, OnlineServerConnection As Query) As String
        Dim ReturnStr As String = ""
        ReturnStr = ""
        Dim lastvisit As Date? = Nothing
        Dim DtPackageTicket As DataTable
        Try
            Dim filter As String
            ' Keeps packages whose end date lies after today and whose start date is today or
            ' earlier. The end date is the start date plus RecurringValue times Qty days. Example:
            ' started 10 days ago with RecurringValue 7 and Qty 2 gives an end 4 days ahead, so
            ' DATEDIFF is 4 and the row is kept. The text starts with "Where" because
            ' SelectInherit appends it directly after the template.
            filter = "Where DATEDIFF(DAY, GETDATE(), DATEADD(DAY," & DbTable.SalesDetail & "." &
                DbColumns.RecurringValue & "*" & DbTable.SalesDetail & "." & DbColumns.Qty & ", " &
                DbColumns.StartRecurringDate & ")) > 0 AND datediff(day,getdate()," &
                DbColumns.StartRecurringDate & ")<=0 and " &
                DbTable.Customer & "." & DbColumns.IsSuspended & "=0 "
            ' Doubling single quotes keeps a customer number that contains an apostrophe inside
            ' the SQL string literal. The product type condition limits rows to service products.
            filter &= " and " & DbTable.Sales & "." & DbColumns.CustomerNo & "='" & Replace(obj.CustomerNo, "'", "''") & "' and " &
                DbColumns.ProductTypeNo & "=" & CType(EnumProductType.Service, Byte)
            ' When another Query is supplied, package rows and the last visit are read through it.
            ' Its connection is opened once for both calls, and the Finally closes it even when a
            ' read fails.
            If Not OnlineServerConnection Is Nothing Then


                OnlineServerConnection.Open()

                Try
                    DtPackageTicket = OnlineServerConnection.SelectInherit(QueryType.GetPackageTicket, filter, False)

                    lastvisit = OnlineServerConnection.GetLastVisit(obj)
                Finally
                    OnlineServerConnection.Close()
                End Try
            Else
                ' Without a second connection, the same reads run on this instance.
                DtPackageTicket = SelectInherit(QueryType.GetPackageTicket, filter, False)
                lastvisit = GetLastVisit(obj)
            End If

            ' GetTotalVisit always runs on this instance, even when an online connection was
            ' given. With no date range, it counts every check-in of the member. A missing last
            ' visit prints as "-".
            ReturnStr = "No Member : " & obj.MemberNo & vbNewLine &
                    "Nama Member : " & obj.CustomerName & vbNewLine & "Total Kunjungan : " &
                    GetTotalVisit(obj, Nothing, Nothing) & vbNewLine & "Terakhir Berkunjung : " &
                    If(lastvisit Is Nothing, "-", lastvisit.Value.ToString("dd-MM-yy HH:mm")) & vbNewLine &
                    "Total Point : " & obj.TotalPoint & vbNewLine


            ' The remark line is added only when the description is not blank after trimming.
            If Not obj.Description Is Nothing AndAlso obj.Description.ToString.Trim <> "" Then
                ReturnStr &= "Keterangan : " & obj.Description & vbNewLine
            End If


            ' Each package row adds its own block of lines. With no rows, or a Nothing table, the
            ' fixed "no active package" sentence is appended instead.
            If Not DtPackageTicket Is Nothing AndAlso DtPackageTicket.Rows.Count > 0 Then

                Dim rowData As DataRow
                Dim i As Integer

                Dim StartDate As Date
                Dim EndDate As Date
                For i = 0 To DtPackageTicket.Rows.Count - 1

                    rowData = DtPackageTicket.Rows(i)
                    ' CDate on a DBNull start or expiry date throws, and the outer Catch then
                    ' returns an empty string for the whole summary.
                    StartDate = CDate(rowData.Item(DbColumns.StartRecurringDate))
                    EndDate = CDate(rowData.Item(DbColumns.ExpiredDate))
                    ReturnStr &= vbNewLine & "Paket yang diambil : " & rowData.Item(DbColumns.ProductName).ToString & vbNewLine &
                        "Tanggal Mulai : " & StartDate.ToString(MySettings.DateFormat) & vbNewLine &
                        "Tanggal Berakhir : " & EndDate.ToString(MySettings.DateFormat) & vbNewLine & "Status : " &
                        rowData.Item(DbColumns.Status).ToString

                    Dim mark As Double

                    ' The online connection is opened and closed again for every package row,
                    ' because the earlier block already closed it.
                    If Not OnlineServerConnection Is Nothing Then


                        OnlineServerConnection.Open()

                        Try
                            ' Counts the member's Ticket rows whose TicketDate lies between the
                            ' package start and expiry dates, both ends inclusive. The dates are
                            ' written as text in MySettings.DateFormat.
                            mark =
                                    OnlineServerConnection.SelectRecord("COUNT", DbTable.Ticket, "*",
                                       DbColumns.CustomerNo & "='" & Replace(obj.CustomerNo, "'", "''") & "' AND " & DbColumns.TicketDate &
                                       ">='" & StartDate.ToString(MySettings.DateFormat) & "' AND " & DbColumns.TicketDate &
                                       "<='" &
                                       EndDate.ToString(MySettings.DateFormat) & "'")
                        Finally
                            OnlineServerConnection.Close()
                        End Try
                    Else
                        mark =
                                SelectRecord("COUNT", DbTable.Ticket, "*",
                                   DbColumns.CustomerNo & "='" & Replace(obj.CustomerNo, "'", "''") & "' AND " & DbColumns.TicketDate &
                                   ">='" & StartDate.ToString(MySettings.DateFormat) & "' AND " & DbColumns.TicketDate &
                                   "<='" &
                                   EndDate.ToString(MySettings.DateFormat) & "'")

                    End If
                    ' maxticket stays Nothing when the column holds DBNull, which leads to the
                    ' "/-" form below.
                    Dim maxticket As Integer? = Nothing
                    If Not DtPackageTicket.Rows(i).Item(DbColumns.Maxticket) Is Nothing Then
                        If Not (DtPackageTicket.Rows(i).Item(DbColumns.Maxticket) Is DBNull.Value) Then
                            maxticket = CType(DtPackageTicket.Rows(i).Item(DbColumns.Maxticket), Integer?)
                        End If
                    End If


                    If Not maxticket.HasValue Then
                        ReturnStr &= vbNewLine & "Total Tiket: " & mark & "/-"
                    Else
                        ' The ticket limit is Qty times Maxticket, converted to Integer with VB's
                        ' round-half-to-even rule. Example: Qty 3 and Maxticket 10 print "Total
                        ' Tiket: 4/30" when 4 tickets were counted.
                        ReturnStr &= vbNewLine & "Total Tiket: " & mark & "/" &
                            CType(CType(DtPackageTicket.Rows(i).Item(DbColumns.Qty), Decimal) *
                                  CType(maxticket, Decimal?), Integer).ToString
                    End If

                    ' A non-empty Keterangan goes on the ticket line after a comma; the
                    ' Description line follows in both branches.
                    If rowData.Item(DbColumns.Keterangan).ToString() <> "" Then
                        ReturnStr &= " , " & rowData.Item(DbColumns.Keterangan).ToString & vbNewLine & "Keterangan :" &
                            rowData.Item(DbColumns.Description).ToString()
                    Else
                        ReturnStr &= vbNewLine & "Keterangan :" & rowData.Item(DbColumns.Description).ToString()
                    End If


                    ' Two line breaks separate one package block from the next.
                    ReturnStr &= vbNewLine & vbNewLine
                Next


            Else
                ReturnStr &= "Tidak ada paket yang aktif pada pelanggan ini."
            End If


            Return ReturnStr
        Catch ex As Exception
            ' Any failure above, whether in a query, a date conversion or a cast, is reported as a
            ' critical DBError.
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Errors.DBError, ex.Message, ErrorInfo.ErrorType.Critical))
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Returns the same active-package rows as ShowCustomerInfo as a raw table, using the identical
    ''' filter. Errors are caught only on the online-connection path, where they yield an empty
    ''' table. On the local path, exceptions propagate, and a Nothing comes back when the template
    ''' ID is not found.
    ''' </summary>
    Function ShowCustomerInfoData(obj As Customer, OnlineServerConnection As Query) As DataTable
        Dim rValue As New DataTable
        Dim filter As String
        filter = "Where DATEDIFF(DAY, GETDATE(), DATEADD(DAY," & DbTable.SalesDetail & "." &
            DbColumns.RecurringValue & "*" & DbTable.SalesDetail & "." & DbColumns.Qty & ", " &
            DbColumns.StartRecurringDate & ")) > 0 AND datediff(day,getdate()," &
            DbColumns.StartRecurringDate & ")<=0 and " &
            DbTable.Customer & "." & DbColumns.IsSuspended & "=0 "
        filter &= " and " & DbTable.Sales & "." & DbColumns.CustomerNo & "='" & Replace(obj.CustomerNo, "'", "''") & "' and " &
            DbColumns.ProductTypeNo & "=" & CType(EnumProductType.Service, Byte)
        If Not OnlineServerConnection Is Nothing Then
            Try
                OnlineServerConnection.Open()

                Try
                    rValue = OnlineServerConnection.SelectInherit(QueryType.GetPackageTicket, filter, False)
                Finally
                    OnlineServerConnection.Close()
                End Try
            Catch ex As Exception
                OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Errors.DBError, ex.Message, ErrorInfo.ErrorType.Critical))
                Return New DataTable
            End Try
        Else
            rValue = SelectInherit(QueryType.GetPackageTicket, filter, False)

        End If

        Return rValue
    End Function

#End Region

    ''' <summary>
    ''' The member's latest check-in time, or Nothing when the member never checked in.
    ''' </summary>
    Function GetLastVisit(member As Customer) As Date?
        ' Loads every check-in of the member and takes the maximum CheckInTime in memory.
        Dim Visits As List(Of CheckIn) = SelectTable(Of CheckIn)(DbColumns.CustomerNo, member.CustomerNo, "")
        If Visits Is Nothing OrElse Visits.Count = 0 Then Return Nothing
        Return Visits.Max(Function(v) v.CheckInTime)
    End Function

    ''' <summary>
    ''' Counts check-in rows for the member. When fromdate has a value, todate must also have one,
    ''' or todate.Value throws; both bounds are inclusive and written in
    ''' MySettings.InternationalDateFormat. Without fromdate, todate is ignored.
    ''' </summary>
    Function GetTotalVisit(member As Customer, fromdate As Date?, todate As Date?) As Double
        If fromdate.HasValue Then
            Return SelectRecord("COUNT", DbTable.CheckIn, DbColumns.CheckInTime, DbColumns.CustomerNo & " ='" & Replace(member.CustomerNo, "'", "''") & "' and " &
                                DbColumns.CheckInTime & ">='" &
                                fromdate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" &
                                todate.Value.ToString(MySettings.InternationalDateFormat) & "'>=" &
                                DbColumns.CheckInTime)
        Else
            Return SelectRecord("COUNT", DbTable.CheckIn, DbColumns.CheckInTime, DbColumns.CustomerNo & " ='" & Replace(member.CustomerNo, "'", "''") & "'")
        End If
    End Function

    ''' <summary>
    ''' Returns the SQL template for ID, with pivot joins added for some query types. Returns an
    ''' empty string when no row matches, and SelectInherit treats that as "no query". Rows.Find
    ''' needs the first table to have a primary key, and the template text is read from column index
    ''' 2.
    ''' </summary>
    Function GetXMLQuery(ID As Integer, Optional ReplaceNoLock As Boolean = False,
                         Optional BySourceNo As Integer? = Nothing) As String
        Dim QueryRow As DataRow = QueryDataSet.Tables(0).Rows.Find(ID)
        If QueryRow Is Nothing Then Return ""
        Dim str As String = QueryRow.Item(2).ToString
        Dim XmlQuery, PivotQuery As String
        Dim ObjList As List(Of Object)


        ' Sends one batch with two selects: column references for the given source number (-1 when
        ' none is given) and all warehouses. SelectTable splits the results by type.
        If ID = Query.QueryType.GetPosSalesDetail Then
            XmlQuery = String.Format("select * from {0} where {1} ={2}; ", DbTable.ColumnReference, DbColumns.SourceNo, If(BySourceNo.HasValue, BySourceNo.Value, -1))
            PivotQuery = "select * from " & DbTable.Warehouse & "; "
            ObjList = SelectTable(Of ColumnReference, Warehouse)(XmlQuery & PivotQuery)
            Dim DataWarehouse As List(Of Warehouse) = CType(ObjList, Collections.IEnumerable).OfType(Of Warehouse).ToList()

            ' Only with a source number are the material pivot columns added. Each name is
            ' DbColumns.ColumnName followed by an OrderNo, so order numbers 1 and 3 give two names
            ' ending in 1 and 3, joined by commas.
            If BySourceNo.HasValue Then
                Dim DataColumnReference As List(Of ColumnReference) = CType(ObjList, Collections.IEnumerable).OfType(Of ColumnReference).ToList()
                If Not DataColumnReference Is Nothing AndAlso DataColumnReference.Count > 0 Then
                    ' The recursive call passes True, so the pivot template's own #lock# marker
                    ' becomes the XLOCK hint before it is embedded.
                    PivotQuery = GetXMLQuery(Query.QueryType.CalculatedMaterialData, True)
                    Dim columnNo As String = ""
                    Dim columnNos As IEnumerable(Of String) =
                            From ColRef In DataColumnReference Select DbColumns.ColumnName & ColRef.OrderNo.ToString
                    columnNo = String.Join(",", columnNos.ToArray)
                    ' The _PivotTable marker receives the column list and _SourceNoString receives
                    ' the source number.
                    PivotQuery = PivotQuery.Replace(_PivotTable, columnNo).Replace(_SourceNoString, BySourceNo.Value)
                    PivotQuery = " LEFT jOIN (" & PivotQuery & ") as d  on d. " & DbColumns.RefNo & " = " &
                                 DbTable.Product & "." & DbColumns.ProductNo
                    ' InStr is 1-based, so subtracting 1 gives the zero-based index of the FROM
                    ' clause. The extra columns land right before it. The template must contain
                    ' this text; otherwise InStr returns 0 and Insert receives -1 and throws.
                    Dim insertPosition As Integer = InStr(str, "From [" & DbTable.Product & "1]", CompareMethod.Text)
                    str = str.Insert(insertPosition - 1, ",d.*")
                    ' The join is appended at the end of the template, before any WHERE text that
                    ' SelectInherit adds later.
                    str &= PivotQuery
                End If
            End If

            ' Warehouse quantities are pivoted into one column per warehouse, named DbColumns.Qty
            ' plus the warehouse number. The insert position is searched again because the earlier
            ' insert shifted the text.
            If Not DataWarehouse Is Nothing AndAlso DataWarehouse.Count > 0 Then

                PivotQuery = GetXMLQuery(Query.QueryType.CalculatedProductData, True)
                Dim columnNo As String = ""
                Dim columnNos As IEnumerable(Of String) =
                            From Warehouse In DataWarehouse Select DbColumns.Qty & Warehouse.WarehouseNo.ToString
                columnNo = String.Join(",", columnNos.ToArray)
                PivotQuery = PivotQuery.Replace(_PivotTable, columnNo)
                PivotQuery = " LEFT jOIN (" & PivotQuery & ") as pg  on pg. " & DbColumns.ProductNo & " = " &
                             DbTable.Product & "." & DbColumns.ProductNo
                Dim insertPosition As Integer = InStr(str, "From [" & DbTable.Product & "1]", CompareMethod.Text)
                ' The select list recasts each pivoted quantity column as decimal(18,2) under its
                ' own name.
                columnNos =
                            From Warehouse In DataWarehouse Select DbColumns.Qty & Warehouse.WarehouseNo.ToString & " = cast(" &
                            DbColumns.Qty & Warehouse.WarehouseNo & " as decimal(18,2)) "

                columnNo = String.Join(",", columnNos.ToArray)
                str = str.Insert(insertPosition - 1, " ," & columnNo & " ")
                str &= PivotQuery
            End If


        ElseIf ID = Query.QueryType.GetPosSalesInfo Then

            ' Reads column references for the three sales document sources in a single IN list.
            Dim DataColumnReference As List(Of ColumnReference) = Me.SelectTable(Of ColumnReference)(DbColumns.SourceNo & " IN( " & ProDocPosSales & "," & ProDocSalesInvoice & "," & ProDocDirectSales & ")", -1, "")

            If Not DataColumnReference Is Nothing AndAlso DataColumnReference.Count > 0 Then
                ' This template is fetched with False, so its #lock# marker is removed rather than
                ' replaced with a lock hint.
                XmlQuery = GetXMLQuery(Query.QueryType.CalculatedMaterialData, False)
                Dim columnNo As String = ""
                Dim columnNos As IEnumerable(Of String) =
                            From ColRef In DataColumnReference Select DbColumns.ColumnName & ColRef.OrderNo.ToString
                columnNo = String.Join(",", columnNos.ToArray)
                Dim sourcenos As String = ProDocPosSales & "," & ProDocSalesInvoice & "," & ProDocDirectSales
                XmlQuery = XmlQuery.Replace(_PivotTable, columnNo).Replace(_SourceNoString, sourcenos)
                PivotQuery = " LEFT jOIN (" & XmlQuery & ") as d  on d. " & DbColumns.RefNo & " = " &
                             DbTable.POSSalesDetail & "." & DbColumns.ProductNo
                ' Inserts before the first "From" found, compared case-insensitively, so any
                ' earlier occurrence of that word in the template would take the insertion.
                Dim insertPosition As Integer = InStr(str, "From", CompareMethod.Text)
                str = str.Insert(insertPosition - 1, ",d.*")
                str &= PivotQuery
            End If

        ElseIf ID = QueryType.GetSalesOrderList Then
            ' Combination numbers become bracketed pivot columns. For example, combinations 5 and
            ' 7 give "[5],[7]". Nothing is added when the combinations query returns no rows or
            ' Nothing.
            Dim dtcombination As DataTable = SelectInherit(QueryType.GetCombinations, , )
            If Not dtcombination Is Nothing AndAlso
                    dtcombination.Rows.Count > 0 Then
                XmlQuery = GetXMLQuery(QueryType.GetPosCombinations, False)
                Dim columnNo As String = ""
                Dim columnNos =
                        From row As DataRow In dtcombination.AsEnumerable
                        Select row.Item(DbColumns.CombinationNo)
                columnNo = String.Join("],[", columnNos.ToArray)
                columnNo = "[" & columnNo & "]"
                XmlQuery = XmlQuery.Replace(_PivotTable, columnNo)
                PivotQuery = " LEFT jOIN (" & XmlQuery & ") as p  on p. " & DbColumns.CombinationNo & " = " &
                             DbTable.POSCombinations & "." & DbColumns.CombinationNo
                Dim insertPosition As Integer = InStr(str, "From " & DbTable.Customer, CompareMethod.Text)
                str = str.Insert(insertPosition - 1, ",p.*")
                str &= PivotQuery
            End If

        ElseIf ID = QueryType.BrowseProduct Then
            ' Uses the product source's column references, but the join key below is
            ' Customer.CustomerNo, so the template must expose that alias.
            Dim DataColumnReference As List(Of ColumnReference) = Me.SelectTable(Of ColumnReference)(DbColumns.SourceNo & " = " & ProDocProduct, -1, "")
            If Not DataColumnReference Is Nothing AndAlso DataColumnReference.Count > 0 Then
                PivotQuery = GetXMLQuery(Query.QueryType.CalculatedMaterialData, True)
                Dim columnNo As String = ""
                Dim columnNos As IEnumerable(Of String) =
                            From ColRef In DataColumnReference Select DbColumns.ColumnName & ColRef.OrderNo.ToString
                columnNo = String.Join(",", columnNos.ToArray)
                PivotQuery = PivotQuery.Replace(_PivotTable, columnNo).Replace(_SourceNoString, ProDocProduct)
                PivotQuery = " LEFT jOIN (" & PivotQuery & ") as d  on d. " & DbColumns.RefNo & " = " &
                             DbTable.Customer & "." & DbColumns.CustomerNo
                Dim insertPosition As Integer = InStr(str, "From " & DbTable.Customer, CompareMethod.Text)
                str = str.Insert(insertPosition - 1, ",d.* ")
                str &= PivotQuery
            End If
        ElseIf ID = QueryType.BrowseSupplier Then
            ' Same expansion for suppliers, joined on Supplier.SupplierNo and inserted before the
            ' first "From".
            Dim DataColumnReference As List(Of ColumnReference) = Me.SelectTable(Of ColumnReference)(DbColumns.SourceNo & " = " & ProDocSupplier, -1, "")
            If Not DataColumnReference Is Nothing AndAlso DataColumnReference.Count > 0 Then
                PivotQuery = GetXMLQuery(Query.QueryType.CalculatedMaterialData, True)
                Dim columnNo As String = ""
                Dim columnNos As IEnumerable(Of String) =
                            From ColRef In DataColumnReference Select DbColumns.ColumnName & ColRef.OrderNo.ToString
                columnNo = String.Join(",", columnNos.ToArray)
                PivotQuery = PivotQuery.Replace(_PivotTable, columnNo).Replace(_SourceNoString, ProDocSupplier)
                PivotQuery = " LEFT jOIN (" & PivotQuery & ") as d  on d. " & DbColumns.RefNo & " = " &
                             DbTable.Supplier & "." & DbColumns.SupplierNo
                Dim insertPosition As Integer = InStr(str, "From", CompareMethod.Text)
                str = str.Insert(insertPosition - 1, ",d.* ")
                str &= PivotQuery
            End If
        End If

        ' The marker is resolved last and applies to the base template. Templates fetched
        ' recursively above were already resolved with their own flag. True turns the marker into
        ' an exclusive lock hint.
        If ReplaceNoLock Then
            str = str.Replace("#lock#", " WITH (XLOCK) ")
        Else
            str = str.Replace("#lock#", "")
        End If
        Return str
    End Function

    ''' <summary>
    ''' Select full table from sql server join with reference table based on given ID from QueryDataSet
    ''' </summary>
    ''' <param name="ID">QueryType Enumeration</param>
    ''' <param name="WhereQuery">Optional Where statement for additional condition</param>
    ''' <param name="ReplaceNoLock">"Optional replace nolock reserved word with space"</param>
    ''' <returns>DataTable</returns>
    Function SelectInherit(ID As Integer, Optional WhereQuery As String = "", Optional ReplaceNoLock As Boolean = False) As DataTable

        ' WhereQuery is concatenated with no separator, so it must begin with a space or its own
        ' keyword.
        Dim str As String = GetXMLQuery(ID, ReplaceNoLock)
        If str = "" Then Return Nothing
        Return Fill(CommandType.Text, str & WhereQuery, Nothing, True)
    End Function

    ''' <summary>
    ''' Select full table from sql server join with reference table based on given ID from QueryDataSet
    ''' </summary>
    ''' <param name="ID">QueryType Enumeration</param>
    ''' <param name="WhereQuery">Optional Where statement for additional condition with parameter(s)</param>
    ''' <param name="param">params object if where query contains parameter(s)</param>
    ''' <param name="ReplaceNoLock">"Optional replace nolock reserved word with space"</param>
    ''' <returns>DataTable</returns>
    Function SelectInherit(ID As Integer, WhereQuery As String, param As List(Of DbParameter), Optional ReplaceNoLock As Boolean = False) As DataTable

        Dim str As String = GetXMLQuery(ID, ReplaceNoLock)
        If str = "" Then Return Nothing
        ' param is converted with ToArray, so it must not be Nothing; pass an empty list when
        ' there are no parameters.
        Return Fill(CommandType.Text, str & WhereQuery, param.ToArray, True)
    End Function

    ''' <summary>
    ''' Select full table from sql server join with reference table based on given ID from QueryDataSet with LINQ to SQL
    ''' </summary>
    ''' <param name="ID">QueryType Enumeration</param>
    ''' <param name="WhereQuery">Optional Where statement for additional condition</param>
    ''' <param name="ReplaceNoLock">"Optional replace nolock reserved word with space"</param>
    ''' <returns>List(Of T)</returns>
    Function SelectInherit(Of T As {New, Class})(ID As Integer, Optional WhereQuery As String = "", Optional ReplaceNoLock As Boolean = False) As List(Of T)
        ' Runs the query as read-only LINQ to SQL on the shared connection and attaches the
        ' class's current transaction, timeout, scope option and isolation level. ToList
        ' materializes the rows before the scope completes and the context is disposed. Returns
        ' Nothing when the template ID is unknown.
        Dim ObjList As List(Of T)
        Dim query As String = GetXMLQuery(ID, ReplaceNoLock)
        If query = "" Then Return Nothing
        ObjList = Nothing
        Using Db As New DataContext(_SQLCon)
            Using TransScope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                Db.ObjectTrackingEnabled = False
                Db.Transaction = _Transac
                Db.CommandTimeout = _TimeOut
                query &= WhereQuery
                ObjList = Db.ExecuteQuery(Of T)(query).ToList
                TransScope.Complete()
            End Using
            Db.Dispose()
        End Using
        Return ObjList
    End Function

    ''' <summary>
    ''' Select full table from sql server join with reference table based on given ID from QueryDataSet with LINQ to SQL
    ''' </summary>
    ''' <param name="ID">QueryType Enumeration</param>
    ''' <param name="WhereQuery">Optional Where statement for additional condition with parameter(s)</param>
    ''' <param name="param">params object if where query contains parameter(s)</param>
    ''' <param name="ReplaceNoLock">"Optional replace nolock reserved word with space"</param>
    ''' <returns>List(Of T)</returns>
    Function SelectInherit(Of T As {New, Class})(ID As Integer, WhereQuery As String, param As Object(), Optional ReplaceNoLock As Boolean = False) As List(Of T)
        Dim ObjList As List(Of T)
        Dim query As String = GetXMLQuery(ID, ReplaceNoLock)
        If query = "" Then Return Nothing
        ObjList = Nothing
        Using Db As New DataContext(_SQLCon)
            Using TransScope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                Db.ObjectTrackingEnabled = False
                Db.Transaction = _Transac
                Db.CommandTimeout = _TimeOut
                query &= WhereQuery
                ' LINQ to SQL maps {0}, {1} placeholders in the query text to the values in param.
                ObjList = Db.ExecuteQuery(Of T)(query, param).ToList
                TransScope.Complete()
            End Using
            Db.Dispose()
        End Using
        Return ObjList
    End Function

#Region "Custom Query ObjList"
    ''' <summary>
    ''' Returns the raw custom template. It gets no pivot expansion and no #lock# handling, so any
    ''' marker stays in the text.
    ''' </summary>
    Function GetCustomXMLQuery(ID As Integer) As String
        Dim QueryRow As DataRow = CustomQueryDataSet.Tables(0).Rows.Find(ID)
        If QueryRow Is Nothing Then Return ""
        Return QueryRow.Item(2).ToString
    End Function

    ''' <summary>
    ''' Runs a custom template with the WHERE text appended directly, and returns Nothing when the
    ''' ID is unknown.
    ''' </summary>
    Function SelectCustomInherit(ID As Integer, Optional WhereQuery As String = "") As DataTable
        Dim QueryRow As DataRow = CustomQueryDataSet.Tables(0).Rows.Find(ID)
        If QueryRow Is Nothing Then Return Nothing
        Dim str As String = QueryRow.Item(2).ToString
        Return Fill(CommandType.Text, str & WhereQuery, Nothing, True)
    End Function

    ''' <summary>
    ''' Typed variant of the custom query. It follows the same transaction and context setup as the
    ''' generic SelectInherit.
    ''' </summary>
    Function SelectCustomInherit(Of T As {New, Class})(ID As Integer, Optional WhereQuery As String = "") As List(Of T)
        Dim ObjList As List(Of T)
        Dim QueryRow As DataRow = CustomQueryDataSet.Tables(0).Rows.Find(ID)
        If QueryRow Is Nothing Then Return Nothing
        ObjList = Nothing
        Using Db As New DataContext(_SQLCon)
            Using TransScope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                Db.ObjectTrackingEnabled = False
                Db.Transaction = _Transac
                Db.CommandTimeout = _TimeOut
                Dim str As String = QueryRow.Item(2).ToString & WhereQuery
                ObjList = Db.ExecuteQuery(Of T)(str).ToList
                TransScope.Complete()
            End Using
            Db.Dispose()
        End Using
        Return ObjList
    End Function

#End Region

    Public Shared Sub Print()
    End Sub

End Class
End Namespace
