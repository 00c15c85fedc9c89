' Shows the rows of the first table of Desktop as a free-form icon desktop in ObjectListView1,
' with a chosen or system wallpaper behind it. Each list item keeps its DataRow in Tag. Edits,
' drags, deletes and new shortcuts change that row, found by its No column, then call
' SaveDesktopIcon. Most of them then call RefreshData, which rebuilds the list from the table. New
' shortcuts come from a copy of MainForm's menu placed under NewToolStripMenuItem. Double-clicking
' an icon finds the main-menu item whose Name matches the row's Name and clicks it.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Public Class DesktopTabPage

    ''' <summary>
    ''' Rebuilds every list item from the table, so it must run after any change that adds or
    ''' removes rows. The label is the Text column, the position is the stored X and Y, and the Tag
    ''' keeps the row for later lookups by No.
    ''' </summary>
    Private Sub RefreshData()
        ObjectListView1.Items.Clear()
        For Each row As DataRow In Desktop.Tables(0).Rows
            Dim idx = GetIcon(row)
            Dim lvitem = ObjectListView1.Items.Add(New ListViewItem(row(BISFramework.DbColumns.Name).ToString, idx) With {.Tag = row})
            lvitem.Text = row(BISFramework.DbColumns.Text).ToString
            lvitem.Position = New Point(CInt(row(BISFramework.DbColumns.X)), CInt(row(BISFramework.DbColumns.Y)))
            lvitem.ImageIndex = idx
        Next
        SetInfo()
    End Sub
    ''' <summary>
    ''' Clears the info label and shows how many icons are on the desktop.
    ''' </summary>
    Sub SetInfo()
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & ObjectListView1.Items.Count
    End Sub

    ''' <summary>
    ''' Returns an ImageList1 index for a row, loading each image once and caching it under the raw
    ''' FileName value. It returns 0, the shortcut icon added first in Load, for a non-row, an empty
    ''' FileName or a file found in neither place. For example, FileName "a.png" that is not an
    ''' existing path but exists as IcoFolder &amp; "a.png" is loaded from there and still cached
    ''' under the key "a.png".
    ''' </summary>
    Private Function GetIcon(obj As Object) As Integer
        If TypeOf obj Is DataRow Then
            Dim row As DataRow = obj
            If row(BISFramework.DbColumns.FileName).ToString = "" Then Return 0
            If My.Computer.FileSystem.FileExists(row(BISFramework.DbColumns.FileName).ToString) Then
                If ImageList1.Images.IndexOfKey(row(BISFramework.DbColumns.FileName).ToString) < 0 Then
                    ImageList1.Images.Add(row(BISFramework.DbColumns.FileName).ToString, LoadImageCopy(row(BISFramework.DbColumns.FileName).ToString))
                End If
                Return ImageList1.Images.IndexOfKey(row(BISFramework.DbColumns.FileName).ToString)
            Else
                Dim s = IcoFolder & row(BISFramework.DbColumns.FileName).ToString
                If My.Computer.FileSystem.FileExists(s) Then
                    If ImageList1.Images.IndexOfKey(row(BISFramework.DbColumns.FileName).ToString) < 0 Then
                        ImageList1.Images.Add(row(BISFramework.DbColumns.FileName).ToString, LoadImageCopy(s))
                    End If
                    Return ImageList1.Images.IndexOfKey(row(BISFramework.DbColumns.FileName).ToString)
                Else
                    Return 0
                End If
            End If
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Copies the menu tree recursively under Parent. Items that are not ToolStripMenuItem, such as
    ''' separators, are skipped. Only leaf items get the ts_click handler, because items with
    ''' children just open submenus. Name and Tag are copied because ts_click turns them into the
    ''' new row's Name and FileName.
    ''' </summary>
    Private Sub CreateMenu(ByVal Parent As System.Windows.Forms.ToolStripMenuItem, ByVal dropDownItems As System.Windows.Forms.ToolStripItemCollection)
        Dim item As Object
        For Each item In dropDownItems
            If (TypeOf (item) Is System.Windows.Forms.ToolStripMenuItem) Then
                Dim smItem As System.Windows.Forms.ToolStripMenuItem = CType(item, System.Windows.Forms.ToolStripMenuItem)
                Dim parentItem As New System.Windows.Forms.ToolStripMenuItem(smItem.Name, smItem.Image)
                ' Drops one leading "&" mnemonic marker, so "&File" becomes "File".
                parentItem.Text = If(Strings.Left(smItem.Text, 1) = "&", Mid(smItem.Text, 2, smItem.Text.Length), smItem.Text)
                parentItem.Name = smItem.Name
                parentItem.Tag = smItem.Tag
                Parent.DropDownItems.Add(parentItem)
                parentItem.Available = smItem.Available
                If smItem.HasDropDownItems Then
                    CreateMenu(parentItem, smItem.DropDownItems)
                Else
                    AddHandler parentItem.Click, AddressOf ts_click 'point to proper routine
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds a desktop shortcut for the clicked menu copy. A non-empty Tag becomes the shortcut's
    ''' icon file name.
    ''' </summary>
    Private Sub ts_click(ByVal sender As Object, ByVal e As EventArgs)
        Dim rtr As System.Windows.Forms.ToolStripMenuItem = CType(sender, System.Windows.Forms.ToolStripMenuItem)
        CreateDesktopMenu(rtr.Name, rtr.Text, If(rtr.Tag Is Nothing, "", rtr.Tag))
    End Sub

    Private Sub DesktopTabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Private Sub DesktopTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
        ObjectListView1.Dispose()
    End Sub

    Private Sub DesktopTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub DesktopTabPage_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated

    End Sub

    ''' <summary>
    ''' The "0" image has to be added before any other image, because GetIcon uses index 0 as its
    ''' fallback icon.
    ''' </summary>
    Private Sub DesktopTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetFormIcon(Me)
        ImageList1.Images.Add("0", GetSysImage(SysFileName.ShotcutIcon))
        ' The list uses LargeIcon view so the item positions read from the table take effect.
        ObjectListView1.View = View.LargeIcon
        ObjectListView1.LargeImageList = ImageList1
        CreateMenu(NewToolStripMenuItem, MainForm.MenuStrip1.Items)
    End Sub

    ''' <summary>
    ''' The row is found through the selected item's stored No. A cancelled edit gives a Nothing
    ''' label, which leaves the text unchanged, but the desktop is still saved.
    ''' </summary>
    Private Sub ObjectListView1_AfterLabelEdit(sender As Object, e As LabelEditEventArgs) Handles ObjectListView1.AfterLabelEdit
        If ObjectListView1.SelectedItems.Count > 0 Then
            Dim Name = CType(ObjectListView1.SelectedItems(0).Tag, DataRow)(BISFramework.DbColumns.No).ToString
            Dim row As DataRow = Desktop.Tables(0).Rows.Find(Name)
            If Not row Is Nothing AndAlso e.Label IsNot Nothing Then row(BISFramework.DbColumns.Text) = e.Label
            SaveDesktopIcon()
        End If
    End Sub

    ''' <summary>
    ''' Places the dragged items at the drop point and writes each new position back to its row. The
    ''' table is saved once after the loop.
    ''' </summary>
    Private Sub ObjectListView1_DragDrop(sender As Object, e As DragEventArgs) Handles ObjectListView1.DragDrop
        Dim Items As ListView.SelectedListViewItemCollection = e.Data.GetData("System.Windows.Forms.ListView.SelectedListViewItemCollection")

        For idx = 0 To Items.Count - 1
            ' The screen drop point is moved 10 pixels right and then turned into list client
            ' coordinates.
            Dim tgLocation = ObjectListView1.PointToClient(New Point(e.X + 10, e.Y))
            Dim posX As Integer
            Dim posY As Integer
            ' The first item goes exactly to the drop point. Each other item moves by the drop
            ' point plus its current position. For example, with a drop point of (100,50), an item
            ' at (20,30) ends up at (120,80).
            If idx = 0 Then
                Items(idx).Position = tgLocation
                posX = tgLocation.X
                posY = tgLocation.Y
            Else
                Dim loc As Point = New Point(536, 302)
                loc.X = Items(idx).Position.X + tgLocation.X
                loc.Y = Items(idx).Position.Y + tgLocation.Y
                Items(idx).Position = loc
                posX = loc.X
                posY = loc.Y
            End If
            Dim Name = CType(Items(idx).Tag, DataRow)(BISFramework.DbColumns.No).ToString
            Dim row As DataRow = Desktop.Tables(0).Rows.Find(Name)
            If Not row Is Nothing Then
                row(BISFramework.DbColumns.X) = posX
                row(BISFramework.DbColumns.Y) = posY
            End If
        Next
        SaveDesktopIcon()
    End Sub

    ''' <summary>
    ''' Only data in the format set by ItemDrag is accepted, so drags from other sources show no
    ''' drop effect.
    ''' </summary>
    Private Sub ObjectListView1_DragEnter(sender As Object, e As DragEventArgs) Handles ObjectListView1.DragEnter
        If e.Data.GetDataPresent("System.Windows.Forms.ListView.SelectedListViewItemCollection") Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub ObjectListView1_GotFocus(sender As Object, e As EventArgs) Handles ObjectListView1.GotFocus
    End Sub

    ''' <summary>
    ''' Puts the whole selection, not only the dragged item, into the data object under the format
    ''' string that DragEnter and DragDrop check for.
    ''' </summary>
    Private Sub ObjectListView1_ItemDrag(sender As Object, e As ItemDragEventArgs) Handles ObjectListView1.ItemDrag
        Dim items As System.Windows.Forms.ListViewItem = CType(e.Item, System.Windows.Forms.ListViewItem)
        ObjectListView1.DoDragDrop(New DataObject("System.Windows.Forms.ListView.SelectedListViewItemCollection", ObjectListView1.SelectedItems), DragDropEffects.Move)
    End Sub

    ''' <summary>
    ''' After a confirmation, removes each selected item's row by No, saves, and then rebuilds the
    ''' list. The loop removes table rows, not list items, so the selection stays the same while the
    ''' loop runs.
    ''' </summary>
    Private Sub DeleteItems()
        If ObjectListView1.SelectedItems IsNot Nothing AndAlso ObjectListView1.SelectedItems.Count > 0 Then
            If MsgBox("Are you sure want to delete this shortcut?", vbYesNo, MessageboxTitle) = MsgBoxResult.Yes Then
                For idx = 0 To ObjectListView1.SelectedItems.Count - 1
                    Dim itemRow As DataRow = ObjectListView1.SelectedItems(idx).Tag
                    Dim Name = itemRow(BISFramework.DbColumns.No).ToString
                    ' Rows.Find needs the table to have a primary key, and the lookup here passes
                    ' the No value.
                    Dim row As DataRow = Desktop.Tables(0).Rows.Find(Name)
                    If Not row Is Nothing Then Desktop.Tables(0).Rows.Remove(row)
                Next
                SaveDesktopIcon()
                RefreshData()
            End If
        End If
    End Sub

    Private Sub ObjectListView1_KeyUp(sender As Object, e As KeyEventArgs) Handles ObjectListView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteItems()
        End If
    End Sub

    ''' <summary>
    ''' Searches depth-first for a menu item with the given Name. At each level only the children of
    ''' the items are matched, so an item sitting directly in the collection passed in is never
    ''' returned. Any exception during the search gives Nothing.
    ''' </summary>
    Private Function SetToolStripItems(Name As String, dropDownItems As System.Windows.Forms.ToolStripItemCollection) As System.Windows.Forms.ToolStripItem
        Try
            Dim item As Object
            For Each item In dropDownItems
                If (TypeOf (item) Is System.Windows.Forms.ToolStripMenuItem) Then
                    Dim smItem As System.Windows.Forms.ToolStripMenuItem = CType(item, System.Windows.Forms.ToolStripMenuItem)
                    Dim idx As Integer = -1
                    idx = smItem.DropDownItems.IndexOfKey(Name)
                    If idx >= 0 Then
                        Return smItem.DropDownItems(idx)
                    ElseIf smItem.HasDropDownItems Then
                        Dim itx = SetToolStripItems(Name, smItem.DropDownItems)
                        If Not itx Is Nothing Then
                            Return itx
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            Return Nothing
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Runs the action behind a shortcut by clicking the main-menu item whose Name equals the row's
    ''' Name, the name that CreateDesktopMenu stored.
    ''' </summary>
    Private Sub ObjectListView1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ObjectListView1.MouseDoubleClick
        Dim obj = ObjectListView1.GetItemAt(e.X, e.Y).Tag
        If Not obj Is Nothing Then
            Dim row As DataRow = CType(obj, DataRow)
            Dim itx = SetToolStripItems(row(BISFramework.DbColumns.Name).ToString, MainForm.MenuStrip1.Items)
            If Not itx Is Nothing Then
                itx.PerformClick()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Remembers the right-click point so a shortcut made from the menu appears there. Over an
    ''' item, ContextMenuStrip2 is shown. Over empty space, GetItemAt gives Nothing and reading Tag
    ''' throws, so the Catch shows ContextMenuStrip1.
    ''' </summary>
    Private Sub ObjectListView1_MouseDown(sender As Object, e As MouseEventArgs) Handles ObjectListView1.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            RightClickPoint = e.Location
            Try
                Dim obj = ObjectListView1.GetItemAt(e.X, e.Y).Tag
                If Not obj Is Nothing Then
                    ContextMenuStrip2.Show(ObjectListView1, e.Location)
                Else
                    ContextMenuStrip1.Show(ObjectListView1, e.Location)
                End If
            Catch ex As Exception
                ContextMenuStrip1.Show(ObjectListView1, e.Location)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' The new No is one more than the largest stored No, or 1 for an empty table. For example,
    ''' stored Nos of 3 and 7 give 8. After the row is added, the desktop is saved and the list is
    ''' rebuilt so the new icon appears.
    ''' </summary>
    Private Sub CreateDesktopMenu(Name As String, Text As String, Optional FileName As String = "")
        Dim No As Long = 1
        If Desktop.Tables(0).Rows.Count > 0 Then No = CLng(Desktop.Tables(0).Compute("MAX(" & BISFramework.DbColumns.No & ")", "")) + 1
        Dim Pos = RightClickPoint

        Dim row As DataRow = Desktop.Tables(0).NewRow
        row(BISFramework.DbColumns.No) = No
        row(BISFramework.DbColumns.Name) = Name
        row(BISFramework.DbColumns.Text) = Text
        row(BISFramework.DbColumns.FileName) = FileName
        row(BISFramework.DbColumns.X) = Pos.X
        row(BISFramework.DbColumns.Y) = Pos.Y
        Desktop.Tables(0).Rows.Add(row)
        SaveDesktopIcon()
        RefreshData()
    End Sub
    Private Sub DesktopTabPage_MouseClick(sender As Object, e As MouseEventArgs) Handles Me.MouseClick
    End Sub

    ''' <summary>
    ''' Saves the chosen wallpaper path to the settings. It keeps an unscaled copy in Image, which
    ''' RefreshBitmap uses on resize, and shows a bitmap stretched to the list's current size.
    ''' </summary>
    Private Sub WallpaperToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WallpaperToolStripMenuItem.Click
        Using ctrl As New OpenFileDialog
            ctrl.AutoUpgradeEnabled = True
            ctrl.Filter = "Images Files (*.jpg; *.jpeg; *.png)|*.jpg;*.jpeg;*.png"
            ctrl.FilterIndex = 1
            ctrl.Multiselect = False
            ctrl.Title = "Select Picture"
            If ctrl.ShowDialog() = Windows.Forms.DialogResult.OK Then
                MySettings.DesktopWallPaper = ctrl.FileName
                MyConfig.SaveSettings()
                Image = LoadImageCopy(MySettings.DesktopWallPaper)
                Dim oldBack = ObjectListView1.BackgroundImage
                Dim scaled = ScaleImage(Image, ObjectListView1.Height, ObjectListView1.Width)

                Dim objbackimg As New Bitmap(scaled, ObjectListView1.Width, ObjectListView1.Height)
                ObjectListView1.BackgroundImage = objbackimg
                ' ScaleImage may return the same object it was given, so the result is disposed
                ' only when it is a separate image. The old background is disposed only after it
                ' has been replaced.
                If scaled IsNot Image Then scaled.Dispose()
                If oldBack IsNot Nothing Then oldBack.Dispose()

            End If
        End Using
    End Sub

    ''' <summary>
    ''' Disposes the current background before building a new one from Image. When the list has no
    ''' area, for example while it is minimized, no background is set until the next size change.
    ''' </summary>
    Private Sub RefreshBitmap()
        If ObjectListView1.BackgroundImage IsNot Nothing Then
            ObjectListView1.BackgroundImage.Dispose()
            ObjectListView1.BackgroundImage = Nothing
        End If
        If ObjectListView1.Size.Width <= 0 Or ObjectListView1.Height <= 0 Then Exit Sub
        If Not Image Is Nothing Then
            Dim objbackimg As New Bitmap(Image, ObjectListView1.Size.Width + 100, ObjectListView1.Size.Height)
            ObjectListView1.BackgroundImage = objbackimg
        End If
    End Sub

    ''' <summary>
    ''' Client point of the last right-click in the list. CreateDesktopMenu uses it as the position
    ''' of a new shortcut.
    ''' </summary>
    Private RightClickPoint As New Point
    ''' <summary>
    ''' Unscaled wallpaper source. It stays Nothing when the saved wallpaper file is missing, so no
    ''' background is drawn.
    ''' </summary>
    Private Image As Image = Nothing
    ''' <summary>
    ''' Loads the icons first. A saved wallpaper path whose file no longer exists is cleared and
    ''' saved. An empty setting falls back to the system desktop image.
    ''' </summary>
    Private Sub DesktopTabPage_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        RefreshData()
        If MySettings.DesktopWallPaper <> "" Then
            If Not My.Computer.FileSystem.FileExists(MySettings.DesktopWallPaper) Then
                MySettings.DesktopWallPaper = ""
                MyConfig.SaveSettings()
            Else
                Image = LoadImageCopy(MySettings.DesktopWallPaper)
                RefreshBitmap()
            End If
        Else
            Image = GetSysImage(SysFileName.bisdesktop)
            RefreshBitmap()
        End If
    End Sub


    Private Sub DeleteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteToolStripMenuItem.Click
        DeleteItems()
    End Sub

    ''' <summary>
    ''' Stores the picked file as the icon of the first selected item. The image is added under the
    ''' file-name key, which is the key GetIcon looks up when RefreshData rebuilds the list.
    ''' </summary>
    Private Sub ChangeIconToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ChangeIconToolStripMenuItem.Click
        Using ctrl As New OpenFileDialog
            ctrl.AutoUpgradeEnabled = True
            ctrl.Filter = "Images Files (*.jpg; *.jpeg; *.png)|*.jpg;*.jpeg;*.png"
            ctrl.FilterIndex = 1
            ctrl.Multiselect = False
            ctrl.Title = "Select Picture"
            If ctrl.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim itemRow As DataRow = ObjectListView1.SelectedItems(0).Tag
                Dim row As DataRow = Desktop.Tables(0).Rows.Find(itemRow(BISFramework.DbColumns.No))
                If Not row Is Nothing Then
                    row(BISFramework.DbColumns.FileName) = ctrl.FileName
                    ImageList1.Images.Add(ctrl.FileName, LoadImageCopy(ctrl.FileName))
                End If
                SaveDesktopIcon()
                RefreshData()
            End If
        End Using
    End Sub


    Private Sub ObjectListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ObjectListView1.SelectedIndexChanged

    End Sub

    Private Sub RefreshToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RefreshToolStripMenuItem.Click
        RefreshData()
    End Sub

    Private Sub ObjectListView1_DrawItem(sender As Object, e As DrawListViewItemEventArgs) Handles ObjectListView1.DrawItem
    End Sub

    Private Sub DesktopTabPage_TextChanged(sender As Object, e As EventArgs) Handles Me.TextChanged

    End Sub

    ''' <summary>
    ''' Rebuilds the background at the new size, since the bitmap is made to fit the list's
    ''' dimensions.
    ''' </summary>
    Private Sub ObjectListView1_SizeChanged(sender As Object, e As EventArgs) Handles ObjectListView1.SizeChanged
        RefreshBitmap()
    End Sub

    Private Sub DesktopTabPage_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged

    End Sub
End Class
