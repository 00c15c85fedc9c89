Partial Class ProductionForm
    Inherits DevExpress.XtraEditors.XtraForm

End Class
