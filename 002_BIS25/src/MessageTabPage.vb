' Shows stored messages in a DevExpress grid whose rows and columns depend on the node picked in a
' folder tree. On load the page reads the folder records, builds a tree with a Messages root over
' Inbox, Folders and Sent Items, docks it in NavigateBar1, selects Inbox and fills the grid.
' RefreshData rebuilds the columns, builds a WHERE clause from the selected node, loads rows
' through GlobalModule.SQL.SelectInherit and reapplies the text filter. Tree selection, the
' refresh button and the filter box all lead to RefreshData or QuickFilter, and double-clicking a
' message opens a ChatForm for the contact with that phone number.
Imports IxroRel
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.BISGlobal
Imports MT.WindowsUI.NavigationPane
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils
Imports DevExpress.XtraCharts
Imports DevExpress.Utils.Menu
Imports DevExpress.Data
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraEditors
Imports IxroRel.AdoNetOOP
Imports ZENTAVIO.AlriVio.Query
Imports DevExpress.XtraGrid
Public Class MessageTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' Module kind of this page, returned through the ModuleType property to callers of
    ''' TabPageInterface.
    ''' </summary>
    Public ReadOnly ThisModule As ModuleItemTypes = ModuleItemTypes.MessageTabPage
    ''' <summary>
    ''' Holds the message from the last double-clicked grid row; it stays Nothing until the first
    ''' double click and is replaced on each later one.
    ''' </summary>
    Private _EditedObject As ZENTAVIO.Message
    Private IsFormLoad As Boolean = False


    ''' <summary>
    ''' ParentNo Treeview
    ''' </summary>
    ''' <remarks></remarks>
    Friend InboxTreeNode As New TreeNode("Inbox")
    ''' <summary>
    ''' Each folder node takes its text, tooltip and image from the matching folder record in
    ''' InitMessageTreeView; if no record matches, it keeps the caption given here.
    ''' </summary>
    Friend FoldersTreeNode As New TreeNode("Folders")
    Friend TemplatesTreeNode As New TreeNode("Templates")
    Friend DraftsTreeNode As New TreeNode("Draft")
    Friend OutboxTreeNode As New TreeNode("Outbox")
    Friend SentItemTreeNode As New TreeNode("Sent Items")
    Friend ReportTreeNode As New TreeNode("Reports")
    ''' <summary>
    ''' Root node, created with no text; InitMessageTreeView names it and hangs the folder nodes
    ''' under it. Selecting it lists both incoming and sent messages.
    ''' </summary>
    Friend MessagesTreeNode As New TreeNode
    ''' <summary>
    ''' Declared WithEvents so that the Handles clauses for AfterSelect and NodeMouseClick bind to
    ''' it; it is built in code and placed into NavigateBar1 when the page loads.
    ''' </summary>
    Friend WithEvents MessagesTreeView As New TreeView

    Public Sub New()
        InitializeComponent()
        ' AreaTabPage_Load has no Handles clause, so it only runs because it is attached here.
        AddHandler Me.Load, AddressOf AreaTabPage_Load
    End Sub

    Public Property EditedObject() As ZENTAVIO.Message
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As ZENTAVIO.Message)
            _EditedObject = value
        End Set
    End Property

    ''' <summary>
    ''' Initialize Tree view
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitMessageTreeView(ByVal Fol As List(Of ZENTAVIO.Folder))
        MessagesTreeView.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))

        ' MessagesTreeView
        Me.MessagesTreeView.Name = "MessagesTreeView"

        Me.MessagesTreeView.ShowLines = False
        Me.MessagesTreeView.TabIndex = 0
        Me.MessagesTreeView.ShowNodeToolTips = True
        Me.MessagesTreeView.LabelEdit = True
        ' Each node's ImageIndex is its FolderNo, so the images in MessagesIconImageList must be
        ' ordered by folder number, with index 0 used for the root.
        Me.MessagesTreeView.ImageList = MessagesIconImageList
        Me.MessagesTreeView.HideSelection = False
        Me.MessagesTreeView.AllowDrop = True
        ' The query is deferred: Count runs it once, and ToList(0) runs it again and takes the
        ' first match. If several folders share a FolderNo the first one wins; if none matches,
        ' the node keeps its default caption. The same variable is reused for each later folder
        ' number.
        Dim Inbox = From p In Fol Where p.FolderNo = EnumFolder.Inbox Select p
        If Inbox.Count > 0 Then
            Dim Inb = Inbox.ToList(0)
            InboxTreeNode.Name = Inb.FolderNo.ToString
            InboxTreeNode.Text = Inb.FolderName
            InboxTreeNode.ToolTipText = "Saved all incoming messages that have been received"
            InboxTreeNode.ImageIndex = Inb.FolderNo
            InboxTreeNode.SelectedImageIndex = Inb.FolderNo
        End If
        Inbox = From p In Fol Where p.FolderNo = EnumFolder.Folders Select p
        If Inbox.Count > 0 Then
            Dim Inb = Inbox.ToList(0)
            FoldersTreeNode.Name = Inb.FolderNo.ToString
            FoldersTreeNode.Text = Inb.FolderName
            FoldersTreeNode.ToolTipText = "Folders to save the messages"
            FoldersTreeNode.SelectedImageIndex = Inb.FolderNo
            FoldersTreeNode.ImageIndex = Inb.FolderNo
            ' Only the Folders node carries its folder record in Tag; every other node is
            ' identified by reference in RefreshData, AddColumn, RowStyle and RowCellDoubleClick.
            FoldersTreeNode.Tag = Inb
        End If
        Inbox = From p In Fol Where p.FolderNo = EnumFolder.Template Select p
        If Inbox.Count > 0 Then
            Dim Inb = Inbox.ToList(0)
            TemplatesTreeNode.Name = Inb.FolderNo.ToString
            TemplatesTreeNode.Text = Inb.FolderName
            TemplatesTreeNode.ToolTipText = "Message templates that can be used to send message"
            TemplatesTreeNode.ImageIndex = Inb.FolderNo
            TemplatesTreeNode.SelectedImageIndex = Inb.FolderNo
        End If
        Inbox = From p In Fol Where p.FolderNo = EnumFolder.Draft Select p
        If Inbox.Count > 0 Then
            Dim Inb = Inbox.ToList(0)
            DraftsTreeNode.Name = Inb.FolderNo.ToString
            DraftsTreeNode.Text = Inb.FolderName
            DraftsTreeNode.ToolTipText = "Messages that have not been sent"
            DraftsTreeNode.ImageIndex = Inb.FolderNo
            DraftsTreeNode.SelectedImageIndex = Inb.FolderNo
        End If
        Inbox = From p In Fol Where p.FolderNo = EnumFolder.SentItems Select p
        If Inbox.Count > 0 Then
            Dim Inb = Inbox.ToList(0)
            SentItemTreeNode.Name = Inb.FolderNo.ToString
            SentItemTreeNode.Text = Inb.FolderName
            SentItemTreeNode.ToolTipText = "Messages that have been sent"
            SentItemTreeNode.ImageIndex = Inb.FolderNo
            SentItemTreeNode.SelectedImageIndex = Inb.FolderNo
        End If
        Inbox = From p In Fol Where p.FolderNo = EnumFolder.Reports Select p
        If Inbox.Count > 0 Then
            Dim Inb = Inbox.ToList(0)
            ReportTreeNode.Name = Inb.FolderNo.ToString
            ReportTreeNode.Text = Inb.FolderName
            ReportTreeNode.ToolTipText = "Saved all reports that have been received"
            ReportTreeNode.ImageIndex = Inb.FolderNo
            ReportTreeNode.SelectedImageIndex = Inb.FolderNo
        End If

        ' Name is a string, so the number -1 is stored as the text "-1".
        MessagesTreeNode.Name = -1
        MessagesTreeNode.Text = "Messages"
        MessagesTreeNode.ToolTipText = "List all messages"
        MessagesTreeNode.ImageIndex = 0
        MessagesTreeNode.SelectedImageIndex = 0

        ' Only these three nodes go under the root. Templates, Drafts and Reports get their text
        ' set above but are not added to the tree here, and the Outbox node is not configured at
        ' all.
        MessagesTreeNode.Nodes.Add(InboxTreeNode)
        MessagesTreeNode.Nodes.Add(FoldersTreeNode)
        MessagesTreeNode.Nodes.Add(SentItemTreeNode)

        MessagesTreeView.Nodes.Add(MessagesTreeNode)
        ' Expanding right away shows the three child nodes without a click.
        MessagesTreeView.ExpandAll()
    End Sub

    ''' <summary>
    ''' Called from the load handler, from AfterSelect, from the refresh button and from Filter.
    ''' Nothing happens until the grid control has a window handle.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            If Not IsInitializing Then
                SetStatusLoading()
            End If

            ' With no selection the filter falls back to Inbox. AfterSelect is detached while the
            ' node is set, so RefreshData is not run again from inside this call.
            If MessagesTreeView.SelectedNode Is Nothing Then
                RemoveHandler MessagesTreeView.AfterSelect, AddressOf MessagesTreeView_AfterSelect
                MessagesTreeView.SelectedNode = InboxTreeNode
                AddHandler MessagesTreeView.AfterSelect, AddressOf MessagesTreeView_AfterSelect
            End If

            ' Turning off auto-population means the grid shows only the columns AddColumn creates.
            ' Because the columns are cleared on every refresh, any display format set through
            ' FormatColumn and any column added afterwards are lost on the next reload.
            GridView1.OptionsBehavior.AutoPopulateColumns = False
            GridView1.Columns.Clear()
            AddColumn(GridView1)
            ' This must run after AddColumn, because it only formats the MessageTime column when
            ' that column exists.
            RenameColumn(GridView1)

            GridView1.OptionsBehavior.Editable = False

            GridView1.Appearance.OddRow.BackColor = TabpageOddRowBackColor

            ' Non-queued messages only, whatever node is selected.
            Dim where As String = " WHERE " & DbColumns.IsQueue & "=0"

            ' The message type condition depends on the node. For Inbox the clause becomes " WHERE
            ' <IsQueue>=0 AND <Messages>.<MessageTypeNo>=<Incoming>", and the enum is joined in as
            ' its numeric value. The Drafts and Reports branches add nothing, so they list every
            ' non-queued message of any type. Any other node, such as Folders, gets the same
            ' incoming-or-sent condition as the root.
            If MessagesTreeView.SelectedNode Is InboxTreeNode Then
                where &= " AND " & DbTable.Messages & "." & DbColumns.MessageTypeNo & "=" & EnumMessageTypes.Incoming
            ElseIf MessagesTreeView.SelectedNode Is SentItemTreeNode Then
                where &= " AND " & DbTable.Messages & "." & DbColumns.MessageTypeNo & "=" & EnumMessageTypes.Sent
            ElseIf MessagesTreeView.SelectedNode Is MessagesTreeNode Then
                where &= " AND (" & DbTable.Messages & "." & DbColumns.MessageTypeNo & "=" & EnumMessageTypes.Incoming & " OR " & DbTable.Messages & "." & DbColumns.MessageTypeNo & "=" & EnumMessageTypes.Sent & ")"
            ElseIf MessagesTreeView.SelectedNode Is DraftsTreeNode Then
            ElseIf MessagesTreeView.SelectedNode Is ReportTreeNode Then
            Else
                where &= " AND (" & DbTable.Messages & "." & DbColumns.MessageTypeNo & "=" & EnumMessageTypes.Incoming & " OR " & DbTable.Messages & "." & DbColumns.MessageTypeNo & "=" & EnumMessageTypes.Sent & ")"
            End If


            ' The data source is replaced as a whole; RowStyle and RowCellDoubleClick then read
            ' the rows that come back from this call.
            GridControl1.DataSource = GlobalModule.SQL.SelectInherit(EnumSelectInheritType.MessageInherit, where, False)

            ' Reapplies the current filter box text to the new rows and updates the count in the
            ' status bar.
            QuickFilter()

            If Not IsInitializing Then
                SetStatusReady()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Disposing on close releases the grid and the tree view that was created in code.
    ''' </summary>
    Private Sub DaftarSmsTabPages_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

    ''' <summary>
    ''' GotFocus and Activated both rewrite the main form's status labels, so the count shown there
    ''' is this grid's count whenever the page comes forward.
    ''' </summary>
    Private Sub DaftarSmsTabPages_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub
    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' The RefreshWhenQuickFilter setting picks between a full reload from the database (which ends
    ''' with QuickFilter anyway) and filtering only the rows already loaded.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter = True Then
            RefreshData()
        Else
            QuickFilter()
        End If

    End Sub
    ''' <summary>
    ''' Filters the loaded rows by the box text through MainForm, then recounts.
    ''' </summary>
    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub
    ''' <summary>
    ''' DataRowCount counts the data rows left after filtering, so the count follows the filter
    ''' text.
    ''' </summary>
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub
    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' With PressEnterToSearch on, only Enter starts a search; TextChanged below covers the
        ' opposite setting, so each keystroke triggers at most one of the two paths.
        If MySettings.PressEnterToSearch = True AndAlso e.KeyChar = ChrW(Keys.Enter) Then
            Filter()
        End If
    End Sub

    ''' <summary>
    ''' This filters on every text change when PressEnterToSearch is off.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If MySettings.PressEnterToSearch = False Then
            Filter()
        End If
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectAllCheckbox.CheckChanged
        ' Passes the checkbox state to MainForm, which applies it to the rows of GridView1.
        SelectAll()
    End Sub

#Region "Toolbars"

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        ' The toolbar color follows the main form's theme color.
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub
    ''' <summary>
    ''' Columns bind by FieldName to DbColumns names, so the data returned by SelectInherit must
    ''' contain these fields. VisibleIndex sets the left-to-right order, and the captions are shown
    ''' exactly as written.
    ''' </summary>
    Public Shared Sub CreateInboxColumns(ByVal grid As GridView)
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 1, .Caption = "Dari", .FieldName = DbColumns.ContactName})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 2, .Caption = "No Telp", .FieldName = DbColumns.PhoneNumber})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 3, .Caption = "Waktu", .FieldName = DbColumns.MessageTime})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 4, .Caption = "Pesan", .FieldName = DbColumns.Messages})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 5, .Caption = "User", .FieldName = DbColumns.UserName})
    End Sub
    ''' <summary>
    ''' Same columns and order as the inbox set; only the first caption differs.
    ''' </summary>
    Public Shared Sub CreateSentColumns(ByVal grid As GridView)
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 1, .Caption = "Kirim Ke", .FieldName = DbColumns.ContactName})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 2, .Caption = "No Telp", .FieldName = DbColumns.PhoneNumber})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 3, .Caption = "Waktu", .FieldName = DbColumns.MessageTime})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 4, .Caption = "Pesan", .FieldName = DbColumns.Messages})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 5, .Caption = "User", .FieldName = DbColumns.UserName})
    End Sub
    ''' <summary>
    ''' Skips VisibleIndex 3 because drafts get no time column, leaving indices 1, 2, 4 and 5.
    ''' AddColumn does not call this method.
    ''' </summary>
    Public Shared Sub CreateDraftColumn(ByVal grid As GridView)
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 1, .Caption = "Dari", .FieldName = DbColumns.ContactName})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 2, .Caption = "No Telp", .FieldName = DbColumns.PhoneNumber})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 4, .Caption = "Pesan", .FieldName = DbColumns.Messages})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 5, .Caption = "User", .FieldName = DbColumns.UserName})
    End Sub
    ''' <summary>
    ''' Adds a MessageTypeName column at index 4 because this list mixes incoming and sent messages;
    ''' the message and user columns move to 5 and 6.
    ''' </summary>
    Public Shared Sub CreateMessagesColumns(ByVal grid As GridView)
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 1, .Caption = "Nama", .FieldName = DbColumns.ContactName})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 2, .Caption = "No Telp", .FieldName = DbColumns.PhoneNumber})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 3, .Caption = "Waktu", .FieldName = DbColumns.MessageTime})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 4, .Caption = "Tipe", .FieldName = DbColumns.MessageTypeName})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 5, .Caption = "Pesan", .FieldName = DbColumns.Messages})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 6, .Caption = "User", .FieldName = DbColumns.UserName})
    End Sub
    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        ' The grid's multi-select state is passed along with the grid so the shared Save routine
        ' can take it into account.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub
    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        BISGlobalFunction.CreateNewSMS()
    End Sub
    Private Sub NewToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub
    Private Sub SaveToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub
    Private Sub MessagesTreeView_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles MessagesTreeView.AfterSelect
        ' Every change of selection reloads the grid. RefreshData detaches this handler while it
        ' sets a default node itself.
        RefreshData()
    End Sub
    Private Sub MessagesTreeView_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles MessagesTreeView.NodeMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' A TreeView does not select a node on right-click by default; selecting it here
            ' raises AfterSelect, which reloads the grid for that node.
            MessagesTreeView.SelectedNode = e.Node
        End If
    End Sub
    Private Sub PrintToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub
    Private Sub SaveLayoutToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

#End Region

    Private Sub GridView1_RowCellClick(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Every cell click goes to both handlers; RowCellDoubleClick itself checks the click
        ' count, so single clicks do nothing there.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_RowCellStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles GridView1.RowCellStyle
        ' Runs once per cell as the grid paints.
        RowStyle(sender, e)
    End Sub



#Region "Interface Tab Page"


    ''' <summary>
    ''' The grid parameter is ignored and columns always go to GridView1. The branches follow the
    ''' same order as RefreshData, so the columns match the rows loaded; Drafts and Reports get no
    ''' columns.
    ''' </summary>
    Public Sub AddColumn(ByVal grid As GridView) Implements TabPageInterface.AddColumn
        If MessagesTreeView.SelectedNode Is InboxTreeNode Then
            CreateInboxColumns(GridView1)
        ElseIf MessagesTreeView.SelectedNode Is SentItemTreeNode Then
            CreateSentColumns(GridView1)
        ElseIf MessagesTreeView.SelectedNode Is MessagesTreeNode Then
            CreateMessagesColumns(GridView1)
        ElseIf MessagesTreeView.SelectedNode Is DraftsTreeNode Then
        ElseIf MessagesTreeView.SelectedNode Is ReportTreeNode Then
        Else
            CreateMessagesColumns(GridView1)
        End If
    End Sub
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        ' The column travels in Tag so that the click handler can tell which column the menu item
        ' belongs to.
        Dim m As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)
        m.Tag = Column
        Return m
    End Function
    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub
    Public Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Public Sub DefaultHideColumn(ByVal grid As GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject

    End Sub
    Public Sub EditSelected() Implements TabPageInterface.EditSelected

    End Sub

    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        ' Same Tag pattern as CreateDXMenuItem, but the click goes to FormatColumn.
        Dim m As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        m.Tag = Column
        Return m
    End Function
    Public Sub FormatColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.FormatColumn
        ' Reads the target column from the menu item's Tag, gets a format string from
        ' BISGlobalFunction.FormatColumnResult, and applies it with a format type chosen from the
        ' column's data type.
        If TypeOf sender Is DXMenuItem Then
            Dim m = CType(sender, DXMenuItem)
            Dim Column = CType(m.Tag, GridColumn)
            Dim format = BISGlobalFunction.FormatColumnResult(Column)
            Dim DevExpressType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None

            ' Date columns format as DateTime; Integer, Decimal and Byte columns format as
            ' Numeric; any other type, such as String or Double, keeps FormatType.None.
            If Column.ColumnType Is GetType(Date) Then
                DevExpressType = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType Is GetType(Integer) Or Column.ColumnType Is GetType(Decimal) Or Column.ColumnType Is GetType(Byte) Then
                DevExpressType = DevExpress.Utils.FormatType.Numeric
            End If

            Column.DisplayFormat.FormatType = DevExpressType
            Column.DisplayFormat.FormatString = format
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = format
        End If
    End Sub
    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
    End Sub
    Private Sub ChangeColumnTypeHeader(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader

    End Sub

    Private Sub RemoveUnboundColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        ' The column comes from the menu item's Tag; a Nothing Tag is skipped, so the removal only
        ' runs when a column was attached.
        If TypeOf sender Is DXMenuItem Then
            Dim m = CType(sender, DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = m.Tag
            If Column IsNot Nothing Then
                GridView1.Columns.Remove(Column)
            End If

        End If
    End Sub
    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim m As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        m.Tag = Column
        Return m
    End Function
    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim m As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        m.Tag = Column
        Return m
    End Function
    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim m = CType(sender, DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = m.Tag
            ' The column from the menu item's Tag is passed on to the shared
            ' BISGlobalFunction.AddUnboundColumn routine.
            BISGlobalFunction.AddUnboundColumn(Column)
        End If

    End Sub
    Public ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            ' Plain concatenation adds no path separator between LayoutFolder and the file name.
            Return LayoutFolder & "MessageTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        ' Prints GridView1 through the shared routine, with its multi-select state.
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub
    Public Sub RenameColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn

        ' Despite the name, this renames nothing: it only gives the MessageTime column a DateTime
        ' format with the user's LongDateFormat, and it is skipped when that column is absent, as
        ' it is for Drafts.
        If grid.Columns(DbColumns.MessageTime) IsNot Nothing Then
            grid.Columns(DbColumns.MessageTime).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(DbColumns.MessageTime).DisplayFormat.FormatString = MySettings.LongDateFormat
        End If
    End Sub

    Public Sub RenameHeader(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.RenameHeader
    End Sub

    ''' <summary>
    ''' Run when row cellclick dengan Chat Form
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        ' A double left click is recognised here by e.Clicks = 2. Rows under Reports and Drafts
        ' open nothing.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                If MessagesTreeView.SelectedNode Is ReportTreeNode Then
                    Exit Sub
                End If
                If MessagesTreeView.SelectedNode Is DraftsTreeNode Then
                    Exit Sub
                End If
                Dim row = GridView1.GetFocusedRow
                If row Is Nothing Then Exit Sub
                ' The focused row is a DataRowView when the data source is a table, and a Message
                ' object otherwise; both paths leave _EditedObject as a Message.
                If TypeOf row Is DataRowView Then
                    _EditedObject = SQL.ConvertToObject(Of ZENTAVIO.Message)(CType(row, DataRowView).Row)
                Else
                    _EditedObject = CType(row, ZENTAVIO.Message)
                End If
                Dim cf As New ChatForm
                ' The contact is looked up by the message's phone number, and a new ChatForm is
                ' shown without blocking on every double click.
                Dim con = SQL.SelectObject(Of ZENTAVIO.Contact)(DbColumns.PhoneNumber, _EditedObject.PhoneNumber, "")
                cf.Contact = con
                cf.Show()
            End If
        End If
    End Sub

    Public Sub RowcellRightClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick

    End Sub

    ''' <summary>
    ''' Gridview Style when run gridview
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
        ' Negative row handles belong to group or other non-data rows, so only real data rows are
        ' styled.
        If e.RowHandle >= 0 Then
            If MessagesTreeView.SelectedNode Is InboxTreeNode Then
                Dim View As GridView = CType(sender, GridView)
                Dim obj = View.GetRow(e.RowHandle)
                ' The cast assumes the grid's rows are DataRowView, and the HasRead field must
                ' convert to Boolean; unread inbox messages are drawn bold and red.
                Dim dr As DataRow = CType(obj, DataRowView).Row
                If CType(dr.Item(DbColumns.HasRead), Boolean) = False Then
                    e.Appearance.Font = CellFont(e.Appearance.Font, FontStyle.Bold)
                    e.Appearance.ForeColor = Color.Red
                End If
            End If
        End If

    End Sub
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        ' Writes the grid layout to the file named by LayoutName.
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    Public ReadOnly Property ModuleType() As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ThisModule
        End Get
    End Property

    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' Keyboard handling for the grid is passed to BISGlobalFunction.SelectCellBySpace.
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub EditToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EditToolStripButton.Click
    End Sub


#End Region

    ''' <summary>
    ''' Builds the message folder tree inside the navigation bar, then fills the grid for the inbox.
    ''' </summary>
    Private Sub AreaTabPage_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Order matters: the tree must be built and docked before a node can be selected, and the
        ' grid settings are applied before the first load.
        SetFormIcon(Me)
        InitMessageTreeView(GlobalModule.SQL.SelectTable(Of ZENTAVIO.Folder)())
        MessagesTreeView.Dock = DockStyle.Fill
        NavigateBar1.Controls.Add(MessagesTreeView)
        MessagesTreeView.BringToFront()
        MainForm.ApplyListViewSetting(GridView1)
        IsFormLoad = True
        ' Selecting Inbox raises AfterSelect, whose handler also calls RefreshData; the explicit
        ' call follows it.
        MessagesTreeView.SelectedNode = InboxTreeNode
        RefreshData()
    End Sub
End Class
