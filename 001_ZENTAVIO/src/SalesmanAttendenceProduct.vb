' Maps one row of dbo.SalesmanAttendenceProducts for LINQ to SQL, linking an attendance number and
' a product number as a composite key, with a required remarks text. Setters compare with the
' backing field and only on a difference raise PropertyChanging, assign, then raise
' PropertyChanged naming the property.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
Imports System

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.SalesmanAttendenceProducts")> _
Public Class SalesmanAttendenceProduct
  Implements INotifyPropertyChanging, INotifyPropertyChanged

  Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

  Private _SalesmanAttendanceNo As Long

  Private _ProductNo As String

  Private _Remarks As String

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesmanAttendanceNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=True)>
  Public Property SalesmanAttendanceNo() As Long
    Get
      Return Me._SalesmanAttendanceNo
    End Get
    Set(value As Long)
      If (Me._SalesmanAttendanceNo <> value) Then
        Me.SendPropertyChanging()
        Me._SalesmanAttendanceNo = value
        Me.SendPropertyChanged("SalesmanAttendanceNo")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Char(10) is fixed width, so SQL Server pads shorter values with spaces; a value read back as
  ''' "A" plus nine spaces is not equal to "A" under String.Equals, so assigning the unpadded form
  ''' counts as a change.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
  Public Property ProductNo() As String
    Get
      Return Me._ProductNo
    End Get
    Set(value As String)
      If (String.Equals(Me._ProductNo, value) = False) Then
        Me.SendPropertyChanging()
        Me._ProductNo = value
        Me.SendPropertyChanged("ProductNo")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Declared NOT NULL with CanBeNull=False, so Remarks must be set, even to an empty string,
  ''' before the row is inserted.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Remarks", DbType:="NVarChar(MAX) NOT NULL", CanBeNull:=False)>
  Public Property Remarks() As String
    Get
      Return Me._Remarks
    End Get
    Set(value As String)
      If (String.Equals(Me._Remarks, value) = False) Then
        Me.SendPropertyChanging()
        Me._Remarks = value
        Me.SendPropertyChanged("Remarks")
      End If
    End Set
  End Property

  Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

  Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

  ''' <summary>
  ''' Raised before the field is overwritten so LINQ to SQL can record the original value; the
  ''' shared empty arguments carry no property name.
  ''' </summary>
  Protected Overridable Sub SendPropertyChanging()
    If (Not (Me.PropertyChangingEvent) Is Nothing) Then
      RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End If
  End Sub

  Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
    If (Not (Me.PropertyChangedEvent) Is Nothing) Then
      RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End If
  End Sub
End Class
