''' <summary>
''' Maps each row of dbo.FeedbackTypes to an object that LINQ to SQL can load, track and save. Each
''' column attribute names a private field as Storage, so rows read from the database fill the
''' fields directly without running the setters or raising events. Code that assigns through a
''' property runs a fixed sequence instead: compare with the stored value, raise PropertyChanging,
''' store the value, then raise PropertyChanged with the property's name. The DataContext listens to
''' PropertyChanging to record the entity's original state before its first edit, so the changing
''' event has to fire before the field is written.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.FeedbackTypes")> _
Public Class FeedbackType
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name serves every changing event of every
    ''' FeedbackType, so handlers cannot learn from it which property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _FeedbackTypeNo As Byte

    Private _FeedbackTypeName As String

    Private _FeedbackTypeImage As String

    Public Sub New()
        MyBase.New
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FeedbackTypeNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=true)> _
    Public Property FeedbackTypeNo() As Byte
        Get
            Return Me._FeedbackTypeNo
        End Get
        Set
            If ((Me._FeedbackTypeNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._FeedbackTypeNo = value
                Me.SendPropertyChanged("FeedbackTypeNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FeedbackTypeName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property FeedbackTypeName() As String
        Get
            Return Me._FeedbackTypeName
        End Get
        Set
            ' String.Equals compares ordinally and case-sensitively, so changing only the letter
            ' case counts as an edit, while assigning Nothing over Nothing raises no events.
            If (String.Equals(Me._FeedbackTypeName, value) = false) Then
                Me.SendPropertyChanging
                Me._FeedbackTypeName = value
                Me.SendPropertyChanged("FeedbackTypeName")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FeedbackTypeImage", DbType:="VarChar(50)")> _
    Public Property FeedbackTypeImage() As String
        Get
            Return Me._FeedbackTypeImage
        End Get
        Set
            If (String.Equals(Me._FeedbackTypeImage, value) = false) Then
                Me.SendPropertyChanging
                Me._FeedbackTypeImage = value
                Me.SendPropertyChanged("FeedbackTypeImage")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
