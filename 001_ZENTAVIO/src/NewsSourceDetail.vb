''' <summary>
''' Maps one row of dbo.NewsSourceDetail for LINQ to SQL, identified by the composite key of NewsNo
''' and UserSourceNo. UserSourceNo is a Byte to match the TinyInt column, so it holds only 0 to 255.
''' Setters skip a value equal to the current one; for example, assigning 3 when 3 is stored raises
''' nothing. Any other value goes through SendPropertyChanging, the field write and
''' SendPropertyChanged, in that order. Each column names its backing field in Storage, so LINQ to
''' SQL can fill loaded rows straight into the fields without firing these events.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.NewsSourceDetail")>  _
Public Class NewsSourceDetail
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _NewsNo As Integer
	
	Private _UserSourceNo As Byte
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_NewsNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
	Public Property NewsNo() As Integer
		Get
			Return Me._NewsNo
		End Get
		Set
			If ((Me._NewsNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._NewsNo = value
				Me.SendPropertyChanged("NewsNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UserSourceNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=true)>  _
	Public Property UserSourceNo() As Byte
		Get
			Return Me._UserSourceNo
		End Get
		Set
			If ((Me._UserSourceNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._UserSourceNo = value
				Me.SendPropertyChanged("UserSourceNo")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
	End Sub
End Class
