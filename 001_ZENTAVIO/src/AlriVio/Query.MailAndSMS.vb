' Adds outbound messaging and XML helpers to the Query class. SMS goes out as an HTTP form post to
' a gateway whose address and credentials come from the _AllSettings collection, and email goes
' through SmtpClient, sent either synchronously or asynchronously with SendCompleted cleanup.
' ResendPasswordSMS uses both parts of the SMS path: it reloads the user, fills the
' forgot-password template, picks a phone number from the record the user refers to, sends, and
' logs the action on success. Other members serialize object lists to and from XML under the
' _XDocRootName root, read XML from a stored procedure output parameter, and build SQL filter
' fragments for products and accounts. Failures are mostly reported through OnErrorOccured, though
' both SendMail paths let exceptions reach the caller.
Imports System.Data
Imports System.Data.Common
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports System.ComponentModel
Imports System.Net
Imports System.Net.Mail
Imports ZENTAVIO.AlriVio.Setting
Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Public Function"
    ''' <summary>
    ''' Reports failures through OnErrorOccured and returns False instead of throwing, and the Catch
    ''' routes any exception down the same path. It returns True only when SendSMS succeeded, and in
    ''' that case a ResendPassword log entry is written first.
    ''' </summary>
    Public Function ResendPasswordSMS(DataUser As User, Async As Boolean) As Boolean
        Try
            Dim APIString, UserName, Password As String
            APIString = ""
            UserName = ""
            Password = ""
            ' The gateway settings are checked before any database lookup. A missing or blank
            ' address, user name or password therefore stops the method early. ValidSMSAPISetting
            ' fills the three ByRef strings used by every SendSMS call below.
            If ValidSMSAPISetting(APIString, UserName, Password) = False Then
                OnErrorOccured(Me, New ErrorInfo(ErrorNumber:=MessageError.UserError, ErrorDescription:="SMS API Not Valid ", ErrorType:=ErrorInfo.ErrorType.Critical))
                Return False
            End If
            Dim LDBUser As List(Of User)
            ' Reloads the user by UserName so the record used below carries the stored
            ' UserSourceNo and UserRefNo. If no row matches, the object passed in is kept as
            ' given.
            LDBUser = Me.SelectTable(Of User)(DbColumns.UserName, DataUser.UserName, "")
            If (Not LDBUser Is Nothing AndAlso LDBUser.Count > 0) Then
                DataUser = LDBUser.Item(0)
            End If
            Dim SMSText As String
            SMSText = ""
            Dim LsSMSSetting As List(Of Setting)
            ' The template comes from the ForgetPasswordSMS setting row. If that row is missing or
            ' its value is blank, SMSText stays empty and is still passed through template
            ' replacement and sent.
            LsSMSSetting = Me.SelectTable(Of Setting)(DbColumns.SettingNo + " = " + CStr(CByte(EnumSettings.ForgetPasswordSMS)), -1, "")
            If Not LsSMSSetting Is Nothing AndAlso LsSMSSetting.Count > 0 Then
                Dim SMSSetting As Setting = LsSMSSetting(0)
                If Not SMSSetting.SettingValue Is Nothing AndAlso SMSSetting.SettingValue.Trim() <> "" Then
                    SMSText = SMSSetting.SettingValue
                End If
            End If
            ' Placeholders are filled from the reloaded user, not from the object the caller
            ' passed, whenever the lookup above found a row.
            SMSText = Me.ReplaceTemplateParameter(SMSText, DataUser)
            Dim ret As Boolean = False
            Dim Hp As String = ""

            ' Each branch looks up the record that UserRefNo points to, in the table that matches
            ' UserSourceNo. A user with no UserRefNo, another source value, or no matching record
            ' leaves ret False and Hp empty, so the no-phone error below is raised.
            If DataUser.UserSourceNo = Query.EnumUserSourceNo.Pelanggan AndAlso Not DataUser.UserRefNo Is Nothing Then
                Dim dbData As Customer
                dbData = Me.SelectObject(Of Customer)(DbColumns.CustomerNo, DataUser.UserRefNo, "")
                If Not dbData Is Nothing Then
                    ' The first non-blank of HP, HP2 and HP3 is used. For example, HP blank and
                    ' HP2 set gives HP2, and HP3 is not examined.
                    If Not dbData.HP Is Nothing AndAlso dbData.HP.Trim() <> "" Then
                        Hp = dbData.HP
                    ElseIf Not dbData.HP2 Is Nothing AndAlso dbData.HP2.Trim() <> "" Then
                        Hp = dbData.HP2
                    ElseIf Not dbData.HP3 Is Nothing AndAlso dbData.HP3.Trim() <> "" Then
                        Hp = dbData.HP3
                    End If


                    If Not Hp Is Nothing AndAlso Hp.Trim() <> "" Then

                        ' Passing True as ShowError makes SendSMS raise its own error on failure.
                        ' Passing the credentials checked above means SendSMS does not read the
                        ' settings again.
                        ret = SendSMS(Hp, SMSText, True, APIString, UserName, Password, Nothing)
                    End If
                End If

            ElseIf DataUser.UserSourceNo = Query.EnumUserSourceNo.Kolektor AndAlso Not DataUser.UserRefNo Is Nothing Then
                ' Collector records offer only HP, so a blank HP leaves Hp empty and nothing is
                ' sent. The Salesman and Technician branches below behave the same way.
                Dim dbData As Collector
                dbData = Me.SelectObject(Of Collector)(DbColumns.CollectorNo, DataUser.UserRefNo, "")
                If Not dbData Is Nothing Then
                    If Not dbData.HP Is Nothing AndAlso dbData.HP.Trim() <> "" Then
                        Hp = dbData.HP
                    End If

                    If Not Hp Is Nothing AndAlso Hp.Trim() <> "" Then

                        ret = SendSMS(Hp, SMSText, True, APIString, UserName, Password, Nothing)
                    End If
                End If

            ElseIf DataUser.UserSourceNo = Query.EnumUserSourceNo.Salesman AndAlso Not DataUser.UserRefNo Is Nothing Then
                Dim dbData As Salesman
                dbData = Me.SelectObject(Of Salesman)(DbColumns.SalesmanNo, DataUser.UserRefNo, "")
                If Not dbData Is Nothing Then
                    If Not dbData.HP Is Nothing AndAlso dbData.HP.Trim() <> "" Then
                        Hp = dbData.HP
                    End If

                    If Not Hp Is Nothing AndAlso Hp.Trim() <> "" Then

                        ret = SendSMS(Hp, SMSText, True, APIString, UserName, Password, Nothing)
                    End If
                End If

            ElseIf DataUser.UserSourceNo = Query.EnumUserSourceNo.Supplier AndAlso Not DataUser.UserRefNo Is Nothing Then
                ' Supplier records follow the same HP, HP2, HP3 order as the Pelanggan branch.
                Dim dbData As Supplier
                dbData = Me.SelectObject(Of Supplier)(DbColumns.SupplierNo, DataUser.UserRefNo, "")
                If Not dbData Is Nothing Then
                    If Not dbData.HP Is Nothing AndAlso dbData.HP.Trim() <> "" Then
                        Hp = dbData.HP
                    ElseIf Not dbData.HP2 Is Nothing AndAlso dbData.HP2.Trim() <> "" Then
                        Hp = dbData.HP2
                    ElseIf Not dbData.HP3 Is Nothing AndAlso dbData.HP3.Trim() <> "" Then
                        Hp = dbData.HP3
                    End If

                    If Not Hp Is Nothing AndAlso Hp.Trim() <> "" Then

                        ret = SendSMS(Hp, SMSText, True, APIString, UserName, Password, Nothing)
                    End If
                End If

            ElseIf DataUser.UserSourceNo = Query.EnumUserSourceNo.Teknisi AndAlso Not DataUser.UserRefNo Is Nothing Then
                Dim dbData As Technician
                dbData = Me.SelectObject(Of Technician)(DbColumns.TechnicianNo, DataUser.UserRefNo, "")
                If Not dbData Is Nothing Then
                    If Not dbData.HP Is Nothing AndAlso dbData.HP.Trim() <> "" Then
                        Hp = dbData.HP
                    End If



                    If Not Hp Is Nothing AndAlso Hp.Trim() <> "" Then
                        ret = SendSMS(Hp, SMSText, True, APIString, UserName, Password, Nothing)
                    End If
                End If

            End If
            If ret = True Then
                InsertLog(Query.EnumActionType.ResendPassword, DataUser.UserName, Nothing, Nothing, Nothing, Nothing, Nothing)
                Return True
            Else
                ' The no-phone error is raised here only when no number was found. When a number
                ' existed but sending failed, SendSMS has already raised its error, so the failure
                ' is not reported twice.
                If Hp Is Nothing OrElse Hp.Trim() = "" Then
                    OnErrorOccured(Me, New ErrorInfo(ErrorNumber:=MessageError.UserError, ErrorDescription:="User Tidak Memiliki No HP", ErrorType:=ErrorInfo.ErrorType.Critical))
                End If
                Return False
            End If
        Catch ex As Exception
            OnErrorOccured(Me, New ErrorInfo(ErrorNumber:=MessageError.UserError, ErrorDescription:=ex.Message, ErrorType:=ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns an empty string when the parameter or its Value is Nothing; otherwise the value goes
    ''' through CStr.
    ''' </summary>
    Private Function DBParameterValueToString(ByVal Obj As DbParameter) As String
        Dim ret As String = ""
        If Not Obj Is Nothing AndAlso Not Obj.Value Is Nothing Then
            ret = CStr(Obj.Value)
        End If
        Return ret
    End Function
    ''' <summary>
    ''' Returns Nothing for a missing parameter, a Nothing value, or a value whose text is empty,
    ''' which includes DBNull. It also returns Nothing for XML whose root has no child elements, so
    ''' callers treat "no data" and "empty root" alike.
    ''' </summary>
    Private Function DBParameterValueToXElement(ByVal Obj As DbParameter) As XElement
        Dim ret As XElement = Nothing
        If Not Obj Is Nothing AndAlso Not Obj.Value Is Nothing AndAlso Obj.Value.ToString() <> "" Then
            ret = XElement.Parse(Obj.Value.ToString())
            If Not ret.HasElements Then
                ret = Nothing
            End If
        End If
        Return ret
    End Function
    ''' <summary>
    ''' Returns 0 when the parameter or its Value is Nothing; otherwise the value goes through CInt.
    ''' </summary>
    Private Function DBParameterValueToInteger(ByVal Obj As DbParameter) As Integer
        Dim ret As Integer = 0
        If Not Obj Is Nothing AndAlso Not Obj.Value Is Nothing Then
            ret = CInt(Obj.Value)
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Scales by 10^DecimalPoint, drops the fraction, then scales back, so extra digits are cut
    ''' rather than rounded. For example, 12.3456 with 2 becomes 1234.56, truncates to 1234, then
    ''' gives 12.34. For -1.239 with 2 the result is -1.23, because Truncate moves toward zero.
    ''' </summary>
    Public Function TruncateDecimal(ByVal Value As Decimal, ByVal DecimalPoint As Integer) As Decimal
        Dim Ret As Decimal = Value
        Dim tmp As Integer = CInt(Math.Pow(10, DecimalPoint))
        Ret = Math.Truncate(tmp * Value) / tmp
        Return Ret
    End Function

#End Region

    ''' <summary>
    ''' SendCompleted handler for asynchronous sends. It detaches itself and disposes the client and
    ''' the MailMessage carried as the user state, since SendMail leaves both alive while the send
    ''' runs. A send error is reported through OnErrorOccured, because nothing can throw to the
    ''' original caller at this point.
    ''' </summary>
    Private Sub SmtpComplete(sender As Object, e As AsyncCompletedEventArgs)
        Dim Client As SmtpClient = TryCast(sender, SmtpClient)
        If Not Client Is Nothing Then
            RemoveHandler Client.SendCompleted, AddressOf SmtpComplete
            Client.Dispose()
        End If
        Dim SentMessage As MailMessage = TryCast(e.UserState, MailMessage)
        If Not SentMessage Is Nothing Then SentMessage.Dispose()
        If Not e.Error Is Nothing Then
            OnErrorOccured(Me, New ErrorInfo(ErrorNumber:=MessageError.UserError, ErrorDescription:=e.Error.Message, ErrorType:=ErrorInfo.ErrorType.Critical))
        End If
    End Sub
    ''' <summary>
    ''' Returns without sending when Body is blank text or ToAddress is an empty list. The sender
    ''' address is the SMTP user name, so UserName must parse as an email address or the MailAddress
    ''' constructor throws.
    ''' </summary>
    Public Sub SendMail(ByVal HostName As String, ByVal Port As Integer, ByVal UserName As String, ByVal Password As String, ByVal SSL As Boolean, ByVal ToAddress As List(Of String), ByVal CCAddress As List(Of String), ByVal BCCAddress As List(Of String), ByVal Subject As String, ByVal Body As String, ByVal Attachment As List(Of Attachment), ByVal Html As Boolean, ByVal Async As Boolean)
        If Not Body Is Nothing AndAlso Body.Trim() = "" Then Exit Sub
        Dim ToIndex, CCIndex, BCCIndex, AttachmentIndex As Integer
        If Not ToAddress Is Nothing AndAlso ToAddress.Count = 0 Then Exit Sub
        Dim SmtpClient As New SmtpClient(HostName, Port)
        SmtpClient.EnableSsl = SSL
        SmtpClient.Credentials = New NetworkCredential(UserName, Password)
        ' The handler is attached before sending so that asynchronous completion can clean up.
        ' Both synchronous and failed-start paths remove it again before disposing.
        AddHandler SmtpClient.SendCompleted, AddressOf SmtpComplete

        Dim Message As New MailMessage
        Message.From = New MailAddress(UserName)
        ' Addresses that fail ValidateEmail are skipped silently, in the To, CC and BCC lists
        ' alike.
        For ToIndex = 0 To ToAddress.Count - 1
            If ValidateEmail(ToAddress.Item(ToIndex)) = True Then
                Message.To.Add(ToAddress.Item(ToIndex))
            End If
        Next
        If Not CCAddress Is Nothing Then
            For CCIndex = 0 To CCAddress.Count - 1
                If ValidateEmail(CCAddress.Item(CCIndex)) = True Then
                    Message.CC.Add(CCAddress.Item(CCIndex))
                End If
            Next
        End If
        If Not BCCAddress Is Nothing Then
            For BCCIndex = 0 To BCCAddress.Count - 1
                If ValidateEmail(BCCAddress.Item(BCCIndex)) = True Then
                    Message.Bcc.Add(BCCAddress.Item(BCCIndex))
                End If
            Next
        End If
        If Not Attachment Is Nothing Then
            For AttachmentIndex = 0 To Attachment.Count - 1
                ' Attachments are added by reference, so disposing Message later also disposes the
                ' caller's Attachment objects.
                Message.Attachments.Add(Attachment.Item(AttachmentIndex))
            Next
        End If

        If Not Subject Is Nothing Then
            ' Subject and body are trimmed, and Nothing becomes an empty string.
            Message.Subject = Subject.Trim
        Else
            Message.Subject = ""
        End If
        Message.IsBodyHtml = Html
        If Not Body Is Nothing Then
            Message.Body = Body.Trim
        Else
            Message.Body = ""
        End If

        If Async = True Then
            Try
                ' Message is passed as both the mail and the user state so that SmtpComplete can
                ' dispose it. If SendAsync throws at once, the handler will not run, so cleanup
                ' happens here and the exception is rethrown.
                SmtpClient.SendAsync(Message, Message)
            Catch
                RemoveHandler SmtpClient.SendCompleted, AddressOf SmtpComplete
                Message.Dispose()
                SmtpClient.Dispose()
                Throw
            End Try
        Else
            Try
                ' The Finally block disposes the client and message whether or not the send
                ' succeeded, and any exception still propagates to the caller.
                SmtpClient.Send(Message)
            Finally
                RemoveHandler SmtpClient.SendCompleted, AddressOf SmtpComplete
                Message.Dispose()
                SmtpClient.Dispose()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Reads the host, port, password and sender address from their setting rows, then delegates to
    ''' the MailSetting overload. A missing row leaves that MailSetting member at its default. SSL
    ''' is not read here, and Port goes through CInt, so non-numeric text throws.
    ''' </summary>
    Public Sub SendMail(ByVal ToAddress As List(Of String), ByVal CCAddress As List(Of String), ByVal BCCAddress As List(Of String), ByVal Subject As String, ByVal Body As String, ByVal Attachment As List(Of Attachment), ByVal Html As Boolean, ByVal Async As Boolean)
        Dim MailSetting As New MailSetting
        Dim Setting As Setting = Me.SelectObject(Of Setting)(DbColumns.SettingNo, Query.EnumSettings.SMTPHost, "")
        If Not Setting Is Nothing Then
            MailSetting.HostName = Setting.SettingValue
        End If
        Setting = Me.SelectObject(Of Setting)(DbColumns.SettingNo, Query.EnumSettings.SMTPPort, "")
        If Not Setting Is Nothing Then
            MailSetting.Port = CInt(Setting.SettingValue)
        End If
        Setting = Me.SelectObject(Of Setting)(DbColumns.SettingNo, Query.EnumSettings.FromPassword, "")
        If Not Setting Is Nothing Then
            MailSetting.Password = Setting.SettingValue
        End If
        Setting = Me.SelectObject(Of Setting)(DbColumns.SettingNo, Query.EnumSettings.FromEmail, "")
        If Not Setting Is Nothing Then
            MailSetting.UserName = Setting.SettingValue
        End If
        SendMail(MailSetting, ToAddress, CCAddress, BCCAddress, Subject, Body, Attachment, Html, Async)
    End Sub

    ''' <summary>
    ''' Unpacks MailSetting into the full overload, including its SSL flag.
    ''' </summary>
    Public Sub SendMail(ByVal MailSetting As MailSetting, ByVal ToAddress As List(Of String), ByVal CCAddress As List(Of String), ByVal BCCAddress As List(Of String), ByVal Subject As String, ByVal Body As String, ByVal Attachment As List(Of Attachment), ByVal Html As Boolean, ByVal Async As Boolean)
        SendMail(MailSetting.HostName, MailSetting.Port, MailSetting.UserName, MailSetting.Password, MailSetting.SSL, ToAddress, CCAddress, BCCAddress, Subject, Body, Attachment, Html, Async)
    End Sub
    ''' <summary>
    ''' Reads the SMSAPI, SMSUsername and SMSPassword values, in that order, from the in-memory
    ''' _AllSettings list, taking the first match for each. Returns False at the first missing or
    ''' blank value. On False, the ByRef outputs before the failing one may already be overwritten,
    ''' while the later ones keep their incoming values.
    ''' </summary>
    Public Function ValidSMSAPISetting(ByRef API As String, ByRef UserName As String, ByRef Password As String) As Boolean
        Dim LsSetting As List(Of Setting) = Nothing
        LsSetting = (From Data As Setting In _AllSettings
                     Where Data.SettingNo = Query.EnumSettings.SMSAPI
                     Select Data).ToList()
        If Not LsSetting Is Nothing AndAlso LsSetting.Count > 0 Then
            Dim dbData As Setting = LsSetting(0)
            If Not dbData.SettingValue Is Nothing AndAlso dbData.SettingValue.Trim() <> "" Then
                API = dbData.SettingValue
            Else
                Return False
            End If
        Else
            Return False
        End If
        LsSetting = (From Data As Setting In _AllSettings
                     Where Data.SettingNo = Query.EnumSettings.SMSUsername
                     Select Data).ToList()
        If Not LsSetting Is Nothing AndAlso LsSetting.Count > 0 Then
            Dim dbData As Setting = LsSetting(0)
            If Not dbData.SettingValue Is Nothing AndAlso dbData.SettingValue.Trim() <> "" Then
                UserName = dbData.SettingValue
            Else
                Return False
            End If
        Else
            Return False
        End If
        LsSetting = (From Data As Setting In _AllSettings
                     Where Data.SettingNo = Query.EnumSettings.SMSPassword
                     Select Data).ToList()
        If Not LsSetting Is Nothing AndAlso LsSetting.Count > 0 Then
            Dim dbData As Setting = LsSetting(0)
            If Not dbData.SettingValue Is Nothing AndAlso dbData.SettingValue.Trim() <> "" Then
                Password = dbData.SettingValue
            Else
                Return False
            End If
        Else
            Return False
        End If
        Return True
    End Function

    Public Function GetOldObjectXML(ByVal RefNo As String, ByVal SourceNo As Query.EnumSource) As XElement
        Dim ret As XElement = Nothing
        Dim LParam As New List(Of DbParameter)
        Dim ObjParam As DbParameter
        ObjParam = New SqlParameter("@RefNo", RefNo)
        LParam.Add(ObjParam)
        ObjParam = New SqlParameter("@SourceNo", CByte(SourceNo))
        LParam.Add(ObjParam)
        ObjParam = New SqlParameter("@XMLResult", SqlDbType.Xml, 1)
        ObjParam.Direction = ParameterDirection.Output
        ObjParam.Value = DBNull.Value
        LParam.Add(ObjParam)

        ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.GETOldObjectXMLSP, LParam.ToArray, True)
        Dim ObjResult As DbParameter
        ' The output parameter is found again by its direction in the same list; @XMLResult is the
        ' only Output entry, so this picks it.
        ObjResult = (From Result As DbParameter In LParam
                     Where Result.Direction = ParameterDirection.Output
                       Select Result).FirstOrDefault
        ret = DBParameterValueToXElement(ObjResult)
        Return ret
    End Function

    ''' <summary>
    ''' Parses the text and deserializes it with an XmlSerializer for ReturnType; parse and
    ''' deserialize errors propagate.
    ''' </summary>
    Private Function DeserializeXML(ByVal Obj As String, ByVal ReturnType As Type) As Object
        Dim Ret As Object = Nothing
        Dim ObjDoc As New XDocument(XDocument.Parse(Obj))
        Using reader = ObjDoc.CreateReader
            Dim serializer As New System.Xml.Serialization.XmlSerializer(ReturnType)
            Ret = serializer.Deserialize(reader)
            reader.Close()
            reader.Dispose()
        End Using

        Return Ret
    End Function
    ''' <summary>
    ''' Expects a root named _XDocRootName with one child per object, each child named with its
    ''' type's FullName. Children whose name matches no entry in DataType, or that deserialize to
    ''' Nothing, are skipped. Nothing or blank input yields an empty list.
    ''' </summary>
    Public Function DeSerializeXMLToObjectFromSQL(ByVal obj As String, ByVal DataType() As Type) As List(Of Object)
        Dim Ret As New List(Of Object)

        If Not obj Is Nothing AndAlso obj.Trim() <> "" Then
            Dim ObjDoc As New XDocument(XDocument.Parse(obj))
            Using reader = ObjDoc.CreateReader
                reader.ReadStartElement(_XDocRootName)
                While reader.ReadState = Xml.ReadState.Interactive

                    ' The name is captured before ReadOuterXml, because that call consumes the
                    ' current element and moves the reader past it, which is also how the loop
                    ' advances.
                    Dim Name As String = reader.Name
                    Dim hasil As String = reader.ReadOuterXml
                    If Not hasil Is Nothing AndAlso hasil.Trim() <> "" Then
                        ' Matching is an exact comparison with Type.FullName, so a type must be
                        ' listed in DataType under its namespace-qualified name.
                        Dim LsType As IEnumerable(Of Type) = (From dt As Type In DataType
                                       Where dt.FullName = Name
                                       Select dt)
                        Dim dbtype As Object = Nothing
                        If Not LsType Is Nothing AndAlso LsType.Count > 0 Then
                            Dim rt As Type = LsType(0)

                            dbtype = DeserializeXML(hasil, rt)
                        End If
                        If Not dbtype Is Nothing Then
                            Ret.Add(dbtype)
                        End If
                    End If

                End While
                reader.Close()
                reader.Dispose()
            End Using
        End If
        Return Ret
    End Function

    ''' <summary>
    ''' Writes the whole list as one serialized List(Of Object) inside an element named
    ''' _XDocRootName. DataType tells the serializer which extra runtime types the items may have.
    ''' Nothing or an empty list yields an empty string.
    ''' </summary>
    Public Function SerializeToXml(ByVal obj As List(Of Object), ByVal DataType() As Type) As String
        Dim Ret As String = ""
        If Not obj Is Nothing AndAlso obj.Count > 0 Then
            Dim ObjDoc As New XDocument
            Using writer = ObjDoc.CreateWriter
                writer.WriteStartElement(_XDocRootName)
                Dim serializer As New System.Xml.Serialization.XmlSerializer(obj.GetType, DataType)
                serializer.Serialize(writer, obj)
                writer.WriteEndElement()
                writer.Close()
                writer.Dispose()
            End Using
            ' The document is read only after the Using block has closed the writer, so all
            ' written content is in ObjDoc.
            Ret = ObjDoc.ToString()
        End If
        Return Ret
    End Function



    ''' <summary>
    ''' Counterpart of SerializeToXml: it steps into the root, deserializes the List(Of Object) with
    ''' the given extra types, then reads the root's end tag. DataType must cover every item type
    ''' that was written; Nothing or blank input yields an empty list.
    ''' </summary>
    Public Function SerializeToObject(ByVal obj As String, ByVal DataType() As Type) As List(Of Object)
        Dim Ret As New List(Of Object)
        If Not obj Is Nothing AndAlso obj.Trim() <> "" Then
            Dim ObjDoc As New XDocument(XDocument.Parse(obj))
            Using reader = ObjDoc.CreateReader
                reader.ReadStartElement(_XDocRootName)
                Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(List(Of Object)), DataType)
                Dim q = serializer.Deserialize(reader)
                Ret = CType(q, List(Of Object))
                reader.ReadEndElement()
                reader.Close()
                reader.Dispose()
            End Using
        End If
        Return Ret

    End Function


#Region ""
    ''' <summary>
    ''' Adds the login role's product filter to wherein, joined with AND when wherein is not empty.
    ''' FilterByDetails adds ProductIn and FilterByCategory adds CategoryIn. A blank fragment is
    ''' replaced by a comparison with '' so the filter is not dropped; for example, "X=1" with a
    ''' blank ProductIn becomes "X=1 AND &lt;Product&gt;.&lt;ProductNo&gt; = ''". Any other method
    ''' returns wherein unchanged.
    ''' </summary>
    Public Function ProductInQuery(Optional wherein As String = "") As String
        Dim Ret As String = wherein
        If LoginRole.FilterProductMethodNo = Query.EnumFilterMethods.FilterByDetails Then
            If Not Ret = "" Then Ret &= " AND "
            If Not ProductIn.Trim = "" Then Ret &= ProductIn Else Ret &= DbTable.Product & "." & DbColumns.ProductNo & " = ''"
        ElseIf LoginRole.FilterProductMethodNo = Query.EnumFilterMethods.FilterByCategory Then
            If Not Ret = "" Then Ret &= " AND "
            If Not CategoryIn.Trim = "" Then Ret &= CategoryIn Else Ret &= DbTable.Product & "." & DbColumns.CategoryNo & " = ''"

        End If
        Return Ret
    End Function
#End Region

    ''' <summary>
    ''' Except for All, the result holds only accounts with TotalChild = 0, and the criteria pass
    ''' through ReplaceAccountIn. AllWithNoParent and AkunPiutang build the same criteria with no
    ''' type filter. Other values also filter AccountTypeNo by Tipe.
    ''' </summary>
    Public Function ReplaceAccountInForBinding(ByVal Tipe As Byte) As List(Of Account)
        Dim LsResult As New List(Of Account)
        Dim Criteria As String = ""
        If Tipe = EnumAccountType.AllWithNoParent Then
            LsResult = SelectTable(Of Account)(ReplaceAccountIn(DbColumns.TotalChild & "=0"), -1, "")
        ElseIf Tipe = EnumAccountType.All Then
            LsResult = SelectTable(Of Account)()
        ElseIf Tipe = EnumAccountType.AkunPiutang Then
            Criteria = ReplaceAccountIn(DbColumns.TotalChild & "=0")
            LsResult = SelectTable(Of Account)(Criteria, -1, "")
        Else
            ' Tipe is inserted as its decimal text; for example, Tipe 3 gives TotalChild=0 AND
            ' AccountTypeNo=3, with the column names taken from DbColumns.
            LsResult = SelectTable(Of Account)(ReplaceAccountIn(DbColumns.TotalChild & "=0 AND " & DbColumns.AccountTypeNo & "=" & CStr(Tipe)), -1, "")
        End If

        Return LsResult
    End Function
    ''' <summary>
    ''' Sends one SMS through the gateway named by the SMS API setting (or the API given): the user
    ''' name, password, phone number and text are posted to that address as a form. Returns True
    ''' when the gateway accepts it; otherwise Status holds the reason and, with ShowError, the
    ''' error is raised through ErrorOccured.
    ''' </summary>
    Public Function SendSMS(ByVal PhoneNo As String, ByVal Message As String, ByVal ShowError As Boolean,
                            Optional ByVal API As String = Nothing, Optional ByVal UserName As String = Nothing,
                            Optional ByVal Password As String = Nothing, Optional ByRef Status As String = Nothing) As Boolean
        ' Settings are read only when API is Nothing or empty, and in that case ValidSMSAPISetting
        ' also overwrites UserName and Password. When an API is given, the given UserName and
        ' Password are used as they are.
        If String.IsNullOrEmpty(API) AndAlso Not ValidSMSAPISetting(API, UserName, Password) Then
            Status = "SMS API Not Valid "
        ElseIf PhoneNo Is Nothing OrElse PhoneNo.Trim = "" Then
            Status = "User Tidak Memiliki No HP"
        Else
            Try
                ' UploadValues posts the four fields form-encoded. An HTTP error status raises an
                ' exception that ends in the Catch. The response body is not examined, so only an
                ' exception marks the send as failed.
                Using Client As New System.Net.WebClient()
                    Client.UploadValues(API, New System.Collections.Specialized.NameValueCollection From {
                                        {"username", UserName}, {"password", Password}, {"to", PhoneNo.Trim}, {"message", Message}})
                End Using
                Return True
            Catch ex As Exception
                Status = ex.Message
            End Try
        End If
        ' Reached on every failure path, and Status holds the reason whether or not ShowError is
        ' set.
        If ShowError Then OnErrorOccured(Me, New ErrorInfo(MessageError.UserError, Status, ErrorInfo.ErrorType.Critical))
        Return False
    End Function

End Class
End Namespace
