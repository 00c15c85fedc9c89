' Supplies the Visual Studio collection editor for split-button items, limiting its Add menu to
' the six ToolStrip item types listed in the types array.
Imports System.ComponentModel.Design

Namespace Control
Public Class SplitButtonItemCollectionEditor
    Inherits CollectionEditor

    Public Sub New(ByVal type As Type)
        MyBase.New(type)
    End Sub

    Private types As Type() = New Type() {
        GetType(ToolStripButton),
        GetType(ToolStripMenuItem),
        GetType(ToolStripComboBox),
        GetType(ToolStripTextBox),
        GetType(ToolStripDateTimePicker),
        GetType(ToolStripCheckBox)
    }

    Protected Overrides Function CreateNewItemTypes() As Type()
        Return types
    End Function

End Class

End Namespace
