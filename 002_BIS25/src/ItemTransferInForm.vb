Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query

''' <summary>
''' Receives goods sent by item transfers out (Barang Masuk): an open transfer out is picked, its lines
''' not yet fully received come in with what is left of them, and the quantities received are saved
''' into the receiving warehouse by SaveItemTransferIn, which closes the transfer out once all of it is
''' received. A serial-numbered line comes in whole, with the serials sent on it.
''' </summary>
Public Class ItemTransferInForm
    Public Property EditedUserLog As UserLog
    Public Property EditedObject As ItemTransferIn
    Enum StatusForm
        Add
        Edit
        View
        None
    End Enum
    Public Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor
        SplitButton2.BackColor = MainForm.ThemeColor
        Me.Opacity = MySettings.Transparancy / 100
    End Sub
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
    Private _State As StatusForm = StatusForm.None
    Public Property Status() As StatusForm
        Get
            Return Me._State
        End Get
        Set(ByVal value As StatusForm)
            If value <> Me._State Then RaiseEvent StatusFormChanged(Me, value)
            Me._State = value
        End Set
    End Property
    Private DefaultItemTransferInInvoice As InvoiceTemplate = Nothing
    ''' <summary>
    ''' Set while the lists are being bound or a document is being shown, so picking a transfer out
    ''' only adds its lines when the user does it.
    ''' </summary>
    Private _Loading As Boolean
    Private _HasSaved As Boolean = False

    Private Sub ItemTransferInForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub
    Private Sub ItemTransferInForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            RefreshItemTransferIn()
        End If
    End Sub
    Private Sub ItemTransferInForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Me.IsInitializing Then
            SetStatusLoading()
        End If
        SetbuttonBackColor()
        SetFormIcon(Me)
        _Loading = True

        TransferDateTimePicker.Enabled = Not SQL.HasOtherModule(OtherModuleItemTypes.ItemTransferAddDate, ObjectTypes.User)
        PreviewToolStripMenuItem.Enabled = Not SQL.HasOtherModule(OtherModuleItemTypes.InvoicePreview, ObjectTypes.User)
        PrintToolStripMenuItem.Enabled = PreviewToolStripMenuItem.Enabled
        Binding.BindWarehouseToComboBox(WarehouseMultiColumnComboBox)
        Binding.BindBranchToComboBox(BranchMultiColumnComboBox, Nothing)
        If Me._State = StatusForm.Add Then
            BranchMultiColumnComboBox.SelectedValue = SQL.LoginUser.BranchNo.Value
        End If
        BranchMultiColumnComboBox.Enabled = SQL.HasOtherModule(OtherModuleItemTypes.ChooseBranch, ObjectTypes.User)
        QtyColumn.ValueType = GetType(Decimal)
        QtyColumn.DefaultCellStyle.Format = DecimalFormat
        QtyRemainColumn.DefaultCellStyle.Format = DecimalFormat
        BindItemTransferOut(New List(Of String))

        Select Case _State
            Case StatusForm.Edit
                Dim QITI As ItemTransferIn = SQL.SelectObject(Of ItemTransferIn)(DbColumns.ItemTransferInNo, EditedObject.ItemTransferInNo, "")
                If QITI IsNot Nothing Then
                    EditedObject = QITI
                    LoadData(QITI)
                End If
            Case StatusForm.View
                If EditedUserLog IsNot Nothing AndAlso EditedUserLog.OldObject IsNot Nothing Then
                    LoadLogData(SQL.DeSerializeXMLToObjectFromSQL(EditedUserLog.OldObject.ToString, ListType))
                End If
                SaveButton.Enabled = False
                NextButton.Enabled = SaveButton.Enabled
                SplitButton2.Enabled = False
            Case Else
                TransferNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.ItemTransferIn, DbColumns.ItemTransferInID, PrimaryColumns.StrItemTransferInNo)
        End Select
        _Loading = False
        AddPriviewFileName()
        If Not Me.IsInitializing Then
            SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' The transfers out that can be received: the open ones, and those the shown document received
    ''' from (which may be closed by now).
    ''' </summary>
    Private Sub BindItemTransferOut(ByVal Received As List(Of String))
        Dim Transfers As List(Of ItemTransferOut) = SQL.SelectTable(Of ItemTransferOut)().Where(Function(t) Not t.IsClosed OrElse Received.Contains(t.ItemTransferOutNo)).ToList
        ItemTransferOutMultiColumnComboBox.ValueMember = DbColumns.ItemTransferOutNo
        ItemTransferOutMultiColumnComboBox.DisplayMember = DbColumns.ItemTransferOutID
        ItemTransferOutMultiColumnComboBox.ColumnWidth = ItemTransferOutMultiColumnComboBox.Width.ToString
        ItemTransferOutMultiColumnComboBox.BindingColumn = DbColumns.ItemTransferOutID
        ItemTransferOutMultiColumnComboBox.DataSource = Transfers
        ItemTransferOutMultiColumnComboBox.SelectedIndex = -1
    End Sub

    Private Sub AddPriviewFileName()
        If SQL.AllInvoiceTemplate IsNot Nothing AndAlso SQL.AllInvoiceTemplate.Count > 0 Then
            Dim AllItemTransferInInvoice As List(Of InvoiceTemplate) = (From p In SQL.AllInvoiceTemplate Where p.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.ItemTransferIn Select p).ToList
            If AllItemTransferInInvoice.Count > 0 Then
                DefaultItemTransferInInvoice = (From p In AllItemTransferInInvoice Where p.IsDefault Select p).FirstOrDefault
                If DefaultItemTransferInInvoice Is Nothing Then DefaultItemTransferInInvoice = AllItemTransferInInvoice(0)
                If AllItemTransferInInvoice.Count > 1 Then
                    For Each p In AllItemTransferInInvoice
                        Dim tmp As New ToolStripMenuItem(p.ReportName, Nothing, AddressOf PreviewFileNameClick)
                        tmp.Name = p.FileName
                        tmp.BackColor = MainForm.ThemeColor
                        PreviewToolStripMenuItem.DropDownItems.Add(tmp)
                    Next
                End If
            End If
        End If
    End Sub

    Private Sub PreviewFileNameClick(sender As Object, e As EventArgs)
        Print(True, InvoiceFileName:=CType(sender, ToolStripMenuItem).Name)
    End Sub

    ''' <summary>
    ''' Picking a transfer out brings in its lines not yet fully received (those already in the grid
    ''' are not added twice), and its destination as the receiving warehouse when none is chosen.
    ''' </summary>
    Private Sub ItemTransferOutMultiColumnComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ItemTransferOutMultiColumnComboBox.SelectedIndexChanged
        If _Loading OrElse _State = StatusForm.View Then Exit Sub
        Dim Transfer As ItemTransferOut = TryCast(ItemTransferOutMultiColumnComboBox.SelectedItem, ItemTransferOut)
        If Transfer Is Nothing Then Exit Sub
        If WarehouseMultiColumnComboBox.SelectedValue Is Nothing Then WarehouseMultiColumnComboBox.SelectedValue = Transfer.ToWarehouseNo
        Dim Shown As List(Of String) = (From r As DataGridViewRow In VDataGridView1.Rows Select CStr(r.Cells(DetailNoColumn.Index).Value)).ToList
        Dim OutDetails As List(Of ItemTransferOutDetail) = SQL.SelectItemTransferOutDetailByItemTransferOutNo(Transfer.ItemTransferOutNo, False)
        For Each d In OutDetails.Where(Function(x) Not Shown.Contains(x.ItemTransferOutDetailNo))
            AddLine(Transfer.ItemTransferOutID, d, d.TotalQty - d.QtyReceived)
        Next
    End Sub

    ''' <summary>
    ''' One grid line for an outgoing line: Remain is what is left to receive in base units, shown and
    ''' offered in the line's own unit. A serial-numbered product carries the serials sent on the line.
    ''' </summary>
    Private Sub AddLine(ByVal TransferOutID As String, ByVal d As ItemTransferOutDetail, ByVal Remain As Decimal)
        Dim prod As Product = SQL.SelectObject(Of Product)(DbColumns.ProductNo, d.ProductNo, "")
        Dim Conv As Decimal = If(d.ConvertionValue = 0, 1D, d.ConvertionValue)
        Dim idx As Integer = VDataGridView1.Rows.Add
        With VDataGridView1.Rows(idx)
            .Cells(ProductNoColumn.Index).Value = d.ProductNo
            .Cells(ItemTransferOutNoColumn.Index).Value = TransferOutID
            .Cells(ItemTransferOutNoColumn.Index).Tag = d
            .Cells(DetailNoColumn.Index).Value = d.ItemTransferOutDetailNo
            .Cells(UnitColumn.Index).Value = d.UnitName
            .Cells(ConvertionValueColumn.Index).Value = Conv
            .Cells(QtyRemainColumn.Index).Value = Remain / Conv
            .Cells(QtyColumn.Index).Value = Remain / Conv
            If prod IsNot Nothing Then
                .Cells(ProductIDColumn.Index).Value = prod.ProductID
                .Cells(ProductNameColumn.Index).Value = prod.ProductName
                If prod.ProductControlTypeNo = EnumProductControlType.Serial Or prod.ProductControlTypeNo = EnumProductControlType.SerialExpDate Then
                    .Cells(DetailNoColumn.Index).Tag = SQL.SelectSerialNumberByItemTransferOutDetailNo(d.ItemTransferOutDetailNo)
                    .Cells(QtyColumn.Index).ReadOnly = True
                End If
                ' A combination product, like a serial-numbered one, is received whole, with the combinations sent on the line.
                If prod.ProductControlTypeNo = EnumProductControlType.Combination Then .Cells(QtyColumn.Index).ReadOnly = True
            End If
            ' A component of a package follows its package line.
            .Cells(QtyColumn.Index).ReadOnly = .Cells(QtyColumn.Index).ReadOnly OrElse d.ParentItemTransferOutDetailNo IsNot Nothing
        End With
    End Sub

    Private Sub ClearField()
        InfoLabel.Visible = False
        InfoLabel.Text = ""
        TransferNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.ItemTransferIn, DbColumns.ItemTransferInID, PrimaryColumns.StrItemTransferInNo)
        TransferDateTimePicker.Value = Now()
        _Loading = True
        BindItemTransferOut(New List(Of String))
        _Loading = False
        WarehouseMultiColumnComboBox.SelectedIndex = -1
        DescriptionMultiTypeTextBox.Text = ""
        VDataGridView1.Rows.Clear()
        TransferNoMultiTypeTextBox.Focus()
    End Sub

    ''' <summary>
    ''' Shows a saved receipt for editing by users with the update right: each line may take up what is
    ''' still open on its outgoing line plus what this receipt took.
    ''' </summary>
    Private Sub LoadData(ByVal obj As ItemTransferIn)
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.ItemTransferIn, ObjectTypes.TransactionOrder)
        NextButton.Enabled = SaveButton.Enabled
        Dim details As List(Of ItemTransferInDetail) = SQL.SelectTable(Of ItemTransferInDetail)(DbColumns.ItemTransferInNo, obj.ItemTransferInNo)
        LoadLogData(New List(Of Object) From {obj}.Concat(details).ToList)
    End Sub

    ''' <summary>
    ''' Fills the form from a receipt and its lines (a logged snapshot or a saved receipt).
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Allobj Is Nothing OrElse Allobj.Count = 0 Then Exit Sub
        Dim obj As ItemTransferIn = Allobj.OfType(Of ItemTransferIn).FirstOrDefault
        If obj Is Nothing Then Exit Sub
        Dim details As List(Of ItemTransferInDetail) = Allobj.OfType(Of ItemTransferInDetail).OrderBy(Function(d) d.ItemTransferInDetailNo).ToList
        _Loading = True
        BindItemTransferOut(details.Select(Function(d) d.ItemTransferOutNo).Distinct.ToList)
        TransferNoMultiTypeTextBox.Text = obj.ItemTransferInID
        InfoLabel.Visible = True
        InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
        InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")
        TransferDateTimePicker.Value = obj.ItemTransferDate
        WarehouseMultiColumnComboBox.SelectedValue = obj.WarehouseNo
        DescriptionMultiTypeTextBox.Text = obj.Description
        If obj.BranchNo.HasValue Then BranchMultiColumnComboBox.SelectedValue = obj.BranchNo.Value
        VDataGridView1.Rows.Clear()
        Dim Transfers As List(Of ItemTransferOut) = ItemTransferOutMultiColumnComboBox.DataSource
        For Each d In details
            Dim od As ItemTransferOutDetail = SQL.SelectObject(Of ItemTransferOutDetail)(DbColumns.ItemTransferOutDetailNo, d.ItemTransferOutDetailNo, "")
            Dim t As ItemTransferOut = Transfers.FirstOrDefault(Function(x) x.ItemTransferOutNo = d.ItemTransferOutNo)
            If od Is Nothing OrElse t Is Nothing Then Continue For
            AddLine(t.ItemTransferOutID, od, od.TotalQty - od.QtyReceived + d.TotalQty)
            VDataGridView1.Rows(VDataGridView1.RowCount - 1).Cells(QtyColumn.Index).Value = d.Qty
        Next
        _Loading = False
    End Sub

    ''' <summary>
    ''' Checks and saves the receipt. A new one takes a fresh number; an edited one is deleted and saved
    ''' again in one posting. Lines received as 0 are left out. IsNext offers a new entry afterwards,
    ''' IsPrint prints the saved receipt.
    ''' </summary>
    Private Sub Save(ByVal IsNext As Boolean, ByVal IsPrint As Boolean)
        VDataGridView1.EndEdit()
        VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        If _State = StatusForm.View OrElse _State = StatusForm.None Then Exit Sub
        If WarehouseMultiColumnComboBox.SelectedValue Is Nothing Then
            ShowWarehouseToWarning()
            WarehouseMultiColumnComboBox.Focus()
            Exit Sub
        End If

        Dim NewTI As New ItemTransferIn
        If _State = StatusForm.Add Then
            If SQL.CheckCode(DbTable.ItemTransferIn, DbColumns.ItemTransferInID, TransferNoMultiTypeTextBox.Text) Then
                If ShowIDHasBeenUsedContinuous() = MsgBoxResult.Yes Then
                    TransferNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.ItemTransferIn, DbColumns.ItemTransferInID, PrimaryColumns.StrItemTransferInNo)
                Else
                    TransferNoMultiTypeTextBox.Focus()
                    Exit Sub
                End If
            End If
            NewTI.ItemTransferInNo = SQL.GenerateNo(DbTable.ItemTransferIn, DbColumns.ItemTransferInNo, PrimaryColumns.StrItemTransferInNo, 10)
            NewTI.CreatedBy = SQL.LoginUser.UserName
            NewTI.CreatedOn = Now
        Else
            Dim curobj As ItemTransferIn = SQL.SelectObject(Of ItemTransferIn)(DbColumns.ItemTransferInNo, EditedObject.ItemTransferInNo, "")
            If curobj Is Nothing Then
                If ShowReSave() <> MsgBoxResult.Yes Then Exit Sub
                Status = StatusForm.Add
                NewTI.ItemTransferInNo = EditedObject.ItemTransferInNo
                NewTI.CreatedBy = SQL.LoginUser.UserName
                NewTI.CreatedOn = Now
            Else
                EditedObject = CType(IxroRel.Objects.Reflection.Clone(curobj), ItemTransferIn)
                NewTI = curobj
            End If
            If EditedObject.ItemTransferInID.ToUpper <> TransferNoMultiTypeTextBox.Text.ToUpper AndAlso
               SQL.CheckCode(DbTable.ItemTransferIn, DbColumns.ItemTransferInID, TransferNoMultiTypeTextBox.Text) Then
                ShowIDHasBeenUsed()
                TransferNoMultiTypeTextBox.Focus()
                Exit Sub
            End If
        End If

        NewTI.ItemTransferInID = TransferNoMultiTypeTextBox.Text
        NewTI.ItemTransferDate = TransferDateTimePicker.Value
        NewTI.WarehouseNo = WarehouseMultiColumnComboBox.SelectedValue.ToString
        NewTI.Description = DescriptionMultiTypeTextBox.Text
        If BranchMultiColumnComboBox.SelectedValue IsNot Nothing Then NewTI.BranchNo = CInt(BranchMultiColumnComboBox.SelectedValue)
        NewTI.UpdateBy = SQL.LoginUser.UserName
        NewTI.UpdateOn = Now

        ' Package lines are numbered first so their components can name them as parent.
        Dim details As New List(Of ItemTransferInDetail)
        Dim AllSN As New List(Of ProductSerialNumberInherit)
        Dim AllComb As New List(Of ItemTransferInDetailCombination)
        Dim InNoOfOut As New Dictionary(Of String, String)
        Dim rows = VDataGridView1.Rows.Cast(Of DataGridViewRow).OrderBy(Function(r) If(CType(r.Cells(ItemTransferOutNoColumn.Index).Tag, ItemTransferOutDetail).ParentItemTransferOutDetailNo Is Nothing, 0, 1)).ToList
        For Each row In rows
            Dim od As ItemTransferOutDetail = row.Cells(ItemTransferOutNoColumn.Index).Tag
            Dim Value As Object = row.Cells(QtyColumn.Index).Value
            If Value Is Nothing OrElse Value.ToString.Trim = "" Then
                ShowQtyWarning()
                Exit Sub
            End If
            If CDec(Value) < 0 Then
                ShowQtyNegativeWarning()
                Exit Sub
            End If
            If CDec(Value) = 0 Then Continue For
            Dim d As New ItemTransferInDetail
            d.ItemTransferInDetailNo = NewTI.ItemTransferInNo & "-" & (details.Count + 1).ToString("0000")
            d.ItemTransferInNo = NewTI.ItemTransferInNo
            d.ItemTransferOutNo = od.ItemTransferOutNo
            d.ItemTransferOutDetailNo = od.ItemTransferOutDetailNo
            If od.ParentItemTransferOutDetailNo IsNot Nothing AndAlso InNoOfOut.ContainsKey(od.ParentItemTransferOutDetailNo) Then
                d.ParentItemTransferInDetailNo = InNoOfOut(od.ParentItemTransferOutDetailNo)
            End If
            d.ProductNo = od.ProductNo
            d.Qty = CDec(Value)
            d.UnitName = If(od.UnitName, "")
            d.ConvertionValue = CDec(row.Cells(ConvertionValueColumn.Index).Value)
            InNoOfOut(od.ItemTransferOutDetailNo) = d.ItemTransferInDetailNo
            Dim sn As List(Of ProductSerialNumberInherit) = TryCast(row.Cells(DetailNoColumn.Index).Tag, List(Of ProductSerialNumberInherit))
            If sn IsNot Nothing Then AllSN.AddRange(sn)
            For Each c In SQL.SelectTable(Of ItemTransferOutDetailCombination)(DbColumns.ItemTransferOutDetailNo, od.ItemTransferOutDetailNo)
                AllComb.Add(New ItemTransferInDetailCombination With {.ItemTransferInDetailNo = d.ItemTransferInDetailNo, .CombinationNo = c.CombinationNo, .Qty = c.Qty})
            Next
            details.Add(d)
        Next
        If details.Count = 0 Then
            ShowItemTransferDetailWarning()
            Exit Sub
        End If

        Dim oldxml As XElement = Nothing
        Dim result As Boolean
        If _State = StatusForm.Add Then
            result = SQL.SaveItemTransferIn(NewTI, details, AllSN, AllComb, oldxml, True)
        Else
            SQL.DeleteItemTransferInWithSP(New List(Of ItemTransferIn) From {EditedObject}, oldxml, False)
            result = SQL.SaveItemTransferIn(NewTI, details, AllSN, AllComb, oldxml, False)
        End If
        If Not result Then
            ShowSaveFailed()
            Exit Sub
        End If
        EditedObject = NewTI
        If IsPrint Then Print(False)
        If IsNext AndAlso ShowSaveAndContinue() = MsgBoxResult.Yes Then
            _HasSaved = True
            Status = StatusForm.Add
            EditedObject = Nothing
            ClearField()
        Else
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Prints the receipt on its invoice template (the default one, or InvoiceFileName), one record a
    ''' line. A preview of the same receipt already open is brought to the front.
    ''' </summary>
    Public Sub Print(isPreview As Boolean, Optional InvoiceFileName As String = Nothing)
        Dim MyListPrint As New List(Of PrintItemTransferInInvoice)
        For Each row As DataGridViewRow In VDataGridView1.Rows
            Dim MyData As New PrintItemTransferInInvoice
            MyData.ProductNo = CStr(row.Cells(ProductIDColumn.Index).Value)
            MyData.ProductName = If(CStr(row.Cells(ProductNameColumn.Index).Value), "")
            MyData.Qty = If(row.Cells(QtyColumn.Index).Value Is Nothing, 0D, CDec(row.Cells(QtyColumn.Index).Value))
            MyData.Unit = If(CStr(row.Cells(UnitColumn.Index).Value), "")
            Dim sn As List(Of ProductSerialNumberInherit) = TryCast(row.Cells(DetailNoColumn.Index).Tag, List(Of ProductSerialNumberInherit))
            If sn IsNot Nothing Then MyData.SerialNumber = String.Join("   ", sn.Select(Function(s) s.ProductSerialNumberID))
            MyData.Description = DescriptionMultiTypeTextBox.Text
            MyData.OtherDescription = CStr(row.Cells(ItemTransferOutNoColumn.Index).Value)
            MyData.TransferInNo = TransferNoMultiTypeTextBox.Text
            MyData.TransferInDate = TransferDateTimePicker.Value
            MyData.Warehouse = If(WarehouseMultiColumnComboBox.SelectedIndex <> -1, WarehouseMultiColumnComboBox.Text, Nothing)
            If SQL.TheCompanyProfile IsNot Nothing Then
                MyData.CompanyName = SQL.TheCompanyProfile.CompanyName
                MyData.CompanyPhoneNumber1 = SQL.TheCompanyProfile.FirstPhoneNumber
                MyData.CompanyAddress = SQL.TheCompanyProfile.Address
                MyData.Fax = SQL.TheCompanyProfile.FirstFaxNumber
            End If
            MyData.UserName = SQL.LoginUser.UserName
            MyListPrint.Add(MyData)
        Next

        Dim ReportName As String = ""
        If DefaultItemTransferInInvoice IsNot Nothing Then ReportName = DefaultItemTransferInInvoice.FileName
        If InvoiceFileName IsNot Nothing Then ReportName = InvoiceFileName
        If InStr(ReportName, ".repx", CompareMethod.Text) <= 0 Then ReportName &= ".repx"
        ReportName = MySettings.ReportFolder & "\" & ReportName
        If Not My.Computer.FileSystem.FileExists(ReportName) Then
            ShowReportNotFindWarning()
            Return
        End If

        Dim InvoiceNoToPrint As String = If(EditedObject IsNot Nothing, EditedObject.ItemTransferInNo, TransferNoMultiTypeTextBox.Text)
        Dim Opened = From x In My.Application.OpenForms.OfType(Of ReportForm)() Where x.IsInvoice AndAlso x.InvoiceType = ReportForm.InvoiceTypes.ItemTransferIn AndAlso x.InvoiceNo = InvoiceNoToPrint
        If isPreview AndAlso Opened.Count > 0 Then
            MainForm.TabControl1.SelectForm(Opened.ToList(0))
            Return
        End If
        Dim MyReportView As New ReportForm
        MyReportView.InvoiceType = ReportForm.InvoiceTypes.ItemTransferIn
        MyReportView.IsInvoice = True
        MyReportView.InvoiceNo = InvoiceNoToPrint
        MyReportView.ReportPath = ReportName
        Dim report As New DevExpress.XtraReports.UI.XtraReport
        report.LoadLayout(ReportName)
        report.DataSource = MyListPrint
        MyReportView.DocumentViewer1.DocumentSource = report
        If isPreview Then
            ShowForm(MyReportView, Nothing)
            SelectForm(MyReportView)
        Else
            MyReportView.PrintReport()
            MyReportView.Dispose()
        End If
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Save(False, False)
    End Sub
    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Save(True, False)
    End Sub
    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub
    Private Sub PreviewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreviewToolStripMenuItem.Click
        ' With the drop-down open and templates listed, the user picks one from the submenu.
        If SplitExpand AndAlso PreviewToolStripMenuItem.DropDownItems.Count <> 0 Then Exit Sub
        Print(True)
    End Sub
    Private SplitExpand As Boolean = False
    Private Sub SplitButton2_DropDownClosing(ByVal sender As Object, ByVal e As ToolStripDropDownClosingEventArgs) Handles SplitButton2.DropDownClosing
        SplitExpand = False
    End Sub
    Private Sub SplitButton2_DropDownOpened(sender As Object, e As EventArgs) Handles SplitButton2.DropDownOpened
        SplitExpand = True
    End Sub
    Private Sub PrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintToolStripMenuItem.Click
        Print(False)
    End Sub
    Private Sub SavePrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SavePrintToolStripMenuItem.Click
        Save(False, True)
    End Sub
End Class
