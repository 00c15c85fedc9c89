' Lets the user choose which attribute-value combinations a product carries, and hands the result
' back through the Objects and ProductCombination properties. The caller sets both properties
' before the form loads, because Load groups the stored details into Dt. Load then builds a grid
' row for every single attribute value and for every mix of values taken from later attributes.
' Each row is matched against Dt to tick it and fill its number, barcode and SMSID, and IsUsed
' locks rows whose number is recorded in other tables. Save rebuilds both properties from the
' ticked rows and sets DialogResult to OK.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Public Class ProductCombinationForm
    Private _DataType As Byte
    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        ' Cancel tells the caller to ignore the properties; only Save rewrites them.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
    Public Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        ' Transparancy is read as a percentage, so a setting of 85 gives an opacity of 0.85.
        Opacity = MySettings.Transparancy / 100
    End Sub
    Private Sub CategoryForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub
    ''' <summary>
    ''' The order of this list sets the order of values inside every combination row and its keys.
    ''' </summary>
    Dim AllAtribute As List(Of ZENTAVIO.Attribute) = Nothing
    Dim AllAttributeDetail As List(Of AttributeDetail) = Nothing
    ''' <summary>
    ''' Filled on load with the combination numbers found in other tables; IsUsed searches it.
    ''' </summary>
    Dim Datacount As DataTable = Nothing
    Private CombinationNameColumnName As String = DbColumns.CombinationName
    ''' <summary>
    ''' One entry per stored combination number, holding its detail numbers and attribute numbers
    ''' each joined with Connector; CheckAvailableData matches grid rows against these keys.
    ''' </summary>
    Dim Dt As New List(Of ProductCombinationValue)
    Private Sub CategoryForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        If Not IsInitializing Then SetStatusLoading()
        Dim Ds = SQL.SelectTable(Of ZENTAVIO.Attribute, AttributeDetail)("")
        ' Each statement lists the distinct combination numbers that one table refers to, so a
        ' number found here marks a combination as referenced elsewhere.
        Dim Query As String = "Select distinct " & DbColumns.CombinationNo & " From " & DbTable.ProductCombinationHistory & " ; Select distinct " & DbColumns.CombinationNo & " From " & DbTable.WarehouseItemsCombination & " ; Select distinct " & DbColumns.CombinationNo & " From " & DbTable.SalesDetailCombination & " ; Select distinct " & DbColumns.CombinationNo & " From " & DbTable.SalesOrderDetailCombination & " ; Select distinct " & DbColumns.CombinationNo & " From " & DbTable.SalesReturnDetailCombination & " ; Select distinct " & DbColumns.CombinationNo & " From " & DbTable.DeliveryOrderDetailCombination & " ; Select distinct " & DbColumns.CombinationNo & " From " & DbTable.PurchaseDetailCombination & " ; Select distinct " & DbColumns.CombinationNo & " From " & DbTable.PurchaseOrderDetailCombination & " ; Select distinct " & DbColumns.CombinationNo & " From " & DbTable.PurchaseReturnDetailCombination & " ; Select distinct " & DbColumns.CombinationNo & " From " & DbTable.ReceivedItemDetailCombination & " ; Select distinct " & DbColumns.CombinationNo & " From " & DbTable.ReceivingDetailCombination & " ; Select distinct " & DbColumns.CombinationNo & " From " & DbTable.ItemTransferInDetailCombination & " ; Select distinct " & DbColumns.CombinationNo & " From " & DbTable.ItemTransferOutDetailCombination & " ; Select distinct " & DbColumns.CombinationNo & " From " & DbTable.WarehouseTransferDetailCombination & " ; Select distinct " & DbColumns.CombinationNo & " From " & DbTable.ProductionDetailCombination & " ; Select distinct " & DbColumns.CombinationNo & " From " & DbTable.ProductionResultCombination & " ; Select distinct " & DbColumns.CombinationNo & " From " & DbTable.MaterialReleaseDetailCombination & " ; Select distinct " & DbColumns.CombinationNo & " From " & DbTable.MaterialResultDetailCombination & " ; Select distinct " & DbColumns.CombinationNo & " From " & DbTable.ShippingDetailCombination & " ; Select distinct " & DbColumns.CombinationNo & " From " & DbTable.POSCombinations
        Datacount = SQL.Fill(CommandType.Text, Query, Nothing, True)
        AllAtribute = Ds.OfType(Of ZENTAVIO.Attribute)().ToList()
        AllAttributeDetail = Ds.OfType(Of AttributeDetail)().ToList()
        SetbuttonBackColor()
        SetFormIcon(Me)

        If Not _Objects Is Nothing AndAlso _Objects.Count > 0 Then

            ' Item holds the number of the current run. A new value starts whenever the number
            ' changes, so the details of one combination must sit next to each other in _Objects,
            ' or that combination is split into separate entries.
            Dim Item As Int64 = 0
            Dim Val As New ProductCombinationValue

            For i As Integer = 0 To _Objects.Count - 1
                With _Objects(i)
                    If Item <> .CombinationNo Then
                        Dt.Add(Val)
                        Val = New ProductCombinationValue()
                        Item = .CombinationNo
                    End If
                    ' For example, details (7, detail 10, attribute 1) and (7, detail 20,
                    ' attribute 2) give the detail key "10" & Connector & "20" and the attribute
                    ' key "1" & Connector & "2".
                    Val.CombinationNo = .CombinationNo
                    If Val.AttributeDetailCombination IsNot Nothing AndAlso Val.AttributeDetailCombination.Trim <> "" Then
                        Val.AttributeDetailCombination &= Connector & .AttributeDetailNo
                    Else
                        Val.AttributeDetailCombination = .AttributeDetailNo
                    End If
                    If Val.AttributeCombination IsNot Nothing AndAlso Val.AttributeCombination.Trim <> "" Then
                        Val.AttributeCombination &= Connector & .AttributeNo
                    Else
                        Val.AttributeCombination = .AttributeNo
                    End If

                    ' The last group is added here, because no later change of number would push
                    ' it.
                    If i = _Objects.Count - 1 Then Dt.Add(Val)
                End With
            Next
        End If

        For i As Integer = 0 To AllAtribute.Count - 1
            With AllAtribute(i)
                ' An attribute with no details adds no rows of its own. Combination also skips it
                ' when it mixes the values of earlier attributes.
                Dim Att = (From d In AllAttributeDetail Where d.AttributeNo = .AttributeNo Select d).ToList
                If Att IsNot Nothing AndAlso Att.Count > 0 Then
                    For Each d In Att
                        Dim RowIdx As Integer = DataGridView1.Rows.Add()
                        Dim DataRow As DataGridViewRow = DataGridView1.Rows(RowIdx)
                        Dim Str As String = d.AttributeValue
                        DataRow.Cells(CombinationNameColumn.Index).Value = Str
                        DataRow.Cells(CombinationAttributeDetailNoColumn.Index).Value = d.AttributeDetailNo
                        DataRow.Cells(CombinationAttributeNoColumn.Index).Value = d.AttributeNo
                        ' This must run after the key cells are filled, because CheckAvailableData
                        ' reads them.
                        CheckAvailableData(RowIdx)
                        ' Only attributes after i are appended, so each mix appears once and its
                        ' values keep attribute order.
                        Combination(i, Str, .AttributeNo.ToString, d.AttributeDetailNo.ToString)
                    Next
                Else
                    Continue For
                End If

            End With
        Next
        If Not IsInitializing Then
            SetStatusReady()
        End If
    End Sub
    Public Sub CheckAvailableData(idx As Integer)
        With DataGridView1.Rows(idx)
            ' A row with no match stays unticked and has no combination number, and Save treats
            ' such a row as new.
            If Dt IsNot Nothing AndAlso Dt.Count > 0 Then
                ' Both joined keys must hold the same numbers, in whatever order the details were
                ' stored; the grid builds them in attribute order.
                Dim obj = (From t In Dt Where SameParts(t.AttributeDetailCombination, CStr(.Cells(CombinationAttributeDetailNoColumn.Index).Value)) And SameParts(t.AttributeCombination, CStr(.Cells(CombinationAttributeNoColumn.Index).Value)) Select t)
                If obj IsNot Nothing AndAlso obj.Count > 0 Then
                    .Cells(CheckBoxColumnColumn.Index).Value = True
                    Dim CombinationValue = obj(0)
                    .Cells(CombinationColumnNo.Index).Value = CombinationValue.CombinationNo
                    ' A combination recorded in another table cannot be unticked, so Save can
                    ' never drop it.
                    .Cells(CheckBoxColumnColumn.Index).ReadOnly = IsUsed(CombinationValue.CombinationNo)

                    ' Barcode and SMSID come from the first entry of ProductCombination that has
                    ' the same number.
                    If _ProductCombination IsNot Nothing AndAlso _ProductCombination.Count > 0 Then
                        Dim p = (From v In _ProductCombination Where v.CombinationNo = CombinationValue.CombinationNo Select v)
                        If Not p Is Nothing AndAlso p.Count > 0 Then
                            Dim Combine = p(0)
                            .Cells(BarCodeColumn.Index).Value = Combine.BarcodeNo
                            .Cells(SMSIDCOlumn.Index).Value = Combine.SMSID
                        End If
                    End If
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' True when two keys joined with Connector hold the same parts, in any order.
    ''' </summary>
    Private Function SameParts(ByVal Key1 As String, ByVal Key2 As String) As Boolean
        ' For example, "5" & Connector & "3" and "3" & Connector & "5" both sort to the same
        ' parts, so the result is True. The sort compares strings, so "10" comes before "9"; it
        ' only has to be the same on both sides.
        Dim Parts1() As String = Split(Key1, Connector)
        Dim Parts2() As String = Split(Key2, Connector)
        Array.Sort(Parts1)
        Array.Sort(Parts2)
        Return Join(Parts1, Connector) = Join(Parts2, Connector)
    End Function
    ''' <summary>
    ''' Adds rows for every way to extend Str with one value from each of any later attributes, kept
    ''' in attribute order. With attributes A(a1), B(b1) and C(c1), the call for a1 adds a1-b1 and
    ''' a1-b1-c1, then a1-c1.
    ''' </summary>
    Private Sub Combination(ByVal index As Integer, ByRef Str As String, ByRef AttributeNo As String, ByRef AttributeDetail As String)
        ' There is no attribute after index, so nothing is added.
        If index + 1 > AllAtribute.Count - 1 Then
            Exit Sub
        ElseIf index + 1 = AllAtribute.Count - 1 Then
            ' index + 1 is the last attribute, so each of its values ends a row and there is no
            ' further recursion.
            Dim Atts = (From p In AllAttributeDetail Where p.AttributeNo = AllAtribute(index + 1).AttributeNo Select p).ToList()
            If Atts IsNot Nothing AndAlso Atts.Count > 0 Then
                For Each ad As AttributeDetail In Atts
                    Dim str2 As String = Str & Connector & ad.AttributeValue
                    Dim AttDetail As String = AttributeDetail & Connector & ad.AttributeDetailNo
                    ' Keys are always joined with Connector so that Save and SameParts can split
                    ' them again.
                    Dim AttNo As String = AttributeNo & Connector & ad.AttributeNo
                    Dim RowIdx As Integer = DataGridView1.Rows.Add()
                    Dim DataRow As DataGridViewRow = DataGridView1.Rows(RowIdx)
                    DataRow.Cells(CombinationNameColumn.Index).Value = str2
                    DataRow.Cells(CombinationAttributeDetailNoColumn.Index).Value = AttDetail
                    DataRow.Cells(CombinationAttributeNoColumn.Index).Value = AttNo
                    CheckAvailableData(RowIdx)
                Next
            Else
                Exit Sub
            End If
        Else
            ' index + 1 is a middle attribute: each of its values adds a row, and that row is
            ' extended by the recursion.
            Dim Att = (From p In AllAttributeDetail Where p.AttributeNo = AllAtribute(index + 1).AttributeNo Select p).ToList()
            If Att IsNot Nothing AndAlso Att.Count > 0 Then
                For Each ad As AttributeDetail In Att
                    Dim str2 As String = Str & " - " & ad.AttributeValue
                    Dim AttDetail As String = AttributeDetail & Connector & ad.AttributeDetailNo
                    Dim AttNo As String = AttributeNo & Connector & AllAtribute(index + 1).AttributeNo
                    Dim RowIdx As Integer = DataGridView1.Rows.Add()
                    Dim DataRow As DataGridViewRow = DataGridView1.Rows(RowIdx)
                    DataRow.Cells(CombinationNameColumn.Index).Value = str2
                    DataRow.Cells(CombinationAttributeDetailNoColumn.Index).Value = AttDetail
                    DataRow.Cells(CombinationAttributeNoColumn.Index).Value = AttNo
                    CheckAvailableData(RowIdx)
                    Combination(index + 1, str2, AttNo, AttDetail)
                Next
            End If
            ' The recursion skips attribute index + 1, so later attributes also combine with Str
            ' without it.
            Combination(index + 1, Str, AttributeNo, AttributeDetail)
        End If
    End Sub
    Private Sub ClearField()
    End Sub
    ''' <summary>
    ''' Read by AddList; a value of 2 requires numeric text.
    ''' </summary>
    Public Property DataType As Byte
        Get
            Return _DataType
        End Get
        Set(ByVal value As Byte)
            _DataType = value
        End Set
    End Property
    Private _ProductCombination As List(Of ZENTAVIO.ProductCombination)
    ''' <summary>
    ''' On input, the stored combinations that supply barcode and SMSID. After Save, one entry for
    ''' each ticked row.
    ''' </summary>
    Public Property ProductCombination As List(Of ZENTAVIO.ProductCombination)
        Get
            Return _ProductCombination
        End Get
        Set(ByVal value As List(Of ZENTAVIO.ProductCombination))
            _ProductCombination = value
        End Set
    End Property


    Private _Objects As List(Of ProductCombinationDetail)
    ''' <summary>
    ''' On input, the stored details that Load groups into Dt. After Save, one entry for each
    ''' attribute detail of each ticked row.
    ''' </summary>
    Public Property Objects As List(Of ProductCombinationDetail)
        Get
            Return _Objects
        End Get
        Set(ByVal value As List(Of ProductCombinationDetail))
            _Objects = value
        End Set
    End Property
    Private Sub Save()

        ' The returned lists are rebuilt from ticked rows only, so a combination that is unticked
        ' here is dropped from the result. A saved combination keeps its stored row (its stock,
        ' quantities and last price).
        Objects = New List(Of ProductCombinationDetail)
        Dim Saved As List(Of ZENTAVIO.ProductCombination) = If(_ProductCombination, New List(Of ZENTAVIO.ProductCombination))
        _ProductCombination = New List(Of ZENTAVIO.ProductCombination)
        ' GenerateNo is called only once; later numbers in this save are counted up from it
        ' locally.
        Dim No As Int64 = SQL.GenerateNo(ZENTAVIO.AlriVio.DbTable.ProductCombinationDetail, DbColumns.CombinationNo)
        For Each Row As DataGridViewRow In DataGridView1.Rows
            If Row.IsNewRow Then Continue For
            ' CBool of an empty cell gives False, so rows that were never ticked are skipped.
            If Not CBool(Row.Cells(CheckBoxColumnColumn.Index).Value) Then Continue For
            Dim CombinationDetail As New ProductCombinationDetail
            Dim ProductCombine As New ZENTAVIO.ProductCombination
            ' A row without a CombinationNo is new and gets the next generated number. If that
            ' number is already in Dt, it advances to the next number that is not in Dt.
            If Row.Cells(CombinationColumnNo.Index).Value Is Nothing Then
                Do While (From p In Dt Where p.CombinationNo = No Select p).Any()
                    No += 1
                Loop
                CombinationDetail.CombinationNo = No
                No += 1
            Else
                ' The stored number must fit in an Integer for CInt to succeed.
                CombinationDetail.CombinationNo = CInt(Row.Cells(CombinationColumnNo.Index).Value)
                Dim Stored = (From c In Saved Where c.CombinationNo = CombinationDetail.CombinationNo Select c).FirstOrDefault
                If Stored IsNot Nothing Then ProductCombine = Stored
            End If

            ' Both keys are built together, part by part, so the two arrays have the same length
            ' and index i pairs a detail with its attribute.
            Dim AttributeDetails() As String = Split(Row.Cells(CombinationAttributeDetailNoColumn.Index).Value, Connector)
            Dim Attributes() As String = Split(Row.Cells(CombinationAttributeNoColumn.Index).Value, Connector)
            For i As Integer = 0 To AttributeDetails.Count - 1
                ' Objects gets one entry per part, each with the row's CombinationNo and that
                ' part's detail and attribute number.
                Dim CloneCombinationDetail As ProductCombinationDetail = IxroRel.Objects.Reflection.Clone(CombinationDetail)
                CloneCombinationDetail.AttributeDetailNo = AttributeDetails(i)
                CloneCombinationDetail.AttributeNo = Attributes(i)
                Objects.Add(CloneCombinationDetail)
            Next
            ProductCombine.CombinationNo = CombinationDetail.CombinationNo
            ' A cell that holds nothing leaves the value already on the stored combination.
            If Row.Cells(BarCodeColumn.Index).Value IsNot Nothing Then ProductCombine.BarcodeNo = Row.Cells(BarCodeColumn.Index).Value
            If Row.Cells(SMSIDCOlumn.Index).Value IsNot Nothing Then ProductCombine.SMSID = Row.Cells(SMSIDCOlumn.Index).Value
            _ProductCombination.Add(ProductCombine)
        Next
        ' Setting DialogResult on a form shown modally closes it, and the caller then reads the
        ' two properties.
        DialogResult = Windows.Forms.DialogResult.OK

    End Sub
    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Save()
    End Sub
    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub
    Private Sub NextButton_Click(sender As Object, e As EventArgs)
        Save()
    End Sub
    ''' <summary>
    ''' Checks only that the text is numeric when DataType is 2, and shows a warning if it is not.
    ''' </summary>
    Public Sub AddList(Text As String)
        If _DataType = 2 Then
            If Not IsNumeric(Text) Then
                MessageBox.ShowValueDataTypeWarning()
                Exit Sub
            End If
        End If
    End Sub
    Private Sub OKButton_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub ComboValueNameMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs)
    End Sub
    ''' <summary>
    ''' For number 42, the filter reads the CombinationNo column name followed by " = 42". Any
    ''' matching row means the number is referenced elsewhere.
    ''' </summary>
    Public Function IsUsed(ByVal CombinationNo As Long) As Boolean

        If Datacount IsNot Nothing AndAlso Datacount.Rows.Count > 0 Then
            Dim obj = Datacount.Select(DbColumns.CombinationNo & " = " & CombinationNo)
            If obj IsNot Nothing AndAlso obj.Count > 0 Then
                Return True
            End If
        End If
        Return False
    End Function
    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        If e.ColumnIndex = CheckBoxColumnColumn.Index Then
            With DataGridView1.Rows(e.RowIndex)
                If Not .Cells(CombinationColumnNo.Index).Value Is Nothing Then
                End If
            End With
        End If
    End Sub
End Class
