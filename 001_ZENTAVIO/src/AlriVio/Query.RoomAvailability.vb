' Reports whether a room is free by looking, inside one transaction scope, for an open stay on
' that room, first in Sales and then in POSSales. An open stay is a row with DateIn set, DateOut
' null and a matching RoomNo.
Imports System.Data.SqlClient
Imports System.Transactions
Imports IxroRel.AdoNetOOP
Imports IxroRel.LinqOOP
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Web
Imports System.Data.Linq
Imports System.Data.Linq.SqlClient
Imports Newtonsoft.Json

Namespace AlriVio
Partial Public Class Query
	Inherits SQLFramework

	Public Function IsRoomAvailable(RoomNo As Integer) As Boolean
		Dim dtp = RoomNo
		Dim result = True
		Using db As New ZentavioDataContext(_SQLCon)
			Using ts As New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = _OtherIsoLevel})
				db.ObjectTrackingEnabled = False
				db.Transaction = _Transac
				db.CommandTimeout = _TimeOut

				Dim sales = From p In db.Sales
							Where p.DateOut Is Nothing AndAlso p.DateIn IsNot Nothing AndAlso p.RoomNo IsNot Nothing AndAlso p.RoomNo.Value = dtp
							Select p
				' POSSales is queried only when Sales has no open stay. For example, room 12 with
				' an open Sales row returns False after a single count query.
				If sales.Count > 0 Then
					result = False
				Else
					Dim possales = From p In db.POSSales
								   Where p.DateOut Is Nothing AndAlso p.DateIn IsNot Nothing AndAlso p.RoomNo IsNot Nothing AndAlso p.RoomNo.Value = dtp
								   Select p
					If possales.Count > 0 Then
						result = False
					End If
				End If
				ts.Complete()
			End Using
			db.Dispose()
		End Using

		Return result
	End Function

End Class
End Namespace
