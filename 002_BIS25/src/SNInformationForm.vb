' Looks up a serial number typed into the input box and writes a plain-text report on it into the
' info box: header fields taken from the first row of the serial-number view, then one block per
' row, ordered by reference date. RefreshData runs when Enter is pressed, when the input box loses
' focus, and through Filter when the quick-filter setting asks for a refresh. Unless the form is
' initializing, the status bar shows loading while the lookup runs and shows ready again
' afterwards. Gaining focus and the quick-filter path only clear the main form's info label.
Imports IxroRel
Imports ZENTAVIO.AlriVio
Imports IxroRel.Tools

Public Class SNInformationForm

    Dim his As ZENTAVIO.HistoryPoint = Nothing
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.


    End Sub


    Public Sub RefreshData()
        ' Loading is set before the Try, and the Finally sets ready again on every exit, including
        ' each early Exit Sub below.
        If Not IsInitializing Then SetStatusLoading()
        Try
        ' An empty box exits before the Clear, so the last report stays on screen.
        If SNMultiTypeTextBox.Text = "" Then Exit Sub
        SNInfoMultiTypeTextBox.Clear()
        ' The typed text is matched as the serial number ID, but the view query below uses the
        ' stored number from the found record.
        Dim prod As ZENTAVIO.ProductSerialNumber = SQL.SelectObject(Of ZENTAVIO.ProductSerialNumber)(DbColumns.ProductSerialNumberID, SNMultiTypeTextBox.Text, "")
        If prod Is Nothing Then Exit Sub
        ' Single quotes are doubled, so a stored number AB'1 becomes 'AB''1' in the clause;
        ' ordering by reference date sets the order of the blocks below.
        Dim WhereClause As String = " Where " & DbColumns.ProductSerialNumberNo & " = '" & Replace(prod.ProductSerialNumberNo, "'", "''") & "' Order By " & DbColumns.RefDate
        Dim TableInherit As DataTable = SQL.SelectInherit(EnumSelectInheritType.SNInfoView, WhereClause, False)
        If TableInherit Is Nothing Then
            Exit Sub
        End If
        If TableInherit.Rows.Count = 0 Then Exit Sub
        ' With the date ordering, the header comes from the earliest-dated row.
        Dim row As DataRow = TableInherit.Rows(0)
        If Not row.Item(DbColumns.ProductSerialNumberID) Is Nothing Then SNInfoMultiTypeTextBox.Text = "Serial Number :" & row.Item(DbColumns.ProductSerialNumberID).ToString
        If Not row.Item(DbColumns.ProductID) Is Nothing Then SNInfoMultiTypeTextBox.Text &= vbCrLf & "Produk ID :" & row.Item(DbColumns.ProductID).ToString
        If Not row.Item(DbColumns.ProductName) Is Nothing Then SNInfoMultiTypeTextBox.Text &= vbCrLf & "Produk :" & row.Item(DbColumns.ProductName).ToString
        If Not row.Item(DbColumns.LastSalesPrice) Is Nothing Then SNInfoMultiTypeTextBox.Text &= vbCrLf & "Harga Jual Terakhir :" & Format(row.Item(DbColumns.LastSalesPrice), MySettings.CurrencyFormat)

        ' The header price comes from the first row only; the same column is printed again for
        ' each row in the loop.
        If Not row.Item(DbColumns.SalesPrice) Is Nothing Then SNInfoMultiTypeTextBox.Text &= vbCrLf & "Harga : " & Format(row.Item(DbColumns.SalesPrice), MySettings.CurrencyFormat)

        ' The expiry line is added only when the value's text, trimmed, is not empty.
        If Not row.Item(DbColumns.ExpiredDate) Is Nothing Then
            If row.Item(DbColumns.ExpiredDate).ToString.Trim <> "" Then SNInfoMultiTypeTextBox.Text &= vbCrLf & "Expired Date : " & Format(row.Item(DbColumns.ExpiredDate), MySettings.DateFormat)
        End If

        ' This extra line break leaves a blank line between the header and the first row block.
        SNInfoMultiTypeTextBox.Text &= vbCrLf
        ' This reuses the header's row variable and starts again from the first row, so that row
        ' is shown both in the header and as the first block.
        For Each row In TableInherit.Rows
            If Not row.Item(DbColumns.SourceName) Is Nothing Then SNInfoMultiTypeTextBox.Text &= vbCrLf & row.Item(DbColumns.SourceName).ToString
            If Not row.Item(DbColumns.CustomerName) Is Nothing Then SNInfoMultiTypeTextBox.Text &= vbCrLf & "Name Pelanggan: " & row.Item(DbColumns.CustomerName).ToString
            If Not row.Item(DbColumns.CreatedBy) Is Nothing Then SNInfoMultiTypeTextBox.Text &= vbCrLf & "Di Buat Oleh: " & row.Item(DbColumns.CreatedBy).ToString
            ' The date line ends with a line break, so the sales product name starts a new line
            ' after a leading space.
            If Not row.Item(DbColumns.RefDate) Is Nothing Then SNInfoMultiTypeTextBox.Text &= vbCrLf & "Tgl: " & Format(row.Item(DbColumns.RefDate), MySettings.DateFormat) & vbCrLf
            If Not row.Item(DbColumns.SalesProductName) Is Nothing Then SNInfoMultiTypeTextBox.Text &= " " & row.Item(DbColumns.SalesProductName).ToString & vbCrLf
            If Not row.Item(DbColumns.Qty) Is Nothing Then SNInfoMultiTypeTextBox.Text &= "Qty: " & Format(row.Item(DbColumns.Qty), MySettings.CurrencyFormat) & vbCrLf
            If Not row.Item(DbColumns.SalesPrice) Is Nothing Then SNInfoMultiTypeTextBox.Text &= "Harga: " & Format(row.Item(DbColumns.SalesPrice), MySettings.CurrencyFormat) & vbCrLf
            ' Each block ends with a blank line.
            SNInfoMultiTypeTextBox.Text &= vbCrLf
        Next
        Finally
            If Not IsInitializing Then SetStatusReady()
        End Try
    End Sub


    Private Sub HistoryTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        Me.Dispose()
    End Sub


    Private Sub HistoryTabPage_GotFocus(sender As Object, e As EventArgs) Handles MyBase.GotFocus
        SetInfo()
    End Sub

    Sub Filter()
        ' When the setting is on, the lookup runs again; when it is off, only the info label is
        ' cleared.
        If MySettings.RefreshWhenQuickFilter = True Then
            RefreshData()
        Else
            QuickFilter()
        End If

    End Sub


    Sub QuickFilter()

        SetInfo()


    End Sub

    Sub SetInfo()

        ' Writes to the shared main form's status label, not to a control on this form.
        MainForm.InfoToolStripStatusLabel.Text = ""

    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs)
        If MySettings.PressEnterToSearch Then
            Filter()

        End If
    End Sub

    Private Sub FilterMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs)

    End Sub


    Private Sub FastDataListView1_KeyDown(sender As Object, e As KeyEventArgs)

        If e.KeyCode = Keys.Delete Then
        End If
    End Sub

    Private Sub FastDataListView1_MouseClick(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Right Then

            If Not his Is Nothing Then
            End If
        End If

    End Sub

    Private Sub FastDataListView1_MouseDoubleClick(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then
        End If

    End Sub

    Private Sub HistoryTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetFormIcon(Me)


        SNMultiTypeTextBox.Focus()
    End Sub

    Private Sub EditHistoryPointToolStripMenuItem_Click(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' After Enter, the input is cleared, so a later focus loss finds it empty and keeps the report
    ''' shown.
    ''' </summary>
    Private Sub SNMultiTypeTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SNMultiTypeTextBox.KeyDown
        If e.KeyCode = Keys.Enter Then
            RefreshData()
            SNMultiTypeTextBox.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Leaving the box runs the lookup without pressing Enter.
    ''' </summary>
    Private Sub SNMultiTypeTextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SNMultiTypeTextBox.LostFocus
        RefreshData()
    End Sub

    Private Sub SNMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SNMultiTypeTextBox.TextChanged

    End Sub

    Private Sub SNInfoMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles SNInfoMultiTypeTextBox.TextChanged

    End Sub
End Class
