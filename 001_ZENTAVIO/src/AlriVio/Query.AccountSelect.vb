Imports System.Transactions

Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework



    Function SelectSNBySalesDetailNo(ByVal SalesNo As String) As List(Of ProductSerialNumberInherit)
        Dim output As List(Of ProductSerialNumberInherit) = Nothing
        Using db As New Global.ZENTAVIO.BisDataContext(_SQLCon)
            Using scope As New Transactions.TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                db.ObjectTrackingEnabled = False
                db.Transaction = _Transac
                db.CommandTimeout = _TimeOut
                output = (From p In db.SalesSNs
                          Group Join a In db.ProductSerialNumbers
                          On p.ProductSerialNumberNo Equals a.ProductSerialNumberNo
                          Into grp = Group
                          From a In grp
                          Where p.SalesNo = SalesNo
                          Select New ProductSerialNumberInherit With {.DetailNo = p.SalesDetailNo,
                                                                      .ExpiredDate = a.ExpiredDate,
                                                                      .ProductNo = a.ProductNo,
                                                                      .ProductSerialNumberID = a.ProductSerialNumberID,
                                                                      .ProductSerialNumberNo = a.ProductSerialNumberNo,
                                                                      .Qty = p.Qty,
                                                                      .RefNo = a.RefNo}).ToList
                scope.Complete()
            End Using
        End Using
        Return output
    End Function

    Function SelectWarehouseitemData(condition As String) As DataTable

        Dim StringWhere As String = ""
        Dim myIndex As Integer
        StringWhere = " Where " & condition

        Dim tableCommand As String = GetXMLQuery(EnumSelectInheritType.SelectWarehouseItemData, False)
        myIndex = InStr(tableCommand, "Group By", CompareMethod.Text)
        If myIndex <> 0 Then
            tableCommand = tableCommand.Insert(myIndex - 1, StringWhere)
        Else
            tableCommand &= StringWhere
        End If
        Return Fill(CommandType.Text, tableCommand)
    End Function

    Function SelectAccount(AccountTipe As EnumAccountType, IsAll As Boolean) As DataTable

        Dim StringWhere As String = ""
        Dim myIndex As Integer
        Dim tableCommand As String = GetXMLQuery(EnumSelectInheritType.SelectAccount, False)
        If IsAll Then
            If AccountTipe = EnumAccountType.All Then
            ElseIf AccountTipe = EnumAccountType.AllWithNoParent Then
                StringWhere = ReplaceAccountIn(" WHERE " & DbTable.Account & "." & DbColumns.TotalChild & "=0")
            End If
        Else
            If AccountTipe = EnumAccountType.AllWithNoParent Then
                StringWhere = ReplaceAccountIn(" WHERE " & DbTable.Account & "." & DbColumns.TotalChild & "=0")
            ElseIf AccountTipe = EnumAccountType.AllFromRoleAccount Then
                StringWhere = ReplaceAccountIn(" WHERE " & DbTable.Account & "." & DbColumns.TotalChild & "=0")
            Else
                StringWhere = ReplaceAccountIn(" WHERE " & DbTable.Account & "." & DbColumns.TotalChild & "=0 AND " & DbTable.Account & "." & DbColumns.AccountTypeNo & "=" & AccountTipe)
            End If
        End If

        myIndex = InStr(tableCommand, "Group By", CompareMethod.Text)
        If myIndex <> 0 Then
            tableCommand = tableCommand.Insert(myIndex - 1, StringWhere)
        Else
            tableCommand &= StringWhere
        End If

        tableCommand &= " ORDER BY " & DbTable.Account & "." & DbColumns.RootID & "," & DbTable.Account & "." & DbColumns.Node & "," & DbTable.Account & "." & DbColumns.AccountID & " asc"

        Return Fill(CommandType.Text, tableCommand)
    End Function

    Function SelectSPTTahunan(AccountTipe As EnumAccountType, IsAll As Boolean) As DataTable

        Dim StringWhere As String = ""
        Dim myIndex As Integer


        Dim tableCommand As String = GetXMLQuery(EnumSelectInheritType.SelectSPTTahunan, False)
        myIndex = InStr(tableCommand, "Group By", CompareMethod.Text)
        If myIndex <> 0 Then
            tableCommand = tableCommand.Insert(myIndex - 1, StringWhere)
        Else
            tableCommand = tableCommand
        End If

        tableCommand &= " ORDER BY " & DbTable.SPTTahunan & "." & DbColumns.RootID & "," & DbTable.SPTTahunan & "." & DbColumns.Node & "," & DbTable.SPTTahunan & "." & DbColumns.SPTID & " asc"

        Return Fill(CommandType.Text, tableCommand)
    End Function

End Class
End Namespace
