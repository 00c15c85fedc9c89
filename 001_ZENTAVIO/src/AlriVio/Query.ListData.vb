' Holds lookup helpers on the Query class that search lists the caller already holds. Most of them
' scan a list of documents in order and return the first document whose own number, or one of
' whose detail rows, matches the given key, returning Nothing when nothing matches. The two
' Checked lookups instead pick a checking record by level, branch and a list of reference numbers.
' Some matches end that search at once, while others only replace a running candidate. None of the
' methods read or change shared state, so they can be called in any order.
Imports IxroRel.AdoNetOOP
Imports System.Web
Imports System.Data.SqlClient
Imports Newtonsoft.Json' Add Reference->Browse->Newtonsoft.Json
Namespace AlriVio
Partial Public Class Query : Inherits SQLFramework

#Region "Getting list data"

#Region "Inventory"
#Region "Batch Process"

#Region "Material Release and Result"

#Region "Material Release"
#Region "No Serial Number ItemTransfer"

        ''' <summary>
        ''' Returns the first release in list order whose MaterialReleaseNo equals FieldNo. Failing
        ''' that, a release whose ProcessNo marks it as a MaterialRelease process also matches on
        ''' MaterialResultNo, so one key can find a record by either number.
        ''' </summary>
        Public Function GetMaterialReleaseNo(myList As List(Of MaterialRelease), ByVal FieldNo As String) As MaterialRelease

            For Each d In myList
                If d.MaterialReleaseNo = FieldNo Then
                    Return d
                Else
                    If d.ProcessNo = RefProcess.MaterialRelease Then
                        If d.MaterialResultNo = FieldNo Then
                            Return d
                        End If
                    End If
                End If
            Next

            Return Nothing
        End Function

        ''' <summary>
        ''' Finds the release that owns a detail row numbered FieldNo by scanning every release's
        ''' MaterialReleaseDetails in list order. The first owner found wins, and each release needs
        ''' a non-null details collection because For Each over Nothing throws.
        ''' </summary>
        Public Function GetMaterialRelease(myList As List(Of MaterialRelease), ByVal FieldNo As String) As MaterialRelease

            For Each d In myList
                For Each m In d.MaterialReleaseDetails
                    If m.No = FieldNo Then
                        Return d
                    End If
                Next
            Next

            Return Nothing

        End Function

#End Region
#End Region


#End Region

#End Region

#Region "Deposit Document"
#Region "Refund Document"
#Region "Get Refund List from Refund Detail"
        ''' <summary>
        ''' Maps an invoice number back to the refund whose RefundDetail rows cite it. If several
        ''' refunds cite the same invoice, the earliest in docs is returned.
        ''' </summary>
        Public Function GetRefundFromList(ByVal docs As List(Of Refund), ByVal No As String) As Refund
            For Each d In docs
                For Each m In d.RefundDetail
                    If m.InvoiceNo = No Then
                        Return d
                    End If
                Next
            Next

            Return Nothing

        End Function
#End Region
#End Region

#End Region

#Region "Customer,Supplier,Area,TAX Setup"
#Region "Customer"
     

#Region "Get SN History Customer List from SN History Detail"
        ''' <summary>
        ''' Returns the customer history that contains an SNHistory entry with the given number, or
        ''' Nothing. Only the first matching parent is reported.
        ''' </summary>
        Public Function GetCustomerSNHistoryFromList(ByVal docs As List(Of SNHistoryCustomer), ByVal No As Integer) As SNHistoryCustomer
            For Each d In docs
                For Each m In d.SNHistory
                    If m.No = No Then
                        Return d
                    End If
                Next
            Next

            Return Nothing

        End Function
#End Region


#End Region

#Region "Supplier"
        ''' <summary>
        ''' Supplier counterpart of the customer history lookup, taking an Integer key.
        ''' </summary>
        Public Function GetSupplierSNHistoryFromList(ByVal docs As List(Of SNHistorySupplier), ByVal No As Integer) As SNHistorySupplier
            For Each d In docs
                For Each m In d.SNHistory
                    If m.No = No Then
                        Return d
                    End If
                Next
            Next

            Return Nothing

        End Function
#End Region
#End Region

#Region "SalesTarget Target"

#Region "Supplier"

#End Region

#End Region
#End Region

#Region "Purchase"
#Region "SNHistory Supplier"
        ''' <summary>
        ''' Runs the same search as GetSupplierSNHistoryFromList, but the key is passed as a String.
        ''' </summary>
        Public Function GetSNHistorySupplierFromList(ByVal docs As List(Of SNHistorySupplier), ByVal No As String) As SNHistorySupplier
            For Each d In docs
                For Each m In d.SNHistory
                    If m.No = No Then
                        Return d
                    End If
                Next
            Next

            Return Nothing

        End Function
#End Region

#End Region

#Region "Stock Take Adjustment"
        ''' <summary>
        ''' Returns the adjustment owning the COGSFIFOOut row numbered No, scanning adjustments and
        ''' then their rows in list order.
        ''' </summary>
        Public Function GetCOGSFromStockTakeAdjustmentOutDetail(ByVal myList As List(Of StockTakeAdjustment), No As Integer) As StockTakeAdjustment

            For Each d In myList
                For Each m In d.COGSFIFOOut
                    If (m.No = No) Then
                        Return d
                    End If
                Next
            Next

            Return Nothing

        End Function

        ''' <summary>
        ''' Matches on StockTakeAdjustmentNo first, and a record of the StockTakeAdjustment process
        ''' also matches when its RefNo equals FieldNo. Because both checks run per record, an
        ''' earlier record matching by RefNo is returned before a later one matching by its own
        ''' number.
        ''' </summary>
        Public Function GetStockTakeAdjustmentNo(myList As List(Of StockTakeAdjustment), ByVal FieldNo As String) As StockTakeAdjustment

            For Each d In myList

                If d.StockTakeAdjustmentNo = FieldNo Then
                    Return d
                Else
                    If d.ProcessNo = RefProcess.StockTakeAdjustment Then
                        If d.RefNo = FieldNo Then
                            Return d
                        End If
                    End If
                End If
            Next

            Return Nothing
        End Function

        ''' <summary>
        ''' Performs the same scan as GetCOGSFromStockTakeAdjustmentOutDetail.
        ''' </summary>
        Public Function GetStockTakeAdjustmentFromCOGSFIFOOut(ByVal myList As List(Of StockTakeAdjustment), No As Integer) As StockTakeAdjustment

            For Each d In myList
                For Each m In d.COGSFIFOOut
                    If (m.No = No) Then
                        Return d
                    End If
                Next
            Next

            Return Nothing

        End Function

#End Region

#Region "SN History"
        ''' <summary>
        ''' Finds the first history record created from the given source reference number.
        ''' </summary>
        Public Function GetSNHistoryFromOthers(ByVal docs As List(Of SNHistory), ByVal FromRefNo As String) As SNHistory
            For Each d In docs
                If d.FromRefNo = FromRefNo Then
                    Return d
                End If
            Next


            Return Nothing

        End Function
        ''' <summary>
        ''' Looks up a history record by its own No, and duplicates resolve to the first.
        ''' </summary>
        Public Function GetSNHistoryFromList(ByVal docs As List(Of SNHistory), ByVal No As Integer) As SNHistory
            For Each d In docs
                If d.No = No Then
                    Return d
                End If

            Next

            Return Nothing

        End Function
#End Region


#Region "Customer Checked"
        ''' <summary>
        ''' Chooses the checking record that applies to a customer. Some matches return at once,
        ''' while others only replace CustomerCheckedData, so the last such match in list order is
        ''' kept when no immediate return happens. Example: with level "BR" and records [BR for C1,
        ''' HQ for C1], the first is stored and the second is returned immediately as HQ.
        ''' </summary>
        Public Function GetCustomerChecked(docs As List(Of CustomerChecked), ByVal CheckedLevel As String, ByVal CustomerNo As String, ByVal CustomerRefNoList As List(Of String)) As CustomerChecked
            Dim CustomerCheckedData As CustomerChecked = Nothing

            For Each c In docs
                ' A non-empty CheckedLevel selects by customer number and record level, while an
                ' empty one selects by branch.
                If CheckedLevel <> "" Then
                    If c.CustomerNo = CustomerNo Then
                        ' An HQ record for the customer always wins. A BR record is kept only when
                        ' the caller asked for BR, and any other level is ignored.
                        Select Case c.CheckedLevel
                            Case "HQ"
                                Return c
                            Case "BR"
                                If CheckedLevel = "BR" Then
                                    CustomerCheckedData = c
                                End If
                        End Select
                    End If

                Else
                    ' With no level given, a record without a branch counts as company-wide and
                    ' ends the search.
                    If c.BranchNo Is Nothing OrElse c.BranchNo = "" Then
                        Return c
                    Else
                        ' Trim lets branch numbers stored with padding still match.
                        If c.BranchNo.Trim = CustomerNo Then
                            CustomerCheckedData = c
                        End If
                    End If
                End If
                ' Runs for every record not already returned, whatever the level.
                ' CustomerRefNoList must not be Nothing, and a match here overrides any earlier
                ' candidate.
                For Each r In CustomerRefNoList
                    If c.CustomerNo = r Then
                        CustomerCheckedData = c
                    End If
                Next
            Next
            ' Is Nothing when no record qualified.
            Return CustomerCheckedData
        End Function

#End Region
#Region "Supplier Checked"
        ''' <summary>
        ''' Mirrors GetCustomerChecked field for field, using SupplierNo and SupplierRefNoList, so
        ''' the same precedence applies.
        ''' </summary>
        Public Function GetSupplierChecked(docs As List(Of SupplierChecked), ByVal CheckedLevel As String, ByVal SupplierNo As String, ByVal SupplierRefNoList As List(Of String)) As SupplierChecked
            Dim SupplierCheckedData As SupplierChecked = Nothing

            For Each c In docs
                If CheckedLevel <> "" Then
                    If c.SupplierNo = SupplierNo Then
                        Select Case c.CheckedLevel
                            Case "HQ"
                                Return c
                            Case "BR"
                                If CheckedLevel = "BR" Then
                                    SupplierCheckedData = c
                                End If
                        End Select
                    End If

                Else
                    If c.BranchNo Is Nothing OrElse c.BranchNo = "" Then
                        Return c
                    Else
                        If c.BranchNo.Trim = SupplierNo Then
                            SupplierCheckedData = c
                        End If
                    End If
                End If
                For Each r In SupplierRefNoList
                    If c.SupplierNo = r Then
                        SupplierCheckedData = c
                    End If
                Next
            Next
            Return SupplierCheckedData
        End Function
#End Region

#Region "Product List"
        ''' <summary>
        ''' Returns the first product whose ProductNo equals the key, or Nothing. In VB a Nothing
        ''' key compares equal to an empty ProductNo.
        ''' </summary>
        Public Function GetProductList(docs As List(Of Product), ByVal ProductNo As String) As Product
            For Each m In docs
                If m.ProductNo = ProductNo Then
                    Return m
                End If
            Next

            Return Nothing
        End Function
#End Region
#End Region

End Class
End Namespace
