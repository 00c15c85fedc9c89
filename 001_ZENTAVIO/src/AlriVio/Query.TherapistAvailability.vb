' Reports whether a therapist is free: false if any open visit, one with a check-in time and room
' but no check-out time, has a detail row naming that therapist. Regular sales are checked first
' and point-of-sale records only when none match; both reads share one transaction scope built
' from the class's connection settings.
Imports IxroRel.AdoNetOOP
Imports System.Transactions

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    Public Function IsTherapystAvailable(ByVal TherapystNo As Long) As Boolean
        Dim b As Boolean = True

        Using db As New BisDataContext(_SQLCon), ts As New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = _OtherIsoLevel})
            db.Transaction = _Transac
            db.CommandTimeout = _TimeOut
            db.ObjectTrackingEnabled = False

            Dim salesQuery As IQueryable(Of Sales)
            Dim posSalesQuery As IQueryable(Of POSSales)
            ' The group join followed by From a In Group works as an inner join, so a sale with no
            ' detail rows never matches.
            salesQuery = From p In db.Sales
                Group Join q In db.SalesDetails On p.SalesNo Equals q.SalesNo Into Group
                From a In Group
                Where p.DateOut Is Nothing AndAlso p.DateIn IsNot Nothing AndAlso p.RoomNo IsNot Nothing AndAlso a.TherapystNo IsNot Nothing AndAlso a.TherapystNo = TherapystNo
                Select p
            If salesQuery.Count > 0 Then
                b = False
            Else
                posSalesQuery = From p In db.POSSales
                    Group Join q In db.POSSalesDetails On p.SalesNo Equals q.SalesNo Into Group
                    From a In Group
                    Where p.DateOut Is Nothing AndAlso p.DateIn IsNot Nothing AndAlso p.RoomNo IsNot Nothing AndAlso a.TherapystNo IsNot Nothing AndAlso a.TherapystNo = TherapystNo
                    Select p
                If posSalesQuery.Count > 0 Then b = False
            End If

            ' Without Complete, the scope rolls back when disposed, even though only reads ran.
            ts.Complete()
        End Using

        Return b
    End Function

End Class
End Namespace
