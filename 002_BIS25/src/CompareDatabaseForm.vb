' Runs a background pass over the database tables when the form loads and reports progress to the
' form. Load locks the form size and starts BackgroundWorker1. DoWork walks every table in the
' BisDataContext mapping and reads its column properties through one QueryBuilder. ProgressChanged
' shows the reported percentage and message.
Imports IxroRel
Imports IxroRel.AdoNetOOP

Public Class CompareDatabaseForm
    Sub SetbuttonBackColor()
        Me.Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100
    End Sub

    Private Sub LoginForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not Me.IsInitializing Then SetStatusLoading()

        SetFormIcon(Me)
        ' Setting the minimum and maximum to the current size stops the user from resizing the
        ' form.
        Me.MaximumSize = Me.Size
        Me.MinimumSize = Me.Size

        SetbuttonBackColor()

        ' RunWorkerAsync returns at once, so the ready status below is set while the work is still
        ' running.
        BackgroundWorker1.RunWorkerAsync()

        If Not Me.IsInitializing Then SetStatusReady()
    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim progress As Integer = 1
        BackgroundWorker1.ReportProgress(progress, "Starting")

        Dim Query As New AdoNetOOP.QueryBuilder(GlobalModule.ConnectionString)
        Using dbxDataContext As New ZENTAVIO.BisDataContext(GlobalModule.ConnectionString)
            For Each t In dbxDataContext.Mapping.GetTables
                ' The same QueryBuilder is reused, and only its TableName changes from one table
                ' to the next.
                Query.TableName = t.TableName
                Dim ColumnProperties As ColumnProperties() = Query.GetColumnsProperties
            Next
        End Using
    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        ' The value is the percentage passed to ReportProgress, such as 1, and the label shows its
        ' state text, such as "Starting".
        ProgressBar1.Value = e.ProgressPercentage
        Label1.Text = e.UserState.ToString
    End Sub
End Class
