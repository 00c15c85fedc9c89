' Holds the SMS form's settable state and two UI helpers. Most properties only read and write a
' private field. Status is the exception: it notifies listeners through StatusFormChanged whenever
' its value changes. SetbuttonBackColor copies colours and opacity from the main form and
' settings, and the exit button closes the form with a Cancel result.
Imports BISFramework
Imports BISFramework.Util
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid

Partial Public Class SMSForm

    Inherits DevExpress.XtraEditors.XtraForm

#Region "Field"

    ''' <summary>
    ''' Both popups are declared WithEvents so that methods elsewhere in the partial class can
    ''' handle their events with Handles clauses.
    ''' </summary>
    Private WithEvents popup As PopupControl.Popup
    Private WithEvents popup1 As PopupControl.Popup


#End Region

#Region "Property"

    Public Property FromDate() As Date
        Get
            Return _FromDate
        End Get
        Set(ByVal value As Date)
            _FromDate = value
        End Set
    End Property
    Public Property ToDate() As Date
        Get
            Return _ToDate
        End Get
        Set(ByVal value As Date)
            _ToDate = value
        End Set
    End Property
    Public Property ObjKontak() As List(Of Object)
        Get
            Return _ObjKontak
        End Get
        Set(ByVal value As List(Of Object))
            _ObjKontak = value
        End Set
    End Property
#End Region

#Region "Delegate and Event"
    Public Property IsParameter() As Boolean
        Get
            Return _IsParameter
        End Get
        Set(value As Boolean)
            _IsParameter = value
        End Set
    End Property
    Public Property Tipe() As EnumTipe
        Get
            Return _Tipe
        End Get
        Set(value As EnumTipe)
            _Tipe = value
        End Set
    End Property

    Public Property TabSource() As ZENTAVIO.AlriVio.Query.EnumSource
        Get
            Return _TabSource
        End Get
        Set(value As ZENTAVIO.AlriVio.Query.EnumSource)
            _TabSource = value
        End Set
    End Property

    ''' <summary>
    ''' SaveContact reads and writes _Kontak, and SaveGroup below uses _Group, so the field names
    ''' differ from the property names.
    ''' </summary>
    Public Property SaveContact() As Int32
        Get
            Return _Kontak
        End Get
        Set(ByVal value As Int32)
            _Kontak = value
        End Set
    End Property
    Public Property SaveGroup() As Int32
        Get
            Return _Group
        End Get
        Set(ByVal value As Int32)
            _Group = value
        End Set
    End Property

    Public Event StatusFormChanged As StatusFormChangedEventHandler

    Public Property EditedObject() As ZENTAVIO.Message
        Get
            Return _EditedObject
        End Get
        Set(ByVal Value As ZENTAVIO.Message)
            _EditedObject = Value
        End Set
    End Property

    ' Accesor property for the _state field.
    Public Property Status() As StatusForm
        Get
            Return _state
        End Get
        Set(ByVal Status As StatusForm)
            ' Assign the field value
            If Not Status = _state Then
                ' Raise the event
                RaiseEvent StatusFormChanged(Me, Status)
            End If
            ' The event is raised before this assignment, so a handler that reads Status during
            ' the event still sees the old value. Assigning the current value again raises
            ' nothing.
            _state = Status
        End Set
    End Property

#End Region

#Region "Method"

    ''' <summary>
    ''' Gives the four buttons and both strips the main form's ThemeColor, then turns the
    ''' Transparancy setting, taken as a percentage, into the form's Opacity.
    ''' </summary>
    Sub SetbuttonBackColor()

        KirimButton.BackColor = My.Forms.MainForm.ThemeColor
        KeluarButton.BackColor = My.Forms.MainForm.ThemeColor
        Button1.BackColor = My.Forms.MainForm.ThemeColor
        SelectButton.BackColor = My.Forms.MainForm.ThemeColor
        StatusStrip1.BackColor = My.Forms.MainForm.ThemeColor
        ToolStrip1.BackColor = My.Forms.MainForm.ThemeColor
        ' VB's / operator always divides as floating point, so a setting of 80 gives an opacity of
        ' 0.8 rather than 0.
        Me.Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100


    End Sub


#End Region

    Private Sub KeluarButton_Click(sender As Object, e As EventArgs) Handles KeluarButton.Click
        ' With a Cancel result, a caller that opened the form through ShowDialog can tell the form
        ' was dismissed.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
