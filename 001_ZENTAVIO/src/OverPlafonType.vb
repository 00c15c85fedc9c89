' Maps rows of dbo.OverPlafonTypes to a plain object with two columns and no change notification;
' the setters write only when the value differs but raise nothing. No column is marked as a
' primary key, so LINQ to SQL can read these rows but will not insert, update or delete them
' through SubmitChanges.
Imports System
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.OverPlafonTypes")>  _
Public Class OverPlafonType
	
	Private _OverPlafonTypeNo As Byte
	
	Private _OverPlafonTypeName As String
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OverPlafonTypeNo", DbType:="TinyInt NOT NULL")>  _
	Public Property OverPlafonTypeNo() As Byte
		Get
			Return Me._OverPlafonTypeNo
		End Get
		Set
			If ((Me._OverPlafonTypeNo = value)  _
						= false) Then
				Me._OverPlafonTypeNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OverPlafonTypeName", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property OverPlafonTypeName() As String
		Get
			Return Me._OverPlafonTypeName
		End Get
		Set
			If (String.Equals(Me._OverPlafonTypeName, value) = false) Then
				Me._OverPlafonTypeName = value
			End If
		End Set
	End Property
End Class
