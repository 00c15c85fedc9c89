Imports System.Data
Imports System.Data.Linq
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports IxroRel.XMLProcessing
Imports System.Transactions

Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework
#Region "Transaction Following ReadUncommitted"

#Region "THE VARIABLES"
#End Region

#End Region

#Region "Helper"

#Region "Others"

    ''' <summary>
    ''' Returns every product marked IsChecked when it belongs to CategoryNo; an empty Products
    ''' table gives an empty list.
    ''' </summary>
    Public Function CreateProductCategory(CategoryNo As Integer) As List(Of ProductChecked)
        Dim _Result As List(Of ProductChecked) = Nothing
        Using _DB As New ZentavioDataContext(_SQLCon)
            Using _Scope As New TransactionScope(_ScopeOption, New TransactionOptions With _
                                                 {.IsolationLevel = _OtherIsoLevel})
                'With _DB.ObjectTrackingEnabled = False, _DB command:
                ' -- that are read only won't be stored in memory and make the command faster
                ' -- the entities cannot be updated later - if later we want to update an entity that is NOT tracked,
                '    then we need this code: db.entityname.Attach(ObjectFromSomeBeforeSaveProcess, True)
                _DB.ObjectTrackingEnabled = False
                _DB.Transaction = _Transac
                _DB.CommandTimeout = _TimeOut


                ' CategoryNo is nullable, so the comparison yields Nothing for a product without a
                ' category, and If(..., False) turns that into False, keeping such products out of
                ' the checked list.
                _Result = (From m In _DB.Products
                           Where If(m.CategoryNo = CategoryNo, False)
                           Select New ProductChecked With {
                               .ProductNo = m.ProductNo,
                               .ProductID = m.ProductID,
                               .ProductName = m.ProductName,
                               .IsChecked = True}).ToList


                ' The explicit Is Nothing test is needed because <> against a null CategoryNo
                ' yields Nothing, which If would turn into False and drop uncategorised products.
                Dim _Result2 = (From m In _DB.Products
                            Where If((m.CategoryNo Is Nothing Or m.CategoryNo <> CategoryNo), False)
                            Select New ProductChecked With {
                                .ProductNo = m.ProductNo,
                                .ProductID = m.ProductID,
                                .ProductName = m.ProductName,
                                .IsChecked = False}).ToList

                ' The two filters never match the same row, so each product appears once, checked
                ' or not, ordered by name.
                _Result = (From p In _Result.Union(_Result2.ToList)
                           Order By p.ProductName).ToList

                ' Without Complete, disposing the scope aborts the transaction, and an enclosing
                ' scope this one joined would then fail.
                _Scope.Complete()
            End Using
            _DB.Dispose()
        End Using
        Return _Result
    End Function

    ''' <summary>
    ''' Same as CreateProductCategory, keyed on BrandNo instead of CategoryNo.
    ''' </summary>
    Public Function CreateProductBrand(BrandNo As Integer) As List(Of ProductChecked)
        Dim _Result As List(Of ProductChecked) = Nothing
        Using _DB As New ZentavioDataContext(_SQLCon)
            Using _Scope As New TransactionScope(_ScopeOption, New TransactionOptions With _
                                                 {.IsolationLevel = _OtherIsoLevel})
                'With _DB.ObjectTrackingEnabled = False, _DB command:
                ' -- that are read only won't be stored in memory and make the command faster
                ' -- the entities cannot be updated later - if later we want to update an entity that is NOT tracked,
                '    then we need this code: db.entityname.Attach(ObjectFromSomeBeforeSaveProcess, True)
                _DB.ObjectTrackingEnabled = False
                _DB.Transaction = _Transac
                _DB.CommandTimeout = _TimeOut

                _Result = (From m In _DB.Products
                           Where If(m.BrandNo = BrandNo, False)
                           Select New ProductChecked With {
                               .ProductNo = m.ProductNo,
                               .ProductID = m.ProductID,
                               .ProductName = m.ProductName,
                               .IsChecked = True}).ToList


                Dim _Result2 = (From m In _DB.Products
                            Where If((m.BrandNo Is Nothing Or m.BrandNo <> BrandNo), False)
                            Select New ProductChecked With {
                                .ProductNo = m.ProductNo,
                                .ProductID = m.ProductID,
                                .ProductName = m.ProductName,
                                .IsChecked = False}).ToList

                _Result = (From p In _Result.Union(_Result2.ToList)
                           Order By p.ProductName).ToList

                _Scope.Complete()
            End Using
            _DB.Dispose()
        End Using
        Return _Result
    End Function

#End Region

#End Region

End Class
End Namespace
