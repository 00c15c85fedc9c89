' Loads the serial numbers recorded against one purchase return, pairing each return serial row
' with its product serial record. Connection, scope option, isolation level, transaction and
' timeout all come from fields of the Query class.
Imports System.Transactions
Imports IxroRel.AdoNetOOP
Imports IxroRel.LinqBuilder
Imports System.Linq
Imports Newtonsoft.Json
Imports System.Data.SqlClient

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    Public Function SelectSerialNumberByPRNo(ByVal PRNo As String) As List(Of ProductSerialNumberInherit)

        Dim ls As List(Of ProductSerialNumberInherit) = Nothing

        Using db As New ZentavioDataContext(_SQLCon)
            Using scope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})

                ' Tracking is off because the results are only read, never saved back.
                db.ObjectTrackingEnabled = False
                db.Transaction = _Transac
                db.CommandTimeout = Me._TimeOut

                ' Group Join followed by From a In grp acts as an inner join, so return rows with
                ' no matching serial record are dropped; DetailNo and Qty come from the return
                ' row.
                ls = (From p In db.PurchaseReturnSNs
                      Group Join a In db.ProductSerialNumbers On p.ProductSerialNumberNo Equals a.ProductSerialNumberNo
                     Into grp = Group
                      From a In grp
                      Where p.PurchaseReturnNo = PRNo
                      Select New ProductSerialNumberInherit With {.DetailNo = p.PurchaseReturnDetailNo, .ExpiredDate = a.ExpiredDate,
                                                                  .ProductNo = a.ProductNo, .ProductSerialNumberID = a.ProductSerialNumberID,
                                                                  .ProductSerialNumberNo = a.ProductSerialNumberNo, .Qty = p.Qty,
                                                                  .RefNo = a.RefNo}).ToList

                ' If the query throws, Complete is skipped and the exception propagates.
                scope.Complete()
            End Using

            db.Dispose()
        End Using

        ' An unmatched PRNo yields an empty list, not Nothing.
        Return ls

    End Function

End Class
End Namespace
