' Windows Forms Binding subclass that declares no members of its own.
Imports System.Windows.Forms
Imports DevExpress.XtraEditors
Public Class CustomBinding
    Inherits Binding


End Class
