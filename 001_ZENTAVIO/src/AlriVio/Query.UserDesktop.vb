' Updates a user's stored profile and desktop layouts through a stored procedure, and posts form
' data to an HTTP endpoint, turning the JSON reply into a JsonClass. The update builds its
' parameter list from the User object and sends most optional fields only when they hold a value.
' It reports failures through OnErrorOccured instead of throwing. The HTTP path writes the body,
' reads the whole reply, renames the quoted "error" text, and deserializes it through
' JsonStringToObject. When no known field gets filled, it keeps the raw reply text instead.
#Region "Imports"

Imports IxroRel.AdoNetOOP
Imports System.Security.Cryptography
Imports System.Text
Imports System.Transactions
Imports System.Data.SqlClient
Imports System.IO
Imports System.Xml.Serialization
Imports Newtonsoft.Json

#End Region

Namespace AlriVio
#Region "Business - Version 1.0.0"
    Partial Public Class Query
        Inherits IxroRel.AdoNetOOP.SQLFramework

        ''' <summary>
        ''' Returns True once the procedure call completes and False if any step throws. Exceptions
        ''' are raised as a Critical ErrorInfo with code 1 rather than rethrown, so callers must
        ''' check the result.
        ''' </summary>
        Public Function UpdateUserDesktop(ByVal NewUser As User) As Boolean
            Try
                Dim parameters As New List(Of Common.DbParameter)
                Dim parameter As SqlParameter
                ' @UserName is taken from the logged-in user, not from NewUser. When no LoginUser
                ' is set, an empty string is sent.
                Dim sUser As String = If(LoginUser Is Nothing, "", LoginUser.UserName)

                parameter = New SqlParameter("@UserName", sUser)
                parameters.Add(parameter)

                parameter = New SqlParameter("@Password", NewUser.Password)
                parameters.Add(parameter)

                parameter = New SqlParameter("@RoleNo", NewUser.RoleNo)
                parameters.Add(parameter)

                parameter = New SqlParameter("@LoginTypeNo", NewUser.LoginTypeNo)
                parameters.Add(parameter)

                parameter = New SqlParameter("@IsSuspended", NewUser.IsSuspended)
                parameters.Add(parameter)

                ' Optional text fields are left out of the call entirely when null or empty, so an
                ' empty Pin produces no @Pin parameter at all.
                If Not NewUser.Pin.IsNullOrEmptyString = True Then
                    parameter = New SqlParameter("@Pin", NewUser.Pin)
                    parameters.Add(parameter)
                End If

                ' Nullable fields are sent as their underlying value only when set. Otherwise the
                ' parameter is omitted.
                If Not NewUser.ExpiredDate Is Nothing Then
                    parameter = New SqlParameter("@ExpiredDate", NewUser.ExpiredDate.Value)
                    parameters.Add(parameter)
                End If

                If Not NewUser.UserSourceNo Is Nothing Then
                    parameter = New SqlParameter("@UserSourceNo", NewUser.UserSourceNo.Value)
                    parameters.Add(parameter)
                End If

                If Not NewUser.UserRefNo.IsNullOrEmptyString = True Then
                    parameter = New SqlParameter("@UserRefNo", NewUser.UserRefNo)
                    parameters.Add(parameter)
                End If

                ' Unlike the other optional strings, @InitialCode is always sent, as an empty
                ' string when missing.
                If Not NewUser.InitialCode.IsNullOrEmptyString = True Then
                    parameter = New SqlParameter("@InitialCode", NewUser.InitialCode)
                    parameters.Add(parameter)
                Else
                    parameter = New SqlParameter("@InitialCode", "")
                    parameters.Add(parameter)
                End If

                If Not NewUser.WarehouseNo.IsNullOrEmptyString = True Then
                    parameter = New SqlParameter("@WarehouseNo", NewUser.WarehouseNo)
                    parameters.Add(parameter)
                End If

                If Not NewUser.BranchNo Is Nothing Then
                    parameter = New SqlParameter("@BranchNo", NewUser.BranchNo.Value)
                    parameters.Add(parameter)
                End If

                If Not NewUser.UUID.IsNullOrEmptyString = True Then
                    parameter = New SqlParameter("@UUID", NewUser.UUID)
                    parameters.Add(parameter)
                End If
                If Not NewUser.RegID.IsNullOrEmptyString = True Then
                    parameter = New SqlParameter("@RegID", NewUser.RegID)
                    parameters.Add(parameter)
                End If
                If Not NewUser.Desktop Is Nothing Then
                    ' Desktop layouts are typed as Xml and passed as their ToString text. A
                    ' missing layout omits the parameter.
                    parameter = New SqlParameter("@Desktop", SqlDbType.Xml)
                    parameter.Value = NewUser.Desktop.ToString
                    parameters.Add(parameter)
                End If
                If Not NewUser.DesktopASP Is Nothing Then
                    parameter = New SqlParameter("@DesktopASP", SqlDbType.Xml)
                    parameter.Value = NewUser.DesktopASP.ToString
                    parameters.Add(parameter)
                End If
                ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.UpdateUserDesktop, parameters.ToArray, True)

                Return True
            Catch ex As Exception
                OnErrorOccured(Me, New ErrorInfo(1, ex.Message, ErrorInfo.ErrorType.Critical))
                Return False
            End Try
        End Function


        ''' <summary>
        ''' This is a thin Json.NET wrapper. Input of "null" or an empty string yields Nothing for
        ''' reference types, which the caller below replaces with a new JsonClass.
        ''' </summary>
        Public Function JsonStringToObject(Of T)(ByVal JsonString As String) As T
            Return JsonConvert.DeserializeObject(Of T)(JsonString)
        End Function

        ''' <summary>
        ''' Sends PostData by POST as a UTF-8 form-urlencoded body and returns the parsed reply.
        ''' There is no Catch here, so network and HTTP errors reach the caller. The default timeout
        ''' of 100000 ms is 100 seconds.
        ''' </summary>
        Public Function SendAndReadAPIFromServerFullPath(ByVal PostData As String,
                                          ByVal FullAddress As String,
                                          Optional ByVal UserAgentValue As String = "",
                                          Optional ByVal TimeOutInMiliSecond As Integer = 100000) As JsonClass
            Dim sURI As String = FullAddress
            Dim request As Net.HttpWebRequest = CType(Net.WebRequest.Create(sURI), Net.HttpWebRequest)
            request.Method = "POST"
            ' The user agent is set only for a non-blank value, so "  " leaves it unset.
            If Not UserAgentValue Is Nothing AndAlso UserAgentValue.Trim <> "" Then request.UserAgent = UserAgentValue

            request.Timeout = TimeOutInMiliSecond
            'Convert the string into a byte array.
            Dim byteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(PostData)


            ' Set the ContentType property.
            request.ContentType = "application/x-www-form-urlencoded"
            ' ContentLength counts bytes, not characters. For example, "é" is one character but
            ' two UTF-8 bytes.
            request.ContentLength = byteArray.Length
            ' Finally, Get the response.

            Dim sTmp As String


            'Get the request stream.
            Dim dataStream As Stream = request.GetRequestStream()

            ' The request stream is closed even if writing fails. The body must be fully written
            ' and closed before GetResponse is called.
            Try
                ' Write the data to the request stream.
                dataStream.Write(byteArray, 0, byteArray.Length)
            Finally
                dataStream.Close()
            End Try

            Using response As Net.WebResponse = request.GetResponse()
                dataStream = response.GetResponseStream()
                Using reader As New IO.StreamReader(dataStream)

                    sTmp = reader.ReadToEnd
                    ' This maps the server's "error" key onto JsonClass.errors. It also rewrites
                    ' any other quoted "error" text in the reply, including inside values.
                    sTmp = sTmp.Replace("""error""", """errors""")
                    Dim oJson As JsonClass = JsonStringToObject(Of JsonClass)(sTmp)
                    If oJson Is Nothing Then oJson = New JsonClass
                    ' The raw text is stored in errors when none of errors, Message or Success got
                    ' a value. For example, a reply of {"foo":1} or an empty body still reaches
                    ' the caller this way.
                    If oJson.errors Is Nothing AndAlso oJson.Message Is Nothing AndAlso oJson.Success Is Nothing Then
                        oJson.errors = sTmp
                    End If
                    Return oJson
                End Using
            End Using
        End Function

    End Class

#End Region

End Namespace
