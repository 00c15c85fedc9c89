''' <summary>
''' Form Role
''' </summary>
''' <remarks></remarks>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class RoleForm
    Inherits DevExpress.XtraEditors.XtraForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents, so handlers can attach to this and the following controls through
    ''' Handles clauses; Friend makes them reachable from the whole assembly.
    ''' </summary>
    Friend WithEvents AllRoleCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents AllowedRoleXtraTabPage As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents AllowedRoleCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents AllowedRoleVDataGridView As IxroRel.Control.VDataGridView
    Friend WithEvents AllowedRoleCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents AllowedRoleNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' Private, so only code inside RoleForm can raise or handle this event.
    ''' </summary>
    Private Event StatusFormChanged As StatusFormChangedEventHandler

    ''' <summary>
    ''' No initializer, so this stays Nothing until code assigns a UserLog.
    ''' </summary>
    Private _EditedUserLog As ZENTAVIO.UserLog

End Class
