' Shows EFaktur records from the database in a DevExpress grid tab page and routes toolbar,
' keyboard, mouse and column-menu actions to shared helpers. RefreshData binds a freshly selected
' table and then runs QuickFilter, which applies the filter text box and updates the row count in
' the main form's status bar; Filter chooses between that full reload and an in-memory filter. On
' load, permissions decide which toolbar buttons show and the data is bound. A saved layout is
' then restored before RenameColumn fills in display formats, so formats that came from the layout
' are kept. Column-menu items carry their grid column in Tag, and each handler reads it back from
' the sender. The last right-clicked row is kept in AccHis for the history menu, and deletes and
' edits pass grid rows, converted to EFaktur objects where needed, to the data layer.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel.Linq

Public Class EFakturTabPage
    Implements TabPageInterface
    ''' <summary>
    ''' Holds the EFaktur for the row last right-clicked. RowcellRightClick sets it and
    ''' HistoryUbahToolStripMenuItem_Click reads it. Nothing clears it afterwards, so it keeps the
    ''' last right-clicked row until the next right-click replaces it.
    ''' </summary>
    Dim AccHis As EFaktur = Nothing
    ''' <summary>
    ''' Filters the rows already bound to the grid with the text box value, without going to the
    ''' database, then refreshes the status-bar count so it matches the filtered view.
    ''' </summary>
    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        ' Must run after the filter is applied, because SetInfo reads GridView1.DataRowCount,
        ' which depends on the current filter.
        SetInfo()
    End Sub

    ''' <summary>
    ''' With RefreshWhenQuickFilter on, every filter request reloads the whole table; RefreshData
    ''' itself ends in QuickFilter, so the filter is still applied. With it off, only the in-memory
    ''' rows are filtered.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    ''' <summary>
    ''' Reloads all EFaktur rows and rebinds the grid. Calls made before the grid control has a
    ''' window handle do nothing at all, including the status updates.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            ' The loading status is skipped during initialization, but SetStatusReady below still
            ' runs in every case where the handle exists.
            If Not IsInitializing Then
                SetStatusLoading()
            End If
            ' Replacing DataSource discards the previous rows entirely, so any in-memory filter
            ' has to be applied again on the next line.
            GridControl1.DataSource = SQL.SelectTable(Of EFaktur)(Nothing)
            QuickFilter()
            SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Order matters here: the data is bound before the layout is restored, so the grid has columns
    ''' for the layout to act on. RenameColumn runs after the restore, so it only formats columns
    ''' whose format the layout left empty.
    ''' </summary>
    Private Sub EFakturTabPage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' CanDelete returns an authorization level and is compared against AuthorizeType.None.
        ' CanInsert and CanUpdate on the next lines are assigned straight to Visible.
        If SQL.CanDelete(thisModule, ObjectTypes.Transaction) = AuthorizeType.None Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Transaction)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Transaction)
        SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        SetButtonBackColor()
        RefreshData()
        AddColumn(GridView1)

        ' The same LayoutName path is written by SaveLayout, so a layout saved from the toolbar is
        ' the one restored here on the next load. Without that file, the default column hiding
        ' applies instead.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If
        ' The main-form list and tool-strip settings are applied after the layout, so they are not
        ' overwritten by the restored XML.
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        RenameColumn(GridView1)
        setDefaultGridview(GridView1)
    End Sub
    Public Sub AddColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn
    End Sub

    ''' <summary>
    ''' Handler for the "add column" menu item. The column the menu was opened on travels in the
    ''' item's Tag and is handed to the shared helper.
    ''' </summary>
    Public Sub AddUnboundColumn(sender As Object, e As System.EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = item.Tag
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub
    ''' <summary>
    ''' Builds a column-menu item whose click handler depends on the caption. The three freeze
    ''' captions get their own handlers, and every other caption, including the rename caption, is
    ''' wired to RenameHeader.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim result As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case freezeLeftCaption
                result = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf Me.freezeLeft)
            Case freezeRightCaption
                result = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf Me.freezeRight)
            Case unFreezeCaption
                result = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf Me.unFreeze)
            Case Else
                result = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf Me.RenameHeader)
        End Select
        ' The clicked column is stored in Tag because DXMenuItem click handlers only receive the
        ' sender. Every freeze, format and remove handler below recovers the column from it.
        result.Tag = Column
        Return result
    End Function
    Private Sub freezeLeft(sender As Object, e As System.EventArgs)
        ' Senders of any other type are ignored, so these handlers do nothing if wired to anything
        ' but a DXMenuItem.
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = item.Tag
            SetFreezeLeft(GridView1, column)
        End If
    End Sub

    ''' <summary>
    ''' Offered instead of the freeze items only when the column is already fixed to the left or
    ''' right; see GridViewPopupMenuShowing.
    ''' </summary>
    Private Sub unFreeze(sender As Object, e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = item.Tag
            BISGlobalFunction.UnFreeze(GridView1, column)
        End If
    End Sub

    Private Sub freezeRight(sender As Object, e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = item.Tag
            SetFreezeRight(GridView1, column)
        End If
    End Sub
    ''' <summary>
    ''' Like CreateDXMenuItem, but the item always calls AddUnboundColumn, with the column carried
    ''' in Tag.
    ''' </summary>
    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim result As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf Me.AddUnboundColumn)
        result.Tag = Column
        Return result
    End Function
    ''' <summary>
    ''' The resulting item is only added to the menu for DateTime, Integer, Decimal and Byte
    ''' columns, the same types that FormatColumn maps to a format type.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim result As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf Me.FormatColumn)
        result.Tag = Column
        Return result
    End Function
    ''' <summary>
    ''' This item is only added for columns that IsFieldUnboundExpression accepts, so removal is
    ''' offered only for columns of that kind.
    ''' </summary>
    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim result As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf Me.RemoveField)
        result.Tag = Column
        Return result
    End Function

    Private Sub RemoveField(sender As Object, e As System.EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = item.Tag
            ' The Tag can be Nothing if the item was created without a column; in that case
            ' nothing is removed.
            If Column IsNot Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Asks the user for a format string through FormatColumnResult, then picks the format type
    ''' from the column's data type. For example, a Decimal column gets Numeric and a DateTime
    ''' column gets DateTime. A column of any other type keeps FormatType None, so the string is
    ''' stored but the grid does not treat it as a numeric or date pattern.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As System.EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = item.Tag
            Dim myFormatString As String = FormatColumnResult(Column)
            Dim myFormatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If Column.ColumnType Is GetType(DateTime) Then 'Date Column
                myFormatType = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType Is GetType(Integer) Or Column.ColumnType Is GetType(Decimal) Or Column.ColumnType Is GetType(Byte) Then 'Number Column
                myFormatType = DevExpress.Utils.FormatType.Numeric
            End If
            Column.DisplayFormat.FormatType = myFormatType
            Column.DisplayFormat.FormatString = myFormatString
            ' Sets the same string again on the column found by field name in GridView1's own
            ' collection, so the view's column is updated even if the tagged column object
            ' differs.
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = myFormatString
        End If
    End Sub


    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewEFaktur()
    End Sub

    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    Public Sub DefaultHideColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub

    ''' <summary>
    ''' The deletion runs in a fixed order: module access check, delete-permission check, a quick
    ''' exit on an empty grid, the confirmation prompt, collection of rows, conversion to EFaktur,
    ''' one batched delete call, and a reload only on success. IsFromKeyPress is True from the
    ''' Delete key, which also allows the focused row to be used when nothing is selected.
    ''' </summary>
    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        ' Having the module at all and having delete rights are separate checks. Either one
        ' failing shows the same no-access message and stops before any prompt.
        If Not SQL.HasModule(thisModule, ObjectTypes.Transaction) Then
            MessageBox.ShowNoAccess()
            Return
        End If
        If SQL.CanDelete(thisModule, ObjectTypes.Transaction) = AuthorizeType.None Then
            MessageBox.ShowNoAccess()
            Return
        End If
        If GridView1.DataRowCount = 0 Then
            Return
        End If
        ' The prompt appears only when there is a selection or a focused row. Answering No aborts
        ' before anything is collected.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt() = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        Dim Result As Boolean = False

        Dim SelectedRows As Generic.List(Of Object) = New Generic.List(Of Object)
        Dim r As Integer
        ' In the key-press case, a keyboard delete with no explicit selection falls back to the
        ' single focused row. The toolbar path below uses only selected rows.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each i As Integer In GridView1.GetSelectedRows
                    ' Group rows are skipped because GetRow on them does not return a data record.
                    ' For example, a selection holding a group header and two data rows yields two
                    ' items.
                    If GridView1.IsGroupRow(i) Then
                    Else
                        r = i
                        SelectedRows.Add(GridView1.GetRow(r))
                    End If
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then SelectedRows.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each i As Integer In GridView1.GetSelectedRows
                If GridView1.IsGroupRow(i) Then
                Else
                    r = i
                    SelectedRows.Add(GridView1.GetRow(r))
                End If
            Next
        End If

        Dim Items As Generic.List(Of EFaktur) = New Generic.List(Of ZENTAVIO.EFaktur)
        ' Grid rows may come back as DataRowView, DataRow or already-typed objects, depending on
        ' what the grid is bound to. Each one is converted into an EFaktur so the delete call gets
        ' a uniform list.
        For Each obj In SelectedRows
            ' The loading status is set once per collected row, not once per call; SetStatusReady
            ' after the loop resets it.
            If Not IsInitializing Then
                SetStatusLoading()
            End If
            Dim o As EFaktur = Nothing
            If TypeOf obj Is DataRowView Then
                o = LinQDataset.DataRowToObject(Of EFaktur)(CType(obj, DataRowView).Row)
            ElseIf TypeOf obj Is DataRow Then
                o = LinQDataset.DataRowToObject(Of EFaktur)(obj)
            Else
                ' Anything that is neither a DataRowView nor a DataRow is assigned directly, so it
                ' must already be an EFaktur or the assignment fails at run time.
                o = obj
            End If
            Items.Add(o)
        Next

        If Items IsNot Nothing AndAlso Items.Count > 0 Then
            ' All collected records go to the delete routine in one call. Only a True result marks
            ' success.
            If SQL.DeleteEFakturWithSP(Items, Nothing, True) Then
                Result = True
            End If
        End If

        SetStatusReady()
        ' The grid is reloaded only when the delete reported success. On failure, the rows stay as
        ' they were on screen.
        If Result Then
            RefreshData()
        End If
    End Sub

    Public Sub GridviewCheckBoxSelectorColumnName(e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
    End Sub

    ''' <summary>
    ''' The file name is fixed and prefixed by LayoutFolder. It is shared by the restore in Load and
    ''' by SaveLayout, so both read and write the same XML.
    ''' </summary>
    Public ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "eFaktur.xml"
        End Get
    End Property

    ''' <summary>
    ''' Sets default display formats for the known EFaktur date and amount columns. Each block skips
    ''' a column the grid does not have, because Item returns Nothing, and changes a column only
    ''' while its FormatType is still None. A format restored from the layout file or set through
    ''' FormatColumn is therefore never overwritten.
    ''' </summary>
    Public Sub RenameColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        ' Date columns get FormatType DateTime with MySettings.DateFormat, so all dates follow the
        ' user's configured pattern.
        If grid.Columns.Item(DbColumns.SPTDate) IsNot Nothing Then
            If grid.Columns.Item(DbColumns.SPTDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.SPTDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns.Item(DbColumns.SPTDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If

        If grid.Columns.Item(DbColumns.FromPeriode) IsNot Nothing Then
            If grid.Columns.Item(DbColumns.FromPeriode).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.FromPeriode).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns.Item(DbColumns.FromPeriode).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If

        If grid.Columns.Item(DbColumns.ToPeriode) IsNot Nothing Then
            If grid.Columns.Item(DbColumns.ToPeriode).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.ToPeriode).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns.Item(DbColumns.ToPeriode).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If


        ' Amount columns get FormatType Numeric with MySettings.CurrencyFormat.
        If grid.Columns.Item(DbColumns.PPNPajakKeluaranDigunggung) IsNot Nothing Then
            If grid.Columns.Item(DbColumns.PPNPajakKeluaranDigunggung).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.PPNPajakKeluaranDigunggung).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns.Item(DbColumns.PPNPajakKeluaranDigunggung).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If

        If grid.Columns.Item(DbColumns.DPPPajakKeluaranDigunggung) IsNot Nothing Then
            If grid.Columns.Item(DbColumns.DPPPajakKeluaranDigunggung).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.DPPPajakKeluaranDigunggung).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns.Item(DbColumns.DPPPajakKeluaranDigunggung).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If

        If grid.Columns.Item(DbColumns.PPNBMPajakKeluaranDigunggung) IsNot Nothing Then
            If grid.Columns.Item(DbColumns.PPNBMPajakKeluaranDigunggung).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.PPNBMPajakKeluaranDigunggung).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns.Item(DbColumns.PPNBMPajakKeluaranDigunggung).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If

        'PenyerahanBarangKenaPajakPercent
        If grid.Columns.Item(DbColumns.PenyerahanBarangKenaPajakPercent) IsNot Nothing Then
            ' The percent columns also receive CurrencyFormat, so they display with the same
            ' pattern as the amount columns.
            If grid.Columns.Item(DbColumns.PenyerahanBarangKenaPajakPercent).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.PenyerahanBarangKenaPajakPercent).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns.Item(DbColumns.PenyerahanBarangKenaPajakPercent).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If

        'PenyerahanBarangKenaPajakAmount
        If grid.Columns.Item(DbColumns.PenyerahanBarangKenaPajakAmount) IsNot Nothing Then
            If grid.Columns.Item(DbColumns.PenyerahanBarangKenaPajakAmount).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.PenyerahanBarangKenaPajakAmount).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns.Item(DbColumns.PenyerahanBarangKenaPajakAmount).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If

        'PenyerahanBarangKenaPajakTotal
        If grid.Columns.Item(DbColumns.PenyerahanBarangKenaPajakTotal) IsNot Nothing Then
            If grid.Columns.Item(DbColumns.PenyerahanBarangKenaPajakTotal).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.PenyerahanBarangKenaPajakTotal).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns.Item(DbColumns.PenyerahanBarangKenaPajakTotal).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If

        'PenyerahanJasaKenaPajakPercent
        If grid.Columns.Item(DbColumns.PenyerahanJasaKenaPajakPercent) IsNot Nothing Then
            If grid.Columns.Item(DbColumns.PenyerahanJasaKenaPajakPercent).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.PenyerahanJasaKenaPajakPercent).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns.Item(DbColumns.PenyerahanJasaKenaPajakPercent).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If

        'PenyerahanJasaKenaPajakAmount
        If grid.Columns.Item(DbColumns.PenyerahanJasaKenaPajakAmount) IsNot Nothing Then
            If grid.Columns.Item(DbColumns.PenyerahanJasaKenaPajakAmount).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.PenyerahanJasaKenaPajakAmount).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns.Item(DbColumns.PenyerahanJasaKenaPajakAmount).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If

        'PenyerahanJasaKenaPajakTotal
        If grid.Columns.Item(DbColumns.PenyerahanJasaKenaPajakTotal) IsNot Nothing Then
            If grid.Columns.Item(DbColumns.PenyerahanJasaKenaPajakTotal).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.PenyerahanJasaKenaPajakTotal).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns.Item(DbColumns.PenyerahanJasaKenaPajakTotal).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If

        'KompensasiKelebihanPPNMasaPajakSebelumnya
        If grid.Columns.Item(DbColumns.KompensasiKelebihanPPNMasaPajakSebelumnya) IsNot Nothing Then
            If grid.Columns.Item(DbColumns.KompensasiKelebihanPPNMasaPajakSebelumnya).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.KompensasiKelebihanPPNMasaPajakSebelumnya).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns.Item(DbColumns.KompensasiKelebihanPPNMasaPajakSebelumnya).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If

        'TotalDPP
        If grid.Columns.Item(DbColumns.TotalDPP) IsNot Nothing Then
            If grid.Columns.Item(DbColumns.TotalDPP).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.TotalDPP).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns.Item(DbColumns.TotalDPP).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If

        'TotalPPN
        If grid.Columns.Item(DbColumns.TotalPPN) IsNot Nothing Then
            If grid.Columns.Item(DbColumns.TotalPPN).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.TotalPPN).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns.Item(DbColumns.TotalPPN).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If

        'TotalPaid
        If grid.Columns.Item(DbColumns.TotalPaid) IsNot Nothing Then
            If grid.Columns.Item(DbColumns.TotalPaid).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.TotalPaid).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns.Item(DbColumns.TotalPaid).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If

        'PPNBayarValue
        If grid.Columns.Item(DbColumns.PPNBayarValue) IsNot Nothing Then
            If grid.Columns.Item(DbColumns.PPNBayarValue).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.PPNBayarValue).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns.Item(DbColumns.PPNBayarValue).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If

        'PPNBayarSPTDibetulkan
        If grid.Columns.Item(DbColumns.PPNBayarSPTDibetulkan) IsNot Nothing Then
            If grid.Columns.Item(DbColumns.PPNBayarSPTDibetulkan).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.PPNBayarSPTDibetulkan).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns.Item(DbColumns.PPNBayarSPTDibetulkan).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If

        'PPNBayarKarenaPembetulanValue
        If grid.Columns.Item(DbColumns.PPNBayarKarenaPembetulanValue) IsNot Nothing Then
            If grid.Columns.Item(DbColumns.PPNBayarKarenaPembetulanValue).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.PPNBayarKarenaPembetulanValue).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns.Item(DbColumns.PPNBayarKarenaPembetulanValue).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If

        'JumlahDasarPenganaanPajak
        If grid.Columns.Item(DbColumns.JumlahDasarPenganaanPajak) IsNot Nothing Then
            If grid.Columns.Item(DbColumns.JumlahDasarPenganaanPajak).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.JumlahDasarPenganaanPajak).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns.Item(DbColumns.JumlahDasarPenganaanPajak).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If

        'JumlahDasarPenganaanPajakLunasDate
        If grid.Columns.Item(DbColumns.JumlahDasarPenganaanPajakLunasDate) IsNot Nothing Then
            ' A date column among the amount columns. Like the other date fields, it takes
            ' DateFormat rather than CurrencyFormat.
            If grid.Columns.Item(DbColumns.JumlahDasarPenganaanPajakLunasDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.JumlahDasarPenganaanPajakLunasDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns.Item(DbColumns.JumlahDasarPenganaanPajakLunasDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If

        'PembayaranKembaliLunasDate
        If grid.Columns.Item(DbColumns.PembayaranKembaliLunasDate) IsNot Nothing Then
            If grid.Columns.Item(DbColumns.PembayaranKembaliLunasDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.PembayaranKembaliLunasDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns.Item(DbColumns.PembayaranKembaliLunasDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If

        'PajakJualBarangMewahPPNBmPungutSendiri
        If grid.Columns.Item(DbColumns.PajakJualBarangMewahPPNBmPungutSendiri) IsNot Nothing Then
            If grid.Columns.Item(DbColumns.PajakJualBarangMewahPPNBmPungutSendiri).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.PajakJualBarangMewahPPNBmPungutSendiri).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns.Item(DbColumns.PajakJualBarangMewahPPNBmPungutSendiri).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If

        'PajakJualBarangMewahPPNBmBayar
        If grid.Columns.Item(DbColumns.PajakJualBarangMewahPPNBmBayar) IsNot Nothing Then
            If grid.Columns.Item(DbColumns.PajakJualBarangMewahPPNBmBayar).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.PajakJualBarangMewahPPNBmBayar).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns.Item(DbColumns.PajakJualBarangMewahPPNBmBayar).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If

        'PajakJualBarangMewahPPNBmBayarSPTDibetulkan
        If grid.Columns.Item(DbColumns.PajakJualBarangMewahPPNBmBayarSPTDibetulkan) IsNot Nothing Then
            If grid.Columns.Item(DbColumns.PajakJualBarangMewahPPNBmBayarSPTDibetulkan).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.PajakJualBarangMewahPPNBmBayarSPTDibetulkan).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns.Item(DbColumns.PajakJualBarangMewahPPNBmBayarSPTDibetulkan).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If

        'PajakJualBarangMewahPPNBmBayarKarenaPembetulan
        If grid.Columns.Item(DbColumns.PajakJualBarangMewahPPNBmBayarKarenaPembetulan) IsNot Nothing Then
            If grid.Columns.Item(DbColumns.PajakJualBarangMewahPPNBmBayarKarenaPembetulan).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.PajakJualBarangMewahPPNBmBayarKarenaPembetulan).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns.Item(DbColumns.PajakJualBarangMewahPPNBmBayarKarenaPembetulan).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If

        'PajakJualBarangMewahPPNBmLunasDate
        If grid.Columns.Item(DbColumns.PajakJualBarangMewahPPNBmLunasDate) IsNot Nothing Then
            If grid.Columns.Item(DbColumns.PajakJualBarangMewahPPNBmLunasDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.PajakJualBarangMewahPPNBmLunasDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns.Item(DbColumns.PajakJualBarangMewahPPNBmLunasDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If

        'CreatedDate
        If grid.Columns.Item(DbColumns.CreatedOn) IsNot Nothing Then
            ' The record timestamps use the same date format as the business dates, unless the
            ' layout already set one.
            If grid.Columns.Item(DbColumns.CreatedOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.CreatedOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns.Item(DbColumns.CreatedOn).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If

        'DateUpdate
        If grid.Columns.Item(DbColumns.UpdateOn) IsNot Nothing Then
            If grid.Columns.Item(DbColumns.UpdateOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.UpdateOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns.Item(DbColumns.UpdateOn).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If
    End Sub

    Public Sub RenameHeader(sender As Object, e As System.EventArgs) Implements TabPageInterface.RenameHeader
    End Sub

    ''' <summary>
    ''' Called from GridView1_RowCellClick on every cell click. It acts only on a left-button click
    ''' reported with Clicks = 2 and opens the focused row, in whatever row type the grid holds, in
    ''' the edit form.
    ''' </summary>
    Public Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            'Left Click
            If e.Clicks = 2 Then
                'double click
                Dim o As Object = GridView1.GetFocusedRow
                EditEFakturForm(o)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the change history for the row captured by the last right-click. When no right-click
    ''' has yet produced a record, nothing happens.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            DataLogHistory(AccHis)
        End If
    End Sub

    ''' <summary>
    ''' Also called on every cell click, but only a right-button click proceeds. The focused row is
    ''' converted into an EFaktur and kept in AccHis, and the context menu opens at the click
    ''' position on the grid control only when that produced a record.
    ''' </summary>
    Public Sub RowcellRightClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            'Right click
            Dim o As Object = GridView1.GetFocusedRow()
            ' DataRow and DataRowView are converted through SQL.ConvertToObject. This is a
            ' different converter from the LinQDataset.DataRowToObject used by DeleteObject.
            If TypeOf o Is DataRow Then
                Dim Row As DataRow = o
                AccHis = SQL.ConvertToObject(Of ZENTAVIO.EFaktur)(Row)
            ElseIf TypeOf o Is DataRowView Then
                Dim Row As DataRowView = o
                AccHis = SQL.ConvertToObject(Of ZENTAVIO.EFaktur)(Row.Row)
            Else
                AccHis = o
            End If
            If Not AccHis Is Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub

    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub

    ''' <summary>
    ''' Colours the vertical toolbar with the main form's theme colour, so it matches the rest of
    ''' the application.
    ''' </summary>
    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        Me.VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        ' The info label is cleared, and the count reflects GridView1.DataRowCount, which counts
        ' data rows in the view, not group rows.
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub
    ''' <summary>
    ''' All permission checks on this page use the EFaktur module with the Transaction object type.
    ''' </summary>
    Public ReadOnly Property thisModule() As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.EFaktur
        End Get
    End Property
    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    ''' <summary>
    ''' Opens an edit form for each selected data row, skipping group rows, and unselects each row
    ''' after opening it. GetSelectedRows returns an array before the loop starts, so unselecting
    ''' inside the loop does not change what is iterated.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each i As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(i) Then
            Else
                EditEFakturForm(GridView1.GetRow(i))
                GridView1.UnselectRow(i)
            End If
        Next
    End Sub

    ''' <summary>
    ''' The Delete key passes True, so the focused row is used when nothing is selected.
    ''' </summary>
    Private Sub GridView1_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    ''' <summary>
    ''' The toolbar delete passes False, so only explicitly selected rows are collected.
    ''' </summary>
    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        ' IsMultiSelect is passed along, so the shared helper can tell whether the grid allows a
        ' row selection.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    ''' <summary>
    ''' The checkbox state drives MainForm.SelectAll, which selects or clears rows in GridView1 to
    ''' match.
    ''' </summary>
    Private Sub SelectAllCheckbox_CheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub
    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub
    Private Sub FilterMultiTypeTextBox_TextChanged(sender As System.Object, e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        ' With PressEnterToSearch off, every keystroke filters. If RefreshWhenQuickFilter is also
        ' on, each keystroke reloads the whole table from the database, so typing five characters
        ' means five reloads.
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub
    Private Sub GridView1_PopupMenuShowing(sender As System.Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    ''' <summary>
    ''' Both handlers receive every click. Each one checks the button itself, so a left double-click
    ''' opens the editor and a right click opens the context menu, never both.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    ''' <summary>
    ''' Extends only the column-header menu, and only when it belongs to a column. The items added
    ''' are rename, change type, add column, remove for unbound-expression columns, format for date
    ''' and numeric types, and either unfreeze or both freeze options. For example, a Decimal column
    ''' fixed to the left gets rename, change type, add column, format and unfreeze.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(sender As System.Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim menu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = e.Menu
            If menu.Column IsNot Nothing Then
                menu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, menu.Column))
                ' This item is built inline rather than through a factory method. Its Tag still
                ' carries the column, which ChangeColumnTypeFunc reads from the sender.
                Dim item As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf Me.ChangeColumnTypeHeader)
                item.Tag = menu.Column
                menu.Items.Add(item)
                menu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, menu.Column))
                If IsFieldUnboundExpression(menu.Column) Then
                    menu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, menu.Column))
                End If
                If menu.Column.ColumnType Is GetType(DateTime) Or menu.Column.ColumnType Is GetType(Integer) Or menu.Column.ColumnType Is GetType(Decimal) Or menu.Column.ColumnType Is GetType(Byte) Then
                    menu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, menu.Column))
                End If
                ' A column that is already fixed on either side offers only unfreeze. An unfixed
                ' column offers both freeze directions.
                If menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    menu.Items.Add(CreateDXMenuItem(unFreezeCaption, menu.Column))
                Else
                    menu.Items.Add(CreateDXMenuItem(freezeLeftCaption, menu.Column))
                    menu.Items.Add(CreateDXMenuItem(freezeRightCaption, menu.Column))
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' After the column type is changed, the table is reloaded and the quick filter applied again,
    ''' so the grid shows fresh data under the changed column type.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As System.EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub
End Class
