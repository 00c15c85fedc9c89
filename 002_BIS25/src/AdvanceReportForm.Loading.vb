' Backs the advance report form: it sets up the pivot grid, the plain grid view and the chart
' bound to the pivot, and restores a saved report layout into one of them. Load chooses
' per-instance temp file names, loads an audit-log snapshot in View state, calls RefreshData,
' creates the pivot fields, fills the chart type list, and then in Edit state reloads the stored
' report through LoadData. The IsPivot flag decides whether the pivot or the grid takes the layout
' and which panel is visible. The CreateDXMenuItem family builds context-menu items whose Tag
' carries the target field or column; the rename, remove and format handlers read that Tag to find
' their target.
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraPivotGrid.Data
Imports DevExpress.XtraPivotGrid.Customization
Imports DevExpress.XtraPivotGrid.ViewInfo
Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Xml.Linq
Imports DevExpress.DataAccess.Native.Data
Imports DevExpress.XtraCharts
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query

Partial Public Class AdvanceReportForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Applies the user's opacity and theme colour. Transparancy is read as a percentage, so 85
    ''' gives an Opacity of 0.85.
    ''' </summary>
    Public Sub SetbuttonBackColor()
        Me.Opacity = MySettings.Transparancy / 100
        VToolStrip1.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        UnboundColumnButton.BackColor = MainForm.ThemeColor
    End Sub
    ''' <summary>
    ''' Deletes the three temp files named in Load, shows any I/O error in a message box instead of
    ''' throwing, and then disposes the form.
    ''' </summary>
    Private Sub AdvanceReportForm_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            If File.Exists(TempReportName) Then File.Delete(TempReportName)
            If File.Exists(TempPivotReportName) Then File.Delete(TempPivotReportName)
            If File.Exists(TempXMLReportName) Then File.Delete(TempXMLReportName)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' SetInfo runs both when the form gets focus and when it is activated, so it is refreshed
    ''' whenever the user returns to this form.
    ''' </summary>
    Private Sub EmployeeOtherIncomeTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub
    Private Sub AdvanceReportForm_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' The order matters here. Pivot fields must exist before LoadData restores a pivot layout into
    ''' them, and the chart type list must be filled before a saved ChartTypeNo can be selected in
    ''' it.
    ''' </summary>
    Private Sub CustomAdvanceReportForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFormIcon(Me)
        SetbuttonBackColor()
        ' Setting the maximum and minimum size to the current size fixes the form's size.
        Me.MaximumSize = Me.Size
        Me.MinimumSize = Me.Size

        ' TempNo is appended to every temp file name below, so each form instance works on its own
        ' files.
        TempNo = Randomize.Next

        ' The temp names use AdvanceReportNo for an edited report and QueryID otherwise, and they
        ' are built before QueryID is replaced by the edited object's value. For example, report
        ' 12 with TempNo 345 gives AdvanceReportFolder + "TempEditedAdvanceReport12-345.repx".
        If Not _EditedObject Is Nothing Then
            TempReportName = AdvanceReportFolder + "TempEditedAdvanceReport" + _EditedObject.AdvanceReportNo.ToString + "-" + TempNo.ToString + ".repx"
            TempPivotReportName = AdvanceReportFolder + "TempEditedPivotAdvanceReport" + _EditedObject.AdvanceReportNo.ToString + "-" + TempNo.ToString + ".repx"
            TempXMLReportName = AdvanceReportFolder + "TempEditedXMLAdvanceReport" + _EditedObject.AdvanceReportNo.ToString + "-" + TempNo.ToString + ".xml"
        Else
            TempReportName = AdvanceReportFolder + "TempAdvanceReport" + CStr(QueryID) + "-" + TempNo.ToString + ".repx"
            TempPivotReportName = AdvanceReportFolder + "TempPivotAdvanceReport" + CStr(QueryID) + "-" + TempNo.ToString + ".repx"
            TempXMLReportName = AdvanceReportFolder + "TempXMLAdvanceReport" + CStr(QueryID) + "-" + TempNo.ToString + ".xml"
        End If

        Dim TempQueryID As EnumSelectInheritType
        TempQueryID = QueryID

        ExportChartToolStripButton.Image = GetSysImage(SysFileName.SaveChart)
        If Not _EditedObject Is Nothing Then QueryID = _EditedObject.QueryID
        GridView1.OptionsView.ColumnAutoWidth = False
        ' In View state the report comes from the log entry's old object, not from the database.
        ' _EditedObject is cleared afterwards, and saving and the toolbar are disabled so the
        ' snapshot stays read-only.
        If _State = StatusForm.View Then
            If Not _EditedUserLog Is Nothing Then
                If Not _EditedUserLog.OldObject Is Nothing Then
                    Dim AllObj As List(Of Object)
                    AllObj = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(AllObj)
                End If
                _EditedObject = Nothing
            End If

            SaveButton.Enabled = False : VToolStrip1.Enabled = False
        End If

        RefreshData()

        ' Creates pivot fields for the data source's columns after RefreshData has loaded the
        ' data. They are placed in the filter area and not shown, so a restored layout or the user
        ' decides what becomes visible.
        PivotGridControl1.RetrieveFields(PivotArea.FilterArea, False)
        PivotGridControl1.OptionsChartDataSource.SelectionOnly = False
        PivotGridControl1.OptionsChartDataSource.ProvideDataByColumns = False
        PivotGridControl1.OptionsChartDataSource.ProvideRowGrandTotals = False
        PivotGridControl1.OptionsChartDataSource.ProvideColumnGrandTotals = False

        ' When a layout is restored, fields that the layout does not mention are kept, and columns
        ' that only the layout has are added.
        PivotGridControl1.OptionsLayout.Columns.AddNewColumns = True
        PivotGridControl1.OptionsLayout.Columns.RemoveOldColumns = False

        Dim NotAllowedView() As DevExpress.XtraCharts.ViewType =
            {CType(37, DevExpress.XtraCharts.ViewType),
             CType(35, DevExpress.XtraCharts.ViewType),
             CType(36, DevExpress.XtraCharts.ViewType),
             CType(32, DevExpress.XtraCharts.ViewType),
             CType(10, DevExpress.XtraCharts.ViewType),
             CType(30, DevExpress.XtraCharts.ViewType),
             CType(31, DevExpress.XtraCharts.ViewType),
             CType(33, DevExpress.XtraCharts.ViewType),
             CType(34, DevExpress.XtraCharts.ViewType),
             CType(28, DevExpress.XtraCharts.ViewType),
             CType(29, DevExpress.XtraCharts.ViewType),
             CType(4, DevExpress.XtraCharts.ViewType),
             CType(49, DevExpress.XtraCharts.ViewType),
             CType(3, DevExpress.XtraCharts.ViewType),
             CType(48, DevExpress.XtraCharts.ViewType),
             CType(38, DevExpress.XtraCharts.ViewType)
            }
        ' Lists every chart ViewType value except those in NotAllowedView. Bar is then selected as
        ' the default, and a saved ChartTypeNo in LoadData can replace it.
        For Each element As DevExpress.XtraCharts.ViewType In [Enum].GetValues(GetType(DevExpress.XtraCharts.ViewType))
            If Array.IndexOf(NotAllowedView, element) >= 0 Then
            Else
                ChartTypeMultiColumnComboBox.Items.Add(element)
            End If
        Next
        ChartTypeMultiColumnComboBox.SelectedItem = DevExpress.XtraCharts.ViewType.Bar
        ChartControl1.PivotGridDataSourceOptions.MaxAllowedSeriesCount = 0
        ChartControl1.Legend.MaxHorizontalPercentage = 30
        ChartControl1.Legend.Direction = DevExpress.XtraCharts.LegendDirection.LeftToRight
        ChartControl1.Legend.EquallySpacedItems = True
        ChartControl1.DataSource = PivotGridControl1

        ' Reloads the report row by its number so the layout comes from the stored record. If no
        ' row is found, _EditedObject becomes Nothing and nothing is loaded.
        If _State = StatusForm.Edit Then
            Dim ALLData As List(Of AdvanceReport) = SQL.SelectTable(Of AdvanceReport)(DbColumns.AdvanceReportNo, CObj(_EditedObject.AdvanceReportNo), "")
            If Not ALLData Is Nothing AndAlso ALLData.Count > 0 Then _EditedObject = ALLData(0) Else _EditedObject = Nothing
            If Not _EditedObject Is Nothing Then LoadData((_EditedObject))
        ElseIf _State = StatusForm.View Then
        End If

        ChartControl1.PivotGridDataSourceOptions.MaxAllowedSeriesCount = 0
        ChartControl1.Legend.Direction = DevExpress.XtraCharts.LegendDirection.LeftToRight
        ChartControl1.Legend.EquallySpacedItems = True

        PivotGridControl1.OptionsLayout.Columns.StoreAllOptions = True
        GridView1.OptionsLayout.StoreAllOptions = False
        GridView1.OptionsLayout.Columns.StoreAllOptions = True
        GridView1.OptionsLayout.StoreFormatRules = True

        GridView1.OptionsView.ColumnAutoWidth = False
        GridView1.OptionsBehavior.Editable = False

        ' These are class-level defaults on PivotGridFieldBase, not settings of PivotGridControl1.
        ' They give decimal values and totals two-decimal numeric formatting unless a field sets
        ' its own format.
        PivotGridFieldBase.DefaultDecimalFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        PivotGridFieldBase.DefaultDecimalFormat.FormatString = "N2"

        PivotGridFieldBase.DefaultTotalFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        PivotGridFieldBase.DefaultTotalFormat.FormatString = "N2"

        FormatChartAxis(ChartControl1)

    End Sub
    ''' <summary>
    ''' Formats X axis labels as dates with the full month name and Y axis labels with the
    ''' configured currency format. If CurrencyFormat is "N2", the Y pattern is "{V:N2}".
    ''' </summary>
    Private Sub FormatChartAxis(ByVal Chart As ChartControl)
        Dim diagram As DevExpress.XtraCharts.XYDiagram = TryCast(Chart.Diagram, DevExpress.XtraCharts.XYDiagram)
        diagram.AxisX.Label.TextPattern = "{V:dd-MMMM-yyyy}"
        diagram.AxisY.Label.TextPattern = "{V:" & MySettings.CurrencyFormat & "}"
    End Sub
    ''' <summary>
    ''' Loads a stored report into the form. The Save button follows the user's update permission
    ''' for this module. The layout XML is turned into UTF-8 bytes so the DevExpress restore methods
    ''' can read it as a stream.
    ''' </summary>
    Private Sub LoadData(ByVal obj As AdvanceReport)
        SaveButton.Enabled = SQL.CanUpdate(ThisModule, ObjectTypes.AdvanceReport)
        QueryID = obj.QueryID

        ReportNameMultiTypeTextBox.Text = obj.AdvanceReportName
        IsPivotCheckBox.Checked = obj.IsPivot

        Dim xml1 As XElement
        Dim XmlString As String
        Dim myByteArray() As Byte
        xml1 = obj.AdvanceReportXML
        XmlString = xml1.ToString()
        myByteArray = System.Text.Encoding.UTF8.GetBytes(XmlString)
        Using XmlStream As MemoryStream = New MemoryStream(myByteArray)

            ' Only one view takes the layout. A pivot report shows the split container and the
            ' chart, and a grid report hides both and shows the grid panel.
            If obj.IsPivot Then
                PivotGridControl1.RestoreLayoutFromStream(XmlStream, OptionsLayoutBase.FullLayout)
                SplitContainer1.Visible = True
                GridviewPanel.Visible = False
                ChartGroupBox.Visible = SplitContainer1.Visible
            Else
                GridView1.RestoreLayoutFromStream(XmlStream, OptionsLayoutBase.FullLayout)
                GridviewPanel.Visible = True
                SplitContainer1.Visible = False
                ChartGroupBox.Visible = SplitContainer1.Visible
            End If

            XmlStream.Close()
            XmlStream.Dispose()
        End Using
        ' These are read after the restore, so they show the chart options that the restored pivot
        ' layout set. For a grid report they keep the False values that Load assigned.
        ChartSeriesFromColumnCheckBox.Checked = PivotGridControl1.OptionsChartDataSource.ProvideDataByColumns
        SelectionOnlyCheckBox.Checked = PivotGridControl1.OptionsChartDataSource.SelectionOnly
        ChartRowGrandTotalCheckBox.Checked = PivotGridControl1.OptionsChartDataSource.ProvideRowGrandTotals
        ChartColumnGrandTotalCheckBox.Checked = PivotGridControl1.OptionsChartDataSource.ProvideColumnGrandTotals
        ShowChartPoinLabelCheckBox.Checked = obj.IsShowChartLabel
        ' If ChartTypeNo is Nothing, the combo keeps the Bar selection from Load.
        If obj.ChartTypeNo IsNot Nothing Then
            ChartTypeMultiColumnComboBox.SelectedItem = CType(obj.ChartTypeNo.Value, DevExpress.XtraCharts.ViewType)
        End If
    End Sub

    ''' <summary>
    ''' Does the same work as LoadData, but takes the first AdvanceReport in a deserialized log list
    ''' and leaves the Save button alone, because Load disables it in View state. A null or empty
    ''' list, or a list with no AdvanceReport, leaves the form unchanged.
    ''' </summary>
    Private Sub LoadLogData(ByVal AllObj As List(Of Object))

        If AllObj IsNot Nothing AndAlso AllObj.Count > 0 Then
            Dim obj As AdvanceReport = Nothing
            obj = AllObj.OfType(Of AdvanceReport).FirstOrDefault
            If obj Is Nothing Then Return

            QueryID = obj.QueryID

            ReportNameMultiTypeTextBox.Text = obj.AdvanceReportName
            IsPivotCheckBox.Checked = obj.IsPivot

            Dim xml1 As XElement
            Dim XmlString As String
            Dim myByteArray() As Byte
            xml1 = obj.AdvanceReportXML
            XmlString = xml1.ToString()
            myByteArray = System.Text.Encoding.UTF8.GetBytes(XmlString)
            Using XmlStream As MemoryStream = New MemoryStream(myByteArray)

                If obj.IsPivot Then
                    PivotGridControl1.RestoreLayoutFromStream(XmlStream, OptionsLayoutBase.FullLayout)
                    SplitContainer1.Visible = True
                    GridviewPanel.Visible = False
                    ChartGroupBox.Visible = SplitContainer1.Visible
                Else
                    GridView1.RestoreLayoutFromStream(XmlStream, OptionsLayoutBase.FullLayout)
                    GridviewPanel.Visible = True
                    SplitContainer1.Visible = False
                    ChartGroupBox.Visible = SplitContainer1.Visible
                End If

                XmlStream.Close()
                XmlStream.Dispose()
            End Using
            ChartSeriesFromColumnCheckBox.Checked = PivotGridControl1.OptionsChartDataSource.ProvideDataByColumns
            SelectionOnlyCheckBox.Checked = PivotGridControl1.OptionsChartDataSource.SelectionOnly
            ChartRowGrandTotalCheckBox.Checked = PivotGridControl1.OptionsChartDataSource.ProvideRowGrandTotals
            ChartColumnGrandTotalCheckBox.Checked = PivotGridControl1.OptionsChartDataSource.ProvideColumnGrandTotals
            ShowChartPoinLabelCheckBox.Checked = obj.IsShowChartLabel
            If obj.ChartTypeNo IsNot Nothing Then
                ChartTypeMultiColumnComboBox.SelectedItem = CType(obj.ChartTypeNo.Value, DevExpress.XtraCharts.ViewType)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Renames the pivot field stored in the menu item's Tag. Fields with a blank FieldName are
    ''' skipped, and a blank result from RenameColumnResult keeps the old caption. The grid is
    ''' refreshed in either case.
    ''' </summary>
    Private Sub RenameHeaderPivot(ByVal sender As Object, ByVal e As EventArgs)

        If TypeOf sender Is DXMenuItem Then
            Dim menuItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As PivotGridField = menuItem.Tag
            Dim NewCaption As String
            If Not Column Is Nothing Then
                If Not Column.FieldName Is Nothing AndAlso Column.FieldName.Trim <> "" Then
                    NewCaption = RenameColumnResult(Column)
                    If Not NewCaption.Trim = "" Then
                        Column.Caption = NewCaption
                    End If
                    PivotGridControl1.Refresh()
                End If
            End If

        End If

    End Sub
    ''' <summary>
    ''' Builds an ASCII byte stream from the layout XML only when AdvanceReport and its XML are
    ''' present and not blank.
    ''' </summary>
    Private Sub ReadLayout()
        If Not AdvanceReport Is Nothing Then
            If Not AdvanceReport.AdvanceReportXML Is Nothing AndAlso
      AdvanceReport.AdvanceReportXML.ToString.Trim <> "" Then
                Dim XmlString As String = AdvanceReport.AdvanceReportXML.ToString
                Dim myByteArray() As Byte = System.Text.Encoding.ASCII.GetBytes(XmlString)
                Dim XmlStream As MemoryStream = New MemoryStream(myByteArray)
            End If
        End If
    End Sub
    Public ReadOnly Property LayoutName() As String
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' The pivot and grid overloads are chosen by the argument type. Each overload wires its own
    ''' handler, and the Tag tells that handler which field or column to act on.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As PivotGridField) As DevExpress.Utils.Menu.DXMenuItem
        Dim dxMenuItem As DXMenuItem
        dxMenuItem = New DXMenuItem(Caption, AddressOf RenameHeaderPivot)
        dxMenuItem.Tag = Column
        Return dxMenuItem
    End Function

    Public Function CreateDXMenuItem(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem
        Dim dxMenuItem As DXMenuItem
        dxMenuItem = New DXMenuItem(Caption, AddressOf RenameHeader)
        dxMenuItem.Tag = Column
        Return dxMenuItem
    End Function

    ''' <summary>
    ''' Sets the new caption on the tagged column and on the GridView1 column with the same
    ''' FieldName. A blank result from RenameColumnResult leaves both captions unchanged.
    ''' </summary>
    Private Sub RenameHeader(ByVal sender As Object, ByVal e As EventArgs)

        If TypeOf sender Is DXMenuItem Then
            Dim menuItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = menuItem.Tag
            Dim NewCaption As String
            If Not Column Is Nothing Then
                If Not Column.FieldName Is Nothing AndAlso
                    Column.FieldName.Trim <> "" Then
                    NewCaption = RenameColumnResult(Column)
                    If Not NewCaption.Trim = "" Then
                        Column.Caption = NewCaption
                        GridView1.Columns(Column.FieldName).Caption = NewCaption
                    End If
                End If
            End If

        End If

    End Sub

    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As PivotGridField) As DevExpress.Utils.Menu.DXMenuItem
        Dim dxMenuItem As DXMenuItem
        dxMenuItem = New DXMenuItem(Caption, AddressOf RemoveFieldPivot)
        dxMenuItem.Tag = Column
        Return dxMenuItem
    End Function

    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem
        Dim dxMenuItem As DXMenuItem
        dxMenuItem = New DXMenuItem(Caption, AddressOf RemoveField)
        dxMenuItem.Tag = Column
        Return dxMenuItem
    End Function
    ''' <summary>
    ''' Applies the format string returned by FormatColumnResult, which returns Nothing when no
    ''' format should be applied. Date columns get a DateTime format type; Integer, Decimal and Byte
    ''' columns get Numeric; other types keep the enum's default value. The format is written both
    ''' to the tagged column and to the GridView1 column with the same FieldName.
    ''' </summary>
    Public Sub FormatColumn(ByVal sender As Object, ByVal e As EventArgs)

        If TypeOf sender Is DXMenuItem Then
            Dim menuItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = menuItem.Tag
            Dim FormatString As String = FormatColumnResult(Column)
            If FormatString Is Nothing Then Return
            Dim TempFormatType As DevExpress.Utils.FormatType = Nothing
            If Column.ColumnType = GetType(Date) Then TempFormatType = DevExpress.Utils.FormatType.DateTime _
            Else If Column.ColumnType = GetType(Integer) Or Column.ColumnType = GetType(Decimal) Or Column.ColumnType = GetType(Byte) Then _
                TempFormatType = DevExpress.Utils.FormatType.Numeric

            Column.DisplayFormat.FormatType = TempFormatType
            GridView1.Columns.Item(Column.FieldName).DisplayFormat.FormatType = TempFormatType

            Column.DisplayFormat.FormatString = FormatString
            GridView1.Columns.Item(Column.FieldName).DisplayFormat.FormatString = FormatString

        End If

    End Sub
    ''' <summary>
    ''' The module identity used for the update-permission check in LoadData.
    ''' </summary>
    Private ReadOnly Property ThisModule As ModuleItemTypes
        Get
            Return ModuleItemTypes.AdvanceReport
        End Get
    End Property
    Public Sub GridviewCheckBoxSelectorColumnName(e As System.Windows.Forms.KeyEventArgs)
    End Sub
    ''' <summary>
    ''' A user setting chooses between reloading the data with RefreshData and filtering the data
    ''' already loaded with QuickFilter.
    ''' </summary>
    Public Sub Filter()
        If MySettings.RefreshWhenQuickFilter Then RefreshData() Else QuickFilter()
    End Sub
    Public Sub GridviewCheckBoxSelectorColumnName1(e As System.Windows.Forms.KeyEventArgs)

    End Sub
    Public Function CreateDXMenuItemFormat(Caption As String, Column As PivotGridField) As DevExpress.Utils.Menu.DXMenuItem
        Dim dxMenuItem As DXMenuItem
        dxMenuItem = New DXMenuItem(Caption, AddressOf FormatColumnPivot)
        dxMenuItem.Tag = Column
        Return dxMenuItem
    End Function

    Public Function CreateDXMenuItemFormat(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem
        Dim dxMenuItem As DXMenuItem
        dxMenuItem = New DXMenuItem(Caption, AddressOf FormatColumn)
        dxMenuItem.Tag = Column
        Return dxMenuItem
    End Function
    ''' <summary>
    ''' Chooses the format type from DataType for bound fields and from UnboundType for expression
    ''' fields. For example, a Decimal unbound field gets Numeric. The same type and string go to
    ''' the cell, value, total value, total cell and grand total formats so every part of the field
    ''' looks the same, and RefreshData then redraws the grid.
    ''' </summary>
    Public Sub FormatColumnPivot(ByVal sender As Object, ByVal e As EventArgs)

        If TypeOf sender Is DXMenuItem Then
            Dim menuItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As PivotGridField = menuItem.Tag
            Dim FormatString As String = FormatColumnResult(Column)
            If FormatString Is Nothing Then Return
            Dim TempFormatType As DevExpress.Utils.FormatType = Nothing
            If Not IsFieldUnboundExpression(Column) Then
                If Column.DataType = GetType(Date) Then TempFormatType = DevExpress.Utils.FormatType.DateTime _
                Else If Column.DataType = GetType(Integer) Or Column.DataType = GetType(Decimal) Or Column.DataType = GetType(Byte) Then _
                TempFormatType = DevExpress.Utils.FormatType.Numeric
            Else
                If Column.UnboundType = DevExpress.Data.UnboundColumnType.DateTime Then TempFormatType = DevExpress.Utils.FormatType.DateTime _
                Else If Column.UnboundType = DevExpress.Data.UnboundColumnType.Decimal Or Column.UnboundType = DevExpress.Data.UnboundColumnType.Integer Then _
                TempFormatType = DevExpress.Utils.FormatType.Numeric
            End If

            Column.CellFormat.FormatType = TempFormatType
            Column.CellFormat.FormatString = FormatString

            Column.ValueFormat.FormatType = TempFormatType
            Column.ValueFormat.FormatString = FormatString

            Column.TotalValueFormat.FormatType = TempFormatType
            Column.TotalValueFormat.FormatString = FormatString

            Column.GrandTotalCellFormat.FormatType = TempFormatType
            Column.GrandTotalCellFormat.FormatString = FormatString

            Column.TotalCellFormat.FormatType = TempFormatType
            Column.TotalCellFormat.FormatString = FormatString

            PivotGridControl1.RefreshData()
        End If

    End Sub
    ''' <summary>
    ''' Returns True only for a non-null field whose UnboundType is anything other than Bound. A
    ''' null field returns False.
    ''' </summary>
    Private Function IsFieldUnboundExpression(ByVal field As PivotGridField) As Boolean
        If Not field Is Nothing AndAlso field.UnboundType <> DevExpress.Data.UnboundColumnType.Bound Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' The grid column overload passes the check to BISGlobalFunction.
    ''' </summary>
    Private Function IsFieldUnboundExpression(ByVal field As GridColumn) As Boolean
        Return BISGlobalFunction.IsFieldUnboundExpression(field)
    End Function

End Class
