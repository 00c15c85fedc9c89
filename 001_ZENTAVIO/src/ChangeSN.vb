' Maps one row of dbo.ChangeSN to an object that LINQ to SQL can load, track and write back. The
' row holds a ten-character key, an identifier, a date, remarks and created/updated audit values.
' Every setter compares the incoming value with its private field and only on a difference calls
' SendPropertyChanging, stores the value, then calls SendPropertyChanged with the property name.
' Because each Column attribute names a Storage field, rows read from the database fill the fields
' directly and raise no events; only later assignments do.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
<System.Data.Linq.Mapping.TableAttribute(Name:="dbo.ChangeSN")>  _
Public Class ChangeSN
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' One shared argument object with an empty property name is reused for every PropertyChanging
	''' event, so listeners learn only that something on this row is about to change, not which
	''' property.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _ChangeSNNo As String
	
	Private _ChangeSNID As String
	
	Private _ChangeSNDate As Date
	
	Private _Remarks As String
	
	Private _CreatedBy As String

    Private _CreatedOn As DateTime
	
	Private _UpdateBy As String
	
	Private _UpdateOn As DateTime
	
	#Region "Extensibility Method Definitions"
	Partial Private Sub OnLoaded()
    End Sub
	Partial Private Sub OnValidate(action As System.Data.Linq.ChangeAction)
    End Sub
	Partial Private Sub OnCreated()
    End Sub
	#End Region
	
	Public Sub New()
		MyBase.New
		' OnCreated is the only hook this class calls; if no body for it is written anywhere, the
		' call compiles away.
		OnCreated
	End Sub
	
	''' <summary>
	''' Char(10) is fixed width, so a shorter key comes back padded: set as "CS1", it reads back as
	''' "CS1" plus seven spaces, and String.Equals treats the two as different.
	''' </summary>
	<System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ChangeSNNo", DBType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property ChangeSNNo() As String
		Get
			Return Me._ChangeSNNo
		End Get
		Set
			' The shared String.Equals accepts Nothing on either side, so Nothing against an empty
			' string counts as a change and raises both events.
			If (String.Equals(Me._ChangeSNNo, value) = false) Then
				' Changing is raised before the field is overwritten so a tracking listener can
				' still read the old value.
				Me.SendPropertyChanging
				Me._ChangeSNNo = value
				Me.SendPropertyChanged("ChangeSNNo")
			End If
		End Set
	End Property
	
	<System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ChangeSNID", DBType:="Char(100) NOT NULL", CanBeNull:=false)>  _
	Public Property ChangeSNID() As String
		Get
			Return Me._ChangeSNID
		End Get
		Set
			If (String.Equals(Me._ChangeSNID, value) = false) Then
				Me.SendPropertyChanging
				Me._ChangeSNID = value
				Me.SendPropertyChanged("ChangeSNID")
			End If
		End Set
	End Property
	
	''' <summary>
	''' The column holds only a calendar day, while Date.Compare compares full ticks: assigning
	''' 10:00 on the same day as a stored midnight value still raises both events, and the time part
	''' is dropped on save.
	''' </summary>
	<System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ChangeSNDate", DBType:="Date NOT NULL")>  _
	Public Property ChangeSNDate() As Date
		Get
			Return Me._ChangeSNDate
		End Get
		Set
            If ((Date.Compare(Me._ChangeSNDate, value) = 0) = False) Then
                Me.SendPropertyChanging()
                Me._ChangeSNDate = value
                Me.SendPropertyChanged("ChangeSNDate")
            End If
        End Set
	End Property	
    ''' <summary>
    ''' UpdateCheck.Never leaves Remarks out of the original-value comparison on update, so a
    ''' concurrent edit of only this column is not detected.
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Remarks", DBType:="Text NOT NULL", CanBeNull:=false, UpdateCheck:=System.Data.Linq.Mapping.UpdateCheck.Never)>  _
	Public Property Remarks() As String
		Get
			Return Me._Remarks
		End Get
        Set
            If (String.Equals(Me._Remarks, value) = false) Then
                Me.SendPropertyChanging
                Me._Remarks = value
                Me.SendPropertyChanged("Remarks")
            End If
        End Set
    End Property
	
	<System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy", DBType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property CreatedBy() As String
		Get
			Return Me._CreatedBy
		End Get
		Set
			If (String.Equals(Me._CreatedBy, value) = false) Then
				Me.SendPropertyChanging
				Me._CreatedBy = value
				Me.SendPropertyChanged("CreatedBy")
			End If
		End Set
	End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn", DBType:="DateTime NOT NULL")>  _
    Public Property CreatedOn() As DateTime
        Get
            Return Me._CreatedOn
        End Get
        Set
            If ((DateTime.Compare(Me._CreatedOn, value) = 0) = false) Then
                Me.SendPropertyChanging
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateBy", DBType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property UpdateBy() As String
		Get
			Return Me._UpdateBy
		End Get
		Set
			If (String.Equals(Me._UpdateBy, value) = false) Then
				Me.SendPropertyChanging
				Me._UpdateBy = value
				Me.SendPropertyChanged("UpdateBy")
			End If
		End Set
	End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateOn", DBType:="DateTime NOT NULL")>  _
    Public Property UpdateOn() As DateTime
        Get
            Return Me._UpdateOn
        End Get
        Set
            If ((DateTime.Compare(Me._UpdateOn, value) = 0) = false) Then
                Me.SendPropertyChanging
                Me._UpdateOn = value
                Me.SendPropertyChanged("UpdateOn")
            End If
        End Set
    End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	''' <summary>
	''' Raises PropertyChanging only when at least one handler is attached; Overridable so a
	''' subclass can add behavior around the notice.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
