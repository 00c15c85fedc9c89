' Declares nested enums for the form's mode and a byte-valued checkbox state, plus a delegate type
' whose handlers receive a mode value.
Imports ZENTAVIO.AlriVio
Imports IxroRel
Imports DevExpress.XtraEditors
Imports System.Windows.Forms
Imports System.Data.Linq.SqlClient
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils

Partial Public Class RoleForm
    Inherits DevExpress.XtraEditors.XtraForm
#Region "Declaration"

    Public Enum StatusForm
        Add = 0
        Edit = 1
        View = 2
        None = 3
    End Enum
    ''' <summary>
    ''' Stored as Byte: unchecked is 0, checked is 1 and the third state is 2.
    ''' </summary>
    Public Enum CheckboxState As Byte
        Checktrue = 1
        checkfalse = 0
        checkthreestate = 2
    End Enum
    Public Delegate Sub StatusFormChangedEventHandler(sender As Object, e As StatusForm)

#End Region

End Class
