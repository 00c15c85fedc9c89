' Subclass of ZENTAVIO.AlriVio.DbColumns adding no members; all behavior comes from the base.
Imports System.Data.SqlClient


Public Class CustomDBColumns
    Inherits ZENTAVIO.AlriVio.DbColumns

End Class
