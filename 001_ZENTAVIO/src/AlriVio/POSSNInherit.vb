' Extends POSSN with a settable DataGridViewRow, so a record and a grid row can be kept together.
Imports System.Windows.Forms
Namespace AlriVio
Public Class POSSNInherit
    Inherits POSSN
    Private _row As DataGridViewRow
    Public Property Row As DataGridViewRow
        Get
            Return _row
        End Get
        Set(value As DataGridViewRow)
            _row = value
        End Set
    End Property
End Class
End Namespace
