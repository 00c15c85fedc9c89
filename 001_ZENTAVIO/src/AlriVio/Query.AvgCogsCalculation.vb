Imports System.Data.SqlClient
Imports ZENTAVIO.AlriVio
Imports System.Xml
Imports System.Data.Common
Imports System.Transactions
Imports IxroRel.Configuration
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports Microsoft.SqlServer.Management.Sdk
Imports System.Text.RegularExpressions
Imports ZENTAVIO.AlriVio.Security
Imports System.Security.Cryptography
Imports Microsoft.SqlServer.Management.Smo.Broker

Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework



	''' <summary>
	'''  Recalculate Average  COGS for DeletedCOGS and CurrentCogs
	''' </summary>
	''' <param name="CurrentCogs">Data cogs yang di cek / update</param>
	''' <param name="DeletedCOGS">KaLau data COGS Mau dihapus</param>
	Private Sub CalculateAVGCogs(ByVal CurrentCogs As COGSAverage, ByVal DeletedCOGS As COGSAverage, ByRef MrList As List(Of RefProcess), Optional Kurs As Decimal = 1)

		If _UseStoreProcedure Then
			Dim lstParam As New List(Of DbParameter)
			Dim param As SqlParameter

			param = New SqlParameter("@CurrentCOGSNo", CurrentCogs.No)
			lstParam.Add(param)

			param = New SqlParameter("@DeletedCOGSNo", If(DeletedCOGS Is Nothing, -1, DeletedCOGS.No))
			lstParam.Add(param)

			param = New SqlParameter("@Kurs", Kurs)
			lstParam.Add(param)

			ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.CalculateAvgCOGS, lstParam.ToArray, True)

			Exit Sub
		End If

		Dim lstCogs = GetNextCOGSAvg(CurrentCogs, DeletedCOGS)
		If lstCogs.Count > 0 Then
			CurrentCogs.COGS = RoundDecimal(CurrentCogs.COGS, 4)
			Dim prevAvg = CurrentCogs
			For n = 0 To lstCogs.Count - 1
				With lstCogs(n)
					If Not _UseStoreProcedure Then
						.QtyLeft = RoundDecimal(.QtyLeft, 4)
						.QtyIn = RoundDecimal(.QtyIn, 4)
						.QtyOut = RoundDecimal(.QtyOut, 4)

						If .No = CurrentCogs.No Then
							Continue For
						End If

						If .RefNo = CurrentCogs.RefNo AndAlso .OrderNo <= CurrentCogs.OrderNo Then
							Continue For
						End If

						.QtyLeft = RoundDecimal(prevAvg.QtyLeft) + RoundDecimal(.QtyIn) - RoundDecimal(.QtyOut)

						If .QtyIn > 0 Then

							If .QtyLeft = 0 Then
								.COGS = prevAvg.COGS
							ElseIf .QtyLeft > 0 Then
								If .SourceNo = EnumSource.SalesReturn Then
									.COGS = prevAvg.COGS
									.BasePrice = .COGS
									.TotalIn = RoundDecimal(.QtyIn * .COGS, 4)
								ElseIf prevAvg.QtyLeft < 0 Then
									''Kalau Qty Di Prev Kurang Dari 0
									.COGS = .BasePrice
								Else
									Dim qty = .TotalIn + (prevAvg.QtyLeft * prevAvg.COGS)
									.COGS = RoundDecimal(qty / .QtyLeft, 4)
								End If
							Else
								.COGS = RoundDecimal(.TotalIn / .QtyIn, 4)
							End If
						Else
							If .QtyLeft < 0 Then
								.COGS = prevAvg.COGS
							Else
								.COGS = prevAvg.COGS
							End If

						End If

						.COGS = RoundDecimal(.COGS, 4)
						.BasePrice = RoundDecimal(.BasePrice, 4)
						UpdateCOGS(.No, RoundDecimal(prevAvg.QtyLeft + .QtyIn - .QtyOut, 4), .COGS, .OrderNo, .BasePrice)

					End If

					If .SourceNo = EnumSource.AdjMin Then
						If Not _UseStoreProcedure Then
							AddUpdateQuery(DbTable.AdjustmentDetail, {DbColumns.Price, DbColumns.Total},
									 DbColumns.AdjustmentDetailNo, .RefDetailNo, {.COGS, RoundDecimal(.COGS * .QtyOut, 4)})

							Dim totalAdjustment = SelectRecord("SUM", DbTable.AdjustmentDetail, DbColumns.Total, DbColumns.AdjustmentNo,
															   .RefNo)

							AddUpdateQuery(DbTable.Adjustment, {DbColumns.Total},
											 DbColumns.AdjustmentNo, .RefNo, totalAdjustment)

							Dim lstMr = (From item In MrList
										Where item.RefNo = .RefNo).ToList



							If lstMr.Count = 0 Then
								MrList.Add(New RefProcess With {.RefNo = lstCogs(n).RefNo, .RefObject = lstCogs(n), .SourceNo = lstCogs(n).SourceNo})
							End If
						End If

					ElseIf .SourceNo = EnumSource.PurchaseReturn Then
						If Not _UseStoreProcedure Then
							AddUpdateQuery(DbTable.PurchaseReturnDetail, {DbColumns.COGSPrice},
								   DbColumns.PurchaseReturnDetailNo, .RefDetailNo, {.COGS})
							Dim lstMr = (From item In MrList
										 Where item.RefNo = .RefNo).ToList
							If lstMr.Count = 0 Then
								MrList.Add(New RefProcess With {.RefNo = lstCogs(n).RefNo, .RefObject = lstCogs(n), .SourceNo = lstCogs(n).SourceNo})
							End If
						End If
					ElseIf .SourceNo = EnumSource.Sales Then

						If Not _UseStoreProcedure Then
							AddUpdateQuery(DbTable.SalesDetail, {DbColumns.COGSPrice},
								  DbColumns.SalesDetailNo, .RefDetailNo, {.COGS})
							Dim lstMr = (From item In MrList
										Where item.RefNo = .RefNo).ToList

							If lstMr.Count = 0 Then
								MrList.Add(New RefProcess With {.RefNo = lstCogs(n).RefNo, .RefObject = lstCogs(n), .SourceNo = lstCogs(n).SourceNo})
							End If
						End If

					ElseIf .SourceNo = EnumSource.SalesReturn Then

						If Not _UseStoreProcedure Then
							AddUpdateQuery(DbTable.SalesReturnDetail, {DbColumns.COGSPrice},
																				  DbColumns.SalesReturnDetailNo, .RefDetailNo, {.COGS})
							Dim lstMr = (From item In MrList
										Where item.RefNo = .RefNo).ToList

							If lstMr.Count = 0 Then
								MrList.Add(New RefProcess With {.RefNo = lstCogs(n).RefNo, .RefObject = lstCogs(n), .SourceNo = lstCogs(n).SourceNo})
							End If
						End If


					ElseIf .SourceNo = EnumSource.ItemTransferOut Then

						If Not _UseStoreProcedure Then
							AddUpdateQuery(DbTable.ItemTransferOutDetail, {DbColumns.COGSPrice},
																				  DbColumns.ItemTransferOutDetailNo, .RefDetailNo, {.COGS})
							Dim lstMr = (From item In MrList
										Where item.RefNo = .RefNo).ToList

							If lstMr.Count = 0 Then
								MrList.Add(New RefProcess With {.RefNo = lstCogs(n).RefNo, .RefObject = lstCogs(n), .SourceNo = lstCogs(n).SourceNo})
							End If
						End If

					ElseIf .SourceNo = EnumSource.Production Then

						'HPP bahan jadi
						'Harga berdasarkan average perlu ditrack karena akan mempengaruhi komponen biaya bahan jadi
						If Not _UseStoreProcedure Then
							' A result's row comes in under its ProductionResultNo, a material's goes out under its ProductionDetailNo.
							If .QtyIn > 0 Then
								AddUpdateQuery(DbTable.ProductionResult, {DbColumns.COGSPrice},
								  DbColumns.ProductionResultNo, .RefDetailNo, {.COGS})
							Else
								AddUpdateQuery(DbTable.ProductionDetail, {DbColumns.COGSPrice},
								  DbColumns.ProductionDetailNo, .RefDetailNo, {.COGS})
							End If

							Dim lstMr = (From item In MrList
										Where item.RefNo = .RefNo).ToList

							If lstMr.Count = 0 Then
								MrList.Add(New RefProcess With {.RefNo = lstCogs(n).RefNo, .RefObject = lstCogs(n), .SourceNo = lstCogs(n).SourceNo})
							End If
						End If

					ElseIf .SourceNo = EnumSource.MaterialRelease Then
						Dim mr = SelectObject(Of MaterialRelease)(DbColumns.MaterialReleaseNo, .RefNo, "")

						If Not _UseStoreProcedure Then
							AddUpdateQuery(DbTable.MaterialReleaseDetail, {DbColumns.COGSPrice, DbColumns.Total},
							   DbColumns.MaterialReleaseDetailNo, .RefDetailNo, {.COGS, RoundDecimal(.COGS * .QtyOut, 4)})
						End If

						Dim lstMr = (From item In MrList
									Where item.SourceNo = lstCogs(n).SourceNo AndAlso item.RefNo = .RefNo).ToList

						If lstMr.Count = 0 Then
							MrList.Add(New RefProcess With {.RefNo = lstCogs(n).RefNo, .RefObject = lstCogs(n), .SourceNo = lstCogs(n).SourceNo})
						End If

					ElseIf .SourceNo = EnumSource.MaterialResult Then
						Dim mr = SelectObject(Of MaterialResult)(DbColumns.MaterialResultNo, .RefNo, "")
						Dim lstMr = (From item In MrList
								Where item.SourceNo = lstCogs(n).SourceNo AndAlso item.RefNo = .RefNo).ToList

						If lstMr.Count = 0 Then
							MrList.Add(New RefProcess With {.RefNo = lstCogs(n).RefNo, .RefObject = lstCogs(n), .SourceNo = lstCogs(n).SourceNo})
						End If

					End If
					prevAvg = .Clone


				End With
			Next

			If Not _UseStoreProcedure Then
				UpdateProductCogsAvg(CurrentCogs.ProductNo, RoundDecimal(lstCogs(lstCogs.Count - 1).COGS, 4))
			End If
		Else
			UpdateProductCogsAvg(CurrentCogs.ProductNo, RoundDecimal(CurrentCogs.COGS, 4))
		End If


	End Sub

	''' <summary>
	''' Simpan Session User Dalam database
	''' </summary>
	''' <param name="Remarks">Keterangan Log session</param>
	''' <returns></returns>
	Public Function InsertUserSession(ByVal Remarks As String) As Boolean
		Dim userSession As New UserSession
		userSession.Description = Remarks
		userSession.UserSessionNo = GenerateNo(DbTable.UserSessions, DbColumns.userSessionNo)
		userSession.LoginDate = GetServerDateTime()
		userSession.UserName = _LoginUser.UserName
		userSession.SessionID = GetCurrentSessionID()

		AddInsertTransactionObject(userSession)
		Return True
	End Function

	''' <summary>
	''' Log Customer baik berupa sejarah sales,  pembayaran ataupun riwayat sales
	''' </summary>
	''' <param name="CustomerNo">Pelanggan yang mau di catat</param>
	''' <param name="RefNo">No Person</param>
	''' <param name="RefID">ID Transaksi (Invoice, SO N, dll)</param>
	''' <param name="Dates">Tanggal Transaksi</param>
	''' <param name="SourceNo">No Enum Source menandakan transaksi dari mana</param>
	''' <param name="Remarks">Keterangan bebas</param>
	Public Function InsertCustomerLog(CustomerNo As String, RefNo As String, RefID As String, Dates As Date, SourceNo As EnumSource, Remarks As String) As CustomerLog
		Dim customerLog As New CustomerLog
		customerLog.CustomerNo = CustomerNo
		customerLog.RefID = RefID
		customerLog.RefDate = Dates
		customerLog.RefNo = RefNo
		customerLog.SourceNo = SourceNo
		customerLog.Remarks = Remarks

		Return customerLog
	End Function

	''' <summary>
	''' Insert Log User
	''' </summary>
	''' <param name="Action">Action yang di lakukan (Login/Logout/Update/Delete/Insert).</param>
	''' <param name="Value">No Transaksi (Nomor Invoice/NoMR/NoSO/PO).</param>
	''' <param name="ID">Transaksi (Invoice/MR/Sales Order,Purchase Order,Customer.</param>
	''' <param name="SourceNo">Transaksi dari (Invoice/MR/delivery Order/Receive Order/Customer/Pricing/Kontrak/Cutomer Konsinyasi).</param>
	''' <returns></returns>
	Public Function InsertLog(Action As EnumActionType, Optional Value As String = Nothing, Optional ID As String = Nothing, Optional SourceNo As EnumSource = 0, Optional ModuleName As String = Nothing, Optional VerifiedUser As User = Nothing, Optional OldObject As XElement = Nothing) As Boolean
		If _LoginUser Is Nothing = False Or Action = EnumActionType.LoginFailed Then
			_LogUser.ActionValue = Value
			Select Case Action
				Case EnumActionType.Login
					_LogUser.Description = "Login from " & ClientIP
				Case EnumActionType.Logout
					_LogUser.Description = "Logout from " & ClientIP
				Case EnumActionType.Insert
					If ID Is Nothing = False Then
						_LogUser.Description = "Insert " & ModuleName & " dengan No " & Value & " dan ID " & ID
					ElseIf Value Is Nothing = False Then
						_LogUser.Description = "Insert " & ModuleName & " dengan No " & Value
					Else
						_LogUser.Description = ModuleName
					End If
				Case EnumActionType.Update
					If ID Is Nothing = False Then
						_LogUser.Description = "Update " & ModuleName & " dengan No " & Value & " dan ID " & ID
					ElseIf Value Is Nothing = False Then
						_LogUser.Description = "Update " & ModuleName & " dengan No " & Value
					Else
						_LogUser.Description = "Update " & ModuleName
					End If
				Case EnumActionType.Delete
					If ID Is Nothing = False Then
						_LogUser.Description = "Delete " & ModuleName & " dengan No " & Value & " dan ID " & ID
					ElseIf Value Is Nothing = False Then
						_LogUser.Description = "Delete " & ModuleName & " dengan No " & Value
					Else
						_LogUser.Description = "Delete " & ModuleName
					End If
				Case EnumActionType.UbahSetting
					_LogUser.Description = "Ubah Setting Aplikasi"
				Case EnumActionType.UbahPassword
					_LogUser.Description = "Ubah Password User Name " & ID
				Case EnumActionType.StockOpname
				Case EnumActionType.LoginFailed
					_LogUser.UserName = "SYSTEM"
					_LogUser.Description = "Login Failed from " & ClientIP
				Case EnumActionType.DeleteUserLog
					_LogUser.Description = "Hapus User Log User Name  " & ID
				Case EnumActionType.ResendPassword
					_LogUser.Description = "Resend Password UserName  " & Value
			End Select
			If VerifiedUser Is Nothing = False Then
				_LogUser.Description &= " Verifikasi oleh " & VerifiedUser.UserName & " " & ModuleName
			End If

			_LogUser.SourceNo = SourceNo
			_LogUser.LogTime = GetServerDateTime()
			_LogUser.ActionNo = Action
			_LogUser.RefNo = Value
			_LogUser.OldObject = OldObject

			If _LogUser.OldObject Is Nothing = False Then
				Dim lstParam As New List(Of DbParameter)
				Dim param As SqlParameter

				param = New SqlParameter("@ActionNo", _LogUser.ActionNo)
				lstParam.Add(param)

				param = New SqlParameter("@UserName", _LogUser.UserName)
				lstParam.Add(param)

				param = New SqlParameter("@RefNo", _LogUser.RefNo)
				lstParam.Add(param)

				param = New SqlParameter("@ID", ID)
				lstParam.Add(param)

				param = New SqlParameter("@SourceNo", _LogUser.SourceNo)
				lstParam.Add(param)

				param = New SqlParameter("@ModuleName", ModuleName)
				lstParam.Add(param)

				If VerifiedUser Is Nothing = False Then
					param = New SqlParameter("@VerifiedUser", VerifiedUser.UserName)
					lstParam.Add(param)
				End If

				param = New SqlParameter("@OldObject", SqlDbType.Xml)
				param.Value = _LogUser.OldObject.ToString
				lstParam.Add(param)

				ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.InsertUserLog, lstParam.ToArray, True)

			Else
				AddInsertTransactionObject(LogUser)
			End If
			Return True
		End If
	End Function

	Public Function ReplaceFormula(ByVal Text As String, ByVal FormulaName As String, ByVal Value As Double) As String
		Return Replace(Text, FormulaName, Value.ToString, , , CompareMethod.Text)
	End Function

	Public Function ReplaceFormula(ByVal Text As String, ByVal FormulaName As String, ByVal Value As String) As String
		Return Replace(Text, FormulaName, Value, , , CompareMethod.Text)
	End Function


	''' <summary>
	''' Setting Role Auth Setting
	''' </summary>
	''' <param name="OtherSettingNo">No referensi menggunakan Enum EnumOtherSetting</param>
	''' <param name="RoleNo">No Role yang dimaksud</param>
	''' <param name="Value">Value yang mau di set Berupa, 1 replacement</param>
	Public Function SetRoleOtherSettingValue(ByVal OtherSettingNo As Integer, ByVal RoleNo As Integer, ByVal Value As String, ByVal value2 As String) As RoleOtherSetting
		Dim RoleOtherSetting As New RoleOtherSetting
		RoleOtherSetting.OtherSettingNo = OtherSettingNo
		RoleOtherSetting.RoleNo = RoleNo
		RoleOtherSetting.SettingValue = Value
		If value2 IsNot Nothing Then
			RoleOtherSetting.SettingValue2 = value2
		End If
		Return RoleOtherSetting
	End Function

	''' <summary>
	''' Get Perubahan pada Authorisasi Setting non Boolean
	''' </summary>
	''' <param name="RoleNo">No auth yang Mau di ambil</param>
	''' <returns></returns>
	Public Function GetRoleOtherSettingValue(ByVal OtherSettingNo As Integer, ByVal RoleNo As Integer) As RoleOtherSetting
		Dim singleRoleSetting = SelectTable(Of RoleOtherSetting)(DbColumns.OtherSettingNo, DbColumns.RoleNo, OtherSettingNo, RoleNo, "")
		If singleRoleSetting Is Nothing = False Then
			Return singleRoleSetting
		End If
		Return Nothing
	End Function

	Public Function GetLoginRoleOtherSettingValue(ByVal OtherSettingNo As EnumOtherSetting) As RoleOtherSetting
		If _LoginRoleOtherSetting.Count > 0 Then
			Dim roleSettings = (From n In _LoginRoleOtherSetting
								Where n.OtherSettingNo = OtherSettingNo _
								Select n)
			If roleSettings.Count > 0 Then
				Return roleSettings.ToList(0)
			End If

		End If
		Return Nothing
	End Function

	''' <summary>
	''' Validating Email
	''' </summary>
	''' <param name="email">Email yang di cek</param>
	''' <returns></returns>
	Public Function ValidateEmail(ByVal email As String) As Boolean
		Dim regex As New Regex("^(?<user>[^@]+)@(?<host>.+)$")
		Dim match As Match = regex.Match(email)
		Return match.Success
	End Function

	''' <summary>
	''' Mengantikan Parameter String di template 
	''' </summary>
	''' <param name="Email">Template</param>
	''' <param name="Datauser">Data User yang inign di gantikan</param>
	''' <returns></returns>
	Public Function ReplaceTemplateParameter(Email As String, Datauser As User) As String
		If Email Is Nothing OrElse Email.Trim = "" Then
			Return ""
		End If
		If Datauser IsNot Nothing Then
			Email = Email.Replace(TemplateParameter.UserName, Datauser.UserName)
			Email = Email.Replace(TemplateParameter.Password, IxroRel.Cryptography.TripleDES.Decrypt(Datauser.Password))
		Else
			Email = Email.Replace(TemplateParameter.UserName.ToString, "")
			Email = Email.Replace(TemplateParameter.Password.ToString, "")
		End If

		Return Email
	End Function


	''' <summary>
	''' Queues one UPDATE per column: ColumnNames(i) is set to Values(i) (or to Values itself when
	''' it is a single value) on the rows where WhereColumn equals WhereValue.
	''' </summary>
	Public Overloads Function AddUpdateQuery(ByVal TableName As String, ByVal ColumnNames() As String, ByVal WhereColumn As String, ByVal WhereValue As Object, ByVal Values As Object) As Integer
		Dim Result As Integer = 0
		For i As Integer = 0 To ColumnNames.Length - 1
			Dim Value As Object = If(TypeOf Values Is Array, CType(Values, Array).GetValue(i), Values)
			Result = AddUpdateQuery(TableName, ColumnNames(i), WhereColumn, WhereValue, Value)
		Next
		Return Result
	End Function

End Class


End Namespace
