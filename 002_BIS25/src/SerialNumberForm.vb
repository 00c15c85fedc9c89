' Edits the serial numbers of one product line in a dialog. Before showing it, the caller sets
' Product, IsIn, DetailNo, RowSN (this line's serials) and AllRowSN (the comparison set). On Load,
' each RowSN entry is passed through Reflection.Clone and the result is kept in _TempSN. Each grid
' row's Tag points at one of those _TempSN objects. Adds (button, Enter key, Browse, Generate) and
' deletes (row delete, checked-row link) go through AddButton_Click/CreateSN and DeleteRow, which
' keep grid rows and _TempSN in step, while SumQty refreshes the quantity label. Save hands
' _TempSN back as RowSN and closes with OK.
Imports IxroRel.AdoNetOOP
Imports IxroRel.Objects
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO
Public Class SerialNumberForm
    ''' <summary>
    ''' Must be set before Load: Load, SumQty, AddButton_Click and CreateSN read its ProductNo,
    ''' ProductControlTypeNo or ProductTypeNo without a null check.
    ''' </summary>
    Private _Product As Product
    ''' <summary>
    ''' Holds the caller's serials until Save, which points it at the _TempSN list itself.
    ''' </summary>
    Private _RowSN As New List(Of ProductSerialNumberInherit)
    ''' <summary>
    ''' The comparison set from AllRowSN; Load and AddButton_Click subtract the IDs currently in the
    ''' grid from it.
    ''' </summary>
    Private _AllSN As New List(Of ProductSerialNumberInherit)
    ''' <summary>
    ''' Working list behind the grid: every row added in Load, AddButton_Click and CreateSN is
    ''' appended here, and DeleteRow removes its entry before the row goes.
    ''' </summary>
    Private _TempSN As New List(Of ProductSerialNumberInherit)
    ''' <summary>
    ''' Built once in Load and not refreshed. For example, if _AllSN holds A, B and C and the grid
    ''' loads with A, this holds B and C, so typing B is later rejected while A may be deleted and
    ''' re-added.
    ''' </summary>
    Private _AllSNExcludeThisGrid As New List(Of ProductSerialNumberInherit)
    ''' <summary>
    ''' True (the default) shows Generate and hides Browse, lets unknown serials be created and
    ''' makes DeleteRow check usage elsewhere; False shows Browse and Label3 and rejects unknown
    ''' serials unless the product is a service.
    ''' </summary>
    Private _IsIn As Boolean = True
    ''' <summary>
    ''' Stamped on serials taken from the database and excluded from DeleteRow's usage counts, so
    ''' this line's own records do not block a delete.
    ''' </summary>
    Private _DetailNo As String = ""
    Public Property IsIn() As Boolean
        Get
            Return _IsIn
        End Get
        Set(ByVal value As Boolean)
            _IsIn = value
        End Set
    End Property
    Public Property AllRowSN() As List(Of ProductSerialNumberInherit)
        Get
            Return _AllSN
        End Get
        Set(ByVal value As List(Of ProductSerialNumberInherit))
            _AllSN = value
        End Set
    End Property
    Public Property RowSN() As List(Of ProductSerialNumberInherit)
        Get
            Return _RowSN
        End Get
        Set(ByVal value As List(Of ProductSerialNumberInherit))
            _RowSN = value
        End Set
    End Property

    Public Property DetailNo() As String
        Get
            Return _DetailNo
        End Get
        Set(ByVal value As String)
            _DetailNo = value
        End Set
    End Property

    Public Property Product() As Product
        Get
            Return _Product
        End Get
        Set(ByVal value As Product)
            _Product = value
        End Set
    End Property
    ''' <summary>
    ''' Transparancy is read as a percentage, e.g. 90 gives an Opacity of 0.9.
    ''' </summary>
    Public Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        AddButton.BackColor = MainForm.ThemeColor

        GenerateButton.BackColor = MainForm.ThemeColor
        BrowseButton.BackColor = MainForm.ThemeColor
        Me.Opacity = MySettings.Transparancy / 100
    End Sub

#Region "StatusForm"
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
    Private _State As StatusForm = StatusForm.None
    ''' <summary>
    ''' The event is raised before _State is stored, so handlers must read the new value from the
    ''' event argument, not from Status; setting the same value again raises nothing.
    ''' </summary>
    Public Property Status() As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal value As StatusForm)
            If value <> _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property

    Private Sub CustomerForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

    End Sub

    Private Sub CustomerForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then


        End If

    End Sub
    ''' <summary>
    ''' Only Add gets the "[Baru]" title; Edit, View and None all show "[Ubah]".
    ''' </summary>
    Private Sub CategoryForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Serial No [Baru]"
        Else
            Me.Text = "Serial No [Ubah]"
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Cancel leaves RowSN as the caller set it, since only Save reassigns it.
    ''' </summary>
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The order matters: _TempSN must be filled before _AllSNExcludeThisGrid is built, because
    ''' that set subtracts the grid's IDs.
    ''' </summary>
    Private Sub CustomerQForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Me.IsInitializing = False Then
            SetStatusLoading()
        End If
        SetbuttonBackColor()
        SetFormIcon(Me)
        SerialNoMultiTypeTextBox.Focus()
        ' Browse picks existing serials for outgoing lines, Generate creates new ones for incoming
        ' lines, and Label3 (purchase info) is only shown for outgoing lines.
        If _IsIn Then
            BrowseButton.Visible = False
            GenerateButton.Visible = True
            Label3.Visible = False
        Else
            BrowseButton.Visible = True
            GenerateButton.Visible = False
            Label3.Visible = True
        End If

        QtyColumn.ValueType = GetType(System.Decimal)
        QtyColumn.DefaultCellStyle.Format = DecimalFormat
        ' Quantity is editable only for expiry-controlled products, which may carry several units
        ' per entry; for other types each added serial keeps quantity 1.
        If Product.ProductControlTypeNo = EnumProductControlType.ExpControl Then
            ExpDateTimePicker.Checked = True
            QtyColumn.ReadOnly = False
        Else
            ExpDateTimePicker.Checked = False
            QtyColumn.ReadOnly = True
        End If
        ' Rows.Add raises RowsAdded, which runs SumQty before the clone is appended, so SumQty is
        ' run once more after the loop; only the first row's info is shown.
        For Each row As ProductSerialNumberInherit In _RowSN
            Dim RowIdx As Integer = VDataGridView1.Rows.Add()
            Dim obj1 As ProductSerialNumberInherit
            obj1 = CType(Reflection.Clone(row), ProductSerialNumberInherit)
            _TempSN.Add(obj1)

            If RowIdx = 0 Then
                ShowInfo(obj1)
            End If
            UpdateRow(RowIdx, obj1)
        Next
        SumQty()
        'Pembandingnya
        _AllSNExcludeThisGrid = _AllSN.ToList.ToList
        ' Keeps the entries of _AllSN whose ProductSerialNumberID does not exactly match any ID
        ' loaded into the grid.
        _AllSNExcludeThisGrid = (From p In _AllSN
                                 Where Not (_TempSN.Select(Of String)(Function(r) r.ProductSerialNumberID)).Contains(p.ProductSerialNumberID)
                                 Select p).ToList()


        If Me.IsInitializing = False Then
            SetStatusReady()
        End If
    End Sub
    ''' <summary>
    ''' Ending the edit first lets a pending quantity change go through CellEndEdit into its Tag
    ''' object before the list is handed back.
    ''' </summary>
    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        VDataGridView1.EndEdit()
        VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        _RowSN = _TempSN
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' The Tag links the row to its serial object for quantity edits, selection info and deletion;
    ''' the date cell is written only when an expiry date exists, so it stays empty otherwise.
    ''' </summary>
    Private Sub UpdateRow(RowIdx As Integer, obj As ProductSerialNumberInherit)
        With VDataGridView1.Rows(RowIdx)
            .Tag = obj
            .Cells(SerialNoColumn.Index).Value = obj.ProductSerialNumberID
            If obj.ExpiredDate.HasValue Then
                .Cells(DateColumn.Index).Value = obj.ExpiredDate.Value.ToString(MySettings.DateFormat)
            End If

            .Cells(QtyColumn.Index).Value = obj.Qty
        End With

    End Sub

    ''' <summary>
    ''' Does nothing for Nothing or a blank ID. The lookup is by ProductSerialNumberNo, with quotes
    ''' doubled for the SQL literal, and only the first result row is used; when nothing matches,
    ''' Label3 keeps its previous text.
    ''' </summary>
    Private Sub ShowInfo(ByVal PSN As ProductSerialNumberInherit)
        If PSN Is Nothing Then
        Else
            If PSN.ProductSerialNumberID.Trim <> "" Then

                'LABEL INFO
                Dim dt As DataTable = SQL.SelectInherit(EnumSelectInheritType.PurchaseSNView, " WHERE " & DbTable.ProductSerialNumber & "." & DbColumns.ProductSerialNumberNo & "='" & Replace(PSN.ProductSerialNumberNo, "'", "''") & "'", False)
                If Not dt Is Nothing Then
                    If dt.Rows.Count > 0 Then
                        Dim info As String = " SN INFO " & PSN.ProductSerialNumberID & vbNewLine
                        Dim row As DataRow = dt.Rows(0)
                        ' The purchase line shows the date followed by the price, and the Modal
                        ' line repeats the same price.
                        info &= " Tgl Beli: " & CDate(row(DbColumns.PurchaseDate)).ToString(MySettings.DateFormat) & " " & CDec(row(DbColumns.Price)).ToString(DecimalFormat) & vbNewLine
                        info &= " Supplier: " & CStr(row(DbColumns.SupplierName)) & vbNewLine
                        info &= " Modal: " & CDec(row(DbColumns.Price)).ToString(DecimalFormat) & vbNewLine
                        Label3.Text = info
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Also called from the Enter key and from Browse with dummy event arguments, so the arguments
    ''' are not used; the typed text is trimmed and compared case-insensitively against the lists
    ''' below.
    ''' </summary>
    Private Sub AddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddButton.Click

        'Cek Serial number apakah ada di dalam collection?
        'Cek Serial number apakah ada di dalam database?
        'Apakah di dalam database penerimaan masih sisa?
        'Apakah serial  number ini sudah ada dalam grid?

        If SerialNoMultiTypeTextBox.Text.Trim = "" Then
            MessageBox.ShowInputSNWarning()
            SerialNoMultiTypeTextBox.Focus()
            Exit Sub
        End If
        'Cek Kontrol Serial

        Dim serialsNotInGrid As List(Of ProductSerialNumberInherit) = (From p In _AllSN
                                                           Where Not (_TempSN.Select(Of String)(Function(r) r.ProductSerialNumberID)).Contains(p.ProductSerialNumberID)
                                                           Select p).ToList()


        ' These LINQ queries are deferred, so each Count call re-evaluates them against the lists
        ' as they stand at that moment.
        Dim matchesInGrid As IEnumerable(Of ProductSerialNumberInherit) = From p In _TempSN
                                                                 Where p.ProductSerialNumberID.ToUpper = SerialNoMultiTypeTextBox.Text.Trim.ToUpper
                                                                 Select p

        Dim matchesOutsideGrid As IEnumerable(Of ProductSerialNumberInherit) = From p In serialsNotInGrid
                                                                Where p.ProductSerialNumberID.ToUpper = SerialNoMultiTypeTextBox.Text.Trim.ToUpper
                                                                Select p



        'Cek serial apa yang masih mempunyai kuantitas (ditempatkan di grid)
        Dim psn As ProductSerialNumberInherit = SQL.SelectObject(Of ProductSerialNumberInherit)(DbColumns.ProductSerialNumberID, SerialNoMultiTypeTextBox.Text.Trim, "")

        If Not psn Is Nothing Then
            ' A serial recorded for a different product is rejected outright.
            If psn.ProductNo <> Product.ProductNo Then
                MessageBox.ShowSerialNotValid()
                SerialNoMultiTypeTextBox.Focus()
            Else

                If Product.ProductControlTypeNo = EnumProductControlType.SNControl Then

                    ' An outgoing serial-controlled serial whose stored quantity is 0 has nothing
                    ' left to issue.
                    If (Not _IsIn AndAlso psn.Qty = 0) Then
                        If matchesInGrid.Count > 0 Then
                            MessageBox.ShowSNAddWarning()
                            SerialNoMultiTypeTextBox.Focus()
                            Exit Sub
                        End If

                    End If

                End If

                ' A duplicate already in the grid is rejected for every control type.
                If matchesInGrid.Count > 0 Then
                    MessageBox.ShowSNAddWarning()
                    SerialNoMultiTypeTextBox.Focus()
                Else
                    ' Catches serials held by other lines as they stood at Load time.
                    Dim ExtraSNLst As IEnumerable(Of ProductSerialNumberInherit) = From p In _AllSNExcludeThisGrid
                                                    Where p.ProductSerialNumberID.ToUpper = SerialNoMultiTypeTextBox.Text.Trim.ToUpper
                                                    Select p
                    If ExtraSNLst.Count > 0 Then
                        MessageBox.ShowSNAddWarning()
                        SerialNoMultiTypeTextBox.Focus()
                    Else
                        ' An outgoing serial-controlled serial with no remaining quantity is
                        ' refused even when it is not a duplicate.
                        If Product.ProductControlTypeNo = EnumProductControlType.SNControl Then
                            If (Not _IsIn AndAlso psn.Qty = 0) Then
                                MessageBox.ShowSNAddWarning()
                                SerialNoMultiTypeTextBox.Focus()
                                Exit Sub
                            End If
                        End If

                        ShowInfo(psn)
                        ' Here matchesInGrid is empty and ExtraSNLst found nothing, so a hit can
                        ' only come from matchesOutsideGrid: a serial that was in this grid at
                        ' Load and was deleted since. It is re-added without the stock check in
                        ' the other branch.
                        If matchesInGrid.Count > 0 Or matchesOutsideGrid.Count > 0 Then
                            psn.DetailNo = DetailNo
                            ' The fresh database object is reused with its quantity reset to one
                            ' unit and tied to this line.
                            psn.Qty = 1
                            Dim RowIdx As Integer = VDataGridView1.Rows.Add()
                            ShowInfo(psn) 'OVERRIDE
                            UpdateRow(RowIdx, psn)

                            _TempSN.Add(psn)
                            SerialNoMultiTypeTextBox.Clear()
                            SerialNoMultiTypeTextBox.Focus()
                            SumQty()
                        Else
                            If Product.ProductControlTypeNo = EnumProductControlType.SNControl Then
                                ' For an incoming serial-controlled product, a stored quantity
                                ' above 0 means the serial is already in stock, so it cannot be
                                ' received again.
                                If psn.Qty > 0 AndAlso _IsIn Then
                                    MessageBox.ShowSNAddWarning()
                                    Exit Sub
                                End If

                            End If
                            psn.DetailNo = DetailNo
                            psn.Qty = 1
                            Dim RowIdx As Integer = VDataGridView1.Rows.Add()
                            UpdateRow(RowIdx, psn)

                            _TempSN.Add(psn)
                            SerialNoMultiTypeTextBox.Clear()
                            SerialNoMultiTypeTextBox.Focus()
                            SumQty()
                        End If
                    End If
                End If
            End If
        Else
            ' When the serial is not in the database, matchesInGrid and matchesOutsideGrid together
            ' cover this grid and every line of the document, so a duplicate is still rejected.
            If matchesInGrid.Count > 0 Or matchesOutsideGrid.Count > 0 Then
                MessageBox.ShowSNAddWarning()
                SerialNoMultiTypeTextBox.Clear()
                SerialNoMultiTypeTextBox.Focus()
            Else
                ' Incoming lines may create serials that are not in the database yet.
                If _IsIn Then
                    CreateSN(SerialNoMultiTypeTextBox.Text.Trim)
                    SerialNoMultiTypeTextBox.Clear()
                    SerialNoMultiTypeTextBox.Focus()
                    SumQty()
                Else
                    ' For outgoing lines, only service products may use a serial that is not in
                    ' the database; others get the search warning.
                    If Product.ProductTypeNo = EnumProductType.Service Then
                        CreateSN(SerialNoMultiTypeTextBox.Text.Trim)
                        SerialNoMultiTypeTextBox.Clear()
                        SerialNoMultiTypeTextBox.Focus()
                        SumQty()
                    Else
                        MessageBox.ShowSNSearchWarning()
                        SerialNoMultiTypeTextBox.Clear()
                        SerialNoMultiTypeTextBox.Focus()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The new object gets no ProductSerialNumberNo or DetailNo, so DeleteRow skips its database
    ''' checks. The expiry date is taken from the picker only when it is checked, and the date part
    ''' only.
    ''' </summary>
    Private Sub CreateSN(ByVal ID As String)
        Dim obj As New ProductSerialNumberInherit
        obj.ProductSerialNumberID = ID
        obj.ProductNo = Product.ProductNo
        If ExpDateTimePicker.Checked Then obj.ExpiredDate = ExpDateTimePicker.Value.Date
        obj.Qty = 1
        Dim RowIdx As Integer = VDataGridView1.Rows.Add()
        UpdateRow(RowIdx, obj)
        _TempSN.Add(obj)
    End Sub

    Private Sub VDataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView1.CellContentClick

    End Sub

    ''' <summary>
    ''' Only quantity edits on rows with a Tag are applied; a blank value is ignored, and a value of
    ''' 0 or below reopens the editor and leaves the object unchanged. For example, typing 2.5 sets
    ''' the Tag object's Qty to 2.5 and SumQty then includes it.
    ''' </summary>
    Private Sub VDataGridView1_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView1.CellEndEdit
        If e.ColumnIndex = QtyColumn.Index Then
            If VDataGridView1.Rows(e.RowIndex).Tag Is Nothing Then
                Exit Sub
            End If

            If VDataGridView1.Rows(e.RowIndex).Cells(QtyColumn.Index).Value Is Nothing OrElse VDataGridView1.Rows(e.RowIndex).Cells(QtyColumn.Index).Value.ToString.Trim = "" Then
                Exit Sub
            End If

            If CDec(VDataGridView1.Rows(e.RowIndex).Cells(QtyColumn.Index).Value) <= 0 Then
                VDataGridView1.BeginEdit(True)
                Exit Sub
            End If
            Dim obj As ProductSerialNumberInherit = CType(VDataGridView1.Rows(e.RowIndex).Tag, ProductSerialNumberInherit)
            obj.Qty = CDec(VDataGridView1.Rows(e.RowIndex).Cells(QtyColumn.Index).Value)
            SumQty()
        End If
    End Sub

    ''' <summary>
    ''' Serial-controlled products count grid rows (one unit each); other types sum Qty over
    ''' _TempSN. For example, rows with 1 and 2.5 show Qty 3.5 in DecimalFormat. Because RowsAdded
    ''' fires before the new object is appended, callers run this again after adding.
    ''' </summary>
    Private Sub SumQty()
        If Product.ProductControlTypeNo = EnumProductControlType.SNControl Then
            QtyLabel.Text = "Qty: " & VDataGridView1.Rows.Count
        Else
            If Not _TempSN Is Nothing Then
                If _TempSN.Count > 0 Then
                    QtyLabel.Text = "Qty: " & _TempSN.Sum(Function(p) p.Qty).ToString(DecimalFormat)
                Else
                    QtyLabel.Text = "Qty: 0"
                End If
            Else
                QtyLabel.Text = "Qty: 0"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the label in step for serial-controlled products, where the row count is already
    ''' correct at this point.
    ''' </summary>
    Private Sub VDataGridView1_RowsAdded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles VDataGridView1.RowsAdded
        SumQty()
    End Sub

    Private Sub VDataGridView1_RowsRemoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles VDataGridView1.RowsRemoved
        SumQty()
    End Sub

    ''' <summary>
    ''' Returns False to keep the row; it never removes the grid row itself, which is left to the
    ''' caller. The usage checks apply only to incoming lines and only to serials with a stored
    ''' ProductSerialNumberNo.
    ''' </summary>
    Private Function DeleteRow(obj As Object) As Boolean
        Dim PSN As ProductSerialNumberInherit = CType(obj, ProductSerialNumberInherit)
        'Cek sudah digunakan belum record ini?
        If _IsIn Then
            If PSN.ProductSerialNumberNo IsNot Nothing AndAlso PSN.ProductSerialNumberNo.Trim <> "" Then
                ' Each check counts, in one serial table, rows for this serial number whose detail
                ' number differs from _DetailNo. A transfer returns its own warning, and the other
                ' seven tables share ShowSNInheritWarning.
                Dim icount As Double = SQL.SelectRecord("COUNT", DbTable.WarehouseTransferSN, "*", DbColumns.WarehouseTransferDetailNo & "<>'" & Replace(_DetailNo, "'", "''") & "' AND " & DbColumns.ProductSerialNumberNo & "='" & Replace(PSN.ProductSerialNumberNo, "'", "''") & "'")
                If icount > 0 Then
                    MessageBox.ShowSNHasBeenUsedWarning()
                    Return False
                End If

                icount = SQL.SelectRecord("COUNT", DbTable.AdjustmentSN, "*", DbColumns.AdjustmentDetailNo & "<>'" & Replace(_DetailNo, "'", "''") & "' AND " & DbColumns.ProductSerialNumberNo & "='" & Replace(PSN.ProductSerialNumberNo, "'", "''") & "'")
                If icount > 0 Then
                    MessageBox.ShowSNInheritWarning()
                    Return False
                End If

                icount = SQL.SelectRecord("COUNT", DbTable.ReceivedItemSN, "*", DbColumns.ReceiptDetailNo & "<>'" & Replace(_DetailNo, "'", "''") & "' AND " & DbColumns.ProductSerialNumberNo & "='" & Replace(PSN.ProductSerialNumberNo, "'", "''") & "'")
                If icount > 0 Then
                    MessageBox.ShowSNInheritWarning()
                    Return False
                End If

                icount = SQL.SelectRecord("COUNT", DbTable.PurchaseSN, "*", DbColumns.PurchaseDetailNo & "<>'" & Replace(_DetailNo, "'", "''") & "' AND " & DbColumns.ProductSerialNumberNo & "='" & Replace(PSN.ProductSerialNumberNo, "'", "''") & "'")
                If icount > 0 Then
                    MessageBox.ShowSNInheritWarning()
                    Return False
                End If

                icount = SQL.SelectRecord("COUNT", DbTable.PurchaseReturnSN, "*", DbColumns.PurchaseReturnDetailNo & "<>'" & Replace(_DetailNo, "'", "''") & "' AND " & DbColumns.ProductSerialNumberNo & "='" & Replace(PSN.ProductSerialNumberNo, "'", "''") & "'")
                If icount > 0 Then
                    MessageBox.ShowSNInheritWarning()
                    Return False
                End If

                icount = SQL.SelectRecord("COUNT", DbTable.DeliveryOrderSN, "*", DbColumns.DeliveryOrderDetailNo & "<>'" & Replace(_DetailNo, "'", "''") & "' AND " & DbColumns.ProductSerialNumberNo & "='" & Replace(PSN.ProductSerialNumberNo, "'", "''") & "'")
                If icount > 0 Then
                    MessageBox.ShowSNInheritWarning()
                    Return False
                End If

                icount = SQL.SelectRecord("COUNT", DbTable.SalesSN, "*", DbColumns.SalesDetailNo & "<>'" & Replace(_DetailNo, "'", "''") & "' AND " & DbColumns.ProductSerialNumberNo & "='" & Replace(PSN.ProductSerialNumberNo, "'", "''") & "'")
                If icount > 0 Then
                    MessageBox.ShowSNInheritWarning()
                    Return False
                End If

                icount = SQL.SelectRecord("COUNT", DbTable.SalesReturnSN, "*", DbColumns.SalesReturnDetailNo & "<>'" & Replace(_DetailNo, "'", "''") & "' AND " & DbColumns.ProductSerialNumberNo & "='" & Replace(PSN.ProductSerialNumberNo, "'", "''") & "'")
                If icount > 0 Then
                    MessageBox.ShowSNInheritWarning()
                    Return False
                End If
            End If
        End If
        ' The first _TempSN entry with an exact, case-sensitive ID match is removed; if none
        ' matches, the delete still returns True.
        Dim matches As IEnumerable(Of ProductSerialNumberInherit) = From p In _TempSN
                                                                 Where p.ProductSerialNumberID = PSN.ProductSerialNumberID
                                                                 Select p

        If matches.Count > 0 Then
            Dim psn1 As ProductSerialNumberInherit = matches.ToList(0)
            _TempSN.Remove(psn1)
        End If
        Return True
    End Function
    ''' <summary>
    ''' CurrentRow.Tag may be Nothing, which ShowInfo ignores.
    ''' </summary>
    Private Sub VDataGridView1_SelectionChanged(sender As Object, e As EventArgs) Handles VDataGridView1.SelectionChanged
        If VDataGridView1.CurrentRow IsNot Nothing Then
            ShowInfo(CType(VDataGridView1.CurrentRow.Tag, ProductSerialNumberInherit))
        End If
    End Sub

    ''' <summary>
    ''' Cancelling keeps the row when DeleteRow refuses, so grid and _TempSN stay in step.
    ''' </summary>
    Private Sub VDataGridView1_UserDeletingRow(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles VDataGridView1.UserDeletingRow
        If DeleteRow(e.Row.Tag) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub SerialNoMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles SerialNoMultiTypeTextBox.KeyPress
        ' Enter runs the same checks as the Add button.
        If e.KeyChar = ChrW(Keys.Enter) Then
            AddButton_Click(AddButton, Nothing)
        End If
    End Sub

    Private Sub SerialNoMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles SerialNoMultiTypeTextBox.TextChanged

    End Sub

    ''' <summary>
    ''' The chosen serial's ID is typed into the box and sent through AddButton_Click, so the usual
    ''' validation still applies; the browse form is disposed whether or not a choice was made.
    ''' </summary>
    Private Sub BrowseButton_Click(sender As Object, e As EventArgs) Handles BrowseButton.Click
        Dim browse As New BrowseForm
        browse.BrowseType = BrowseForm.BrowseTypes.ProductSerualNumber
        browse.Product = _Product
        If browse.ShowDialog = Windows.Forms.DialogResult.OK Then
            SerialNoMultiTypeTextBox.Text = CType(browse.SelectedObject, ProductSerialNumber).ProductSerialNumberID
            AddButton_Click(AddButton, New EventArgs)
        End If
        browse.Dispose()
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The index advances only when a row stays, because RemoveAt shifts the next row into the
        ' same index. For example, two checked removable rows are both deleted at index 0.
        If MsgBox("Yakin ingin menghapus yang tercentang?", MsgBoxStyle.YesNo, MessageboxTitle) = MsgBoxResult.Yes Then
            Dim idx As Integer = 0
            Dim res As Boolean
            Do While idx < VDataGridView1.Rows.Count
                If CBool(VDataGridView1.Rows(idx).Cells(CheckColumn.Index).Value) = True Then
                    res = DeleteRow(VDataGridView1.Rows(idx).Tag)
                    If res = True Then
                        VDataGridView1.Rows.RemoveAt(idx)
                    Else
                        idx += 1
                    End If
                Else
                    idx += 1
                End If
            Loop
        End If
    End Sub

    Private Sub CheckAllCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles CheckAllCheckBox.CheckedChanged
        Dim idx As Integer = 0
        Do While idx < VDataGridView1.Rows.Count
            ' Writes the header checkbox state into every row's check cell, including rows that do
            ' not take part in deletion.
            VDataGridView1.Rows(idx).Cells(CheckColumn.Index).Value = CheckAllCheckBox.Checked
            idx += 1
        Loop
    End Sub

    ''' <summary>
    ''' Each generated string goes straight to CreateSN, so none of the database or duplicate
    ''' lookups in AddButton_Click run for them.
    ''' </summary>
    Private Sub GenerateButton_Click(sender As Object, e As EventArgs) Handles GenerateButton.Click
        Dim FSNB As New FastSerialNumberForm
        FSNB.Product = _Product
        If FSNB.ShowDialog = Windows.Forms.DialogResult.OK Then
            For idx As Integer = 0 To FSNB.SN.Count - 1
                CreateSN(FSNB.SN(idx))
                SerialNoMultiTypeTextBox.Clear()
                SerialNoMultiTypeTextBox.Focus()
                SumQty()
            Next

        End If
        FSNB.Dispose()
    End Sub
End Class
