' Stand-in for DevExpress.LookAndFeel, DevExpress.Skins and DevExpress.UserSkins: the chosen skin's
' name, the list of registered skins and the switches that turn skinning of forms on. Nothing is
' painted differently; each call changes only the setting it names. Written from the suite's callers.
Namespace DevExpress.LookAndFeel
    ''' <summary>The application's look and feel (Default): the chosen skin's name.</summary>
    Public Class UserLookAndFeel
        Private _skinName As String = ""
        Public Shared ReadOnly Property [Default] As New UserLookAndFeel
        Public Event StyleChanged As EventHandler

        Public Property SkinName As String
            Get
                Return _skinName
            End Get
            Set(value As String)
                If value = _skinName Then Return
                _skinName = value
                RaiseEvent StyleChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Friend Sub OnStyleChanged()
            RaiseEvent StyleChanged(Me, EventArgs.Empty)
        End Sub
    End Class
End Namespace

Namespace DevExpress
    Public NotInheritable Class LookAndFeelHelper
        Private Sub New()
        End Sub

        ''' <summary>Tells the listeners of the application's look and feel that it has changed.</summary>
        Public Shared Sub ForceDefaultLookAndFeelChanged()
            LookAndFeel.UserLookAndFeel.Default.OnStyleChanged()
        End Sub
    End Class
End Namespace

Namespace DevExpress.Skins
    Public Class SkinContainer
        Public ReadOnly Property SkinName As String

        Public Sub New(skinName As String)
            Me.SkinName = skinName
        End Sub
    End Class

    Public Class SkinContainerCollection
        Inherits System.Collections.ObjectModel.Collection(Of SkinContainer)
    End Class

    ''' <summary>The registered skins (the one the suite falls back to, plus what is registered) and
    ''' whether forms are skinned.</summary>
    Public Class SkinManager
        Public Shared ReadOnly Property [Default] As New SkinManager
        Public ReadOnly Property Skins As New SkinContainerCollection From {New SkinContainer("Office 2010 Blue")}
        Public Shared Property FormSkinsEnabled As Boolean
        Public Shared Property MdiFormSkinsEnabled As Boolean

        Public Shared Sub EnableFormSkins()
            FormSkinsEnabled = True
        End Sub

        Public Shared Sub EnableFormSkinsIfNotVista()
            FormSkinsEnabled = True
        End Sub

        Public Shared Sub EnableMdiFormSkins()
            MdiFormSkinsEnabled = True
        End Sub
    End Class
End Namespace

Namespace DevExpress.UserSkins
    ''' <summary>The extra skin set; this stand-in carries no skins of its own, so it adds none.</summary>
    Public NotInheritable Class BonusSkins
        Private Sub New()
        End Sub

        Public Shared Sub Register()
        End Sub
    End Class
End Namespace
