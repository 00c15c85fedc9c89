' Part of eFakturForm that holds the form's status, the EFaktur being edited and a UserLog, and
' fills the form's controls from a list of logged objects. Setting Status raises StatusFormChanged
' only when the value actually changes. LoadLogData takes the first EFaktur in the list and copies
' its fields into text boxes, check boxes and date pickers. It then binds two grids to history
' built from the list's EFakturPajakKeluar and EFakturPajakMasuk items. Closing the form disposes
' it, so an instance cannot be shown again.
Imports ZENTAVIO

Partial Public Class eFakturForm
    Inherits DevExpress.XtraEditors.XtraForm

    Public Property Status As StatusForm
        Get
            Return _state
        End Get
        Set(value As StatusForm)
            ' The event fires before _state is updated, so a handler that reads Status still sees
            ' the old value and must take the new one from the event argument; assigning the
            ' current value again raises nothing.
            If (value <> _state) Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _state = value
        End Set
    End Property
    ''' <summary>
    ''' Unlike Status, assigning EditedObject or EditedUserLog raises no event and does no checking;
    ''' Nothing is stored as given.
    ''' </summary>
    Public Property EditedObject As EFaktur
        Get
            Return _EditedObject
        End Get
        Set(value As EFaktur)
            _EditedObject = value
        End Set
    End Property

    Public Property EditedUserLog As UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(value As UserLog)
            _EditedUserLog = value
        End Set
    End Property
    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Close()
    End Sub
    ''' <summary>
    ''' Reads MainForm.ThemeColor at call time and applies it to the tool strip and the Close, Next
    ''' and Save buttons, so it has to be called again for a later color to show.
    ''' </summary>
    Sub SetbuttonBackColor()
        VToolStrip1.BackColor = MainForm.ThemeColor
        Me.CloseButton.BackColor = MainForm.ThemeColor
        Me.NextButton.BackColor = MainForm.ThemeColor
        Me.SaveButton.BackColor = MainForm.ThemeColor
    End Sub
    Private Sub eFakturForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Dispose here releases the form and its controls as soon as it closes, so any later Show
        ' on this instance would fail.
        Dispose()
    End Sub
    Private Sub LoadLogData(Allobj As List(Of Object))
        ' objCount is 1 for a non-empty list and 0 for Nothing or an empty list. The If relies on
        ' implicit Integer-to-Boolean conversion, so 0 skips the whole load and leaves the
        ' controls as they were.
        Dim objCount As Integer = If(Allobj Is Nothing, 0, If(Allobj.Count > 0, 1, 0))
        If objCount Then
            ' Only the first EFaktur is used and any further EFaktur items are ignored; a list
            ' without one exits before any control changes.
            Dim itm = Allobj.OfType(Of EFaktur).FirstOrDefault
            If itm Is Nothing Then
                Exit Sub
            End If
            Me.NoSPTMultiTypeTextBox.Text = itm.SPTID
            Me.TanggalDateTimePicker.Value = itm.SPTDate
            Me.PKPNameMultiTypeTextBox.Text = itm.PKPName
            Me.AddressTextBox.Text = itm.Address
            Me.CityMultiTypeTextBox.Text = itm.City
            Me.PhoneMultiTypeTextBox.Text = itm.Phone
            Me.KLUMultiTypeTextBox.Text = itm.KLU
            Me.KodeCabangMultiTypeTextBox.Text = itm.BranchCode
            ' Each nullable amount is shown through ToString, and a missing one becomes the text
            ' "0". For example, a record whose DPPPajakKeluaranDigunggung is Nothing fills
            ' DPPMultiTypeTextBox with "0" rather than leaving it empty.
            If itm.DPPPajakKeluaranDigunggung IsNot Nothing Then
                Me.DPPMultiTypeTextBox.Text = itm.DPPPajakKeluaranDigunggung.ToString
            Else
                DPPMultiTypeTextBox.Text = "0"
            End If
            If itm.PPNPajakKeluaranDigunggung IsNot Nothing Then
                Me.PPNMultiTypeTextBox.Text = itm.PPNPajakKeluaranDigunggung.ToString
            Else
                PPNMultiTypeTextBox.Text = "0"
            End If

            If itm.PPNBMPajakKeluaranDigunggung IsNot Nothing Then
                Me.PPNBMMultiTypeTextBox.Text = itm.PPNBMPajakKeluaranDigunggung.ToString
            Else
                PPNBMMultiTypeTextBox.Text = "0"
            End If
            'PENYERAHAN BARANG KENA PAJAK

            If itm.PenyerahanBarangKenaPajakPercent IsNot Nothing Then
                Me.PenyerahanBarangKenaPajakMultiTypeTextBox.Text = itm.PenyerahanBarangKenaPajakPercent.ToString
            Else
                PenyerahanBarangKenaPajakMultiTypeTextBox.Text = "0"
            End If
            If itm.PenyerahanBarangKenaPajakAmount IsNot Nothing Then
                Me.PenyerahanBarangKenaPajakRpMultiTypeTextBox.Text = itm.PenyerahanBarangKenaPajakAmount.ToString
            Else
                PenyerahanBarangKenaPajakRpMultiTypeTextBox.Text = "0"
            End If
            If itm.PenyerahanBarangKenaPajakTotal IsNot Nothing Then
                Me.PenyerahanBarangKenaPajakHasilMultiTypeTextBox.Text = itm.PenyerahanBarangKenaPajakTotal.ToString
            Else
                PenyerahanBarangKenaPajakHasilMultiTypeTextBox.Text = "0"
            End If
            'JASA
            If itm.PenyerahanJasaKenaPajakPercent IsNot Nothing Then
                Me.PenyerahanJasaKenaPajakMultiTypeTextBox.Text = itm.PenyerahanJasaKenaPajakPercent.ToString
            Else
                PenyerahanJasaKenaPajakMultiTypeTextBox.Text = "0"
            End If
            If itm.PenyerahanJasaKenaPajakAmount IsNot Nothing Then
                Me.PenyerahanJasaKenaPajakRpMultiTypeTextBox.Text = itm.PenyerahanJasaKenaPajakAmount.ToString
            Else
                PenyerahanJasaKenaPajakRpMultiTypeTextBox.Text = "0"
            End If
            If itm.PenyerahanJasaKenaPajakTotal IsNot Nothing Then
                Me.PenyerahanJasaKenaPajakHasilMultiTypeTextBox.Text = itm.PenyerahanJasaKenaPajakTotal.ToString
            Else
                PenyerahanJasaKenaPajakHasilMultiTypeTextBox.Text = "0"
            End If
            'KOMPENSASI KELEBIHAN
            If itm.KompensasiKelebihanPPNMasaPajakSebelumnya IsNot Nothing Then
                Me.KompensasiKelebihanPPnMultyTypeTextbox.Text = itm.KompensasiKelebihanPPNMasaPajakSebelumnya.ToString
            Else
                KompensasiKelebihanPPnMultyTypeTextbox.Text = "0"
            End If
            If itm.KompensasiKelebihanPPNPembetulanSPTPPNMasaPajakValue IsNot Nothing Then
                Me.KompensasiPembetulanSptMultyTypeTextBox.Text = itm.KompensasiKelebihanPPNPembetulanSPTPPNMasaPajakValue.ToString
            Else
                KompensasiPembetulanSptMultyTypeTextBox.Text = "0"
            End If
            ' Unlike the amounts around it, this value is assigned directly, with no "0"
            ' substitute.
            Me.KompensasiPembetulanSpt2MultyTypeTextBox.Text = itm.KompensasiKelebihanPPNPembetulanSPTPPNMasaPajak
            If itm.HasilPerhitunganKembaliPajakMasukkanTelahDiKreditkan IsNot Nothing Then
                Me.HasilPerhitunganPMMultiTypeTextBox.Text = itm.HasilPerhitunganKembaliPajakMasukkanTelahDiKreditkan.ToString
            Else
                HasilPerhitunganPMMultiTypeTextBox.Text = "0"
            End If
            If itm.TidakTerhutangPPN IsNot Nothing Then
                Me.TidakTerutangPPNMultiTypeTextBox.Text = itm.TidakTerhutangPPN.ToString
            Else
                TidakTerutangPPNMultiTypeTextBox.Text = "0"
            End If
            If itm.PPNSetorDiMuka IsNot Nothing Then
                Me.PPNDisetorDimukaMultyTypeTextbox.Text = itm.PPNSetorDiMuka.ToString
            Else
                PPNDisetorDimukaMultyTypeTextbox.Text = "0"
            End If
            Me.PPNKurangBayarSPTYgDibetulkanMultyTypeTextBox.Text = itm.PPNBayarSPTDibetulkan.ToString
            Me.JumlahPengenaaanPajakMultyTypeTextBox.Text = itm.JumlahDasarPenganaanPajakNTPN
            If itm.PajakJualBarangMewahPPNBmSetorMuka IsNot Nothing Then
                Me.PPnBMDisetorDimukaTextBox.Text = itm.PajakJualBarangMewahPPNBmSetorMuka.ToString
            Else
                PPnBMDisetorDimukaTextBox.Text = "0"
            End If
            Me.NamaLampiranTextBox.Text = itm.LampiranNama
            Me.JabatanLampiranTextBox.Text = itm.LampiranJabatan
            Me.A1CheckBox.Checked = itm.Lampiran1111A1
            Me.A2CheckBox.Checked = itm.Lampiran1111A2
            Me.B1CheckBox.Checked = itm.Lampiran1111B1
            Me.B2CheckBox.Checked = itm.Lampiran1111B2
            Me.B3CheckBox.Checked = itm.Lampiran1111B3
            Me.ABCheckBox.Checked = itm.Lampiran1111AB
            Me.SSPPPNTextBox.Text = itm.LampiranSSPPPNLembar.ToString
            Me.SSPPPnBMTextBox.Text = itm.LampiranSSPPPNBmLembar.ToString
            Me.SSPPPNCheckBox.Checked = itm.LampiranSSPPPN
            Me.SSPPPnBMCheckBox.Checked = itm.LampiranSSPPPNBm
            Me.NTPNMultyTypeTextBox.Text = itm.PPNKurangBayarLunasiTanggalNPTN
            ' With no date stored, nothing resets the picker, so it keeps whatever value it
            ' already had.
            If itm.PPNKurangBayarLunasiTanggal IsNot Nothing Then
                Me.JumlahKurangBayarTglDateTimePicker.Value = itm.PPNKurangBayarLunasiTanggal.Value
            End If
            ' Both lists filter the same input by type, so one list carries the header record
            ' together with its outgoing and incoming tax lines; items of other types are dropped.
            Dim ListPK = Allobj.OfType(Of EFakturPajakKeluar).ToList
            Dim ListPM = Allobj.OfType(Of EFakturPajakMasuk).ToList
            ' The history is looked up by itm.SPTNo, not by the SPTID shown in
            ' NoSPTMultiTypeTextBox, and each grid's DataSource is replaced by what SQL returns.
            Me.VDataGridView1.DataSource = SQL.CreateHistoryPajakKeluaran(itm.SPTNo, ListPK)
            Me.VDataGridView2.DataSource = SQL.CreateHistoryPajakMasukan(itm.SPTNo, ListPM)
        End If

    End Sub

End Class
