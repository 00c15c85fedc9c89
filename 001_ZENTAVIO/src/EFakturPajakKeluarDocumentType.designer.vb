Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.EFakturPajakKeluarDocumentTypes")> _
Partial Public Class EFakturPajakKeluarDocumentType
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _EFakturPajakKeluarDocumentTypeNo As Byte
	
	Private _EFakturPajakKeluarDocumentTypeName As String
	
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EFakturPajakKeluarDocumentTypeNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=true)>  _
	Public Property EFakturPajakKeluarDocumentTypeNo() As Byte
		Get
			Return Me._EFakturPajakKeluarDocumentTypeNo
		End Get
		Set
            If ((Me._EFakturPajakKeluarDocumentTypeNo = value)  _
                        = false) Then
                Me.SendPropertyChanging()
                Me._EFakturPajakKeluarDocumentTypeNo = value
                Me.SendPropertyChanged("EFakturPajakKeluarDocumentTypeNo")
            End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EFakturPajakKeluarDocumentTypeName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property EFakturPajakKeluarDocumentTypeName() As String
		Get
			Return Me._EFakturPajakKeluarDocumentTypeName
		End Get
		Set
			If (String.Equals(Me._EFakturPajakKeluarDocumentTypeName, value) = false) Then
				Me.SendPropertyChanging
				Me._EFakturPajakKeluarDocumentTypeName = value
				Me.SendPropertyChanged("EFakturPajakKeluarDocumentTypeName")
			End If
		End Set
	End Property
	
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging() 
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String]) 
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
