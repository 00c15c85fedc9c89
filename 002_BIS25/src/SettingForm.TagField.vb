' Puts a QRCodeTemplate value into the Tag of each of four menu items, pairing each item with the
' template member of a matching name.
Imports ZENTAVIO.AlriVio

Partial Public Class SettingForm
    Inherits DevExpress.XtraEditors.XtraForm

#Region "TagField"
    Private Sub TagToolStrip()
        CustomerNameToolStripMenuItem.Tag = QRCodeTemplate.CustomerName
        KodeMemberToolStripMenuItem.Tag = QRCodeTemplate.KodeMember
        GrandTotalToolStripMenuItem1.Tag = QRCodeTemplate.GrandTotal
        MerchantIDToolStripMenuItem.Tag = QRCodeTemplate.MerchantID

    End Sub
#End Region

End Class
