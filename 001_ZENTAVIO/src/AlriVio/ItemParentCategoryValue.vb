' Tests whether the category in ProductCategoryNo lies in, or anywhere below, a set of categories
' named by CalcEngine arguments, and answers 1 or 0 as a Byte. ItemParentCategoryIn parses the
' arguments and loads the matching categories through the Query given to the constructor.
' CheckItemInParent then adds every descendant through the recursive getparentchildparentcategory
' and looks for ProductCategoryNo in the result. ProductCategoryNo must be set before the call,
' and -1 gives 0.
Namespace AlriVio
Public Class ItemParentCategoryValue

    Private _query As Query
    Public Sub New(sql As Query)
        _query = sql
    End Sub

    Private _ProductCategoryNo As Integer
    Public Property ProductCategoryNo() As Integer
        Get
            Return _ProductCategoryNo
        End Get
        Set(ByVal value As Integer)
            _ProductCategoryNo = value
        End Set
    End Property

    ''' <summary>
    ''' With no arguments the empty branch falls through and VB returns the Byte default, 0, so
    ''' every path yields 0 or 1.
    ''' </summary>
    Public Function ItemParentCategoryIn(p As List(Of CalcEngine.Expression)) As Byte
        If p.Count = 0 Then

        Else
            If _ProductCategoryNo = -1 Then
                'no category selected
                Return 0
            Else
                'category in branch
                Dim categoryArgs = (From s As String In p Select s).ToArray()
                Dim categoryNos As New List(Of String)
                For Each categoryArg As String In categoryArgs
                    Dim categoryNo As Integer
                    If Integer.TryParse(categoryArg, categoryNo) Then
                        categoryNos.Add(categoryNo.ToString())
                    End If
                Next
                ' If nothing parsed, no query is run and the answer is 0.
                If categoryNos.Count = 0 Then
                    Return 0
                End If
                Dim str As String = String.Join(",", categoryNos)

                'validate category check
                Dim TemporarySelectedCategory As List(Of Category) = _query.SelectTable(Of Category)(DbColumns.CategoryNo & " IN ( " & str & ")", -1, "")
                ' None of the given numbers matched a stored category.
                If TemporarySelectedCategory.Count = 0 Then
                    'kategori salah
                    Return 0
                Else
                    'cek apakah item kategori ada dalam parent terpilih
                    Return CheckItemInParent(ProductCategoryNo, TemporarySelectedCategory)
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Seeds the list with the selected categories themselves, so a product sitting directly in one
    ''' of them counts as inside.
    ''' </summary>
    Public Function CheckItemInParent(currentproductcategoryno As Integer, parentcategory As List(Of Category)) As Byte
        Dim listofcategory As New List(Of Category)
        listofcategory.AddRange(parentcategory)


        ' Loops over parentcategory, not listofcategory, because listofcategory grows during the
        ' loop and cannot be enumerated while it changes.
        For Each listitemvalueofcategory As Category In parentcategory
            'foreach item parent, check totalchildnya
            'jika totalchild > 0 maka ambil child item
            'find count child item
            getparentchildparentcategory(listitemvalueofcategory, listofcategory)
        Next

        Dim SearchonParentCategory = From Data As Category In listofcategory
                              Where Data.CategoryNo = currentproductcategoryno
                              Select Data

        If SearchonParentCategory.Count > 0 Then
            Return 1
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Depth first: rows whose parent column equals this CategoryNo are appended, then each is
    ''' searched in turn. A node with TotalChild of 0 costs no query.
    ''' </summary>
    Public Sub getparentchildparentcategory(currentparentcategory As Category, ByRef listofchild As List(Of Category))
        Dim cattemporary As New List(Of Category)
        If currentparentcategory.TotalChild > 0 Then
            cattemporary = _query.SelectTable(Of Category)(DbColumns.ParentCategoryNo, CObj(currentparentcategory.CategoryNo), "")

            If Not cattemporary Is Nothing Then
                listofchild.AddRange(cattemporary)
                For Each listitemvalueofcategory As Category In cattemporary
                    'foreach item parent, check totalchildnya
                    'jika totalchild > 0 maka ambil child item
                    'find count child item
                    getparentchildparentcategory(listitemvalueofcategory, listofchild)
                Next
            End If
        End If
    End Sub

End Class
End Namespace
