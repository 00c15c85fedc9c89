' Lets the user either create a named chat group or move the Target buddy into, or out of, an
' existing group. The caller sets FormType, ListGroup and Target before the form loads. In Assign
' mode, Load swaps the name text box for a group combo box filled from ListGroup. SaveButton then
' sends the choice to GarvaRiaClient and closes the form.
Imports System.Web
Imports DevExpress.XtraPrinting
Imports GarvaRia
Imports ZENTAVIO.AlriVio

Public Class GrouppingChatForm
    Public Enum Type As Byte
        Create = 1
        Assign = 2
    End Enum

    ''' <summary>
    ''' Defaults to Create, so the name text box is shown unless FormType is set to Assign before
    ''' Load runs.
    ''' </summary>
    Private _FormType As Type = Type.Create
    Private _ListGroup As New List(Of Group)
    Private _Target As Buddy

    Public Property FormType() As Type
        Get
            Return _FormType
        End Get
        Set(ByVal value As Type)
            _FormType = value
        End Set
    End Property

    Public Property ListGroup() As List(Of Group)
        Get
            Return _ListGroup
        End Get
        Set(ByVal value As List(Of Group))
            _ListGroup = value
        End Set
    End Property

    Public Property Target() As Buddy
        Get
            Return _Target
        End Get
        Set(ByVal value As Buddy)
            _Target = value
        End Set
    End Property

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        ' A blank or whitespace-only name, or a missing client, leaves the form open and makes no
        ' call; a valid name is sent untrimmed.
        If _FormType = Type.Create Then
            If GroupNameMultiTypeTextBox.Text.Trim <> "" Then
                If GarvaRiaClient IsNot Nothing Then
                    GarvaRiaClient.CreateGroup(GroupNameMultiTypeTextBox.Text)
                    Me.Close()
                End If
            End If
        ElseIf _FormType = Type.Assign AndAlso GarvaRiaClient IsNot Nothing Then
            ' With no group selected, the Target is removed from its group instead of assigned.
            ' Target must be set, or reading UserName fails.
            If GroupMultiColumnComboBox.SelectedValue Is Nothing Then
                GarvaRiaClient.RemoveFromGroup(_Target.UserName)
            Else
                Dim selectedGroup As Group = CType(GroupMultiColumnComboBox.SelectedItem, Group)
                GarvaRiaClient.UpdateGroupNo(CType(GroupMultiColumnComboBox.SelectedItem, Group), _Target.UserName)
            End If
            Me.Close()
        End If
    End Sub

    Private Sub GrouppingChatForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetButtonBackColor()
        If _FormType = Type.Assign Then
            Label1.Visible = False
            Label2.Visible = True
            GroupNameMultiTypeTextBox.Visible = False
            GroupMultiColumnComboBox.Visible = True
            ' The Assign controls take the Create controls' positions, so the combo box appears
            ' where the text box was.
            Label2.Location = Label1.Location
            GroupMultiColumnComboBox.Location = GroupNameMultiTypeTextBox.Location
            GroupMultiColumnComboBox.DisplayMember = DbColumns.GroupName
            GroupMultiColumnComboBox.ValueMember = DbColumns.GroupNo
            GroupMultiColumnComboBox.BindingColumn = DbColumns.GroupName

            ' Only groups with an empty or whitespace FriendUserName are offered.
            GroupMultiColumnComboBox.DataSource = (From p In ListGroup Where (p.FriendUserName Is Nothing OrElse p.FriendUserName.Trim = "") Select p).ToList
            ' A GroupNo of zero or less means no current group, so nothing is preselected.
            If Target.GroupNo > 0 Then
                GroupMultiColumnComboBox.SelectedValue = Target.GroupNo
            End If
        End If
    End Sub
    ''' <summary>
    ''' Called from Load, so the buttons take the theme color current at that moment.
    ''' </summary>
    Public Sub SetButtonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
    End Sub

End Class
