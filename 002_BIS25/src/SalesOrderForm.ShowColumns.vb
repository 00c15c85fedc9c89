' Controls which item-detail columns the sales order grid shows: no extra columns, weight only,
' the three dimensions only, or weight plus dimensions. Each menu handler stores its mode in
' ShowType and then passes it to DatagridviewShowColumn. That method is the one place that sets
' column visibility, keeps the four menu checkmarks in step and persists the choice. The menu
' itself opens only on a right-click over a column header.
Imports IxroRel
Imports IxroRel.Control
Imports ZENTAVIO.AlriVio
Imports System.Data.SqlClient
Imports IxroRel.XtraReportBuilder
Imports BIS.Studio

Partial Public Class SalesOrderForm
    Inherits DevExpress.XtraEditors.XtraForm

    Public Enum StatusForm As Integer
        Add = 0
        Edit = 1
        View = 2
        None = 3
        Delete = 4
    End Enum

    Public Delegate Sub StatusFormChangedEventHandler(sender As Object, e As StatusForm)

    ''' <summary>
    ''' A type value matching none of the four branches leaves the columns and checkmarks as they
    ''' were, but it is still saved below.
    ''' </summary>
    Private Sub DatagridviewShowColumn(type As Byte)
        If type = EnumShowItemDetailType.TypeDefault Then
            WeightColumn.Visible = False
            LengthColumn.Visible = False
            WidthColumn.Visible = False
            HeightColumn.Visible = False

            ' Exactly one of the four menu items is checked per branch, so the menu mirrors the
            ' visible columns, which all four branches set explicitly.
            DefaultToolStripMenuItem1.Checked = True
            BeratToolStripMenuItem.Checked = False
            DimensiToolStripMenuItem.Checked = False
            BeratDanDimensiToolStripMenuItem.Checked = False
        ElseIf type = EnumShowItemDetailType.TypeWeight Then
            WeightColumn.Visible = True
            LengthColumn.Visible = False
            WidthColumn.Visible = False
            HeightColumn.Visible = False

            DefaultToolStripMenuItem1.Checked = False
            BeratToolStripMenuItem.Checked = True
            DimensiToolStripMenuItem.Checked = False
            BeratDanDimensiToolStripMenuItem.Checked = False
        ElseIf type = EnumShowItemDetailType.TypeDimension Then
            WeightColumn.Visible = False
            LengthColumn.Visible = True
            WidthColumn.Visible = True
            HeightColumn.Visible = True

            DefaultToolStripMenuItem1.Checked = False
            BeratToolStripMenuItem.Checked = False
            DimensiToolStripMenuItem.Checked = True
            BeratDanDimensiToolStripMenuItem.Checked = False
        ElseIf type = EnumShowItemDetailType.TypeWeightAndDimension Then
            WeightColumn.Visible = True
            LengthColumn.Visible = True
            WidthColumn.Visible = True
            HeightColumn.Visible = True

            DefaultToolStripMenuItem1.Checked = False
            BeratToolStripMenuItem.Checked = False
            DimensiToolStripMenuItem.Checked = False
            BeratDanDimensiToolStripMenuItem.Checked = True
        End If



        ' The setting is saved on every call, even when the mode did not change, so the stored
        ' value always matches the grid after a menu click.
        MySettings.ShowItemDetailType = type
        MyConfig.SaveSettings()
    End Sub

    Private Sub DefaultToolStripMenuItem_Click(sender As Object, e As EventArgs) 
      
    End Sub

    Private Sub TampilkanBeratToolStripMenuItem_Click(sender As Object, e As EventArgs)
       
    End Sub

    ''' <summary>
    ''' This handler has no Handles clause, so it runs only if wired up elsewhere; it does the same
    ''' as DimensiToolStripMenuItem_Click.
    ''' </summary>
    Private Sub TampilkanDimensiToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ShowType = EnumShowItemDetailType.TypeDimension
        DatagridviewShowColumn(ShowType)
    End Sub

    Private Sub TampilkanBeratDanDimensiToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub VDataGridView1_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles VDataGridView1.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Dim colindex As Integer = VDataGridView1.HitTest(e.X, e.Y).ColumnIndex
            Dim rowindex As Integer = VDataGridView1.HitTest(e.X, e.Y).RowIndex

            ' HitTest gives row index -1 for the header row, so the menu opens only for header
            ' clicks. A click on column 2's header (row -1, column 2) passes, while a data-row
            ' click or a click outside any column returns.
            If rowindex >= 0 OrElse colindex < 0 Then Return
            ' The location is relative to the grid, which is the control passed as the menu's
            ' owner.
            ContextMenuStrip1.Show(VDataGridView1, e.Location)
        End If
    End Sub

    ''' <summary>
    ''' ShowType is set before the call so the field holds the current mode for any other code that
    ''' reads it.
    ''' </summary>
    Private Sub DefaultToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles DefaultToolStripMenuItem1.Click
        ShowType = EnumShowItemDetailType.TypeDefault
        DatagridviewShowColumn(ShowType)
    End Sub

    Private Sub BeratToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BeratToolStripMenuItem.Click
        ShowType = EnumShowItemDetailType.TypeWeight
        DatagridviewShowColumn(ShowType)
    End Sub

    Private Sub BeratDanDimensiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BeratDanDimensiToolStripMenuItem.Click
        ShowType = EnumShowItemDetailType.TypeWeightAndDimension
        DatagridviewShowColumn(ShowType)
    End Sub

    Private Sub DimensiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DimensiToolStripMenuItem.Click
        ShowType = EnumShowItemDetailType.TypeDimension
        DatagridviewShowColumn(ShowType)
    End Sub
End Class
