Option Compare Text

Imports IxroRel.AdoNetOOP
Imports System.Data.SqlClient
Imports IxroRel
Imports IxroRel.FrameworkProperties
Imports IxroRel.XmlHandler
Imports System.Transactions
Imports ZENTAVIO.AlriVio

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework
#Region "Laba Rugi Sales Team"

    Public Function CreateLabaRugiSNSalesTeamReport(FromDate As Date?, Todate As Date?, SalesTeams As List(Of SalesTeam)) As DataTable
        Dim start As Integer
        Dim SalesTeamFilter As String = ""
        Dim Commandtext As String = ""
        Dim sqlCommand As String = ""
        Commandtext = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiSNSalesTeamQuery, "", Nothing)
        start = InStr(Commandtext, "Group By")
        If SalesTeams.Count > 0 Then
            Dim SalesteamNo = From s In SalesTeams Select "'" & Replace(s.SalesTeamNo, "'", "''") & "'"
            SalesTeamFilter = String.Join(",", SalesteamNo.ToArray)
            SalesTeamFilter = " IN (" & SalesTeamFilter & ") "
        Else
            sqlCommand = " WHERE " & DbTable.Salesman & "." & DbColumns.SalesTeamNo & " is Null "
            If FromDate.HasValue Then
                sqlCommand &= " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
            Else
            End If

            Commandtext = Commandtext.Insert(start - 1, sqlCommand)
            Return Fill(CommandType.Text, Commandtext, Nothing, True)
        End If
        sqlCommand = " WHERE " & DbTable.Salesman & "." & DbColumns.SalesTeamNo & SalesTeamFilter
            If FromDate.HasValue Then
                sqlCommand &= " AND " & DbTable.Sales & "." & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
            Else
            End If

            Commandtext = Commandtext.Insert(start - 1, sqlCommand)
            Return Fill(CommandType.Text, Commandtext, Nothing, True)

    End Function

    Public Function CreateLabaRugiSNSalesTeamReport(FromDate As Date?, Todate As Date?, Optional where As String = "") As DataTable
        Dim start As Integer
        Dim Commandtext As String = ""
        Dim sqlCommand As String
        Commandtext = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiSNSalesTeamQuery, "", Nothing)
        start = InStr(Commandtext, "Group By")
        sqlCommand = where

        If FromDate.HasValue Then
            sqlCommand = PutAndOrWhere(sqlCommand, DbTable.Sales & "." & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")
        Else
        End If

        Commandtext = Commandtext.Insert(start - 1, sqlCommand)
        Return Fill(CommandType.Text, Commandtext, Nothing, True)


    End Function

#End Region
#Region "Laba Rugi Warehouse"

    Public Function CreateLabaRugiGudangReport(FromDate As Date?, Todate As Date?, Warehouse As List(Of Warehouse)) As DataTable
        Dim start As Integer
        Dim WarehouseNoFilter As String = ""
        Dim commandtext As String = ""
    Dim sqlcommand As String = ""
    If Warehouse.Count > 0 Then
        Dim Warehouseno = From w In Warehouse Select Replace(w.WarehouseNo, "'", "''")
        WarehouseNoFilter = String.Join("','", Warehouseno.ToArray)
        WarehouseNoFilter = " IN ('" & WarehouseNoFilter & "') "
    Else
        Return New DataTable
        End If
    commandtext = ""
    sqlcommand = ""
    If _COGSMethod = EnumCOGSMethod.AVG Then
        commandtext = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiGudangQuery, "", Nothing)
        sqlcommand = " WHERE " & DbTable.SalesDetail & "." & DbColumns.WarehouseNo & WarehouseNoFilter
        If FromDate.HasValue Then
            sqlcommand &= " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' "
        Else
        End If

    ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
        commandtext = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiFifoWarehouseQuery, "", Nothing)
        sqlcommand = " WHERE " & DbTable.COGSFifo & "." & DbColumns.WarehouseNo & WarehouseNoFilter
        If FromDate.HasValue Then
            sqlcommand &= " AND " & DbColumns.RefDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.RefDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' "
        Else
        End If

    End If
    start = InStr(commandtext, "Group By")
    commandtext = commandtext.Insert(start - 1, sqlcommand)
    Return Me.Fill(CommandType.Text, commandtext, Nothing, True)
    End Function

    Public Function CreateLabaRugiGudangReport(FromDate As Date?, Todate As Date?, Optional Where As String = "") As DataTable
        Dim start As Integer
        Dim commandtext As String = ""
        Dim sqlcommand As String = Where

    If _COGSMethod = EnumCOGSMethod.AVG Then
        commandtext = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiGudangQuery, "", Nothing)
        If FromDate.HasValue Then
            sqlcommand = PutAndOrWhere(sqlcommand, DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' ")
        Else
        End If

    ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
        commandtext = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiFifoWarehouseQuery, "", Nothing)
        If FromDate.HasValue Then
            sqlcommand = PutAndOrWhere(sqlcommand, DbColumns.RefDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.RefDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' ")
        Else
        End If
    End If
    start = InStr(commandtext, "Group By")
    commandtext = commandtext.Insert(start - 1, sqlcommand)
    Return Me.Fill(CommandType.Text, commandtext, Nothing, True)
    End Function

#End Region
#Region "Laba Rugi Warehouse Serial Number"

    Public Function CreateLabaRugiSNGudangReport(FromDate As Date?, Todate As Date?, Warehouse As List(Of Warehouse)) As DataTable
        Dim start As Integer
        Dim WarehouseNoFilter As String = ""
        Dim Commandtext As String = ""
        Dim sqlCommand As String = ""
        If Warehouse.Count > 0 Then
            Dim WarehouseNos = From w In Warehouse Select Replace(w.WarehouseNo, "'", "''")
            WarehouseNoFilter = String.Join("','", WarehouseNos.ToArray)
            WarehouseNoFilter = " IN ('" & WarehouseNoFilter & "') "
        Else
            Return New DataTable
        End If
        Commandtext = ""
        sqlCommand = ""

        Commandtext = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiSNWarehouse, "", Nothing)
        sqlCommand = " WHERE " & DbTable.SalesDetail & "." & DbColumns.WarehouseNo & WarehouseNoFilter
        If FromDate.HasValue Then
            sqlCommand &= " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' "
        Else
        End If

        start = InStr(Commandtext, "Group By")
        Commandtext = Commandtext.Insert(start - 1, sqlCommand)
        Return Fill(CommandType.Text, Commandtext, Nothing, True)


    End Function

    Public Function CreateLabaRugiSNGudangReport(FromDate As Date?, Todate As Date?, Optional Where As String = "") As DataTable
        Dim start As Integer
        Dim Commandtext As String = ""
        Dim sqlCommand As String = ""

        Commandtext = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiSNWarehouse, "", Nothing)
        sqlCommand = Where

        If FromDate.HasValue Then
            sqlCommand = PutAndOrWhere(sqlCommand, DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' ")
        Else
        End If

        start = InStr(Commandtext, "Group By")
        Commandtext = Commandtext.Insert(start - 1, sqlCommand)
        Return Fill(CommandType.Text, Commandtext, Nothing, True)


    End Function


#End Region
#Region "Laba Rugi Product"

    Public Function CreateLabaRugiProductReport(FromDate As Date?, Todate As Date?, Product As List(Of Product)) As DataTable
        Dim start As Integer
        Dim ProductNoFilter As String = ""
        Dim commandtext As String = ""
    Dim sqlcommand As String = ""
    If Product.Count > 0 Then
        Dim Productno = From p In Product Select Replace(p.ProductNo, "'", "''")
        ProductNoFilter = String.Join("','", Productno.ToArray)
        ProductNoFilter = " IN ('" & ProductNoFilter & "') "
    Else
        Return New DataTable
        End If
    commandtext = ""
    sqlcommand = ""
    If _COGSMethod = EnumCOGSMethod.AVG Then
        commandtext = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiProdukQuery, "", Nothing)
        sqlcommand = " WHERE " & DbTable.SalesDetail & "." & DbColumns.ProductNo & ProductNoFilter
        If FromDate.HasValue Then
            sqlcommand &= " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' "
        Else
        End If

    ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
        commandtext = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiFifoproductQuery, "", Nothing)
        sqlcommand = " WHERE " & DbTable.COGSFifo & "." & DbColumns.ProductNo & ProductNoFilter
        If FromDate.HasValue Then
            sqlcommand &= " AND " & DbColumns.RefDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.RefDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' "
        Else
        End If

    End If
    start = InStr(commandtext, "Group By")
    commandtext = commandtext.Insert(start - 1, sqlcommand)
    Return Me.Fill(CommandType.Text, commandtext, Nothing, True)
    End Function
    Public Function CreateLabaRugiProductReport(FromDate As Date?, Todate As Date?, Optional Where As String = "") As DataTable
        Dim start As Integer
        Dim commandtext As String = ""
        Dim sqlcommand As String = Where

    If _COGSMethod = EnumCOGSMethod.AVG Then
        commandtext = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiProdukQuery, "", Nothing)
        If FromDate.HasValue Then
            sqlcommand = PutAndOrWhere(sqlcommand, DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' ")
        Else
        End If

    ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
        commandtext = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiFifoproductQuery, "", Nothing)
        If FromDate.HasValue Then
            sqlcommand = PutAndOrWhere(sqlcommand, DbColumns.RefDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.RefDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' ")
        Else
        End If
    End If
    start = InStr(commandtext, "Group By")
    commandtext = commandtext.Insert(start - 1, sqlcommand)
    Return Me.Fill(CommandType.Text, commandtext, Nothing, True)
    End Function

#End Region

#Region "Laba Rugi Brand - per agustus 2014"

    Public Function CreateLabaRugiBrandReport(FromDate As Date?, Todate As Date?, Brands As List(Of Brand)) As DataTable
        Dim start As Integer
        Dim BrandNoFilter As String = ""
        Dim commandtext As String = ""
    Dim sqlcommand As String = ""
    If Brands.Count > 0 Then
        Dim BrandNos = From p In Brands Select p.BrandNo
        BrandNoFilter = String.Join(",", BrandNos.ToArray)
        BrandNoFilter = " IN (" & BrandNoFilter & ") "
    Else
        Return New DataTable
        End If
    commandtext = ""
    sqlcommand = ""
    If _COGSMethod = EnumCOGSMethod.AVG Then
        commandtext = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiBrandQuery, "", Nothing)
        sqlcommand = " WHERE " & DbTable.Product & "." & DbColumns.BrandNo & BrandNoFilter
        If FromDate.HasValue Then
            sqlcommand &= " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' "
        Else
        End If

    ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
        commandtext = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiFifoBrandQuery, "", Nothing)
        sqlcommand = " WHERE " & DbTable.Product & "." & DbColumns.BrandNo & BrandNoFilter
        If FromDate.HasValue Then
            sqlcommand &= " AND " & DbColumns.RefDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.RefDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' "
        Else
        End If

    End If
    start = InStr(commandtext, "Group By")
    commandtext = commandtext.Insert(start - 1, sqlcommand)
    Return Me.Fill(CommandType.Text, commandtext, Nothing, True)
    End Function
    Public Function CreateLabaRugiBrandReport(FromDate As Date?, Todate As Date?, Optional Where As String = "") As DataTable
        Dim start As Integer
        Dim commandtext As String = ""
        Dim sqlcommand As String = Where

    If _COGSMethod = EnumCOGSMethod.AVG Then
        commandtext = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiBrandQuery, "", Nothing)

        If FromDate.HasValue Then
            sqlcommand = PutAndOrWhere(sqlcommand, DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' ")
        Else
        End If

    ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
        commandtext = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiFifoBrandQuery, "", Nothing)
        If FromDate.HasValue Then
            sqlcommand = PutAndOrWhere(sqlcommand, DbColumns.RefDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.RefDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' ")
        Else
        End If
    End If
    start = InStr(commandtext, "Group By")
    commandtext = commandtext.Insert(start - 1, sqlcommand)
    Return Me.Fill(CommandType.Text, commandtext, Nothing, True)
    End Function

#End Region
#Region "Laba Rugi Category - per agustus 2014"

    Public Function CreateLabaRugiCategoryReport(FromDate As Date?, Todate As Date?, Categories As List(Of Category)) As DataTable
        Dim start As Integer
        Dim CategoryNoFilter As String = ""
        Dim commandtext As String = ""
    Dim sqlcommand As String = ""
    If Categories.Count > 0 Then
        Dim CategoryNos = From p In Categories Select p.CategoryNo
        CategoryNoFilter = String.Join(",", CategoryNos.ToArray)
        CategoryNoFilter = " IN (" & CategoryNoFilter & ") "
    Else
        Return New DataTable
        End If
    commandtext = ""
    sqlcommand = ""
    If _COGSMethod = EnumCOGSMethod.AVG Then
        commandtext = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiCategoryQuery, "", Nothing)
        sqlcommand = " WHERE " & DbTable.Product & "." & DbColumns.CategoryNo & CategoryNoFilter
        If FromDate.HasValue Then
            sqlcommand &= " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' "
        Else
        End If

    ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
        commandtext = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiFifoCategoryQuery, "", Nothing)
        sqlcommand = " WHERE " & DbTable.Product & "." & DbColumns.CategoryNo & CategoryNoFilter
        If FromDate.HasValue Then
            sqlcommand &= " AND " & DbColumns.RefDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.RefDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' "
        Else
        End If

    End If
    start = InStr(commandtext, "Group By")
    commandtext = commandtext.Insert(start - 1, sqlcommand)
    Return Me.Fill(CommandType.Text, commandtext, Nothing, True)
    End Function
    Public Function CreateLabaRugiCategoryReport(FromDate As Date?, Todate As Date?, Optional Where As String = "") As DataTable
        Dim start As Integer
        Dim commandtext As String = ""
        Dim sqlcommand As String = Where

    If _COGSMethod = EnumCOGSMethod.AVG Then
        commandtext = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiCategoryQuery, "", Nothing)
        If FromDate.HasValue Then
            sqlcommand = PutAndOrWhere(sqlcommand, DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' ")
        Else
        End If

    ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
        commandtext = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiFifoCategoryQuery, "", Nothing)
        If FromDate.HasValue Then
            sqlcommand = PutAndOrWhere(sqlcommand, DbColumns.RefDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.RefDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' ")
        Else
        End If
    End If
    start = InStr(commandtext, "Group By")
    commandtext = commandtext.Insert(start - 1, sqlcommand)
    Return Me.Fill(CommandType.Text, commandtext, Nothing, True)
    End Function

#End Region

End Class
End Namespace
