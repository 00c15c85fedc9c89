' Runs two read-only queries that return lists. One pairs a transfer-in's serial rows with their
' product serial records; the other returns messages within a day range. Each query opens a data
' context inside a TransactionScope, joins the shared transaction, turns off tracking and
' materialises its results before completing the scope.
Imports System.Transactions
Imports IxroRel
Imports System.Data.Linq.SqlClient
Imports System.Data.Linq
Imports IxroRel.AdoNetOOP
Imports System.Data.Common
Imports Newtonsoft.Json
Imports System.Windows.Forms
Imports System.Net.Mail
Imports BIS.infrastructure

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Insert"

#End Region

#Region "Select"

#End Region
    Function SelectSerialNumberByItemTransferInNo(ItemTransferInNo As String) As List(Of ProductSerialNumberInherit)
        Dim UnitH As List(Of ProductSerialNumberInherit) = Nothing

        Using SQLDB As New BisDataContext(_SQLCon), Scope As New TransactionScope(_ScopeOption,
            New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
            SQLDB.ObjectTrackingEnabled = False
            SQLDB.Transaction = _Transac
            SQLDB.CommandTimeout = _TimeOut

            ' The Group Join followed by From a In grp works as an inner join, so transfer rows
            ' without a matching serial record are dropped. DetailNo and Qty come from the
            ' transfer row.
            UnitH = (From p In SQLDB.ItemTransferInSNs
                            Group Join q In SQLDB.ProductSerialNumbers
                            On p.ProductSerialNumberNo Equals q.ProductSerialNumberNo
                            Into grp = Group
                            From a In grp
                            Where p.ItemTransferInNo = ItemTransferInNo
                        Select New ProductSerialNumberInherit With {.DetailNo = p.ItemTransferInDetailNo, .ExpiredDate = a.ExpiredDate, .ProductNo = a.ProductNo, .ProductSerialNumberID = a.ProductSerialNumberID, .ProductSerialNumberNo = a.ProductSerialNumberNo, .Qty = p.Qty}).ToList

            Scope.Complete()
        End Using

        ' When nothing matches, the result is an empty list, not Nothing.
        Return UnitH

    End Function

    Function SelectMessageByFromDateToDate(FromDate As Date, Todate As Date) As List(Of Message)
        Dim Msg As List(Of Message) = Nothing
        Using SQLDB As New BisDataContext(_SQLCon), Scope As New TransactionScope(_ScopeOption,
            New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
            SQLDB.ObjectTrackingEnabled = False
            SQLDB.Transaction = _Transac
            SQLDB.CommandTimeout = _TimeOut
            ' Both bounds use only the date part, and the upper bound is the next midnight with a
            ' strict less-than. So Todate 5 March 14:00 includes everything up to, but not
            ' including, 6 March 00:00.
            Msg = (From p In SQLDB.Messages
                   Where p.MessageTime >= FromDate.Date And p.MessageTime < Todate.Date.AddDays(1)).ToList

            Scope.Complete()
        End Using
        Return Msg
    End Function

End Class
End Namespace
