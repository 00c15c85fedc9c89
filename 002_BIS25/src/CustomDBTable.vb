' Subclass of ZENTAVIO.AlriVio.DbTable adding no members; all behavior comes from the base.
Imports System.Data.SqlClient


Public Class CustomDbTable
    Inherits ZENTAVIO.AlriVio.DbTable

End Class
