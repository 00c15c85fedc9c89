' Reads the serial numbers recorded against one sales return and returns them as a list, each
' carrying the return's detail number, quantity and return number. The query runs inside a
' transaction scope built from the class's shared connection string, scope option, isolation
' level, transaction and timeout.
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports System.Data.SqlClient
Imports System.Data.Linq
Imports System.Text.RegularExpressions
Imports IxroRel.Controls
Imports System.Transactions

Namespace AlriVio

    Partial Public Class Query

        Inherits SQLFramework

#Region "Variables"

#End Region

#Region "Procedures"

        ''' <summary>
        ''' Returns an empty list when SRNo matches no rows.
        ''' </summary>
        Public Function SelectSerialNumberBySRNo(ByVal SRNo As String) As List(Of ProductSerialNumberInherit)

            Dim oSN As List(Of ProductSerialNumberInherit) = Nothing

            Using cn As New BisDataContext(_SQLCon)
                Using tx As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                    With cn
                        ' Tracking is off because the query only reads rows and projects them into
                        ' new objects.
                        .ObjectTrackingEnabled = False
                        .Transaction = _Transac
                        .CommandTimeout = _TimeOut

                        ' The Group Join followed by From a In grp acts as an inner join, so a
                        ' return serial row with no matching product serial record is left out.
                        oSN = (From p In cn.SalesReturnSNs
                               Group Join q In cn.ProductSerialNumbers On p.ProductSerialNumberNo Equals q.ProductSerialNumberNo Into grp = Group
                               From a In grp
                               Where p.SalesReturnNo = SRNo
                               Select New ProductSerialNumberInherit With
                                          {
                                           .DetailNo = p.SalesReturnDetailNo,
                                           .ExpiredDate = a.ExpiredDate,
                                           .ProductNo = a.ProductNo,
                                           .ProductSerialNumberID = a.ProductSerialNumberID,
                                           .ProductSerialNumberNo = a.ProductSerialNumberNo,
                                           .Qty = p.Qty,
                                           .RefNo = p.SalesReturnNo
                                          }).ToList

                    End With
                    ' Completing the scope is needed for the ambient transaction to commit;
                    ' without it, disposing the scope rolls back.
                    tx.Complete()
                End Using
                cn.Dispose()
            End Using

            Return oSN

        End Function

#End Region

    End Class

End Namespace
