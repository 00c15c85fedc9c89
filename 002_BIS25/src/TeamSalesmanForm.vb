' Shows every salesman in a grid with a tick column and saves which of them belong to one sales
' team. The SalesTeam property must be set before the form loads, because loading and RefreshData
' read its name and number. RefreshData pre-ticks the salesmen already in that team. OK passes the
' team and the ticked salesmen to SQL.UpdateSalesTeamGroup, and the form closes with OK only if
' that call succeeds.
Imports ZENTAVIO

Public Class TeamSalesmanForm

   Private _SalesTeam As SalesTeam

   Public Property SalesTeam() As SalesTeam
      Get
         Return _SalesTeam
      End Get
      Set(value As SalesTeam)
         ' The setter reads the team's name straight away, so assigning Nothing fails here.
         _SalesTeam = value
         Me.Text = "Set Team " + _SalesTeam.SalesTeamName
      End Set
   End Property

   Public Sub RefreshData()
      VDataGridView2.Rows.Clear()
      If Not IsInitializing Then SetStatusLoading()
      Dim l = SQL.SelectTable(Of Salesman)(Nothing)
      For Each s In l
         Dim lsalesman = s
         Dim i = VDataGridView2.Rows.Add
         With VDataGridView2.Rows(i)
            .Cells(SalesmanIDColumn.Index).Value = s.SalesmanID
            .Cells(SalesmanNoColumn.Index).Value = s.SalesmanNo
            .Cells(SalesmanColumn.Index).Tag = s
            .Cells(SalesmanColumn.Index).Value = s.SalesmanName
            ' The OK handler reads the Salesman back from the row Tag, so each row must keep it.
            .Tag = s
            ' SalesTeamNo is nullable, so salesmen with no team start unticked.
            If lsalesman.SalesTeamNo IsNot Nothing Then
               If lsalesman.SalesTeamNo.Value = _SalesTeam.SalesTeamNo Then
                  .Cells(PilihColumn.Index).Value = True
               End If
            End If
         End With
      Next
      If Not IsInitializing Then SetStatusReady()
   End Sub

   Private Sub MembersTabPage_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
      Dispose()
   End Sub

   Sub SetbuttonBackColor()
      OKButton.BackColor = MainForm.ThemeColor
      CloseButton.BackColor = MainForm.ThemeColor

   End Sub

   Private Sub MembersTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
      SetFormIcon(Me)
      SetbuttonBackColor()
      AllItemCheckBox.Text = "Pilih Semua Sebagai " + _SalesTeam.SalesTeamName
      RefreshData()
   End Sub

   Private Sub OKButton_Click(sender As System.Object, e As System.EventArgs) Handles OKButton.Click
      ' Ending the edit first makes a tick that is still being edited count in the loop below.
      VDataGridView2.EndEdit()
      VDataGridView2.CommitEdit(DataGridViewDataErrorContexts.Commit)
      Dim ls As New List(Of Salesman)
      For Each row As DataGridViewRow In VDataGridView2.Rows
         ' A tick cell that was never set holds Nothing, which CBool turns into False, so that
         ' salesman is left out.
         Dim lUpdate = CBool(row.Cells(PilihColumn.Index).Value)
         If lUpdate Then
            Dim s = CType(row.Tag, Salesman)
            ls.Add(s)
         End If
      Next
      ' On failure the dialog stays open with its ticks intact, so the user can retry.
      If Not SQL.UpdateSalesTeamGroup(_SalesTeam, ls) Then
         ShowUpdateFailedWarning()
      Else
         Me.DialogResult = Windows.Forms.DialogResult.OK
         Me.Close()
      End If
   End Sub

   Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
      Me.DialogResult = Windows.Forms.DialogResult.Cancel
      Me.Close()
   End Sub

   Private Sub AllItemCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles AllItemCheckBox.CheckedChanged
      For i = 0 To VDataGridView2.Rows.Count - 1
         ' Every row gets the same value, so unticking the box also clears ticks set by
         ' RefreshData.
         VDataGridView2.Rows(i).Cells(PilihColumn.Index).Value = AllItemCheckBox.Checked
      Next
      VDataGridView2.CommitEdit(DataGridViewDataErrorContexts.Commit)
   End Sub
End Class
