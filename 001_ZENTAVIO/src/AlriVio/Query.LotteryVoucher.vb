' Builds lottery tickets and picks vouchers for a sale amount, as part of the Query class, which
' uses SQLFramework's connection and transaction settings. GenerateLottery draws random
' seven-character IDs, checks each one against the Lottery table through SelectRecord, and returns
' Lottery objects numbered from GenerateNo. SelectVoucherForUser reads open vouchers with LINQ to
' SQL inside a TransactionScope. It fills the given amount greedily, largest voucher first, then
' makes a second pass over vouchers that never expire. Neither method inserts or updates rows.
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Transactions
Imports IxroRel.AdoNetOOP

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    ''' <summary>
    ''' Returns TotalLottery tickets for one schedule; a count of zero or less gives an empty list.
    ''' LotteryNo values are consecutive, so a start of 41 with three tickets gives 41, 42 and 43.
    ''' </summary>
    Public Function GenerateLottery(TotalLottery As Integer,
                           CustomerNo As String,
                           POSSalesNo As Long?,
                           SalesNo As String,
                           lotsche As LotterySchedule) As List(Of Lottery)
        Dim lots As New List(Of Lottery)
        Dim nextlot As Long = GenerateNo(DbTable.Lottery, DbColumns.LotteryNo)
        Dim r As New RNGCryptoServiceProvider
        Dim buf(3) As Byte
        Dim ch As String
        Dim c As Double
        Dim temp As Lottery

        For idx = 1 To TotalLottery
            Do While True
                r.GetBytes(buf)
                ' Maps the random unsigned value into 1000 to 999999 and pads it to seven digits.
                ' For example, a draw of 5 gives 1005 and the ID "0001005".
                ch = (1000 + CLng(BitConverter.ToUInt32(buf, 0) Mod 999000UI)).ToString("0000000")
                ' Counts rows that have this ID and a schedule number other than lotsche.No. The
                ' draw repeats until that count is zero.
                c = SelectRecord("COUNT", DbTable.Lottery, "*", DbColumns.LotteryID & "='" & ch & "' AND " & DbColumns.LotteryScheduleNo & "<>" & lotsche.No)

                If c > 0 Then
                Else
                    Exit Do
                End If
            Loop

            temp = New Lottery
            temp.LotteryNo = nextlot
            temp.CustomerNo = CustomerNo
            temp.ExpiredDate = lotsche.EndOfLottery
            temp.IsUsed = False
            temp.LotteryID = ch
            temp.LotteryScheduleNo = lotsche.No
            temp.POSSalesNo = POSSalesNo
            temp.SalesNo = SalesNo
            temp.UsedDate = Nothing
            lots.Add(temp)
            nextlot = nextlot + 1
        Next

        Return lots
    End Function

    ''' <summary>
    ''' Returns the chosen vouchers, an empty list when none fit, or Nothing if any step throws, so
    ''' callers must handle both.
    ''' </summary>
    Public Function SelectVoucherForUser(NilaiVoucher As Decimal) As List(Of Voucher)
        Dim lstvoucher As List(Of Voucher) = Nothing
        With Me
            Try
                lstvoucher = New List(Of Voucher)
                Using ctx As New ZentavioDataContext(_SQLCon)
                    Using Scope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                        ' Tracking is off because the entities are only read; the context joins
                        ' the framework's current transaction and timeout.
                        ctx.ObjectTrackingEnabled = False
                        ctx.Transaction = _Transac
                        ctx.CommandTimeout = _TimeOut

                        ' A candidate must have no sales voucher detail, be neither used nor
                        ' taken, be no larger than the target, have started and not be expired.
                        ' Larger amounts come first, and the earlier expiry breaks ties.
                        Dim availableVouchers = (From p In ctx.Vouchers
                                     Where (From q In ctx.SalesVoucherDetails Select q.VoucherNo).Contains(p.VoucherNo) = False _
                                        AndAlso p.IsUsed = False _
                                        AndAlso p.IsTaken = False _
                                        AndAlso p.Amount <= NilaiVoucher _
                                        AndAlso p.StartDate <= Now.Date _
                                        AndAlso (p.ExpiredDate.HasValue = False Or (p.ExpiredDate.HasValue AndAlso p.ExpiredDate >= Now.Date))
                                     Order By p.Amount Descending, p.ExpiredDate.Value).Select(Function(p) p).ToList

                        Dim nilaiVcheck As Decimal = NilaiVoucher
                        If availableVouchers.Count > 0 Then
                            ' The head voucher is taken if it fits the remainder and is then
                            ' removed by VoucherNo. With a target of 100 and amounts 50, 30, 30
                            ' and 25, the picks are 50 and 30, leaving 20.
                            Do While True
                                If nilaiVcheck >= availableVouchers(0).Amount Then
                                    lstvoucher.Add(availableVouchers(0))
                                    nilaiVcheck = nilaiVcheck - availableVouchers(0).Amount
                                End If
                                availableVouchers = (From p In availableVouchers
                                           Where p.VoucherNo <> availableVouchers(0).VoucherNo
                                           Select p).ToList
                                If availableVouchers.Count = 0 Then
                                    Exit Do
                                End If
                            Loop
                        End If

                        ' A remainder starts a second pass over vouchers with no expiry date,
                        ' leaving out those already picked. This loop also stops once the
                        ' remainder reaches exactly zero.
                        If nilaiVcheck > 0 Then
                            availableVouchers = (From p In ctx.Vouchers
                                     Where (From q In ctx.SalesVoucherDetails Select q.VoucherNo).Contains(p.VoucherNo) = False _
                                        AndAlso p.IsUsed = False _
                                        AndAlso p.IsTaken = False _
                                        AndAlso p.ExpiredDate.HasValue = False _
                                        AndAlso p.StartDate <= Now.Date _
                                        AndAlso p.Amount <= NilaiVoucher
                                     Order By p.Amount Descending).Select(Function(p) p).ToList
                            availableVouchers = availableVouchers.Where(Function(p) Not lstvoucher.Any(Function(v) v.VoucherNo = p.VoucherNo)).ToList
                            If availableVouchers.Count > 0 Then
                                Do While True
                                    If nilaiVcheck >= availableVouchers(0).Amount Then
                                        lstvoucher.Add(availableVouchers(0))
                                        nilaiVcheck = nilaiVcheck - availableVouchers(0).Amount
                                    End If
                                    availableVouchers = (From p In availableVouchers
                                               Where p.VoucherNo <> availableVouchers(0).VoucherNo
                                               Select p).ToList
                                    If availableVouchers.Count = 0 Then
                                        Exit Do
                                    ElseIf nilaiVcheck = 0 Then
                                        Exit Do
                                    End If
                                Loop
                            End If
                        End If

                        ' Without Complete, disposing the scope rolls the transaction back.
                        Scope.Complete()
                    End Using
                    ctx.Dispose()
                End Using
                Return lstvoucher
            Catch ex As Exception
                Return Nothing
            End Try
        End With
    End Function

End Class
End Namespace
