Partial Class SettingForm
    Inherits DevExpress.XtraEditors.XtraForm

End Class
