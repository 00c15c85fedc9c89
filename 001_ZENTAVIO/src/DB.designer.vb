Option Strict Off
Option Explicit On

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.SPT1771")>  _
Partial Public Class SPT1771
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private _SPT1771No As String
	
	Private _SPTNo As String
	
	Private _TypeNo As String
	
	Private _TypeName As String
	
	Private _No As String
	
	Private _SubNo As String
	
	Private _Uraian As String
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SPT1771No", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property SPT1771No() As String
		Get
			Return Me._SPT1771No
		End Get
		Set
               If (String.Equals(Me._SPT1771No, value) = false) Then
				Me.SendPropertyChanging
				Me._SPT1771No = value
				Me.SendPropertyChanged("SPT1771No")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SPTNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property SPTNo() As String
		Get
			Return Me._SPTNo
		End Get
		Set
               If (String.Equals(Me._SPTNo, value) = false) Then
				Me.SendPropertyChanging
				Me._SPTNo = value
				Me.SendPropertyChanged("SPTNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TypeNo", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property TypeNo() As String
		Get
			Return Me._TypeNo
		End Get
		Set
               If (String.Equals(Me._TypeNo, value) = false) Then
				Me.SendPropertyChanging
				Me._TypeNo = value
				Me.SendPropertyChanged("TypeNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TypeName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property TypeName() As String
		Get
			Return Me._TypeName
		End Get
		Set
               If (String.Equals(Me._TypeName, value) = false) Then
				Me.SendPropertyChanging
				Me._TypeName = value
				Me.SendPropertyChanged("TypeName")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_No", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property No() As String
		Get
			Return Me._No
		End Get
		Set
               If (String.Equals(Me._No, value) = false) Then
				Me.SendPropertyChanging
				Me._No = value
				Me.SendPropertyChanged("No")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SubNo", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property SubNo() As String
		Get
			Return Me._SubNo
		End Get
		Set
               If (String.Equals(Me._SubNo, value) = false) Then
				Me.SendPropertyChanging
				Me._SubNo = value
				Me.SendPropertyChanged("SubNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Uraian", DbType:="VarChar(MAX) NOT NULL", CanBeNull:=false)>  _
	Public Property Uraian() As String
		Get
			Return Me._Uraian
		End Get
		Set
               If (String.Equals(Me._Uraian, value) = false) Then
				Me.SendPropertyChanging
				Me._Uraian = value
				Me.SendPropertyChanged("Uraian")
			End If
		End Set
	End Property
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, SPT1771.emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.SPT1771I")>  _
Partial Public Class SPT1771I
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private _SPT1771INo As String
	
	Private _SPTNo As String
	
	Private _No As String
	
	Private _SubNo As String
	
	Private _Uraian As String
	
	Private _KondisiNilai As Global.System.Nullable(Of Byte)
	
	Private _SelisihPenyusutan As Global.System.Nullable(Of Byte)
	
	Private _AtauBarisDiIsiNilai As Boolean
	
	Private _AtauBarisDiIsiNilaiValue As Global.System.Nullable(Of Decimal)
	
	Private _TotalNilaiBarisDikali As Decimal
	
	Private _Nilai As Global.System.Nullable(Of Decimal)
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SPT1771INo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property SPT1771INo() As String
		Get
			Return Me._SPT1771INo
		End Get
		Set
               If (String.Equals(Me._SPT1771INo, value) = false) Then
				Me.SendPropertyChanging
				Me._SPT1771INo = value
				Me.SendPropertyChanged("SPT1771INo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SPTNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property SPTNo() As String
		Get
			Return Me._SPTNo
		End Get
		Set
               If (String.Equals(Me._SPTNo, value) = false) Then
				Me.SendPropertyChanging
				Me._SPTNo = value
				Me.SendPropertyChanged("SPTNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_No", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property No() As String
		Get
			Return Me._No
		End Get
		Set
               If (String.Equals(Me._No, value) = false) Then
				Me.SendPropertyChanging
				Me._No = value
				Me.SendPropertyChanged("No")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SubNo", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property SubNo() As String
		Get
			Return Me._SubNo
		End Get
		Set
               If (String.Equals(Me._SubNo, value) = false) Then
				Me.SendPropertyChanging
				Me._SubNo = value
				Me.SendPropertyChanged("SubNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Uraian", DbType:="VarChar(MAX) NOT NULL", CanBeNull:=false)>  _
	Public Property Uraian() As String
		Get
			Return Me._Uraian
		End Get
		Set
               If (String.Equals(Me._Uraian, value) = false) Then
				Me.SendPropertyChanging
				Me._Uraian = value
				Me.SendPropertyChanged("Uraian")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_KondisiNilai", DbType:="TinyInt")>  _
	Public Property KondisiNilai() As Global.System.Nullable(Of Byte)
		Get
			Return Me._KondisiNilai
		End Get
		Set
			If (Me._KondisiNilai.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._KondisiNilai = value
				Me.SendPropertyChanged("KondisiNilai")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SelisihPenyusutan", DbType:="TinyInt")>  _
	Public Property SelisihPenyusutan() As Global.System.Nullable(Of Byte)
		Get
			Return Me._SelisihPenyusutan
		End Get
		Set
			If (Me._SelisihPenyusutan.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._SelisihPenyusutan = value
				Me.SendPropertyChanged("SelisihPenyusutan")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AtauBarisDiIsiNilai", DbType:="Bit NOT NULL")>  _
	Public Property AtauBarisDiIsiNilai() As Boolean
		Get
			Return Me._AtauBarisDiIsiNilai
		End Get
		Set
			If ((Me._AtauBarisDiIsiNilai = value)  _
						=  false) Then
				Me.SendPropertyChanging
				Me._AtauBarisDiIsiNilai = value
				Me.SendPropertyChanged("AtauBarisDiIsiNilai")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AtauBarisDiIsiNilaiValue", DbType:="Decimal(18,5)")>  _
	Public Property AtauBarisDiIsiNilaiValue() As Global.System.Nullable(Of Decimal)
		Get
			Return Me._AtauBarisDiIsiNilaiValue
		End Get
		Set
			If (Me._AtauBarisDiIsiNilaiValue.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._AtauBarisDiIsiNilaiValue = value
				Me.SendPropertyChanged("AtauBarisDiIsiNilaiValue")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalNilaiBarisDikali", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property TotalNilaiBarisDikali() As Decimal
		Get
			Return Me._TotalNilaiBarisDikali
		End Get
		Set
               If ((Me._TotalNilaiBarisDikali = value) _
                           = False) Then
                   Me.SendPropertyChanging
				Me._TotalNilaiBarisDikali = value
				Me.SendPropertyChanged("TotalNilaiBarisDikali")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Nilai", DbType:="Money")>  _
	Public Property Nilai() As Global.System.Nullable(Of Decimal)
		Get
			Return Me._Nilai
		End Get
		Set
			If (Me._Nilai.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._Nilai = value
				Me.SendPropertyChanged("Nilai")
			End If
		End Set
	End Property
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, SPT1771I.emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.SPT1771IAccount")>  _
Partial Public Class SPT1771IAccount
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private _SPT1771INo As String
	
	Private _AccountNo As String
	
	Private _SPTNo As String
	
	Private _AccName As String
	
	Private _AccValue As Global.System.Nullable(Of Decimal)
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SPT1771INo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property SPT1771INo() As String
		Get
			Return Me._SPT1771INo
		End Get
		Set
               If (String.Equals(Me._SPT1771INo, value) = false) Then
				Me.SendPropertyChanging
				Me._SPT1771INo = value
				Me.SendPropertyChanged("SPT1771INo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AccountNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property AccountNo() As String
		Get
			Return Me._AccountNo
		End Get
		Set
               If (String.Equals(Me._AccountNo, value) = false) Then
				Me.SendPropertyChanging
				Me._AccountNo = value
				Me.SendPropertyChanged("AccountNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SPTNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property SPTNo() As String
		Get
			Return Me._SPTNo
		End Get
		Set
               If (String.Equals(Me._SPTNo, value) = false) Then
				Me.SendPropertyChanging
				Me._SPTNo = value
				Me.SendPropertyChanged("SPTNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AccName", DbType:="VarChar(100)")>  _
	Public Property AccName() As String
		Get
			Return Me._AccName
		End Get
		Set
			If (String.Equals(Me._AccName, value) = false) Then
				Me.SendPropertyChanging
				Me._AccName = value
				Me.SendPropertyChanged("AccName")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AccValue", DbType:="Money")>  _
	Public Property AccValue() As Global.System.Nullable(Of Decimal)
		Get
			Return Me._AccValue
		End Get
		Set
			If (Me._AccValue.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._AccValue = value
				Me.SendPropertyChanged("AccValue")
			End If
		End Set
	End Property
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, SPT1771IAccount.emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.SPT1771II")>  _
Partial Public Class SPT1771II
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private _SPT1771IINo As String
	
	Private _SPTNo As String
	
	Private _No As String
	
	Private _Uraian As String
	
	Private _AtauBarisDiIsiNilai As Boolean
	
	Private _HargaPokokPenjualan As Global.System.Nullable(Of Decimal)
	
	Private _Beban As Global.System.Nullable(Of Decimal)
	
	Private _BebanLainLain As Global.System.Nullable(Of Decimal)
	
	Private _Nilai As Global.System.Nullable(Of Decimal)
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SPT1771IINo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property SPT1771IINo() As String
		Get
			Return Me._SPT1771IINo
		End Get
		Set
               If (String.Equals(Me._SPT1771IINo, value) = false) Then
				Me.SendPropertyChanging
				Me._SPT1771IINo = value
				Me.SendPropertyChanged("SPT1771IINo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SPTNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property SPTNo() As String
		Get
			Return Me._SPTNo
		End Get
		Set
               If (String.Equals(Me._SPTNo, value) = false) Then
				Me.SendPropertyChanging
				Me._SPTNo = value
				Me.SendPropertyChanged("SPTNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_No", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property No() As String
		Get
			Return Me._No
		End Get
		Set
               If (String.Equals(Me._No, value) = false) Then
				Me.SendPropertyChanging
				Me._No = value
				Me.SendPropertyChanged("No")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Uraian", DbType:="VarChar(MAX) NOT NULL", CanBeNull:=false)>  _
	Public Property Uraian() As String
		Get
			Return Me._Uraian
		End Get
		Set
               If (String.Equals(Me._Uraian, value) = false) Then
				Me.SendPropertyChanging
				Me._Uraian = value
				Me.SendPropertyChanged("Uraian")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AtauBarisDiIsiNilai", DbType:="Bit NOT NULL")>  _
	Public Property AtauBarisDiIsiNilai() As Boolean
		Get
			Return Me._AtauBarisDiIsiNilai
		End Get
		Set
			If ((Me._AtauBarisDiIsiNilai = value)  _
						=  false) Then
				Me.SendPropertyChanging
				Me._AtauBarisDiIsiNilai = value
				Me.SendPropertyChanged("AtauBarisDiIsiNilai")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_HargaPokokPenjualan", DbType:="Money")>  _
	Public Property HargaPokokPenjualan() As Global.System.Nullable(Of Decimal)
		Get
			Return Me._HargaPokokPenjualan
		End Get
		Set
			If (Me._HargaPokokPenjualan.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._HargaPokokPenjualan = value
				Me.SendPropertyChanged("HargaPokokPenjualan")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Beban", DbType:="Money")>  _
	Public Property Beban() As Global.System.Nullable(Of Decimal)
		Get
			Return Me._Beban
		End Get
		Set
			If (Me._Beban.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._Beban = value
				Me.SendPropertyChanged("Beban")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BebanLainLain", DbType:="Money")>  _
	Public Property BebanLainLain() As Global.System.Nullable(Of Decimal)
		Get
			Return Me._BebanLainLain
		End Get
		Set
			If (Me._BebanLainLain.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._BebanLainLain = value
				Me.SendPropertyChanged("BebanLainLain")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Nilai", DbType:="Money")>  _
	Public Property Nilai() As Global.System.Nullable(Of Decimal)
		Get
			Return Me._Nilai
		End Get
		Set
			If (Me._Nilai.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._Nilai = value
				Me.SendPropertyChanged("Nilai")
			End If
		End Set
	End Property
	
	Protected Overridable Sub SendPropertyChanging()
           If Not PropertyChangingEvent Is Nothing Then
               RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
           End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
           If Not PropertyChangedEvent Is Nothing Then
               RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
           End If
	End Sub
End Class
