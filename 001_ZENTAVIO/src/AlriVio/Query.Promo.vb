' Adds save and delete routines for promos, sales quotations and reconciled records to the Query
' data-access class. Each routine queues its work on the inherited SQLFramework transaction and
' then commits. On an exception it rolls back, reports a numbered ErrorInfo through OnErrorOccured
' and ends without a Return, so it yields False. On the delete routines, IsCommit chooses between
' a standalone run, with checks, logging and commit, and a run whose transaction is left open for
' the caller.
Imports ZENTAVIO.AlriVio.LinqOOP
Imports IxroRel.AdoNetOOP
Imports IxroRel.Helper
Imports ZENTAVIO.AlriVio.Utility
Imports System.Xml.Linq
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json

Namespace AlriVio
Partial Class Query

    Inherits SQLFramework





    ''' <summary>
    ''' Queues the promo header insert and a bulk insert of its details. Only the IsCommit path
    ''' begins a transaction here, and that path logs the change as an update, while the other path
    ''' logs an insert; Commit is called either way.
    ''' </summary>
    Public Function SavePromo(NewPromo As Promo, DetailPromo As List(Of PromoDetail), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean

        If IsCommit Then

        End If
        Try

            If IsCommit Then
                Me.BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Update, NewPromo.PromoNo.ToString(), Nothing, EnumSource.Promo, "Promo", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Insert, NewPromo.PromoNo.ToString(), Nothing, EnumSource.Promo, "Promo", Nothing, OldObject)

            End If
            Me.AddInsertTransactionObject(NewPromo)
            Me.BulkInsertObject(DetailPromo.ToArray)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(37, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try

    End Function

    Public Function DeletePromo(EditedPromo As Promo, ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Dim _user As User = Nothing
        If IsCommit Then

            ' The delete authorization check runs only when IsCommit is True.
            If Not Me.CheckDeleteAuthorization(ModuleItemTypes.Promo, _user) Then
                Return False
            End If
        End If

        Try
            Me.BeginTransaction(_TransactionIsoLevel)
            ' The old record is read as XML before any delete is queued, so the ByRef OldObject
            ' holds it even when the caller commits later.
            OldObject = Me.GetOldObjectXML(EditedPromo.PromoNo.ToString, EnumSource.Promo)
            ' Detail rows are queued for deletion ahead of the header object.
            Me.AddDeleteQuery(DbTable.PromoDetail, DbColumns.PromoNo, EditedPromo.PromoNo)
            Me.AddDeleteTransactionObject(EditedPromo)

            ' With IsCommit False nothing is logged and the transaction begun above stays open, so
            ' the caller has to commit or roll back.
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedPromo.PromoNo.ToString, Nothing, EnumSource.Promo, "Promo", Nothing, OldObject)
                Me.Commit()
            End If

            Return True
        Catch ex As Exception
            Me.RollBack()
            Me.OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    Public Function DeleteSalesQuoatation(EditedPO As SalesQuotation, ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Dim _user As User = Nothing
        If IsCommit Then
            Dim _countData As Double = 0
            ' Counts sales-order detail rows that reference this quotation, reading without locks;
            ' any count above zero, such as 1, blocks the delete.
            _countData = Me.SelectRecord("Count", DbTable.SalesOrderDetail & _NOLOCK, DbColumns.SalesQuotationNo, DbColumns.SalesQuotationNo, EditedPO.SalesQuotationNo)
            If _countData > 0 Then
                Me.OnErrorOccured(Me, New ErrorInfo(1, "Penawaran Penjualan " & EditedPO.SalesQuotationID & " tidak bisa dihapus karena terdapat di menu SO", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            If Not Me.CheckDeleteAuthorization(ModuleItemTypes.SalesQuotation, _user) Then
                Return False
            End If
            ' Single quotes in the quotation number are doubled because the number is concatenated
            ' straight into the filter text.
            AddDeleteQuery(DbTable.CustomerLogs, DbColumns.RefNo & " = '" & Replace(EditedPO.SalesQuotationNo, "'", "''") & "' AND " & DbColumns.SourceNo & " = " & EnumSource.SalesQuotation)
        End If
        ' This check runs whatever IsCommit is: a quotation validated by another user cannot be
        ' deleted, while the user who validated it still can.
        If EditedPO.HasValidate AndAlso EditedPO.ValidateBy <> _LoginUser.UserName Then
            Me.OnErrorOccured(Me, New ErrorInfo(0, "Data sudah divalidasi", ErrorInfo.ErrorType.Critical))
            Return False
        End If
        Try
            Me.BeginTransaction(_TransactionIsoLevel)
            OldObject = Me.GetOldObjectXML(EditedPO.SalesQuotationNo, EnumSource.SalesQuotation)
            Me.AddDeleteQuery(DbTable.SalesQuotationDetail, DbColumns.SalesQuotationNo, EditedPO.SalesQuotationNo)
            Me.AddDeleteTransactionObject(EditedPO)

            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedPO.SalesQuotationNo, EditedPO.SalesQuotationID, EnumSource.SalesQuotation, "Sales Quotation", Nothing, OldObject)
                Me.Commit()
            End If

            Return True
        Catch ex As Exception
            Me.RollBack()
            Me.OnErrorOccured(Me, New ErrorInfo(48, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Updates every given object within one transaction, so either all the reconciled changes are
    ''' saved or, after an exception and rollback, none are.
    ''' </summary>
    Public Function SaveReconciled(obj As List(Of Object)) As Boolean
        Try
            Me.BeginTransaction(_TransactionIsoLevel)

            Me.AddRangeUpdateTransactionObject(obj.ToArray)

            Me.Commit()
            Return True
        Catch ex As Exception
            Me.RollBack()
            Me.OnErrorOccured(Me, New ErrorInfo(48, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try

    End Function
End Class
End Namespace
