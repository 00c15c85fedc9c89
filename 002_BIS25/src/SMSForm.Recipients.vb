' Handles the message box and recipient-selection controls of the SMS form. Keystrokes in the
' message box pass through KeyDown, KeyPress and KeyUp in that order, and these share the
' isCtrlEnter flag so that Ctrl+Enter sends the message instead of adding a line break. The radio
' buttons enable only the picker button and check-all box of the chosen recipient mode. Each
' check-all box ticks or clears every item in its checked list. Placeholder menu items all go to
' setParameter, which inserts the item's Tag text at the caret.
Imports BISFramework.FrameworkClass
Imports BISFramework.BaseClass
Imports System.Data.SqlClient
Imports BISFramework.ApplicationFramework
Imports BISFramework.DatabaseFramework
Imports BISFramework.PublicFunctions
Imports BIS25.PopupControl
Imports DevExpress.XtraReports.UI

Partial Public Class SMSForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Casts the sender to a menu item and passes it to setParameter, the same as the shared menu
    ''' handler at the end. A sender of any other type throws InvalidCastException.
    ''' </summary>
    Private Sub setOnclick(ByVal sender As Object, ByVal e As EventArgs)

        Dim obj As ToolStripMenuItem

        obj = CType(sender, ToolStripMenuItem)

        setParameter(obj)

    End Sub

    ''' <summary>
    ''' This is the first of the three key events. It only records Ctrl+Enter, so that KeyPress can
    ''' swallow the Enter character that follows.
    ''' </summary>
    Private Sub PesanTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PesanTextBox.KeyDown
        If e.Control Then
            If e.KeyCode = Keys.Enter Then
                isCtrlEnter = True
            End If
        End If
    End Sub

    Private Sub PesanTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles PesanTextBox.KeyPress
        If isCtrlEnter Then
            ' Suppresses the line break that the box would otherwise insert for the Enter of a
            ' Ctrl+Enter.
            e.Handled = True
        End If
        ' The flag is cleared on every key press, so a plain Enter typed after a Ctrl+Enter still
        ' behaves normally.
        isCtrlEnter = False
    End Sub

    Private Sub PesanTextBox_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PesanTextBox.KeyUp

        ' Sending happens on key release. By then KeyPress has already dropped the Enter
        ' character, so no stray line break reaches the message before the send handler runs.
        If e.KeyCode = Keys.Enter Then
            If e.Control Then
                KirimButton_Click(KirimButton, New EventArgs)
            End If

        End If
    End Sub
    Private Sub PesanTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PesanTextBox.TextChanged
        ' Both labels show the same plain count of characters. For example, "Halo" gives 4 in each
        ' label.
        ToolStripStatusLabel1.Text = "Panjang Karakter: " & PesanTextBox.Text.Length
        ToolStripStatusLabel3.Text = "Total Karakter: " & PesanTextBox.Text.Length
    End Sub

    Private Sub SelectButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectButton.Click
        ' Opens popup anchored to SelectButton. The button is enabled only while KontakRadioButton
        ' is checked.
        popup.Show(SelectButton)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Opens popup1 anchored to Button1. The button is enabled only while GroupRadioButton is
        ' checked.
        popup1.Show(Button1)
    End Sub

    Private Sub NoTeleponRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NoTeleponRadioButton.CheckedChanged
        ' While _IsParameter is set, the number box stays disabled whichever way the radio button
        ' changes. Otherwise it is editable only when the phone-number option is checked.
        If _IsParameter Then
            SendToTextBox.Enabled = Not _IsParameter
        Else
            SendToTextBox.Enabled = NoTeleponRadioButton.Checked
        End If

    End Sub

    Private Sub KontakCheckAllCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KontakCheckAllCheckBox.CheckedChanged
        ' With no data source there are no items to check.
        If ChkCombo.VCheckedListBox1.DataSource Is Nothing Then Return

        ' Only an IList source is handled. Any other kind of source leaves the items unchanged.
        If TypeOf ChkCombo.VCheckedListBox1.DataSource Is System.Collections.IList Then

            Dim list As System.Collections.IList = ChkCombo.VCheckedListBox1.DataSource


            ' Indexes run over the count of the source list, so the list box must hold one item
            ' per source entry, in the same order.
            For i As Integer = 0 To list.Count - 1
                If KontakCheckAllCheckBox.Checked = True Then
                    ChkCombo.VCheckedListBox1.SetItemChecked(i, CheckState.Checked)
                ElseIf KontakCheckAllCheckBox.Checked = False Then
                    ChkCombo.VCheckedListBox1.SetItemChecked(i, CheckState.Unchecked)
                End If
            Next

        End If
    End Sub

    Private Sub GroupCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupCheckBox.CheckedChanged
        ' Follows the same pattern as the contact check-all, but applied to the list in ChkCombo1.
        If ChkCombo1.VCheckedListBox1.DataSource Is Nothing Then Return

        If TypeOf ChkCombo1.VCheckedListBox1.DataSource Is System.Collections.IList Then

            Dim list As System.Collections.IList = ChkCombo1.VCheckedListBox1.DataSource


            For i As Integer = 0 To list.Count - 1
                If GroupCheckBox.Checked = True Then
                    ChkCombo1.VCheckedListBox1.SetItemChecked(i, CheckState.Checked)
                ElseIf GroupCheckBox.Checked = False Then
                    ChkCombo1.VCheckedListBox1.SetItemChecked(i, CheckState.Unchecked)
                End If
            Next

        End If
    End Sub

    Private Sub KontakRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KontakRadioButton.CheckedChanged
        ' The picker button and its check-all box are usable only in contact mode, so the contact
        ' selection cannot be changed while another mode is chosen.
        If KontakRadioButton.Checked = True Then

            SelectButton.Enabled = True
            KontakCheckAllCheckBox.Enabled = True
        Else
            SelectButton.Enabled = False
            KontakCheckAllCheckBox.Enabled = False
        End If
    End Sub

    Private Sub GroupRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupRadioButton.CheckedChanged
        ' Button1 and the group check-all box are usable only in group mode, which mirrors the
        ' contact mode handling.
        If GroupRadioButton.Checked = True Then
            Button1.Enabled = True
            GroupCheckBox.Enabled = True
        Else
            Button1.Enabled = False
            GroupCheckBox.Enabled = False
        End If
    End Sub

    Private Sub setParameter(ByVal ObjToolStrip As ToolStripMenuItem)

        ' The caret target is computed before Text is replaced, because assigning Text resets the
        ' selection. For example, caret 5 in "Halo " plus a 6-character tag gives 11, just past
        ' the inserted text. A Tag of Nothing throws here.
        Dim Selstart As Integer = PesanTextBox.SelectionStart + ObjToolStrip.Tag.ToString.Length
        ' Selected text is not replaced. The tag is inserted at the start of the selection.
        PesanTextBox.Text = PesanTextBox.Text.Insert(PesanTextBox.SelectionStart, ObjToolStrip.Tag.ToString)
        PesanTextBox.SelectionStart = Selstart
    End Sub

    Private Sub NamaPelangganToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NamaPelangganToolStripMenuItem.Click, NamaPerusahaanToolStripMenuItem.Click, AlamatToolStripMenuItem.Click, TglLahirToolStripMenuItem.Click, TeleponToolStripMenuItem.Click, HPToolStripMenuItem.Click, FaxToolStripMenuItem.Click, EmailToolStripMenuItem.Click, SalesmanToolStripMenuItem.Click, WilayahToolStripMenuItem.Click, KeteranganToolStripMenuItem.Click, NoPelangganToolStripMenuItem.Click, NamaPelangganCToolStripMenuItem.Click, ReferralCToolStripMenuItem.Click, TipePelangganCToolStripMenuItem.Click, NamaPerusahaanCToolStripMenuItem.Click, AlamatCToolStripMenuItem.Click, TglLahirCToolStripMenuItem.Click, TeleponCToolStripMenuItem.Click, HPCToolStripMenuItem.Click, FaxCToolStripMenuItem.Click, EmailCToolStripMenuItem.Click, NPWPCToolStripMenuItem.Click, NPPKPCToolStripMenuItem.Click, SaldoHutangCToolStripMenuItem.Click, NoMemberCToolStripMenuItem.Click, TotalPoinCToolStripMenuItem.Click, SalesmanCToolStripMenuItem.Click, KeteranganCToolStripMenuItem.Click, TermsCToolStripMenuItem.Click, MataUangCToolStripMenuItem.Click, LimitHutangCToolStripMenuItem.Click, LewatHariJatuhTempoCToolStripMenuItem.Click, AkunDpCToolStripMenuItem.Click, ARAccounCToolStripMenuItem.Click, AkunDiscPenjualanCToolStripMenuItem.Click, AkunDiscPembayaranCToolStripMenuItem.Click, AkunReturJualCToolStripMenuItem.Click, AkunSelisihKursCToolStripMenuItem.Click, AkunDendaCToolStripMenuItem.Click, AkunDiscDendaCToolStripMenuItem.Click, LevelHargaCToolStripMenuItem.Click, PajakCToolStripMenuItem.Click, DiskonCToolStripMenuItem.Click, NoSupplierSToolStripMenuItem.Click, NamaSupplierSToolStripMenuItem.Click, TipeSupplierSToolStripMenuItem.Click, NamaPerusahaanSToolStripMenuItem.Click, AlamatSToolStripMenuItem.Click, TglLahirSToolStripMenuItem.Click, TeleponSToolStripMenuItem.Click, HPSToolStripMenuItem.Click, FaxSToolStripMenuItem.Click, TKPSToolStripMenuItem.Click, SaldoHutangSToolStripMenuItem.Click, KeteranganSToolStripMenuItem.Click, TermSToolStripMenuItem.Click, MataUangSToolStripMenuItem.Click, LimitHutangSToolStripMenuItem.Click, LewatHariJatuhTempoSToolStripMenuItem.Click, PajakSToolStripMenuItem.Click, AkunDpSToolStripMenuItem.Click, AkunApSToolStripMenuItem.Click, AkunDiscPembayaranSToolStripMenuItem.Click, AkunReturBeliSToolStripMenuItem.Click, AkunSelisihKursSToolStripMenuItem.Click, WilayahCToolStripMenuItem.Click, CollectorNameToolStripMenuItem.Click, CollectorIDToolStripMenuItem.Click, CollectorAddressToolStripMenuItem.Click, CollectorBirthDateToolStripMenuItem.Click, CollectorPhoneToolStripMenuItem.Click, CollectorFaxToolStripMenuItem.Click, TechnicianNameToolStripMenuItem.Click, TechnicianIDToolStripMenuItem.Click, TechnicianTypeToolStripMenuItem.Click, TechnicianAddressToolStripMenuItem.Click, TechnicianBirthDateToolStripMenuItem.Click, SalesmanIDToolStripMenuItem.Click, SalesmanNameToolStripMenuItem.Click, SalesmanParentSalesmanToolStripMenuItem.Click, SalesmanTeamToolStripMenuItem.Click, SalesmanAddressToolStripMenuItem.Click, SalesmanBirthDateToolStripMenuItem.Click, TglExpiredToolStripMenuItem.Click, RemarksToolStripMenuItem1.Click, NoPenjualanToolStripMenuItem1.Click, TanggalPenjualanToolStripMenuItem1.Click, GrandTotalToolStripMenuItem.Click, MustPayToolStripMenuItem.Click
        ' One handler serves every placeholder item in the Handles list. Each item's Tag holds the
        ' text to insert, so a new placeholder needs a Tag value and an entry in this list.
        Dim obj As ToolStripMenuItem
        obj = CType(sender, ToolStripMenuItem)
        setParameter(obj)
    End Sub

End Class
