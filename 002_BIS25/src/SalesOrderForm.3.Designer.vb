Partial Class SalesOrderForm
    Inherits DevExpress.XtraEditors.XtraForm

End Class
