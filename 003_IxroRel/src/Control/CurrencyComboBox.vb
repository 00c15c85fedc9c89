' Combo box fixed to pick-only list style, with Items and DropDownStyle hidden from the designer's
' property grid but still usable from code.
Namespace Control
Public Class CurrencyComboBox

	Inherits VComboBox
	Private _Money As Decimal = 12345.6789D

	Public Sub New()
    MyBase.new
		DropDownStyle = Windows.Forms.ComboBoxStyle.DropDownList
	End Sub
	''' <summary>
	''' Shadows only to attach Browsable(False); both members read and write the base values
	''' unchanged.
	''' </summary>
	<System.ComponentModel.Browsable(False)>
	Public Shadows ReadOnly Property Items As System.Windows.Forms.ComboBox.ObjectCollection
		Get
			Return MyBase.Items
		End Get
	End Property
	<System.ComponentModel.Browsable(False)>
	Public Shadows Property DropDownStyle As System.Windows.Forms.ComboBoxStyle
		Get
			Return MyBase.DropDownStyle
		End Get
		Set(ByVal value As System.Windows.Forms.ComboBoxStyle)
			MyBase.DropDownStyle = value
		End Set
	End Property
End Class
End Namespace
