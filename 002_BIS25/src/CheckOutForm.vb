' Marks one sales record as checked out. The caller sets either EditedSales or EditedPOS before
' showing the form. Load titles the window from whichever is set. Save fetches that record by
' SalesNo, stamps the checkout time, comments and updating user, and writes it inside one
' transaction. The dialog returns OK only after a committed save and Cancel from the close button.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Public Class CheckOutForm
    Dim _EditedSales As Sales
    Public Property EditedSales As Sales
        Get
            Return _EditedSales
        End Get
        Set(ByVal value As Sales)
            _EditedSales = value
        End Set
    End Property

    Dim _EditedPOS As POSSales
    Public Property EditedPOS As POSSales
        Get
            Return _EditedPOS
        End Get
        Set(ByVal value As POSSales)
            _EditedPOS = value
        End Set
    End Property

    Public Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        Me.Opacity = MySettings.Transparancy / 100
    End Sub
    Private Sub CloseButton_Click(sender As System.Object, e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub CustomerQForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        If Not IsInitializing Then
            SetStatusLoading()
        End If
        ' Setting both limits to the current size keeps the user from resizing the form.
        Me.MaximumSize = Me.Size
        Me.MinimumSize = Me.Size
        SetFormIcon(Me)
        SetbuttonBackColor()

        ' EditedSales takes precedence when both are set, and one of the two must be non-null.
        If _EditedSales IsNot Nothing Then
            Me.Text = "Check Out " & _EditedSales.SalesID & " - " & _EditedSales.CustomerName
        Else
            Me.Text = "Check Out " & _EditedPOS.SalesNo.ToString & " - " & _EditedPOS.CustomerName
        End If

        If Not IsInitializing Then
            SetStatusReady()
        End If
    End Sub

    Private Sub SaveButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveButton.Click
        SQL.BeginTransaction(SQL.TransactionIsoLevel)
        Try

            If _EditedSales IsNot Nothing Then
                ' The record is reloaded by SalesNo inside the transaction, so the update starts
                ' from the stored row rather than from the object the caller passed in.
                Dim ES As Sales = SQL.SelectObject(Of Sales)(DbColumns.SalesNo, _EditedSales.SalesNo, "")

                ES.DateOut = Now
                ES.Comments = CommentsMultiTypeTextBox.Text
                ES.UpdateBy = SQL.LoginUser.UserName
                ES.UpdateOn = Now
                SQL.AddUpdateTransactionObject(ES, ES)

            Else
                Dim EP As POSSales = SQL.SelectObject(Of POSSales)(DbColumns.SalesNo, _EditedPOS.SalesNo, "")

                EP.DateOut = Now
                EP.Comments = CommentsMultiTypeTextBox.Text
                EP.UpdateBy = SQL.LoginUser.UserName
                EP.UpdateOn = Now
                SQL.AddUpdateTransactionObject(EP, EP)
            End If

            SQL.Commit()
        Catch ex As Exception
            ' On failure the transaction is undone and the form stays open with no DialogResult,
            ' so the user can retry or cancel.
            SQL.RollBack()
            MsgBox(ex.Message, MsgBoxStyle.Critical, MessageboxTitle)
            Exit Sub
        End Try
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
