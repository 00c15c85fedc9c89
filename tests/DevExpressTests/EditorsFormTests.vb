' A form built of the stand-in's part-1 controls (tabs, record navigator, bars, popup menu, wait form):
' values set are read back and the change events fire.
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraSplashScreen
Imports DevExpress.XtraTab
Imports Xunit

Public Class EditorsFormTests
    Private Class TestForm
        Inherits XtraForm
        Public ReadOnly Tabs As New XtraTabControl With {.Dock = DockStyle.Fill}
        Public ReadOnly Page1 As New XtraTabPage With {.Text = "One"}
        Public ReadOnly Page2 As New XtraTabPage With {.Text = "Two"}
        Public ReadOnly Page3 As New XtraTabPage With {.Text = "Three"}
        Public ReadOnly Navigator As New DataNavigator With {.Dock = DockStyle.Top, .TextStringFormat = "Data ke {0} dari {1}"}
        Public ReadOnly TopDock As New BarDockControl With {.Dock = DockStyle.Top}
        Public ReadOnly Bars As New BarManager
        Public ReadOnly Bold As New BarCheckItem With {.Caption = "Bold"}
        Public ReadOnly FontSize As New BarEditItem With {.Caption = "Size", .Edit = New RepositoryItemTextEdit}

        Public Sub New()
            ' as Designer files do: the selected page is named before the pages are added
            Tabs.SelectedTabPage = Page3
            Tabs.TabPages.AddRange(New XtraTabPage() {Page1, Page2, Page3})
            Controls.Add(Navigator)
            Controls.Add(Tabs)
            ' as a Designer file builds a bar manager
            Bars.BeginInit()
            Dim bar As New Bar With {.DockStyle = BarDockStyle.Top}
            bar.LinksPersistInfo.AddRange(New LinkPersistInfo() {New LinkPersistInfo(Bold), New LinkPersistInfo(FontSize)})
            Bars.Bars.AddRange(New Bar() {bar})
            Bars.Items.AddRange(New BarItem() {Bold, FontSize})
            Bars.DockControls.Add(TopDock)
            Bars.Form = Me
            Controls.Add(TopDock)
            Bars.EndInit()
        End Sub
    End Class

    Private Shared Sub Click(navigator As DataNavigator, button As NavigatorButton)
        navigator.Controls.OfType(Of Button).Single(Function(b) b.Tag Is button).PerformClick()
    End Sub

    Private Shared Sub WithForm(test As Action(Of TestForm))
        Using f As New TestForm
            f.Show()
            Application.DoEvents()
            test(f)
        End Using
    End Sub

    <Fact>
    Public Sub FormIsInitializingUntilItLoads()
        ' BIS25's forms leave the main status bar alone while IsInitializing
        Using f As New XtraForm
            Dim inLoad As Boolean? = Nothing
            AddHandler f.Load, Sub() inLoad = f.IsInitializing
            Assert.True(f.IsInitializing)
            f.Show()
            Assert.False(inLoad)
            Assert.False(f.IsInitializing)
        End Using
    End Sub

    <Fact>
    Public Sub TabSelectionRaisesPageChangedAndHiddenPageReturnsToItsPlace()
        WithForm(Sub(f)
                     Assert.Same(f.Page3, f.Tabs.SelectedTabPage)
                     Dim changes As New List(Of TabPageChangedEventArgs)
                     AddHandler f.Tabs.SelectedPageChanged, Sub(s, e) changes.Add(e)
                     f.Tabs.SelectedTabPage = f.Page2
                     Assert.Same(f.Page2, f.Tabs.SelectedTabPage)
                     Assert.Single(changes)
                     Assert.Same(f.Page3, changes(0).PrevPage)
                     Assert.Same(f.Page2, changes(0).Page)

                     f.Page2.PageVisible = False
                     Assert.Equal(2, f.Tabs.TabPages.Count)
                     Assert.DoesNotContain(f.Page2, f.Tabs.TabPages.Cast(Of TabPage))
                     f.Page2.PageVisible = True
                     Assert.Same(f.Page2, f.Tabs.TabPages(1))
                 End Sub)
    End Sub

    <Fact>
    Public Sub NavigatorMovesThroughItsSourceAndLetsAHandledClickStay()
        WithForm(Sub(f)
                     Dim moves = 0
                     AddHandler f.Navigator.PositionChanged, Sub() moves += 1
                     f.Navigator.DataSource = New List(Of String) From {"a", "b", "c"}
                     moves = 0
                     Click(f.Navigator, f.Navigator.Buttons.Next)
                     Click(f.Navigator, f.Navigator.Buttons.Last)
                     Assert.Equal(2, f.Navigator.Position)
                     Assert.Equal(2, moves)
                     Assert.Contains("Data ke 3 dari 3", f.Navigator.Controls.OfType(Of Label).Single().Text)

                     AddHandler f.Navigator.ButtonClick, Sub(s, e) e.Handled = (e.Button.ButtonType = NavigatorButtonType.First)
                     Click(f.Navigator, f.Navigator.Buttons.First)
                     Assert.Equal(2, f.Navigator.Position)
                     Click(f.Navigator, f.Navigator.Buttons.Prev)
                     Assert.Equal(1, f.Navigator.Position)
                 End Sub)
    End Sub

    <Fact>
    Public Sub BarItemsShowOnTheDockedStripAndKeepWhatTheUserSets()
        WithForm(Sub(f)
                     Dim strip = f.TopDock.Controls.OfType(Of ToolStrip).Single()
                     Dim clicks = 0
                     AddHandler f.Bold.ItemClick, Sub(s, e) If e.Item Is f.Bold Then clicks += 1
                     strip.Items(0).PerformClick()
                     Assert.True(f.Bold.Checked)
                     Assert.True(CType(strip.Items(0), ToolStripButton).Checked)
                     Assert.Equal(1, clicks)
                     strip.Items(1).Text = "14"
                     Assert.Equal("14", f.FontSize.EditValue)
                 End Sub)
    End Sub

    <Fact>
    Public Sub MainFormsWaitFormShowsOnceAndCloses()
        WithForm(Sub(f)
                     ' as MainForm builds and drives it
                     Dim splash As New SplashScreenManager(f, GetType(WaitForm1), True, True)
                     splash.ShowWaitForm()
                     splash.ShowWaitForm()
                     Assert.True(splash.IsSplashFormVisible)
                     Dim shown = Application.OpenForms.OfType(Of WaitForm1).Single()
                     shown.SetCaption("Loading")
                     Assert.Equal("Loading", shown.Controls.Find("progressPanel1", True).OfType(Of DevExpress.XtraWaitForm.ProgressPanel).Single().Caption)
                     splash.CloseWaitForm()
                     Assert.False(splash.IsSplashFormVisible)
                     Assert.Empty(Application.OpenForms.OfType(Of WaitForm1))
                 End Sub)
    End Sub

    <Fact>
    Public Sub DateMaskFormatsTheShownValueOnlyWhenUsedAsDisplayFormat()
        Dim mask As New RepositoryItemDateEdit With {.EditMask = "yyyy/MM/dd"}
        Dim d As New Date(2024, 2, 29)
        Assert.Equal(d.ToString("d"), mask.GetDisplayText(d))
        CType(mask, RepositoryItemTextEdit).Mask.UseMaskAsDisplayFormat = True
        Assert.Equal(d.ToString("yyyy/MM/dd"), mask.GetDisplayText(d))
    End Sub

    <Fact>
    Public Sub PopupMenuItemsRunTheirHandlerWithTheItemAsSender()
        WithForm(Sub(f)
                     Dim clicked As Object = Nothing
                     Dim menu As New DXPopupMenu
                     Dim columns As New DXPopupMenu With {.Caption = "Columns"}
                     Dim rename As New DXMenuItem("Rename", Sub(s, e) clicked = s) With {.Tag = "Price"}
                     columns.Items.Add(rename)
                     menu.Items.Add(New DXMenuItem("Freeze", Nothing))
                     menu.Items.Add(columns)
                     Dim strip = menu.CreateContextMenuStrip()
                     strip.Show(f, New Point(5, 5))
                     Dim shown = CType(strip.Items(1), ToolStripMenuItem)
                     Assert.Equal("Columns", shown.Text)
                     shown.DropDownItems(0).PerformClick()
                     Assert.Same(rename, clicked)
                     Assert.Equal("Price", CType(clicked, DXMenuItem).Tag)
                     strip.Close()
                 End Sub)
    End Sub

    <Theory>
    <InlineData(FormatType.Numeric, "n2", 1234.5, "1,234.50")>
    <InlineData(FormatType.Numeric, "{0:n0} pcs", 12, "12 pcs")>
    <InlineData(FormatType.None, "n2", 1234.5, "1234.5")>
    Public Sub DisplayFormatShowsTheValueAsItsFormatAsks(type As FormatType, format As String, value As Double, expected As String)
        Dim info As New FormatInfo With {.FormatType = type, .FormatString = format, .Format = Globalization.CultureInfo.InvariantCulture}
        Assert.Equal(expected, info.GetDisplayText(value))
    End Sub
End Class
