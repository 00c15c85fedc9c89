' Maps two SQL Server tables to LINQ to SQL entity classes: one row type for salesman visit
' records and one for a small follow-up lookup table. Each Column attribute names a private
' backing field through Storage, so the framework can load query results straight into the fields
' without running the setters. Every setter follows the same pattern: it compares the incoming
' value with the field and, only when they differ, raises PropertyChanging, writes the field, then
' raises PropertyChanged. Each class carries its own copy of the two notification helpers and the
' shared empty event argument.
Imports System.Data.Linq.Mapping

''' <summary>
''' The Name must match the database table exactly, including its spelling, or queries and submits
''' against this entity will fail.
''' </summary>
<Table(Name:="dbo.SalesmanAttendences")> _
Public Class SalesmanAttendence
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Primary key used for change tracking. The key is not marked as database-generated, so
    ''' whatever value is assigned here is the one sent on insert.
    ''' </summary>
    Private _No As Long
    Private _StartVisitDate As Date
    ''' <summary>
    ''' Like the other non-nullable Date fields, this starts at Date.MinValue (year 1), which is
    ''' below the SQL DateTime range (from 1753), so it must be assigned before the row is
    ''' submitted.
    ''' </summary>
    Private _EndVisitDate As Date
    Private _SalesmanNo As String
    Private _ProspectiveCustomerNo As Integer
    Private _Title As String
    Private _Offering As String
    Private _Responses As String
    ''' <summary>
    ''' Byte matches TinyInt, so the stored range is 0 to 255.
    ''' </summary>
    Private _ResponseStateNo As Byte
    ''' <summary>
    ''' Nullable because its Int column has no NOT NULL, unlike ProspectiveCustomerNo.
    ''' </summary>
    Private _RejectReasonNo As Integer?
    Private _RejectReasonRemarks As String
    Private _CreatedBy As String
    Private _CreatedOn As Date
    Private _UpdateBy As String
    Private _UpdateOn As Date
    Private _FollowUpByNo As Byte
    Private _AccompanyBy As String
    ''' <summary>
    ''' Nullable so that an unknown next visit can be stored as a database NULL.
    ''' </summary>
    Private _ExpectedNextVisitDate As Date?

    <Column([Storage]:="_No", DbType:="BigInt NOT NULL", IsPrimaryKey:=True)> _
    Public Property No() As Long
        Get
            Return Me._No
        End Get
        Set(ByVal value As Long)
            ' Skips notifications when nothing changes; for example, setting No to 5 when it
            ' already holds 5 raises neither event and marks nothing as modified.
            If ((Me._No = value) = False) Then

                ' Changing must be raised before the field is overwritten, so a listening change
                ' tracker can still read and keep the original value.
                Me.SendPropertyChanging()
                Me._No = value
                ' The name passed here must match the property name exactly, or listeners bound to
                ' "No" will not react.
                Me.SendPropertyChanged("No")
            End If
        End Set
    End Property

    <Column([Storage]:="_StartVisitDate", DbType:="DateTime NOT NULL")> _
    Public Property StartVisitDate() As Date
        Get
            Return Me._StartVisitDate
        End Get
        Set(ByVal value As Date)
            If ((Me._StartVisitDate = value) = False) Then

                Me.SendPropertyChanging()
                Me._StartVisitDate = value
                Me.SendPropertyChanged("StartVisitDate")
            End If
        End Set
    End Property

    <Column([Storage]:="_EndVisitDate", DbType:="DateTime NOT NULL")> _
    Public Property EndVisitDate() As Date
        Get
            Return Me._EndVisitDate
        End Get
        Set(ByVal value As Date)
            If ((Me._EndVisitDate = value) = False) Then

                Me.SendPropertyChanging()
                Me._EndVisitDate = value
                Me.SendPropertyChanged("EndVisitDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Char(10) is fixed-length, so values read back are padded with trailing spaces to 10
    ''' characters, and assigning "ABC" over "ABC       " counts as a change.
    ''' </summary>
    <Column([Storage]:="_SalesmanNo", DbType:="Char(10)")> _
    Public Property SalesmanNo() As String
        Get
            Return Me._SalesmanNo
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side: Nothing against Nothing is
            ' equal, while Nothing against "" is not. The comparison is ordinal and
            ' case-sensitive, so "a" replacing "A" raises notifications.
            If (String.Equals(Me._SalesmanNo, value) = False) Then

                Me.SendPropertyChanging()
                Me._SalesmanNo = value
                Me.SendPropertyChanged("SalesmanNo")
            End If

        End Set
    End Property

    <Column([Storage]:="_ProspectiveCustomerNo", DbType:="Int NOT NULL")> _
    Public Property ProspectiveCustomerNo() As Integer
        Get
            Return Me._ProspectiveCustomerNo
        End Get
        Set(ByVal value As Integer)
            If ((Me._ProspectiveCustomerNo = value) = False) Then

                Me.SendPropertyChanging()
                Me._ProspectiveCustomerNo = value
                Me.SendPropertyChanged("ProspectiveCustomerNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull:=False declares the column non-nullable to the mapping, consistent with NOT NULL
    ''' in DbType; Title should hold a string, not Nothing, when submitted.
    ''' </summary>
    <Column([Storage]:="_Title", DbType:="NVarChar(MAX) NOT NULL", CanBeNull:=False)> _
    Public Property Title() As String
        Get
            Return Me._Title
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Title, value) = False) Then

                Me.SendPropertyChanging()
                Me._Title = value
                Me.SendPropertyChanged("Title")
            End If
        End Set
    End Property

    <Column([Storage]:="_Offering", DbType:="NVarChar(MAX) NOT NULL", CanBeNull:=False)> _
    Public Property Offering() As String
        Get
            Return Me._Offering
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Offering, value) = False) Then

                Me.SendPropertyChanging()
                Me._Offering = value
                Me.SendPropertyChanged("Offering")
            End If
        End Set
    End Property

    <Column([Storage]:="_Responses", DbType:="NVarChar(MAX) NOT NULL", CanBeNull:=False)> _
    Public Property Responses() As String
        Get
            Return Me._Responses
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Responses, value) = False) Then

                Me.SendPropertyChanging()
                Me._Responses = value
                Me.SendPropertyChanged("Responses")
            End If
        End Set
    End Property

    <Column([Storage]:="_ResponseStateNo", DbType:="TinyInt NOT NULL")> _
    Public Property ResponseStateNo() As Byte
        Get
            Return Me._ResponseStateNo
        End Get
        Set(ByVal value As Byte)
            If ((Me._ResponseStateNo = value) = False) Then

                Me.SendPropertyChanging()
                Me._ResponseStateNo = value
                Me.SendPropertyChanged("ResponseStateNo")
            End If
        End Set
    End Property

    <Column([Storage]:="_RejectReasonNo", DbType:="Int")> _
    Public Property RejectReasonNo() As Integer?
        Get
            Return Me._RejectReasonNo
        End Get
        Set(ByVal value As Integer?)
            ' Nullable Equals treats two empty values as equal, but an empty value and 0 as
            ' different, so clearing a stored 0 to Nothing raises both notifications.
            If (Me._RejectReasonNo.Equals(value) = False) Then

                Me.SendPropertyChanging()
                Me._RejectReasonNo = value
                Me.SendPropertyChanged("RejectReasonNo")
            End If
        End Set
    End Property

    <Column([Storage]:="_RejectReasonRemarks", DbType:="NVarChar(MAX)")> _
    Public Property RejectReasonRemarks() As String
        Get
            Return Me._RejectReasonRemarks
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._RejectReasonRemarks, value) = False) Then

                Me.SendPropertyChanging()
                Me._RejectReasonRemarks = value
                Me.SendPropertyChanged("RejectReasonRemarks")
            End If
        End Set
    End Property

    <Column([Storage]:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property CreatedBy() As String
        Get
            Return Me._CreatedBy
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CreatedBy, value) = False) Then

                Me.SendPropertyChanging()
                Me._CreatedBy = value
                Me.SendPropertyChanged("CreatedBy")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Set at creation and, like UpdateOn, required by a NOT NULL DateTime column, so it needs a
    ''' real date before submit.
    ''' </summary>
    <Column([Storage]:="_CreatedOn", DbType:="DateTime NOT NULL")> _
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(ByVal value As Date)
            If ((Me._CreatedOn = value) = False) Then

                Me.SendPropertyChanging()
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
            End If
        End Set
    End Property

    <Column([Storage]:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property UpdateBy() As String
        Get
            Return Me._UpdateBy
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._UpdateBy, value) = False) Then

                Me.SendPropertyChanging()
                Me._UpdateBy = value
                Me.SendPropertyChanged("UpdateBy")
            End If
        End Set
    End Property

    <Column([Storage]:="_UpdateOn", DbType:="DateTime NOT NULL")> _
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set(ByVal value As Date)
            If ((Me._UpdateOn = value) = False) Then

                Me.SendPropertyChanging()
                Me._UpdateOn = value
                Me.SendPropertyChanged("UpdateOn")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte here holds a TinyInt; the related FollowUpBy lookup key is declared as Int.
    ''' </summary>
    <Column([Storage]:="_FollowUpByNo", DbType:="TinyInt NOT NULL")> _
    Public Property FollowUpByNo() As Byte
        Get
            Return Me._FollowUpByNo
        End Get
        Set(ByVal value As Byte)
            If ((Me._FollowUpByNo = value) = False) Then

                Me.SendPropertyChanging()
                Me._FollowUpByNo = value
                Me.SendPropertyChanged("FollowUpByNo")
            End If
        End Set
    End Property

    <Column([Storage]:="_AccompanyBy", DbType:="NVarChar(MAX)")> _
    Public Property AccompanyBy() As String
        Get
            Return Me._AccompanyBy
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._AccompanyBy, value) = False) Then

                Me.SendPropertyChanging()
                Me._AccompanyBy = value
                Me.SendPropertyChanged("AccompanyBy")
            End If
        End Set
    End Property


    ''' <summary>
    ''' The SQL Date type keeps no time of day, so any time portion assigned here is not kept once
    ''' the value is stored and read back.
    ''' </summary>
    <Column([Storage]:="_ExpectedNextVisitDate", DbType:="Date")> _
    Public Property ExpectedNextVisitDate() As Date?
        Get
            Return Me._ExpectedNextVisitDate
        End Get
        Set(ByVal value As Date?)
            ' As with RejectReasonNo, Nothing versus a set date counts as a change, while two
            ' Nothing values do not.
            If (Me._ExpectedNextVisitDate.Equals(value) = False) Then

                Me.SendPropertyChanging()
                Me._ExpectedNextVisitDate = value
                Me.SendPropertyChanged("ExpectedNextVisitDate")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' A single shared instance with an empty property name is reused for every property and every
    ''' object, so PropertyChanging listeners learn that something will change but not which
    ''' property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Overridable so a subclass can add behaviour before any field write; every setter calls this
    ''' first.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden delegate field Visual Basic generates for the event;
        ' it is Nothing when no handler is attached.
        If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then

            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Called after the field is updated, with the property's own name, so bound controls and
    ''' trackers can refresh just that value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        ' The check avoids allocating a new event argument on every assignment when nobody is
        ' listening.
        If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then

            ' A fresh argument is created per call because each one carries a different property
            ' name, unlike the shared Changing argument.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class


''' <summary>
''' Lookup row mapped to dbo.FollowUpBy, pairing a numeric key with a display name.
''' </summary>
<Table(Name:="dbo.FollowUpBy")> _
Public Class FollowUpBy
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Primary key of the lookup; as with SalesmanAttendence.No, it is not marked as
    ''' database-generated, so the assigned value is inserted as-is.
    ''' </summary>
    Private _FollowUpByNo As Integer

    Private _FollowUpByName As String

    <Column([Storage]:="_FollowUpByNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)> _
    Public Property FollowUpByNo() As Integer
        Get
            Return Me._FollowUpByNo
        End Get
        Set(ByVal value As Integer)
            If ((Me._FollowUpByNo = value) = False) Then

                Me.SendPropertyChanging()
                Me._FollowUpByNo = value
                Me.SendPropertyChanged("FollowUpByNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Required name of up to 100 characters; the mapping rejects a null column value here.
    ''' </summary>
    <Column([Storage]:="_FollowUpByName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property FollowUpByName() As String
        Get
            Return Me._FollowUpByName
        End Get
        Set(ByVal value As String)
            ' The same Nothing-aware, case-sensitive comparison as the visit class, so only a real
            ' text change notifies listeners.
            If (String.Equals(Me._FollowUpByName, value) = False) Then

                Me.SendPropertyChanging()
                Me._FollowUpByName = value
                Me.SendPropertyChanged("FollowUpByName")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' This class keeps its own shared empty argument rather than using the one in
    ''' SalesmanAttendence, since that field is private.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Raised before FollowUpByNo or FollowUpByName is overwritten, so the original value can still
    ''' be captured.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then

            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Raised after the write with the changed property's name, mirroring the visit class.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then

            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
