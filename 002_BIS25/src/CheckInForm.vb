' Checks a booked sale into a room: the form lists the sale's detail lines with their minutes and
' a therapist choice, then the Check button records room, check-in time, total minutes and
' estimated finish, and each line's therapist. It serves two sale kinds, Sales and POSSales. The
' caller sets one of the two properties before the form loads, and a non-null EditedSales selects
' the Sales path everywhere. Loading fills the grid through UpdateRow, the Check button reads the
' grid back through TotalDuration, and all writes share one transaction that is committed or
' rolled back as a whole.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Public Class CheckInForm

    ''' <summary>
    ''' Set by the caller before showing the form; when not Nothing it takes precedence over
    ''' EditedPOS in Load, UpdateRow and CheckButton_Click.
    ''' </summary>
    Public Property EditedSales() As Sales
        Get
            Return _EditedSales
        End Get
        Set
            _EditedSales = Value
        End Set
    End Property

    Private _EditedSales As Sales

    ''' <summary>
    ''' Used only when _EditedSales is Nothing; its SalesNo keys the detail lines loaded and the
    ''' POSSales row updated.
    ''' </summary>
    Private _EditedPOS As POSSales
    Public Property EditedPOS() As POSSales
        Get
            Return _EditedPOS
        End Get
        Set
            _EditedPOS = Value
        End Set
    End Property

    ''' <summary>
    ''' Cancel tells the caller that nothing was written, whereas a successful check-in returns OK.
    ''' </summary>
    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Sub SetbuttonBackColor()

        CheckButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        BrowseRoomButton.BackColor = MainForm.ThemeColor
        ' Transparancy is a percentage, so a setting of 80 gives an opacity of 0.8.
        Opacity = MySettings.Transparancy / 100

    End Sub

    Private Sub CheckInForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

    Private Sub QTabPage1_Activated(sender As Object, e As EventArgs)

    End Sub


    ''' <summary>
    ''' Accepts a DataRow, a DataRowView or a typed detail object, converting the first two, and
    ''' fills the grid row at RowIdx; any other type leaves the row untouched.
    ''' </summary>
    Private Sub UpdateRow(RowIdx As Integer, obj As Object)

        If _EditedSales IsNot Nothing Then
            Dim salesDetail As SalesDetail = Nothing
            If TypeOf (obj) Is DataRow Then
                salesDetail = SQL.ConvertToObject(Of SalesDetail)(DirectCast(obj, DataRow))
            ElseIf TypeOf (obj) Is DataRowView Then
                salesDetail = SQL.ConvertToObject(Of SalesDetail)(DirectCast(obj, DataRowView).Row)
            ElseIf TypeOf (obj) Is SalesDetail Then
                salesDetail = DirectCast(obj, SalesDetail)
            End If
            If salesDetail IsNot Nothing Then
                With VDataGridView1.Rows(RowIdx)
                    .Cells(ProductNoColumn.Index).Value = salesDetail.ProductNo
                    .Cells(ProductNameColumn.Index).Value = salesDetail.ProductName
                    .Cells(SalesDetailNoColumn.Index).Value = salesDetail.SalesDetailNo
                    ' The stored minutes are summed later by TotalDuration, so this cell must hold
                    ' a number for each filled row.
                    .Cells(DurationColumn.Index).Value = LineDuration(salesDetail.ProductNo, salesDetail.TotalQty)

                    ' The therapist list is read from the database again for every row and bound
                    ' to that row's own combo cell, so the stored value is a TherapystNo and the
                    ' shown text is the name.
                    Dim Lst = SQL.SelectTable(Of Therapyst)()

                    With DirectCast(.Cells(TherapystColumn.Index), DataGridViewComboBoxCell)
                        .DisplayMember = DbColumns.TherapystName
                        .ValueMember = DbColumns.TherapystNo
                        .DataSource = Lst
                    End With

                End With
            End If
        Else
            ' Same steps as the Sales branch, but typed for POS detail lines.
            Dim salesDetail As POSSalesDetail = Nothing
            If TypeOf (obj) Is DataRow Then
                salesDetail = SQL.ConvertToObject(Of POSSalesDetail)(DirectCast(obj, DataRow))
            ElseIf TypeOf (obj) Is DataRowView Then
                salesDetail = SQL.ConvertToObject(Of POSSalesDetail)(DirectCast(obj, DataRowView).Row)
            ElseIf TypeOf (obj) Is POSSalesDetail Then
                salesDetail = DirectCast(obj, POSSalesDetail)
            End If
            If salesDetail IsNot Nothing Then
                With VDataGridView1.Rows(RowIdx)
                    .Cells(ProductNoColumn.Index).Value = salesDetail.ProductNo
                    .Cells(ProductNameColumn.Index).Value = salesDetail.ProductName
                    .Cells(SalesDetailNoColumn.Index).Value = salesDetail.SalesDetailNo
                    .Cells(DurationColumn.Index).Value = LineDuration(salesDetail.ProductNo, salesDetail.TotalQty)

                    Dim Lst = SQL.SelectTable(Of Therapyst)()

                    With DirectCast(.Cells(TherapystColumn.Index), DataGridViewComboBoxCell)
                        .DisplayMember = DbColumns.TherapystName
                        .ValueMember = DbColumns.TherapystNo
                        .DataSource = Lst
                    End With

                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' The minutes a timed line takes: its product's Duration for each unit it sells.
    ''' </summary>
    Private Function LineDuration(ProductNo As String, TotalQty As Decimal) As Decimal
        Dim Product As Product = SQL.SelectObject(Of Product)(DbColumns.ProductNo, ProductNo, "")
        ' A missing product or one with no Duration counts as zero minutes rather than failing.
        If Product Is Nothing OrElse Not Product.Duration.HasValue Then Return 0
        Return Product.Duration.Value * TotalQty
    End Function

    ''' <summary>
    ''' The whole minutes of the lines checked in, as the check-in list (SelectCheckInDaily) totals
    ''' them, which the sale's TotalDuration takes and its finish time is counted from.
    ''' </summary>
    Private Function TotalDuration() As Integer
        Dim Total As Decimal = 0
        For Each dgvr As DataGridViewRow In VDataGridView1.Rows
            ' The grid's blank new-entry row is skipped; every other row is expected to hold a
            ' Duration value set by UpdateRow.
            If Not dgvr.IsNewRow Then Total += CDec(dgvr.Cells(DurationColumn.Index).Value)
        Next
        ' Fractions are dropped, not rounded: lines of 60 and 45.5 minutes total 105.5, which
        ' returns 105.
        Return CInt(Math.Truncate(Total))
    End Function

    Private Sub CheckInForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' Binds the room list first, then reloads the grid from the database for whichever sale kind
    ''' was supplied.
    ''' </summary>
    Private Sub CheckInForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Status changes are skipped while IsInitializing is set.
        If Not IsInitializing Then SetStatusLoading()
        SetbuttonBackColor()
        SetFormIcon(Me)
        Binding.BindRoomToComboBox(RoomMultiColumnComboBox)
        If _EditedSales IsNot Nothing Then

            Dim salesDetailList As List(Of SalesDetail) = SQL.SelectSalesDetailByProductNo(_EditedSales.SalesNo)

            ' Clearing first means a reload never duplicates lines; each line gets a new row whose
            ' index is passed to UpdateRow.
            VDataGridView1.Rows.Clear()
            For i = 0 To salesDetailList.Count - 1
                Dim RowIdx As Integer = VDataGridView1.Rows.Add()
                Dim dgvr As DataGridViewRow = VDataGridView1.Rows(RowIdx)
                Dim Detail = salesDetailList(i)
                UpdateRow(RowIdx, Detail)
            Next
        Else
            Dim salesDetailList As List(Of POSSalesDetail) = SQL.SelectPOSSalesDetailByProductNo(_EditedPOS.SalesNo)

            VDataGridView1.Rows.Clear()
            For i = 0 To salesDetailList.Count - 1
                Dim RowIdx As Integer = VDataGridView1.Rows.Add()
                Dim dgvr As DataGridViewRow = VDataGridView1.Rows(RowIdx)
                Dim Detail = salesDetailList(i)
                UpdateRow(RowIdx, Detail)
            Next
        End If

        If Not IsInitializing Then SetStatusReady()
    End Sub

    Private Sub BrowseRoomButton_Click(sender As Object, e As EventArgs) Handles BrowseRoomButton.Click
        Dim browseForm As New BrowseForm
        browseForm.BrowseType = BrowseForm.BrowseTypes.Rooms
        ' Only an OK result changes the room; the chosen object is cast to Room, so the Rooms
        ' browse type must yield Room objects.
        If browseForm.ShowDialog = Windows.Forms.DialogResult.OK Then RoomMultiColumnComboBox.SelectedValue = DirectCast(browseForm.SelectedObject, Room).RoomNo
        browseForm.Dispose()
    End Sub

    Private Sub CheckButton_Click(sender As Object, e As EventArgs) Handles CheckButton.Click
        ' A room must be chosen and free before any transaction begins, so these early exits leave
        ' nothing to roll back.
        If RoomMultiColumnComboBox.SelectedValue Is Nothing Then
            ShowRoomNameWarning()
            RoomMultiColumnComboBox.Focus()
        Else
            If Not SQL.IsRoomAvailable(CInt(RoomMultiColumnComboBox.SelectedValue)) Then
                ShowRoomNotAvailable()
                RoomMultiColumnComboBox.Focus()
                Return
            End If
            ' From here on, every exit path either commits or calls RollBack, so no partial
            ' check-in is kept.
            SQL.BeginTransaction(SQL.TransactionIsoLevel)
            Try
                If _EditedSales IsNot Nothing Then
                    ' The sale is re-read inside the transaction rather than taken from the
                    ' property, so the update starts from the stored row.
                    Dim editedSales = SQL.SelectObject(Of Sales)(DbColumns.SalesNo, _EditedSales.SalesNo)
                    editedSales.RoomNo = RoomMultiColumnComboBox.SelectedValue
                    editedSales.DateIn = Now
                    editedSales.TotalDuration = TotalDuration()
                    ' Now is read once, so the finish time, check-in time and UpdateOn share one
                    ' timestamp; checking in at 10:00 with 105 minutes gives an estimated finish
                    ' of 11:45.
                    editedSales.EstimatedDateOut = editedSales.DateIn.Value.AddMinutes(editedSales.TotalDuration)
                    editedSales.UpdateBy = SQL.LoginUser.UserName
                    editedSales.UpdateOn = editedSales.DateIn.Value
                    SQL.AddUpdateTransactionObject(editedSales, editedSales)

                    For Each dgvr As DataGridViewRow In VDataGridView1.Rows
                        With dgvr
                            ' The header update is already queued, so a missing or busy therapist
                            ' on any line rolls it back along with any line updates made before
                            ' it.
                            If .IsNewRow Then Continue For
                            If .Cells(TherapystColumn.Index).Value Is Nothing Then
                                ShowTherapistNameWarning()
                                SQL.RollBack()
                                Exit Sub
                            End If
                            ' On the Sales path each chosen therapist must also pass the
                            ' availability check; the POS path below checks only that a therapist
                            ' is chosen.
                            If Not SQL.IsTherapystAvailable(CLng(.Cells(TherapystColumn.Index).Value)) Then
                                ShowTherapistNotAvailable()
                                SQL.RollBack()
                                Exit Sub
                            End If
                            ' Writes the chosen TherapystNo into the detail row identified by the
                            ' hidden SalesDetailNo cell.
                            SQL.AddUpdateQuery(DbTable.SalesDetail, DbColumns.TherapystNo, DbColumns.SalesDetailNo, .Cells(SalesDetailNoColumn.Index).Value, .Cells(TherapystColumn.Index).Value)
                        End With
                    Next

                Else
                    ' Mirrors the Sales branch against the POSSales and POSSalesDetail tables.
                    Dim editedPOS = SQL.SelectObject(Of POSSales)(DbColumns.SalesNo, _EditedPOS.SalesNo)
                    editedPOS.RoomNo = RoomMultiColumnComboBox.SelectedValue
                    editedPOS.DateIn = Now
                    editedPOS.TotalDuration = TotalDuration()
                    editedPOS.EstimatedDateOut = editedPOS.DateIn.Value.AddMinutes(editedPOS.TotalDuration)
                    editedPOS.UpdateBy = SQL.LoginUser.UserName
                    editedPOS.UpdateOn = editedPOS.DateIn.Value
                    SQL.AddUpdateTransactionObject(editedPOS, editedPOS)

                    For Each dgvr As DataGridViewRow In VDataGridView1.Rows
                        With dgvr
                            If .IsNewRow Then Continue For
                            If .Cells(TherapystColumn.Index).Value Is Nothing Then
                                ShowTherapistNameWarning()
                                SQL.RollBack()
                                Exit Sub
                            End If
                            SQL.AddUpdateQuery(DbTable.POSSalesDetail, DbColumns.TherapystNo, DbColumns.SalesDetailNo, .Cells(SalesDetailNoColumn.Index).Value, .Cells(TherapystColumn.Index).Value)
                        End With
                    Next
                End If

                ' Reached only when every line has passed its checks; any exception from the
                ' writes goes to the Catch, which rolls back, shows the message and keeps the form
                ' open.
                SQL.Commit()
            Catch ex As Exception
                SQL.RollBack()
                MsgBox(ex.Message, MsgBoxStyle.Critical, MessageboxTitle)
                Exit Sub
            End Try
            ' OK tells the caller that the check-in was committed.
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        End If
    End Sub

    Private Sub VDataGridView1_CellContentClick_1(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellContentClick

    End Sub
End Class
