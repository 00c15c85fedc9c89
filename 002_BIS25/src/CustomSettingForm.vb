' A settings dialog that loads the stored CustomSetting rows when it opens, uses them to fill
' controls, and writes single settings back as an update-then-insert pair. The save button hands
' saving to CustomMyConfig, then begins and commits a transaction before closing. Cancel sets
' DialogResult.Cancel and closes.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Public Class CustomSettingForm
    Private _AllCustomSettings As List(Of CustomSetting) = Nothing


    Public Sub SetButtonBackColor()
        SaveButton.BackColor = My.Forms.MainForm.ThemeColor
        BatalButton.BackColor = My.Forms.MainForm.ThemeColor
        Me.Opacity = MySettings.Transparancy / 100


    End Sub
    ''' <summary>
    ''' Every SettingNo reaches Case Else, so this returns an empty string and inserted rows get an
    ''' empty SettingName.
    ''' </summary>
    Public Function GetCustomSettingName(SettingNo As CustomQuery.CustomSettings) As String
        Select Case SettingNo


            Case Else
                Return ""
        End Select
    End Function
    ''' <summary>
    ''' Tries an update keyed by SettingNo first and inserts a new row only when the update reports
    ''' no affected rows. Returns True when either step returns a positive count.
    ''' </summary>
    Public Function SaveCustomSettings(ByVal SettingType As CustomQuery.CustomSettings, ByVal Value As Object) As Boolean
        Dim n As Integer
        ' A Nothing value is stored as an empty string in both the update and the insert.
        If Value Is Nothing Then
            n = SQL.AddUpdateQuery(DbTable.CustomSettings, DbColumns.SettingValue, DbColumns.SettingNo, SettingType, "")
            If n > 0 Then
                Return True
            Else
                n = SQL.AddInsertTransactionObject(New CustomSetting() With {.SettingNo = SettingType, .SettingName = GetCustomSettingName(SettingType), .SettingValue = ""})
                If n > 0 Then
                    Return True
                Else
                    Return False
                End If
            End If
        Else
            n = SQL.AddUpdateQuery(DbTable.CustomSettings, DbColumns.SettingValue, DbColumns.SettingNo, SettingType, Value)
            If n > 0 Then
                Return True
            Else
                n = SQL.AddInsertTransactionObject(New CustomSetting() With {.SettingNo = SettingType, .SettingName = GetCustomSettingName(SettingType), .SettingValue = Value.ToString()})
                If n > 0 Then
                    Return True
                Else
                    Return False
                End If
            End If
        End If


    End Function
    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        CustomMyConfig.SaveCustomSettings()
        SQL.BeginTransaction(SQL.TransactionIsoLevel)
        SQL.Commit()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Uses the first cached row whose SettingNo matches, and leaves the control unchanged when no
    ''' row exists or the value is blank. A text box gets the value through CDec, so a non-numeric
    ''' stored value throws here. Other control types are ignored.
    ''' </summary>
    Private Sub SetIntegerCustomSetting(ByVal cb As Control, SettingNo As CustomQuery.CustomSettings)
        Dim LBu = From p In _AllCustomSettings Where p.SettingNo = SettingNo

        If LBu.Count > 0 Then
            Dim B = LBu.ToList(0)
            If B.SettingValue.Trim() <> "" Then
                If TypeOf cb Is IxroRel.Control.MultiColumnComboBox Then
                    Dim cb1 = CType(cb, IxroRel.Control.MultiColumnComboBox)
                    cb1.SelectedValue = B.SettingValue
                ElseIf TypeOf cb Is TextBox Then
                    Dim cb1 = CType(cb, TextBox)
                    cb1.Text = CDec(B.SettingValue).ToString(DecimalFormat)
                End If

            End If
        End If
    End Sub
    Private Sub SettingForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Pinning both limits to the current size stops the dialog from being resized.
        Me.MaximumSize = Me.Size
        Me.MinimumSize = Me.Size
        SetButtonBackColor()
        SetFormIcon(Me)
        ' SetIntegerCustomSetting reads this cache, so it must run only after Load.
        _AllCustomSettings = SQL.SelectTable(Of CustomSetting)()


    End Sub

    Private Sub BatalButton_Click(sender As Object, e As EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BatalButton_Click_1(sender As Object, e As EventArgs) Handles BatalButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
