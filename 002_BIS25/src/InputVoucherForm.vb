' Edits the list of vouchers attached to one detail row of a product, working on a private copy
' until the user saves. The caller sets Product, IsIn, DetailNo, RowSN (this row's vouchers) and
' AllRowSN (vouchers across all rows) before showing the form. Load copies RowSN into _TempSN and
' the grid. Add, Browse and Generate append to both, and the delete paths remove from both. Save
' publishes _TempSN as RowSN with DialogResult OK, while Close returns Cancel and leaves RowSN as
' it was.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel
Imports System
Imports System.Data
Public Class InputVoucherForm

    ''' <summary>
    ''' Product being edited. AddButton_Click and SumQty dereference it, so it must be set before
    ''' the form is shown.
    ''' </summary>
    Private _Product As Product

    ''' <summary>
    ''' Vouchers of this detail row as passed in by the caller. SaveButton_Click replaces it with
    ''' _TempSN, so after OK the caller reads the edited list here.
    ''' </summary>
    Private _RowSN As List(Of VoucherInherit) = New List(Of VoucherInherit)
    ''' <summary>
    ''' Vouchers used anywhere in the document. AddButton_Click uses it to refuse IDs already taken
    ''' elsewhere, and GenerateButton_Click hands it to the generator.
    ''' </summary>
    Private _AllSN As List(Of VoucherInherit) = New List(Of VoucherInherit)
    ''' <summary>
    ''' Working list behind the grid; each grid row's Tag points to an item of this list.
    ''' </summary>
    Private _TempSN As List(Of VoucherInherit) = New List(Of VoucherInherit)
    ''' <summary>
    ''' True allows new IDs to be created and shows Generate. False shows Browse instead and only
    ''' allows existing vouchers, or new ones for service products.
    ''' </summary>
    Private _IsIn As Boolean = True
    ''' <summary>
    ''' Copied into Detailno of every existing voucher added through AddButton_Click.
    ''' </summary>
    Private _DetailNo As String = ""

    Public Property IsIn As Boolean
        Get
            Return _IsIn
        End Get
        Set(ByVal value As Boolean)
            _IsIn = value
        End Set
    End Property

    Public Property AllRowSN As List(Of VoucherInherit)
        Get
            Return _AllSN
        End Get
        Set(ByVal value As List(Of VoucherInherit))
            _AllSN = value
        End Set
    End Property

    Public Property RowSN As List(Of VoucherInherit)
        Get
            Return _RowSN
        End Get
        Set(ByVal value As List(Of VoucherInherit))
            _RowSN = value
        End Set
    End Property

    Public Property DetailNo As String
        Get
            Return _DetailNo
        End Get
        Set(value As String)
            _DetailNo = value
        End Set
    End Property

    Public Property Product As Product
        Get
            Return _Product
        End Get
        Set(value As Product)
            _Product = value
        End Set
    End Property

    Public Sub SetbuttonBackColor()
        Me.SaveButton.BackColor = MainForm.ThemeColor
        Me.CloseButton.BackColor = MainForm.ThemeColor
        Me.AddButton.BackColor = MainForm.ThemeColor
        Me.GenerateButton.BackColor = MainForm.ThemeColor
        Me.BrowseButton.BackColor = MainForm.ThemeColor
        ' Transparancy is treated as a percentage, so a setting of 90 gives an opacity of 0.9.
        Me.Opacity = MySettings.Transparancy / 100
    End Sub

#Region "StatusForm"
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    Private _State As StatusForm = StatusForm.None

    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)

    Public Property Status() As StatusForm
        Set(ByVal value As StatusForm)
            ' The event is raised before _State is assigned, so a handler reading Status still
            ' sees the old value and must use e. Since _State starts as None, assigning None never
            ' raises it.
            If value <> _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
        Get
            Return _State
        End Get
    End Property

#End Region

    Private Sub CustomerForm_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub CustomerForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then

        End If
    End Sub

    ''' <summary>
    ''' Only Add gets the "Baru" title; Edit, View and None all get "Ubah".
    ''' </summary>
    Private Sub CategoryForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        Select Case e
            Case StatusForm.Add
                Me.Text = "Voucher [Baru]"
            Case Else
                Me.Text = "Voucher [Ubah]"
        End Select
    End Sub

    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub CustomerQForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not Me.IsInitializing Then GlobalModule.SetStatusLoading()

        SetbuttonBackColor()
        GlobalModule.SetFormIcon(Me)

        Me.SerialNoMultiTypeTextBox.Focus()

        ' Incoming mode gets Generate to mint new IDs, while outgoing mode gets Browse to pick
        ' existing ones.
        If Me._IsIn Then
            Me.BrowseButton.Visible = False
            Me.GenerateButton.Visible = True
        Else
            Me.BrowseButton.Visible = True
            Me.GenerateButton.Visible = False
        End If

        Me.AmountColumn.ValueType = GetType(Decimal)
        Me.AmountColumn.DefaultCellStyle.Format = GlobalModule.DecimalFormat

        ' New vouchers get an expiry date by default unless the user unchecks the picker, since
        ' CreateSN reads this flag.
        Me.ExpDateTimePicker.Checked = True

        ' Rows are filled from Clone results placed in the separate _TempSN list. Additions and
        ' removals therefore never change the membership of the caller's RowSN unless Save is
        ' pressed.
        For Each row In Me._RowSN
            Dim idx As Integer = Me.VDataGridView1.Rows.Add
            Dim cln As VoucherInherit = IxroRel.Objects.Reflection.Clone(row)
            Me._TempSN.Add(cln)
            Me.UpdateRow(idx, cln)
        Next
        Me.SumQty()

        If Not Me.IsInitializing Then GlobalModule.SetStatusReady()
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        ' Commits a cell still in edit mode so its value reaches the grid before the form closes.
        Me.VDataGridView1.EndEdit()
        Me.VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)

        ' Hands over the working list itself. AllRowSN is not updated here, so the caller must
        ' merge it.
        Me._RowSN = Me._TempSN

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' The row's Tag holds the voucher so the delete paths can find it in _TempSN. The expiry cell
    ''' is left untouched when ExpiredDate has no value.
    ''' </summary>
    Private Sub UpdateRow(ByVal RowIdx As Integer, ByVal obj As VoucherInherit)
        Dim row As DataGridViewRow = Me.VDataGridView1.Rows(RowIdx)
        row.Tag = obj

        row.Cells(Me.SerialNoColumn.Index).Value = obj.VoucherID
        If obj.ExpiredDate.HasValue Then row.Cells(Me.DateColumn.Index).Value = obj.ExpiredDate.Value.ToString(MySettings.DateFormat)
        row.Cells(Me.StartDateColumn.Index).Value = obj.StartDate.ToString(MySettings.DateFormat)
        row.Cells(Me.AmountColumn.Index).Value = obj.Amount

    End Sub

    ''' <summary>
    ''' Shared entry point for the button, the Enter key and Browse. It validates the typed ID and
    ''' then either reuses the stored voucher or creates a new one.
    ''' </summary>
    Private Sub AddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddButton.Click
        If Me.SerialNoMultiTypeTextBox.Text.Trim = "" Then
            Call MessageBox.ShowInputSNWarning()
            Me.SerialNoMultiTypeTextBox.Focus()
            Return
        End If

        ' Vouchers of other rows, found by dropping AllSN entries whose exact ID is already in
        ' _TempSN. For example, with AllSN = {ab1, CD2} and _TempSN = {ab1}, tempAll = {CD2}, so
        ' typing "cd2" is refused below.
        Dim tempAll = Me._AllSN _
            .Where(Function(p) Not Me._TempSN.Select(Function(q) q.VoucherID).Contains(p.VoucherID)) _
            .Select(Function(p) p) _
            .ToList

        Dim obj As VoucherInherit
        ' Looks up the typed, trimmed ID in the database. A non-Nothing result means the voucher
        ' was already stored.
        obj = GlobalModule.SQL.SelectObject(Of VoucherInherit)(DbColumns.VoucherID, Me.SerialNoMultiTypeTextBox.Text.Trim, "")
        ' A stored voucher with a blank ProductNo is accepted for any product. A non-blank one
        ' must equal the current product's ProductNo.
        If obj IsNot Nothing Then
            'sudah pernah di buat
            If Not obj.ProductNo Is Nothing AndAlso Not obj.ProductNo.Trim = "" Then
                'serial sudah punya produk
                If Not obj.ProductNo = Me.Product.ProductNo Then
                    'serialnomor bukan untuk produk ini
                    MessageBox.ShowSerialNotValid()
                    Me.SerialNoMultiTypeTextBox.Focus()
                    Return
                End If
            End If

            ' Duplicates are matched ignoring case, so "abc" and "ABC" count as the same voucher.
            Dim exist = Me._TempSN _
            .Where(Function(p) p.VoucherID.ToUpper = Me.SerialNoMultiTypeTextBox.Text.Trim.ToUpper) _
            .Select(Function(p) p)

            Dim existAll = tempAll _
                .Where(Function(p) p.VoucherID.ToUpper = Me.SerialNoMultiTypeTextBox.Text.Trim.ToUpper) _
                .Select(Function(p) p)

            ' An existing voucher already in this dialog or taken by another detail row in
            ' AllSN is refused, as a new ID is below.
            If exist.Count > 0 Or existAll.Count > 0 Then
                If exist.Count > 0 Or existAll.Count > 0 Then
                    MessageBox.ShowSNAddWarning()
                    Me.SerialNoMultiTypeTextBox.Clear()
                    Me.SerialNoMultiTypeTextBox.Focus()
                Else
                    obj.Detailno = Me.DetailNo
                    Dim idx As Integer = Me.VDataGridView1.Rows.Add
                    Me.UpdateRow(idx, obj)
                    Me._TempSN.Add(obj)
                    Me.SerialNoMultiTypeTextBox.Clear()
                    Me.SerialNoMultiTypeTextBox.Focus()
                    Me.SumQty()
                End If
            Else
                ' The stored voucher is tagged with this form's DetailNo before it joins the
                ' working list.
                obj.Detailno = Me.DetailNo

                Dim idx As Integer = Me.VDataGridView1.Rows.Add
                Me.UpdateRow(idx, obj)
                Me._TempSN.Add(obj)
                Me.SerialNoMultiTypeTextBox.Clear()
                Me.SerialNoMultiTypeTextBox.Focus()
                Me.SumQty()
            End If

        Else

            ' Not in the database: the same case-insensitive duplicate checks apply before a new
            ' voucher may be created.
            Dim temp = Me._TempSN _
            .Where(Function(p) p.VoucherID.ToUpper = Me.SerialNoMultiTypeTextBox.Text.Trim.ToUpper) _
                .Select(Function(p) p)

            Dim tempAllThere = tempAll _
                .Where(Function(p) p.VoucherID.ToUpper = Me.SerialNoMultiTypeTextBox.Text.Trim.ToUpper) _
                .Select(Function(p) p)

            If temp.Count > 0 Or tempAllThere.Count > 0 Then

                Call MessageBox.ShowSNAddWarning()
                Me.SerialNoMultiTypeTextBox.Clear()
                Me.SerialNoMultiTypeTextBox.Focus()
            Else
                ' Incoming mode may create any unknown ID. Outgoing mode may only do so for
                ' service products, because other products must hand out vouchers that already
                ' exist.
                If Me._IsIn Then
                    Me.CreateSN(Me.SerialNoMultiTypeTextBox.Text.Trim)

                    Me.SerialNoMultiTypeTextBox.Clear()
                    Me.SerialNoMultiTypeTextBox.Focus()
                    Me.SumQty()
                Else
                    If Me.Product.ProductTypeNo = EnumProductType.Service Then
                        Me.CreateSN(Me.SerialNoMultiTypeTextBox.Text.Trim)

                        Me.SerialNoMultiTypeTextBox.Clear()
                        Me.SerialNoMultiTypeTextBox.Focus()
                        Me.SumQty()
                    Else
                        ' Outgoing non-service product with an unknown ID: the typed ID and amount
                        ' are cleared and nothing is added.
                        Call MessageBox.ShowSNSearchWarning()
                        Me.AmountTextBoxt.Clear()
                        Me.SerialNoMultiTypeTextBox.Clear()
                        Me.SerialNoMultiTypeTextBox.Focus()
                    End If

                End If

            End If

        End If
    End Sub
    ''' <summary>
    ''' Builds a new voucher from the entry controls and appends it to the grid and _TempSN. Callers
    ''' must check for duplicates first and call SumQty after, because RowsAdded fires before the
    ''' item reaches _TempSN.
    ''' </summary>
    Private Sub CreateSN(ByVal ID As String)
        Dim obj = New VoucherInherit
        obj.VoucherID = ID

        ' A blank amount is stored as 0 instead of being parsed.
        If Me.AmountTextBoxt.Text.Trim = "" Then
            obj.Amount = 0
        Else
            obj.Amount = Me.AmountTextBoxt.TextToDecimal
        End If

        obj.StartDate = Me.StartDateTimePicker.Value
        ' The expiry keeps only the date part, whereas StartDate keeps the picker's full value.
        If Me.ExpDateTimePicker.Checked Then obj.ExpiredDate = Me.ExpDateTimePicker.Value.Date

        obj.CreatedOn = GlobalModule.Now
        obj.CreatedBy = GlobalModule.SQL.LoginUser.UserName
        obj.UpdateOn = obj.CreatedOn
        obj.UpdateBy = obj.CreatedBy

        Dim idx As Integer = Me.VDataGridView1.Rows.Add
        Me.UpdateRow(idx, obj)
        Me._TempSN.Add(obj)
    End Sub
    Private Sub VDataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView1.CellContentClick

    End Sub
    Private Sub VDataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView1.CellEndEdit
    End Sub
    ''' <summary>
    ''' Voucher-controlled products count grid rows. Other products count _TempSN, shown with the
    ''' decimal format.
    ''' </summary>
    Private Sub SumQty()
        If Me.Product.ProductControlTypeNo = EnumProductControlType.Voucher Then
            Me.QtyLabel.Text = "Qty: " & Me.VDataGridView1.Rows.Count
        Else
            If Not Me._TempSN Is Nothing Then
                If Me._TempSN.Count > 0 Then
                    Me.QtyLabel.Text = "Qty: " & Me._TempSN.Count.ToString(GlobalModule.DecimalFormat)
                Else
                    Me.QtyLabel.Text = "Qty: 0"
                End If
            Else
                Me.QtyLabel.Text = "Qty: 0"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fires from Rows.Add before callers append to _TempSN, which is why the add paths call SumQty
    ''' again afterwards.
    ''' </summary>
    Private Sub VDataGridView1_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles VDataGridView1.RowsAdded
        Me.SumQty()
    End Sub

    Private Sub VDataGridView1_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles VDataGridView1.RowsRemoved
        Me.SumQty()
    End Sub

    ''' <summary>
    ''' Removes the first _TempSN item whose ID matches the row's voucher exactly (case-sensitive).
    ''' It returns True whether or not a match was found.
    ''' </summary>
    Private Function DeleteRow(ByVal obj As Object) As Boolean
        Dim Vobj = CType(obj, VoucherInherit)

        If Me._IsIn Then

        End If

        Dim exist = Me._TempSN _
            .Where(Function(p) p.VoucherID = Vobj.VoucherID) _
            .Select(Function(p) p)

        If exist.Count > 0 Then
            Dim del As VoucherInherit = exist.ToList(0)
            Me._TempSN.Remove(del) 'Remove from the temp list
        End If

        Return True
    End Function

    ''' <summary>
    ''' Drops the voucher from _TempSN before the grid removes the row, keeping the two in step.
    ''' </summary>
    Private Sub VDataGridView1_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles VDataGridView1.UserDeletingRow
        If Not Me.DeleteRow(e.Row.Tag) Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' Enter (character 13) in the ID box acts like pressing Add.
    ''' </summary>
    Private Sub SerialNoMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles SerialNoMultiTypeTextBox.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(13) Then
            AddButton_Click(Me.AddButton, Nothing)
        End If
    End Sub

    Private Sub SerialNoMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SerialNoMultiTypeTextBox.TextChanged

    End Sub

    ''' <summary>
    ''' The chosen voucher's ID goes through AddButton_Click, so it gets the same product and
    ''' duplicate checks as a typed ID.
    ''' </summary>
    Private Sub BrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton.Click
        Dim f As New BrowseForm
        f.BrowseType = BrowseForm.BrowseTypes.Voucher
        f.Product = Me._Product

        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim obj As Voucher = CType(f.SelectedObject, Voucher)
            Me.SerialNoMultiTypeTextBox.Text = obj.VoucherID
            AddButton_Click(Me.AddButton, New EventArgs)
        End If
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Deletes every checked row after a Yes/No confirmation.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        If MsgBox("Yakin ingin menghapus yang tercentang?", MsgBoxStyle.YesNo, GlobalModule.MessageboxTitle) = MsgBoxResult.Yes Then ' Yes Pressed
            Dim MyIndex As Integer = 0

            ' The index advances only when a row is kept, because RemoveAt shifts the next row
            ' into the same index. For example, with rows A, B, C where A and B are checked, A is
            ' removed at index 0, then B at index 0, then C stays and the loop ends.
            Do While MyIndex < Me.VDataGridView1.Rows.Count
                Dim IsCheck As Boolean = CBool(Me.VDataGridView1.Rows(MyIndex).Cells(Me.CheckColumn.Index).Value)

                If IsCheck Then
                    Dim success As Boolean = Me.DeleteRow(Me.VDataGridView1.Rows(MyIndex).Tag)

                    If success Then
                        Me.VDataGridView1.Rows.RemoveAt(MyIndex)
                    Else
                        MyIndex += 1
                    End If
                Else
                    MyIndex += 1
                End If

            Loop
        End If
    End Sub

    ''' <summary>
    ''' Copies the header checkbox state into the check cell of every row.
    ''' </summary>
    Private Sub CheckAllCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAllCheckBox.CheckedChanged
        Dim MyIndex As Integer = 0

        Do While MyIndex < Me.VDataGridView1.Rows.Count
            Me.VDataGridView1.Rows(MyIndex).Cells(Me.CheckColumn.Index).Value = Me.CheckAllCheckBox.Checked

            MyIndex += 1
        Loop
    End Sub

    ''' <summary>
    ''' Opens the bulk generator, which receives all vouchers of the document through TempVoucher.
    ''' </summary>
    Private Sub GenerateButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GenerateButton.Click
        Dim f As New FastVoucherForm
        f.Status = FastVoucherForm.StatusForm.Add
        f.TempVoucher = Me._AllSN
        f.IsOnlyGenerate = True

        If f.ShowDialog = Me.DialogResult.OK Then
            ' Generated vouchers are appended directly, without the case-insensitive duplicate
            ' checks that AddButton_Click applies.
            For idx = 0 To f.GenerateResult.Count - 1
                Dim rowidx = Me.VDataGridView1.Rows.Add
                Me._TempSN.Add(f.GenerateResult(idx))
                Me.UpdateRow(rowidx, f.GenerateResult(idx))
            Next
            Me.SerialNoMultiTypeTextBox.Clear()
            Me.SerialNoMultiTypeTextBox.Focus()
            Me.AmountTextBoxt.Clear()
            Me.SumQty()
        End If
        f.Dispose()
    End Sub
End Class
