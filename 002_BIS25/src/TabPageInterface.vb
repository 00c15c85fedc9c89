' Defines the set of operations a module tab page exposes, so a host can drive any tab through one
' type. Command calls cover data refresh, create, edit, delete, save, print, filter and
' select-all. Several members match DevExpress grid event signatures, so the host can forward cell
' clicks, row styling, custom drawing, summaries, key presses and header popup menus to the active
' tab unchanged.
Imports DevExpress.XtraGrid.Views.Grid
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Public Interface TabPageInterface
    Sub RefreshData()
    Sub CreateNew()
    ''' <summary>
    ''' IsFromKeyPress lets the implementation treat a keyboard-triggered delete differently from
    ''' one started by a command.
    ''' </summary>
    Sub DeleteObject(IsFromKeyPress As Boolean)
    Sub SetInfo()
    Sub EditSelected()
    ReadOnly Property LayoutName As String
    ReadOnly Property thisModule As ModuleItemTypes
    Sub Filter()
    Sub QuickFilter()
    ''' <summary>
    ''' The column setup methods take the GridView as a parameter, so one implementation can
    ''' configure whichever view it is given.
    ''' </summary>
    Sub RenameColumn(grid As GridView)
    Sub DefaultHideColumn(grid As GridView)
    Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs)
    Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs)
    ''' <summary>
    ''' RowStyle, CustomDrawCell and CustomSummaryCalculate keep the grid's event argument types, so
    ''' grid events can be passed straight through.
    ''' </summary>
    Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs)
    Sub Save()
    Sub Print()
    Sub AddColumn(grid As GridView)
    Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs)
    Sub SaveLayout()
    Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs)
    Sub SetButtonBackColor()
    Sub SelectAll()
    Function CreateDXMenuItem(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem
    Function CreateDXMenuItemFormat(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem
    ''' <summary>
    ''' These methods use the standard sender/EventArgs signature, so they can be attached directly
    ''' as click handlers of the menu items that the CreateDXMenuItem functions return.
    ''' </summary>
    Sub RenameHeader(ByVal sender As Object, ByVal e As System.EventArgs)
    Sub ChangeColumnTypeHeader(ByVal sender As Object, ByVal e As System.EventArgs)
    Sub FormatColumn(ByVal sender As Object, ByVal e As System.EventArgs)
    Function CreateDXMenuItemRemoveField(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem
    Function CreateDXMenuItemAddColumn(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem
    Sub AddUnboundColumn(ByVal sender As Object, ByVal e As System.EventArgs)
    Sub RemoveUnboundColumn(ByVal sender As Object, ByVal e As System.EventArgs)
    Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs)
    Sub GridviewCheckBoxSelectorColumnName(ByVal e As System.Windows.Forms.KeyEventArgs)
End Interface
