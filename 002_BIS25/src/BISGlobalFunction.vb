' Shared helpers for grids, images and SMS, most of them driven by values from the SQL settings
' store. SaveImageToOnline is the main image path: CompareImageByte skips the upload when the
' image has not changed, CompressImage re-encodes it using GetEncoder and a quality setting, and
' GetAPISetting supplies the login details for the upload. IsUsingImageOnline tells callers
' whether to use that API at all and which address to use. The RestoreLayout overloads apply a
' saved layout twice, once before and once after rebuilding the column set, so saved options land
' on the final columns. The freeze helpers fix or release runs of visible columns relative to a
' chosen column.
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPivotGrid

Partial Public Class BISGlobalFunction

#Region "API Image"
    ''' <summary>
    ''' Returns the UseImageFromOnline setting as a Boolean: False when the setting is missing or
    ''' blank, and CBool throws if the text is not Boolean-like. ImageURL is only assigned when the
    ''' result is True, so on False the caller's value is left untouched. IsLoad picks the get-image
    ''' address, otherwise the save-image address.
    ''' </summary>
    Public Shared Function IsUsingImageOnline(ByRef ImageURL As String, ByVal IsLoad As Boolean) As Boolean
        Dim Setting As ZENTAVIO.Setting
        Dim IsUsingOnline As Boolean
        ' Only the first matching entry in the cached settings list is used.
        Dim lSettings = SQL.AllSettings.Where(Function(x) x.SettingNo = ZENTAVIO.AlriVio.Query.EnumSettings.UseImageFromOnline).Select(Function(y) y).ToList
        IsUsingOnline = False
        If Not lSettings Is Nothing AndAlso lSettings.Count > 0 Then
            Setting = lSettings(0)
            If Not Setting.SettingValue.Trim = "" Then
                IsUsingOnline = CBool(Setting.SettingValue)
            End If
        End If

        If IsUsingOnline Then
            If IsLoad Then
                ImageURL = SQL.GetSetting(ZENTAVIO.AlriVio.Query.EnumSettings.APIGetImageAddress)
                If Not ImageURL Is Nothing Then
                    ' A trailing slash is ensured so a file name can be appended directly, e.g.
                    ' "img" becomes "img/" and "img/" stays as it is.
                    ImageURL = If(Right(ImageURL, 1) = "/", ImageURL, ImageURL + "/")
                End If
            Else
                ImageURL = SQL.GetSetting(ZENTAVIO.AlriVio.Query.EnumSettings.APISaveImageAddress)
            End If
        End If
        Return IsUsingOnline

    End Function

#End Region

#Region "Send SMS"
    ''' <summary>
    ''' Runs the whole batch on one background thread so the caller returns at once. IsBackground
    ''' lets the application exit without waiting for it. Only exceptions from creating or starting
    ''' the thread are swallowed here; errors inside SendSMSThreadAction are not caught by this
    ''' method.
    ''' </summary>
    Public Shared Sub SendSMSThreading(ByVal SMSList As List(Of SMSMessageClass), ByVal SMSAPI As String, ByVal SMSUser As String, ByVal SMSPass As String, ByVal MainForm As MainForm)
        Dim thSImport As System.Threading.Thread
        Try
            thSImport = New System.Threading.Thread(Sub() SendSMSThreadAction(SMSList, SMSAPI, SMSUser, SMSPass, MainForm))
            thSImport.IsBackground = True
            thSImport.Start()
            If Not thSImport.IsAlive Then

            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sends the messages in list order, showing each phone number on the main form's status while
    ''' it is sent. Status is inspected once after the loop, so at most one error is shown for the
    ''' whole batch.
    ''' </summary>
    Private Shared Sub SendSMSThreadAction(ByVal SMSList As List(Of SMSMessageClass), ByVal SMSAPI As String, ByVal SMSUser As String, ByVal SMSPass As String, ByVal MainForm As MainForm)
        Dim Status As String
        Status = ""
        For Each itm In SMSList
            MainForm.SetStatusMainform(itm.NoHP, True)
            SQL.SendSMS(itm.NoHP, itm.Message, True, SMSAPI, SMSUser, SMSPass, Status)
            MainForm.SetStatusMainform("", False)
        Next
        If Not Status Is Nothing AndAlso Not Status.Trim = "" Then
            MainForm.SMSShowError(Status)
        End If
    End Sub

#End Region

#Region "Grid Format"

    ''' <summary>
    ''' Changes only a column that exists and has no display format yet, so a format already set
    ''' elsewhere is kept. A date editor takes precedence over a time editor: the time editor is
    ''' assigned only if ColumnEdit is still Nothing after the date check.
    ''' </summary>
    Public Shared Sub FormatGridColumn(ByRef Gridview As GridView, ByRef ColumnName As String, ByVal FormatType As DevExpress.Utils.FormatType, ByVal FormatString As String, Optional ByVal DateMasking As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit = Nothing, Optional ByVal TimeMasking As DevExpress.XtraEditors.Repository.RepositoryItemTimeEdit = Nothing)
        If Not Gridview.Columns(ColumnName) Is Nothing Then

            If Gridview.Columns(ColumnName).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                Gridview.Columns(ColumnName).DisplayFormat.FormatType = (FormatType)
                Gridview.Columns(ColumnName).DisplayFormat.FormatString = (FormatString)
                If Not DateMasking Is Nothing AndAlso Gridview.Columns(ColumnName).ColumnEdit Is Nothing Then
                    Gridview.Columns(ColumnName).ColumnEdit = DateMasking
                End If
                If Not TimeMasking Is Nothing AndAlso Gridview.Columns(ColumnName).ColumnEdit Is Nothing Then
                    Gridview.Columns(ColumnName).ColumnEdit = TimeMasking
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Applies the saved XML layout; when the view auto-populates columns it rebuilds the set.
    ''' Saved columns whose Name lacks "_Custom" are kept, the view repopulates from the data
    ''' source, and any populated column for the base field of a custom column is removed. For
    ''' example, a custom column on field "Price_Custom" removes the populated "Price" column. The
    ''' kept columns are then re-added and the layout is applied again so its saved options reach
    ''' the final columns.
    ''' </summary>
    Public Shared Sub RestoreLayout(ByRef Grid As GridView, ByVal LayoutName As String)
        Grid.RestoreLayoutFromXml(LayoutName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
        If Grid.OptionsBehavior.AutoPopulateColumns Then
            Dim TempColumns = Grid.Columns.ToList
            ' The filter checks column Name, while the removal below looks columns up by FieldName
            ' with "_Custom" stripped.
            Dim NewColumns = TempColumns.Where(Function(x) Not x.Name.Contains("_Custom")).Select(Function(x) x).ToList
            Grid.Columns.Clear()
            Grid.PopulateColumns()
            For Each col In TempColumns
                If col.Name.Contains("_Custom") Then
                    Dim gcol = Grid.Columns(col.FieldName.Replace("_Custom", ""))
                    If Not gcol Is Nothing Then
                        Grid.Columns.Remove(gcol)
                    End If
                End If
            Next
            Grid.Columns.AddRange(NewColumns.ToArray)
            Grid.RestoreLayoutFromXml(LayoutName)
        End If
    End Sub

    ''' <summary>
    ''' Stream version: it always rebuilds, whatever AutoPopulateColumns is, and removes no
    ''' populated counterparts of custom columns. The stream must be seekable because it is read
    ''' twice.
    ''' </summary>
    Public Shared Sub RestoreLayout(ByRef Grid As GridView, ByVal LayoutName As System.IO.Stream)
        Grid.RestoreLayoutFromStream(LayoutName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
        Dim TempColumns = Grid.Columns.ToList
        Dim NewColumns = TempColumns.Where(Function(x) Not x.Name.Contains("_Custom")).Select(Function(x) x).ToList
        Grid.Columns.Clear()
        Grid.PopulateColumns()
        Grid.Columns.AddRange(NewColumns.ToArray)
        ' The first restore read the stream to its end, so it is rewound before the second read.
        LayoutName.Position = 0
        Grid.RestoreLayoutFromStream(LayoutName)
    End Sub

    ''' <summary>
    ''' Pivot version of the same two-pass restore. RetrieveFields with False adds the data-source
    ''' fields hidden in the filter area before the kept saved fields are added back and the layout
    ''' is reapplied from the rewound stream.
    ''' </summary>
    Public Shared Sub RestoreLayout(ByRef Grid As PivotGridControl, ByVal LayoutName As System.IO.Stream)
        Grid.RestoreLayoutFromStream(LayoutName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
        Dim AllFields = Grid.Fields
        Dim TempColumns = AllFields.OfType(Of DevExpress.XtraPivotGrid.PivotGridField).ToList
        Dim NewColumns = TempColumns.Where(Function(x) Not x.Name.Contains("_Custom")).Select(Function(x) x).ToList
        Grid.Fields.Clear()
        Grid.RetrieveFields(PivotArea.FilterArea, False)
        Grid.Fields.AddRange(NewColumns.ToArray)
        LayoutName.Position = 0
        Grid.RestoreLayoutFromStream(LayoutName)
    End Sub

    ''' <summary>
    ''' Passes only the box's text to the query-layer discount calculation.
    ''' </summary>
    Public Shared Function GetDiscountValue(ByVal txt As IxroRel.Control.MultiTypeTextBox, ByVal Value As Decimal) As Decimal
        Return ZENTAVIO.AlriVio.Query.GetDiscountValue(txt.Text, Value)
    End Function

    ''' <summary>
    ''' Re-encodes the image into MS, leaving MS positioned at its end. It uses the encoder for the
    ''' image's own format, falling back to JPEG when there is none, as for in-memory bitmaps. The
    ''' quality defaults to 80 unless the QualityImgAPI setting holds a value; CLng throws on
    ''' non-numeric text.
    ''' </summary>
    Public Shared Sub CompressImage(ByVal DataImage As System.Drawing.Image, ByVal MS As System.IO.MemoryStream)
        Dim jgpEncoder As System.Drawing.Imaging.ImageCodecInfo = GetEncoder(DataImage.RawFormat)
        If jgpEncoder Is Nothing Then
            jgpEncoder = GetEncoder(System.Drawing.Imaging.ImageFormat.Jpeg)
        End If
        Dim myEncoderParameters As System.Drawing.Imaging.EncoderParameters
        Dim myEncoderParameter As System.Drawing.Imaging.EncoderParameter

        Dim QualityValue As Long = 80

        Dim QualityImage As String = SQL.GetSetting(ZENTAVIO.AlriVio.Query.EnumSettings.QualityImgAPI)
        If Not QualityImage Is Nothing AndAlso Not QualityImage.Trim = "" Then
            QualityValue = CLng(QualityImage)
        End If

        Dim myEncoder As System.Drawing.Imaging.Encoder = System.Drawing.Imaging.Encoder.Quality
        myEncoderParameters = New System.Drawing.Imaging.EncoderParameters(1)
        myEncoderParameter = New System.Drawing.Imaging.EncoderParameter(myEncoder, QualityValue)
        myEncoderParameters.Param(0) = myEncoderParameter
        DataImage.Save(MS, jgpEncoder, myEncoderParameters)
        myEncoderParameters.Dispose()
    End Sub

    ''' <summary>
    ''' Linear search of the installed GDI+ encoders by format GUID. It returns Nothing when no
    ''' encoder matches, and callers must handle that.
    ''' </summary>
    Public Shared Function GetEncoder(ByVal format As System.Drawing.Imaging.ImageFormat) As System.Drawing.Imaging.ImageCodecInfo

        Dim codecs As System.Drawing.Imaging.ImageCodecInfo() = System.Drawing.Imaging.ImageCodecInfo.GetImageEncoders()

        Dim codec As System.Drawing.Imaging.ImageCodecInfo
        For Each codec In codecs
            If codec.FormatID = format.Guid Then
                Return codec
            End If
        Next codec
        Return Nothing

    End Function

    ''' <summary>
    ''' Sets the standard look for list grids: read-only, checkbox multi-row selection including
    ''' group rows, group footers always shown, and all column options stored in saved layouts so
    ''' RestoreLayout can reapply them.
    ''' </summary>
    Public Shared Sub setDefaultGridview(ByRef ObjGridview As GridView)
        ObjGridview.OptionsSelection.ShowCheckBoxSelectorInGroupRow = DevExpress.Utils.DefaultBoolean.True
        ObjGridview.OptionsBehavior.Editable = False
        ObjGridview.OptionsSelection.MultiSelectMode = GridMultiSelectMode.CheckBoxRowSelect
        ObjGridview.OptionsSelection.MultiSelect = True
        ObjGridview.OptionsView.GroupFooterShowMode = GroupFooterShowMode.VisibleAlways
        ObjGridview.OptionsLayout.Columns.StoreAllOptions = True
        ObjGridview.Appearance.OddRow.BackColor = TabpageOddRowBackColor
        ObjGridview.OptionsMenu.ShowConditionalFormattingItem = True

    End Sub


    ''' <summary>
    ''' Fixes visible columns to the left from index 1 through the chosen column's visible index.
    ''' For example, a column at index 3 fixes indexes 1, 2 and 3, and index 0 is not touched by the
    ''' loop.
    ''' </summary>
    Public Shared Sub SetFreezeLeft(ByRef Gridview As GridView, ByRef info As GridColumn)
        If Not info Is Nothing Then
            For i = 1 To info.VisibleIndex
                Gridview.VisibleColumns(i).Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
            Next
        End If
    End Sub

    ''' <summary>
    ''' Fixes visible columns to the right, from the last visible column back to the chosen one. For
    ''' example, with six visible columns and the chosen one at index 4, indexes 5 and 4 become
    ''' right-fixed.
    ''' </summary>
    Public Shared Sub SetFreezeRight(ByRef Gridview As GridView, ByRef info As GridColumn)
        If Not info Is Nothing Then
            If Gridview.VisibleColumns.Count > 0 Then
                For i = Gridview.VisibleColumns.Count - 1 To info.VisibleIndex Step -1
                    Gridview.VisibleColumns(i).Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Releases the fixed block that contains the chosen column. For a left-fixed column it gathers
    ''' the contiguous left-fixed columns after it plus every column from it back to index 1. For a
    ''' right-fixed column it gathers it through the last visible column plus the contiguous
    ''' right-fixed columns before it. A column that is not fixed is ignored.
    ''' </summary>
    Public Shared Sub UnFreeze(ByRef Gridview As GridView, ByRef info As GridColumn)
        If Not info Is Nothing Then
            If info.Fixed = FixedStyle.Left Then
                Dim leftcol As List(Of GridColumn) = New List(Of GridColumn)
                For col = info.VisibleIndex + 1 To Gridview.VisibleColumns.Count - 1
                    If Gridview.VisibleColumns(col).Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Then
                        leftcol.Add(Gridview.VisibleColumns(col))
                    Else
                        Exit For
                    End If
                Next
                For idx = info.VisibleIndex To 1 Step -1
                    leftcol.Add(Gridview.VisibleColumns(idx))
                Next
                ' Left columns are unfixed from the highest visible index down; right columns
                ' below are unfixed from the lowest up.
                Dim leftcol2 = (From list In leftcol
                                Order By list.VisibleIndex Descending
                                Select list)
                For i = 0 To leftcol2.Count - 1
                    leftcol2(i).Fixed = DevExpress.XtraGrid.Columns.FixedStyle.None
                Next
            ElseIf info.Fixed = FixedStyle.Right Then
                Dim rightcol As List(Of GridColumn) = New List(Of GridColumn)
                For idx = info.VisibleIndex To Gridview.VisibleColumns.Count - 1
                    rightcol.Add(Gridview.VisibleColumns(idx))
                Next
                For col2 = info.VisibleIndex - 1 To 1 Step -1
                    If Gridview.VisibleColumns(col2).Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                        rightcol.Add(Gridview.VisibleColumns(col2))
                    Else
                        Exit For
                    End If
                Next
                Dim rightcol2 = (From list In rightcol
                                 Order By list.VisibleIndex
                                 Select list)
                For i = 0 To rightcol2.Count - 1

                    rightcol2(i).Fixed = DevExpress.XtraGrid.Columns.FixedStyle.None
                Next
            Else

            End If
        End If
    End Sub

#End Region

#Region "API"

    ''' <summary>
    ''' Upload credentials are the logged-in user's name and password plus the current server and
    ''' database, not separate API settings.
    ''' </summary>
    Private Shared Sub GetAPISetting(ByRef APIUserName As String, ByRef APIPassword As String, ByRef APIDBHost As String, ByRef APIDBName As String)
        APIUserName = SQL.LoginUser.UserName
        APIPassword = SQL.LoginUser.Password
        APIDBHost = CurrentServer
        APIDBName = SQL.Database
    End Sub

#End Region

#Region "Image Resize in Gridview"
    ''' <summary>
    ''' Returns True on the first list image whose encoded bytes equal DataImage. In that case fi
    ''' receives the match's Tag only if the Tag is a String, so fi is otherwise unchanged. An empty
    ''' or Nothing list returns False at once.
    ''' </summary>
    Public Shared Function CheckImageExists(ByVal DataImage As System.Drawing.Image, ByVal List As List(Of System.Drawing.Image), ByRef fi As String) As Boolean
        Dim IsExist = False
        If List Is Nothing OrElse List.Count = 0 Then Return False
        For Each img In List
            If CompareImageByte(DataImage, img) Then
                If Not img.Tag Is Nothing Then
                    If TypeOf img.Tag Is String Then
                        fi = img.Tag
                    End If
                End If
                IsExist = True
                Exit For
            End If
        Next
        Return IsExist
    End Function
    ''' <summary>
    ''' Compares encoded bytes, not pixels: each image is saved in its raw format, or as JPEG if
    ''' that save throws, and the two buffers are compared. A Nothing OldImage or any exception
    ''' gives False, so callers treat the image as changed.
    ''' </summary>
    Public Shared Function CompareImageByte(ByVal NewImage As System.Drawing.Image, ByVal OldImage As System.Drawing.Image) As Boolean
        If OldImage Is Nothing Then
            Return False
        Else
            Try
                Dim byteImage1() As Byte = New Byte() {}
                Dim byteImage2() As Byte = New Byte() {}
                Using ms1 As System.IO.MemoryStream = New System.IO.MemoryStream()
                    Try
                        OldImage.Save(ms1, OldImage.RawFormat)
                    Catch ex As Exception
                        OldImage.Save(ms1, System.Drawing.Imaging.ImageFormat.Jpeg)
                    End Try

                    ReDim byteImage1(CInt(ms1.Length))
                    ms1.Position = 0
                    ms1.Read(byteImage1, 0, byteImage1.Length)
                End Using
                Using ms2 As System.IO.MemoryStream = New System.IO.MemoryStream()
                    Try
                        NewImage.Save(ms2, NewImage.RawFormat)
                    Catch ex As Exception
                        NewImage.Save(ms2, System.Drawing.Imaging.ImageFormat.Jpeg)
                    End Try
                    ReDim byteImage2(CInt(ms2.Length))
                    ms2.Position = 0
                    ms2.Read(byteImage2, 0, byteImage2.Length)
                End Using

                Return byteImage2.SequenceEqual(byteImage1)
            Catch ex As Exception
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Returns the stored file name to use. When the image matches OldImage, FileName is returned
    ''' unchanged and nothing is uploaded. Otherwise the compressed image is sent as base64 with the
    ''' login details, and the first NewFileName in the response is returned. An empty string is
    ''' returned when the call fails or the response holds no file.
    ''' </summary>
    Public Shared Function SaveImageToOnline(ByVal FileName As String, ByVal Image As System.Drawing.Image, ByVal Address As String, Optional ByVal OldImage As System.Drawing.Image = Nothing) As String

        Dim Result As String
        Result = ""
        If CompareImageByte(Image, OldImage) Then
            Return FileName
        End If

        Using MS As System.IO.MemoryStream = New System.IO.MemoryStream()
            Dim rdStream() As Byte
            CompressImage(Image, MS)
            ' Sizes the buffer to exactly the stream length.
            ReDim rdStream(CInt(MS.Length) - 1)
            MS.Position = 0
            MS.Read(rdStream, 0, rdStream.Length)
            Dim base64Image As String
            base64Image = System.Convert.ToBase64String(rdStream)
            ' Base64 text may contain "+", "/" and "=", which would be misread in form-encoded
            ' data, so it is URL-encoded.
            base64Image = System.Web.HttpUtility.UrlEncode(base64Image)
            Dim PassParameterName = "EncryptedPassword"
            Dim DBParameterName = "DBName"
            Dim HostParameteName = "DBHost"
            Dim UUIDParameterName = "&DeviceUUID=browser"
            Dim TmpUserName As String = ""
            Dim TmpPassword As String = ""
            Dim TmpHost As String = ""
            Dim TmpDBName As String = ""
            GetAPISetting(TmpUserName, TmpPassword, TmpHost, TmpDBName)

            ' Builds form-style data; the user name, password and file name are URL-encoded, but
            ' the database name and host are sent as they are.
            Dim ReturnData = SQL.SendAndReadAPIFromServerFullPath("Base64=" & base64Image & "&FileName=" & System.Web.HttpUtility.UrlEncode(FileName) & "&" & ZENTAVIO.AlriVio.DbColumns.UserName & "=" & System.Web.HttpUtility.UrlEncode(TmpUserName) & "&" & PassParameterName & "=" & System.Web.HttpUtility.UrlEncode(TmpPassword) & "&" & DBParameterName & "=" & TmpDBName & "&" & HostParameteName & "=" & TmpHost & UUIDParameterName, Address, "", 100000)
            ' Success counts only when it is a Boolean True. Message may be a list of JSON items
            ' or a single JSON value, and each is parsed into a ReceiveFile.
            If Not ReturnData.Success Is Nothing AndAlso TypeOf ReturnData.Success Is Boolean AndAlso CBool(ReturnData.Success) Then
                Dim lFile As List(Of ReceiveFile) = New List(Of ReceiveFile)
                If TypeOf ReturnData.Message Is IList Then
                    Dim lData As IList = CType(ReturnData.Message, IList)
                    For Each item In lData
                        Dim ComputerInfo = SQL.JsonStringToObject(Of ReceiveFile)(item.ToString)
                        lFile.Add(ComputerInfo)
                    Next
                Else
                    Dim ComputerInfo = SQL.JsonStringToObject(Of ReceiveFile)(ReturnData.Message.ToString)
                    lFile.Add(ComputerInfo)
                End If
                If Not lFile Is Nothing AndAlso lFile.Count > 0 Then
                    Dim NewFile = lFile(0)
                    Result = NewFile.NewFileName
                End If
            ElseIf TypeOf ReturnData.Message Is String Then
                MsgBox(ReturnData.Message.ToString)
            End If
            rdStream = Nothing
        End Using
        Return Result
    End Function
#End Region

#Region "Prompt"

    ''' <summary>
    ''' Returns True only when the dialog is confirmed with OK. Date1 and Date2 are assigned only if
    ''' the date checkbox is ticked, so an unticked OK keeps the caller's values. The Using block
    ''' disposes the form on both paths.
    ''' </summary>
    Private Shared Function ShowPromp(ByRef Date1 As DateTime?, ByRef Date2 As DateTime?) As Boolean
        Using frm As PromptDateForm = New PromptDateForm()
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            If frm.DateCheckBox.Checked Then
                Date1 = frm.FromDateTimePicker.Value
                Date2 = frm.ToDateTimePicker.Value
            End If
            Return True
        Else
            Return False
        End If
        End Using
    End Function

#End Region

End Class
