''' <summary>
''' The main window's tab strip (MainForm.TabControl1). Each page hosts one form filling the page:
''' TabPages.Add(form) makes the page and selects it, SelectForm brings a form's page forward, and a
''' page goes away when its form closes.
''' </summary>
Public Class TabControl
    Inherits System.Windows.Forms.TabControl

    Private ReadOnly _Pages As FormTabPageCollection

    Public Sub New()
        _Pages = New FormTabPageCollection(Me)
    End Sub

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Shadows ReadOnly Property TabPages As FormTabPageCollection
        Get
            Return _Pages
        End Get
    End Property

    Public Property MenuRenderer As ToolStripRenderer
    Public Property TabCloseButtonImage As Image
    Public Property TabCloseButtonImageDisabled As Image
    Public Property TabCloseButtonImageHot As Image

    Public Property SelectedTabPage As TabPage
        Get
            Return TryCast(SelectedTab, TabPage)
        End Get
        Set(value As TabPage)
            SelectedTab = value
        End Set
    End Property

    ''' <summary>
    ''' Selects the page hosting the form; a form without a page is left as it is.
    ''' </summary>
    Public Sub SelectForm(ByVal frm As Form)
        Dim page As TabPage = _Pages.OfType(Of TabPage).FirstOrDefault(Function(p) p.Form Is frm)
        If page IsNot Nothing Then SelectedTab = page
    End Sub

    ''' <summary>
    ''' The pages of the strip, added by the form each one hosts.
    ''' </summary>
    Public Class FormTabPageCollection
        Implements IEnumerable

        Private ReadOnly _Owner As TabControl

        Friend Sub New(owner As TabControl)
            _Owner = owner
        End Sub

        Public Function Add(ByVal frm As Form) As TabPage
            Dim page As New TabPage(frm)
            _Owner.Controls.Add(page)
            _Owner.SelectedTab = page
            frm.Show()
            Return page
        End Function

        Public Sub Remove(ByVal page As System.Windows.Forms.TabPage)
            _Owner.Controls.Remove(page)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _Owner.Controls.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As TabPage
            Get
                Return TryCast(_Owner.Controls(index), TabPage)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _Owner.Controls.GetEnumerator()
        End Function
    End Class
End Class

''' <summary>
''' What a page of the main tab strip tells about the form it hosts.
''' </summary>
Public Interface ITabStripPage
    ReadOnly Property Form As Form
    ReadOnly Property TabSource As Object
End Interface

''' <summary>
''' One page of the main tab strip. The hosted form is its first control and its Tag, the page
''' caption follows the form's text, and closing the form removes the page.
''' </summary>
Public Class TabPage
    Inherits System.Windows.Forms.TabPage
    Implements ITabStripPage

    Private ReadOnly _Form As Form

    Public Sub New(ByVal frm As Form)
        _Form = frm
        Tag = frm
        Text = frm.Text
        frm.TopLevel = False
        frm.FormBorderStyle = FormBorderStyle.None
        frm.Dock = DockStyle.Fill
        Controls.Add(frm)
        AddHandler frm.TextChanged, Sub() Text = frm.Text
        AddHandler frm.FormClosed, Sub()
                                       If Parent IsNot Nothing Then Parent.Controls.Remove(Me)
                                       Dispose()
                                   End Sub
    End Sub

    Public ReadOnly Property Form As Form Implements ITabStripPage.Form
        Get
            Return _Form
        End Get
    End Property

    Public ReadOnly Property CaptionName As String
        Get
            Return Text
        End Get
    End Property

    ''' <summary>
    ''' The Name of the hosted form, which the edit helpers match an open editor's page by.
    ''' </summary>
    Public ReadOnly Property UcName As String
        Get
            Return _Form.Name
        End Get
    End Property

    ''' <summary>
    ''' The TabSource of the hosted form, for forms that have one; otherwise Nothing.
    ''' </summary>
    Public ReadOnly Property TabSource As Object Implements ITabStripPage.TabSource
        Get
            Dim p = _Form.GetType.GetProperty("TabSource")
            Return If(p Is Nothing, Nothing, p.GetValue(_Form, Nothing))
        End Get
    End Property
End Class
