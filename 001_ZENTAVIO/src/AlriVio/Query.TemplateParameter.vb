' Fills placeholder tokens in message templates from sales, service work order, ticket, customer,
' field report and ticket response records, and voids a POS sale, then mails a notice built from
' such a template. SetPOSSalesToVoid reloads the sale and refuses it if a Sales row already points
' at it. Otherwise it marks the sale void, saves it and raises a confirmation event whose handler
' decides whether a notice goes out. The email body is the VoidMail setting run through
' ReplaceTemplateParameter with the sale and its customer, while recipients and subject come from
' other settings. Both methods read records through the inherited SelectObject and use the current
' LoginUser.
#Region "Imports"

Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.BackgroundService
Imports ZENTAVIO.AlriVio.Components
Imports ZENTAVIO.AlriVio.DbColumns
Imports ZENTAVIO.AlriVio.Sales
Imports ZENTAVIO.AlriVio.POS
Imports ZENTAVIO.AlriVio.POSPrinter
Imports ZENTAVIO.AlriVio.Util
Imports System.Transactions
Imports System.Net.Mime.MediaTypeNames
Imports Newtonsoft.Json
Imports System.Web
Imports System.Net.Mail

#End Region

Namespace AlriVio

    Partial Public Class Query
        Inherits IxroRel.AdoNetOOP.SQLFramework

#Region "Util "
        ''' <summary>
        ''' Each source that is not Nothing applies its replacements in a fixed order: sale, work
        ''' order, ticket, customer, field report, ticket response. A replaced token is gone from
        ''' the text, so the first block that fills a token wins. For example, with both a work
        ''' order and a ticket, RefNo takes the work order's linked ticket ID or its own ID, and the
        ''' ticket block then finds no RefNo left. Tokens whose source is Nothing stay in the text,
        ''' except the ticket response tokens.
        ''' </summary>
        Public Function ReplaceTemplateParameter(Email As String, DataSales As POSSales, customer As Customer, serviceworkorder As ServiceWorkOrder, updatefrom As ServiceWorkOrderStatus, ticket As Ticket, Optional FieldReport As TechnicianFieldReport = Nothing, Optional TicketReponseData As TicketReponse = Nothing) As String

            ' An empty or all-whitespace template returns "" at once, before any database lookup
            ' runs.
            If Email Is Nothing OrElse Email.Trim() = "" Then Return ""

            ' Remarks is filled from VoidRemarks here, which suits the void notice built in
            ' SetPOSSalesToVoid from this sale.
            If Not DataSales Is Nothing Then
                Email = Email.Replace(TemplateParameter.CustomerName, DataSales.CustomerName)
                Email = Email.Replace(TemplateParameter.SalesNo, DataSales.SalesNo.ToString)
                Email = Email.Replace(TemplateParameter.SalesDate, DataSales.SalesDate.ToString(MySettings.DateFormat))
                Email = Email.Replace(TemplateParameter.SubTotal, DataSales.SubTotal.ToString)
                Email = Email.Replace(TemplateParameter.Remarks, DataSales.VoidRemarks)
                ' LoginUserName and DateTime are set in several blocks so that they are filled
                ' whichever source is passed. Only the first block to run changes them.
                Email = Email.Replace(TemplateParameter.LoginUserName, LoginUser.UserName)
                Email = Email.Replace(TemplateParameter.GrandTotal, DataSales.GrandTotal.ToString)
                Email = Email.Replace(TemplateParameter.DateTime, Now.ToString(MySettings.LongDateFormat))
                Email = Email.Replace(TemplateParameter.CashierBy, DataSales.CashierBy)
            End If

            If Not serviceworkorder Is Nothing Then

                Email = Replace(Email, TemplateParameter.ServiceWorkOrderNo, serviceworkorder.ServiceWorkOrderID)
                Email = Replace(Email, TemplateParameter.ServiceWorkOrderDate, serviceworkorder.ServiceWorkOrderDate.ToString(MySettings.DateFormat))

                ' The "to" status is looked up from the order's current status number, while the
                ' "from" status comes only from the caller's updatefrom record.
                Dim servicestatus = SelectObject(Of ServiceWorkOrderStatus)(DbColumns.ServiceWorkOrderStatusNo, serviceworkorder.ServiceWorkOrderStatusNo)
                If Not servicestatus Is Nothing Then Email = Replace(Email, TemplateParameter.ServiceWorkOrdertostatus, servicestatus.ServiceWorkOrderStatusName)

                If Not updatefrom Is Nothing Then Email = Replace(Email, TemplateParameter.ServiceWorkOrderFromstatus, updatefrom.ServiceWorkOrderStatusName)
                Email = Replace(Email, TemplateParameter.LoginUserName, LoginUser.UserName)



                ' A missing total becomes "0" and missing estimated days become a fixed text, so
                ' these tokens are never left raw for a work order.
                If serviceworkorder.TotalPrice.HasValue Then Email = Replace(Email, TemplateParameter.GrandTotal, serviceworkorder.TotalPrice.Value.ToString(MySettings.CurrencyFormat)) Else Email = Replace(Email, TemplateParameter.GrandTotal, "0")
                If serviceworkorder.TotalEstimatedDays.HasValue Then Email = Replace(Email, TemplateParameter.TotalEstimateDay, serviceworkorder.TotalEstimatedDays.ToString()) Else Email = Replace(Email, TemplateParameter.TotalEstimateDay, "Belum DiKetahui")


                Email = Replace(Email, TemplateParameter.DateTime, Now.ToString(MySettings.LongDateFormat))

                ' A missing down payment number or last remark blanks its token instead of leaving
                ' it in place.
                If serviceworkorder.CustomerDownPaymentNo IsNot Nothing Then Email = Replace(Email, TemplateParameter.DPNo, serviceworkorder.CustomerDownPaymentNo.ToString()) Else Email = Replace(Email, TemplateParameter.DPNo, "")
                Email = Replace(Email, TemplateParameter.Remarks, serviceworkorder.Remarks)
                Email = Replace(Email, TemplateParameter.LoginUserName, LoginUser.UserName)
                If serviceworkorder.LastRemarks IsNot Nothing Then Email = Replace(Email, TemplateParameter.LastRemarks, serviceworkorder.LastRemarks) Else Email = Replace(Email, TemplateParameter.LastRemarks, "")


                ' A blank or missing product number, or a product not found, clears both product
                ' tokens.
                If Not (serviceworkorder.ProductNo Is Nothing OrElse serviceworkorder.ProductNo.Trim = "") Then
                    Dim Product = SelectObject(Of Product)(DbColumns.ProductNo, serviceworkorder.ProductNo)

                    If Not Product Is Nothing Then
                        Email = Replace(Email, TemplateParameter.ProductID, Product.ProductID)
                        Email = Replace(Email, TemplateParameter.ProductName, Product.ProductName)

                    Else
                        Email = Replace(Email, TemplateParameter.ProductID, "")
                        Email = Replace(Email, TemplateParameter.ProductName, "")

                    End If
                Else
                    Email = Replace(Email, TemplateParameter.ProductID, "")
                    Email = Replace(Email, TemplateParameter.ProductName, "")

                End If

                ' With a linked ticket found, the reference tokens take the ticket's ID, subject
                ' and message. Otherwise, they fall back to the order's own ID, title and remarks,
                ' and the ticket tokens are blanked.
                If Not serviceworkorder.TicketNo Is Nothing Then
                    Dim TicketRef = SelectObject(Of Ticket)(DbColumns.TicketNo, serviceworkorder.TicketNo)
                    If Not TicketRef Is Nothing Then
                        Email = Replace(Email, TemplateParameter.TicketID, TicketRef.TicketID)
                        Email = Replace(Email, TemplateParameter.TicketDate, TicketRef.TicketDate.ToString(MySettings.LongDateFormat))
                        Email = Replace(Email, TemplateParameter.RefNo, TicketRef.TicketID)
                        Email = Replace(Email, TemplateParameter.Subject, TicketRef.TicketSubject)
                        Email = Replace(Email, TemplateParameter.RefSubject, TicketRef.TicketSubject)
                        Email = Replace(Email, TemplateParameter.RefMessage, TicketRef.TicketMessage)
                    Else
                        Email = Replace(Email, TemplateParameter.TicketID, "")
                        Email = Replace(Email, TemplateParameter.TicketDate, "")
                        Email = Replace(Email, TemplateParameter.RefNo, serviceworkorder.ServiceWorkOrderID)
                        Email = Replace(Email, TemplateParameter.Subject, serviceworkorder.ServiceWorkOrderTitle)
                        Email = Replace(Email, TemplateParameter.RefSubject, serviceworkorder.ServiceWorkOrderTitle)
                        Email = Replace(Email, TemplateParameter.RefMessage, serviceworkorder.Remarks)
                    End If
                Else
                    Email = Replace(Email, TemplateParameter.TicketID, "")
                    Email = Replace(Email, TemplateParameter.TicketDate, "")
                    Email = Replace(Email, TemplateParameter.RefNo, serviceworkorder.ServiceWorkOrderID)
                    Email = Replace(Email, TemplateParameter.Subject, serviceworkorder.ServiceWorkOrderTitle)
                    Email = Replace(Email, TemplateParameter.RefSubject, serviceworkorder.ServiceWorkOrderTitle)
                    Email = Replace(Email, TemplateParameter.RefMessage, serviceworkorder.Remarks)

                End If
            End If

            ' After a work order block has run, most of these tokens are already consumed, so this
            ' block fills only what is still present. Remarks here takes the ticket message.
            If Not ticket Is Nothing Then
                Email = Replace(Email, TemplateParameter.Remarks, ticket.TicketMessage)
                Email = Replace(Email, TemplateParameter.LoginUserName, LoginUser.UserName)

                Email = Replace(Email, TemplateParameter.TicketID, ticket.TicketID)
                Email = Replace(Email, TemplateParameter.TicketDate, ticket.TicketDate.ToString(MySettings.LongDateFormat))
                Email = Replace(Email, TemplateParameter.DateTime, Now.ToString(MySettings.LongDateFormat))

                Email = Replace(Email, TemplateParameter.RefNo, ticket.TicketID)
                Email = Replace(Email, TemplateParameter.Subject, ticket.TicketSubject)
                Email = Replace(Email, TemplateParameter.RefSubject, ticket.TicketSubject)
                Email = Replace(Email, TemplateParameter.RefMessage, ticket.TicketMessage)

                ' Only Nothing is checked here, unlike the work order block. A blank product
                ' number still goes to the lookup, and the tokens are cleared when no product is
                ' found.
                If Not ticket.ProductNo Is Nothing Then
                    Dim Product = SelectObject(Of Product)(DbColumns.ProductNo, ticket.ProductNo)
                    If Not Product Is Nothing Then
                        Email = Replace(Email, TemplateParameter.ProductID, Product.ProductID)
                        Email = Replace(Email, TemplateParameter.ProductName, Product.ProductName)
                    Else
                        Email = Replace(Email, TemplateParameter.ProductID, "")
                        Email = Replace(Email, TemplateParameter.ProductName, "")
                    End If
                Else
                    Email = Replace(Email, TemplateParameter.ProductID, "")
                    Email = Replace(Email, TemplateParameter.ProductName, "")
                End If
            End If

            ' This block runs after the sales block, so for a sale CustomerName already holds
            ' DataSales.CustomerName and this record can only fill the company name.
            If Not customer Is Nothing Then
                Email = Replace(Email, TemplateParameter.CustomerName, customer.CustomerName)
                If Not (customer.CompanyName Is Nothing OrElse customer.CompanyName.Trim = "") Then
                    Email = Replace(Email, TemplateParameter.CustomerCompanyName, customer.CompanyName)
                Else
                    Email = Replace(Email, TemplateParameter.CustomerCompanyName, "")

                End If
            End If

            ' Any token already filled by a work order or ticket block is left as it is. This
            ' block writes only tokens still present.
            If Not FieldReport Is Nothing Then
                Email = Replace(Email, TemplateParameter.FieldReportDate, FieldReport.FieldReportDate.ToString(MySettings.DateFormat))
                If FieldReport.JobTypeNo IsNot Nothing Then
                    Dim jobtype = SelectObject(Of JobType)(DbColumns.JobTypeNo, FieldReport.JobTypeNo)
                    If Not jobtype Is Nothing Then
                        Email = Replace(Email, TemplateParameter.JobType, jobtype.JobTypeName)
                    Else
                        Email = Replace(Email, TemplateParameter.JobType, "")
                    End If
                Else
                    Email = Replace(Email, TemplateParameter.JobType, "")
                End If

                Email = Replace(Email, TemplateParameter.JobTitle, FieldReport.JobTitle)
                Email = Replace(Email, TemplateParameter.JobDescription, FieldReport.JobDescription)
                ' With no question, the Question token stays in the text.
                If Not FieldReport.Question Is Nothing Then Email = Replace(Email, TemplateParameter.Question, FieldReport.Question)
                Email = Replace(Email, TemplateParameter.CreatedBy, FieldReport.CreatedBy)
                Email = Replace(Email, TemplateParameter.CreatedOn, FieldReport.CreatedOn.ToString(MySettings.DateFormat))
                Email = Replace(Email, TemplateParameter.UpdateBy, FieldReport.UpdateBy)
                Email = Replace(Email, TemplateParameter.UpdateOn, FieldReport.UpdateOn.ToString(MySettings.DateFormat))

                Email = Replace(Email, TemplateParameter.ApprovedBy, FieldReport.ApprovedBy)


                Email = Replace(Email, TemplateParameter.LoginUserName, LoginUser.UserName)
                Email = Replace(Email, TemplateParameter.DateTime, Now.ToString(MySettings.LongDateFormat))


                ' The reference tokens are cleared and RefSubject takes the job title only when
                ' the report links to neither a ticket nor a work order. If either link is set,
                ' these tokens are filled only if the caller also passed that work order or
                ' ticket.
                If FieldReport.TicketNo Is Nothing AndAlso FieldReport.ServiceWorkOrderNo Is Nothing Then
                    Email = Replace(Email, TemplateParameter.TicketID, "")
                    Email = Replace(Email, TemplateParameter.TicketDate, "")
                    Email = Replace(Email, TemplateParameter.ServiceWorkOrderNo, "")
                    Email = Replace(Email, TemplateParameter.RefNo, "")
                    Email = Replace(Email, TemplateParameter.RefSubject, FieldReport.JobTitle)
                    Email = Replace(Email, TemplateParameter.RefMessage, "")
                    Email = Replace(Email, TemplateParameter.ServiceWorkOrderDate, "")
                End If

            End If

            ' Unlike the other sources, a missing ticket response clears its tokens rather than
            ' leaving them.
            If Not TicketReponseData Is Nothing Then
                Email = Replace(Email, TemplateParameter.TicketResponseCreatedBy, TicketReponseData.CreatedBy)
                Email = Replace(Email, TemplateParameter.TicketResponseCreatedOn, TicketReponseData.CreatedOn.ToString(MySettings.DateFormat))
                Email = Replace(Email, TemplateParameter.TicketResponseMessage, TicketReponseData.TicketMessage)
            Else
                Email = Replace(Email, TemplateParameter.TicketResponseCreatedBy, "")
                Email = Replace(Email, TemplateParameter.TicketResponseCreatedOn, "")
                Email = Replace(Email, TemplateParameter.TicketResponseMessage, "")
            End If

            ReplaceTemplateParameter = Email
        End Function
        ''' <summary>
        ''' Returns False only when the sale has already been exported to sales. Otherwise it
        ''' returns True, even if building or sending the notice fails.
        ''' </summary>
        Public Function SetPOSSalesToVoid(POSSales As ZENTAVIO.POSSales, Remarks As String, Optional Async As Boolean = True) As Boolean
            ' The sale is reread by its number, so the stored record, not the caller's object, is
            ' the one changed and saved.
            Dim s = SelectObject(Of POSSales)(DbColumns.SalesNo, POSSales.SalesNo)
            ' A Sales row whose POSSalesNo matches this sale marks it as exported. The void is
            ' then refused and reported as a critical error.
            Dim Sales = SelectObject(Of Sales)(DbColumns.POSSalesNo, POSSales.SalesNo)
            If Not Sales Is Nothing Then
                OnErrorOccured(Me, New ErrorInfo(1, "POS No" & s.SalesNo & " tidak bisa di proses karena sudah di export ke penjualan", ErrorInfo.ErrorType.Critical))
                Return False
            End If


            ' The void remarks, status, user and local time are set together, so a voided sale
            ' always records who voided it and when.
            s.VoidRemarks = Remarks
            s.POSSalesStatusNo = EnumPOSSalesStatus.Void
            s.VoidBy = LoginUser.UserName
            s.VoidOn = Now

            ' The save happens before and outside the try block. A cancelled or failed notice
            ' cannot undo the void, but a failed save propagates to the caller.
            AddUpdateTransactionObject(s)

            Try
                ' Handlers of this event choose whether a notice is sent. Cancel or a ConfirmType
                ' of None skips it.
                Dim confirmation = New BeforeSendConfirmationEventArgs()
                OnBeforeSendConfirmation(Me, confirmation)
                If Not confirmation.Cancel AndAlso confirmation.ConfirmType <> BeforeSendConfirmationEventArgs.ConfirmationTypes.None Then


                    Dim Subject = "No Subject"
                    Dim Message As String = ""
                    Dim st As Setting
                    ' A missing VoidMail setting leaves Message empty, and
                    ' ReplaceTemplateParameter then returns "" for it.
                    st = SelectObject(Of Setting)(DbColumns.SettingNo, EnumSettings.VoidMail)
                    If Not st Is Nothing Then Message = st.SettingValue
                    ' The customer is loaded from the sale's CustomerNo. If none is found, only
                    ' the sales tokens are filled and the company name token stays in the text.
                    Message = ReplaceTemplateParameter(Message, s, SelectObject(Of Customer)(DbColumns.CustomerNo, s.CustomerNo), Nothing, Nothing, Nothing, Nothing, Nothing)
                    If confirmation.ConfirmType = BeforeSendConfirmationEventArgs.ConfirmationTypes.Email Or confirmation.ConfirmType = BeforeSendConfirmationEventArgs.ConfirmationTypes.EmailAndSMS Then

                        Dim _ToEmail = New List(Of String)
                        Dim _CC = New List(Of String)
                        Dim _BCC = New List(Of String)

                        st = SelectObject(Of Setting)(DbColumns.SettingNo, EnumSettings.ToEmail)
                        ' Each address setting is split on _EmailSeparator into its list. A
                        ' missing setting leaves that list empty, and Subject keeps "No Subject"
                        ' without its setting.
                        If Not st Is Nothing Then _ToEmail.AddRange(st.SettingValue.Split(_EmailSeparator).ToList())
                        st = SelectObject(Of Setting)(DbColumns.SettingNo, EnumSettings.CC)
                        If Not st Is Nothing Then _CC.AddRange(st.SettingValue.Split(_EmailSeparator).ToList())
                        st = SelectObject(Of Setting)(DbColumns.SettingNo, EnumSettings.BCC)
                        If Not st Is Nothing Then _BCC.AddRange(st.SettingValue.Split(_EmailSeparator).ToList())
                        st = SelectObject(Of Setting)(DbColumns.SettingNo, EnumSettings.Subject)
                        If Not st Is Nothing Then Subject = st.SettingValue
                        st = SelectObject(Of Setting)(DbColumns.SettingNo, EnumSettings.Subject)
                        If Not st Is Nothing Then Subject = st.SettingValue
                        ' The caller's Async flag is passed through, so the void itself never
                        ' waits on that choice.
                        SendMail(_ToEmail, _CC, _BCC, Subject, Message, Nothing, True, Async)
                    End If

                    If confirmation.ConfirmType = BeforeSendConfirmationEventArgs.ConfirmationTypes.SMS Or confirmation.ConfirmType = BeforeSendConfirmationEventArgs.ConfirmationTypes.EmailAndSMS Then
                    End If

                End If
            Catch ex As Exception
                ' Errors in the notice step are reported as critical, but the method still returns
                ' True because the void was already saved.
                OnErrorOccured(Me, New ErrorInfo(1, ex.Message, ErrorInfo.ErrorType.Critical))
            End Try
            Return True
        End Function
#End Region


    End Class

End Namespace
