' A DevExpress wait form that copies each caption and description it receives into its progress
' panel, which grows in height to fit the text.
Imports DevExpress.XtraWaitForm

Public Class WaitForm1
    Inherits WaitForm

    Public Enum WaitFormCommand
        SomeCommandId
    End Enum

    Public Sub New()
        InitializeComponent()
        Me.progressPanel1.AutoHeight = True
    End Sub
    Public Overrides Sub SetCaption(ByVal caption As String)
        MyBase.SetCaption(caption)
        Me.progressPanel1.Caption = caption
    End Sub
    Public Overrides Sub SetDescription(ByVal description As String)
        MyBase.SetDescription(description)
        Me.progressPanel1.Description = description
    End Sub
    ''' <summary>
    ''' Commands, including SomeCommandId, are only passed to the base class here.
    ''' </summary>
    Public Overrides Sub ProcessCommand(ByVal cmd As System.Enum, ByVal arg As Object)
        MyBase.ProcessCommand(cmd, arg)
    End Sub
End Class
