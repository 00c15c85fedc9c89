' Builds the next document number for a transaction table from a format string kept in the
' settings, such as "INV/@code/@YYYY/@#####". GenerateID expands the format's date and code tokens
' into a LIKE pattern and fetches the newest matching ID, ordered by CreatedOn. It then hands that
' ID to the one-argument ParseCode, which adds one to its trailing digits. When no row matches,
' the two-argument ParseCode builds the first number of the series from the format alone. Date
' tokens are read from GetServerDateTime, and "@code" is read from LoginUser.InitialCode.
Imports System.Net.Mail
Imports Microsoft.SqlServer.Management.Smo
Imports Newtonsoft.Json
Imports IxroRel
Imports IxroRel.Core
Imports IxroRel.AdoNetOOP

Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework


#Region "Properties"


#End Region


#Region "ID Generator"
    Private Function ParseCode(ByVal Format As String, ByVal LastID As String) As String
        '""INV/@code/@YYYY/@#####"""
        Dim arrFormat() As String = Format.Split(New Char() {"@"c})
        ' Tokens are replaced inside the whole format rather than rebuilt from the pieces, so the
        ' literal text around them is kept as it is.
        Dim ID As String = Format

        For i As Integer = 0 To arrFormat.Length - 1
            ' The checks run in order, so a piece with "#" never reaches the code or date
            ' branches.
            If arrFormat(i).Contains("#") Then
                ''// generate Number here
                If LastID = "" Then
                    ' The counter is the # marks after "@", one digit each; the text after them, up
                    ' to the next "@", stays. "@###/INV/" gives "001/INV/".
                    Dim Counter As String = arrFormat(i).Substring(0, arrFormat(i).LastIndexOf("#") + 1)
                    ID = ID.Replace("@" & Counter, 1.ToString(Counter.Replace("#", "0")))
                End If
            ElseIf InStr(arrFormat(i), "code", vbTextCompare) > 0 Then
                ''// Get the initial code here
                ID = ID.Replace("@code", LoginUser.InitialCode)
            ElseIf InStr(arrFormat(i), "dd", vbTextCompare) > 0 Or InStr(arrFormat(i), "mm", vbTextCompare) > 0 Or InStr(arrFormat(i), "YY", vbTextCompare) > 0 Then
                ''// Generate Date here

                Dim CurDate As Date = GetServerDateTime()

                ' Every D or d in the piece joins the token, which is then lowercased to the .NET
                ' day specifier. "@dd" on the 5th gives "05".
                If InStr(arrFormat(i), "dd", vbTextCompare) > 0 Then
                    Dim cu As String = ""

                    For j As Integer = 0 To arrFormat(i).Length - 1
                        Dim C = Mid(arrFormat(i), j + 1, 1)
                        If C.ToUpper = "D" Then
                            cu &= C
                        End If
                    Next

                    ID = ID.Replace("@" & cu, CurDate.ToString(cu.ToLower))
                End If
                If InStr(arrFormat(i), "mm", vbTextCompare) > 0 Then
                    Dim cu As String = ""

                    For j As Integer = 0 To arrFormat(i).Length - 1
                        Dim C = Mid(arrFormat(i), j + 1, 1)
                        If C.ToUpper = "M" Then
                            cu &= C
                        End If
                    Next

                    ' Month letters are uppercased because lowercase "mm" means minutes in .NET
                    ' format strings. "@mm" in July gives "07".
                    ID = ID.Replace("@" & cu, CurDate.ToString(cu.ToUpper))
                End If
                If InStr(arrFormat(i), "yy", vbTextCompare) > 0 Then
                    Dim cu As String = ""

                    For j As Integer = 0 To arrFormat(i).Length - 1
                        Dim C = Mid(arrFormat(i), j + 1, 1)
                        If C.ToUpper = "Y" Then
                            cu &= C
                        End If
                    Next

                    ' Year letters are lowercased to .NET "y" specifiers: "@YYYY" gives the
                    ' four-digit year and "@YY" its last two digits.
                    ID = ID.Replace("@" & cu, CurDate.ToString(cu.ToLower))
                End If

            End If
        Next

        Return ID
    End Function
    ''' <summary>
    ''' Increments the run of digits at the end of an ID and keeps the digits' width. It scans from
    ''' the right, taking one more character at each step, until the tail stops being numeric.
    ''' </summary>
    Private Function ParseCode(ByVal ID As String) As String


        ''// Get Digit from right
        Dim sCode As String = ID

        Dim codeNumber As String = ""
        Dim codeStatic As String = ""

        Dim isItDigit = True
        Dim isLengthNumber = True

        For i As Integer = 1 To sCode.Length
            codeNumber = Microsoft.VisualBasic.Right(sCode, i)
            codeStatic = Mid(sCode, sCode.Length - i + 1, 1)
            If IsNumeric(codeNumber) Then
                ' IsNumeric accepts tails such as "-0007" or ".5", so a sign or separator must
                ' also end the run. "SO-0007" stops at "-" and gives "SO-0008".
                If IsNumeric(codeStatic) And Not codeStatic = "." And Not codeStatic = "," And Not codeStatic = "+" And Not codeStatic = "-" Then
                    Continue For
                Else
                    ' sCode keeps everything up to and including the character that ended the run,
                    ' and codeNumber keeps only the digits after it.
                    codeNumber = Microsoft.VisualBasic.Right(sCode, i - 1)
                    sCode = Mid(sCode, 1, sCode.Length - i + 1)

                    ''// Get Number here

                    Dim strformat As String = "0"
                    ' The mask has one "0" per original digit, so "00099" becomes "00100". A
                    ' counter that carries grows wider: "999" becomes "1000".
                    For j As Integer = 1 To codeNumber.Length - 1
                        strformat += "0"
                    Next

                    ' An ID that doesn't end in a digit gets an unpadded 1 appended, so "ABC"
                    ' becomes "ABC1".
                    If codeNumber.Trim = "" Then
                        Return sCode & 1
                    End If

                    Return sCode & (CInt(codeNumber) + 1).ToString(strformat)
                End If
            Else
                ' This branch is reached when the tail contains a character IsNumeric rejects,
                ' such as "/". "INV/07/00099" stops at i=6 and returns "INV/07/00100".
                isItDigit = False
                codeNumber = Microsoft.VisualBasic.Right(sCode, i - 1)
                sCode = Mid(sCode, 1, sCode.Length - i + 1)

                ''// Get Number here

                Dim strformat As String = "0"
                For j As Integer = 1 To codeNumber.Length - 1
                    strformat += "0"
                Next
                If codeNumber.Trim = "" Then
                    Return sCode & 1
                End If

                Return sCode & (CInt(codeNumber) + 1).ToString(strformat)


            End If
        Next

        ' The loop ends without returning only when every character was a digit. The whole ID is
        ' then the counter, so "0099" gives "0100".
        If isItDigit Then
            ''// Get Number here
            Dim i = codeNumber.Length
            Dim strformat As String = ""
            For j As Integer = 1 To i
                strformat += "0"
            Next
            If Not strformat = "" Then
                Return (CInt(codeNumber) + 1).ToString(strformat)
            Else
                Return (CInt(codeNumber) + 1).ToString
            End If

        Else
            Return 1.ToString
        End If
    End Function

    ''' <summary>
    ''' Returns the next ID for TableName. For the tables listed below, the format setting decides
    ''' the ID and the ColumnName argument is replaced. For any other table the format stays empty
    ''' and the caller's column is used.
    ''' </summary>
    Public Function GenerateID(ByVal TableName As String, ByVal ColumnName As String, ByVal InitialCode As String) As String

        Dim strTransFormat As String = ""

        Select Case TableName
            Case DbTable.Sales
                strTransFormat = GetSetting(EnumSettings.SalesNoFormat)
                ColumnName = DbColumns.SalesID
            Case DbTable.SalesReturn
                strTransFormat = GetSetting(EnumSettings.SalesReturnNoFormat)
                ColumnName = DbColumns.SalesReturnID
            Case DbTable.SalesQuotation
                strTransFormat = GetSetting(EnumSettings.SalesQuotationNoFormat)
                ColumnName = DbColumns.SalesQuotationID
            Case DbTable.SalesOrder
                strTransFormat = GetSetting(EnumSettings.SalesOrderNoFormat)
                ColumnName = DbColumns.SalesOrderID
            Case DbTable.DeliveryOrder
                strTransFormat = GetSetting(EnumSettings.DeliveryOrderNoFormat)
                ColumnName = DbColumns.DeliveryOrderID
            Case DbTable.Shipping2
                strTransFormat = GetSetting(EnumSettings.ShippingNoFormat)
                ColumnName = DbColumns.ShippingID
            Case DbTable.CustomerPayment
                strTransFormat = GetSetting(EnumSettings.CustomerPaymentNoFormat)
                ColumnName = DbColumns.CustomerPaymentID
            Case DbTable.CustomerDownPayment
                strTransFormat = GetSetting(EnumSettings.CustomerDownPaymentNoFormat)
                ColumnName = DbColumns.CustomerDownPaymentID
            Case DbTable.Purchase
                strTransFormat = GetSetting(EnumSettings.PurchaseNoFormat)
                ColumnName = DbColumns.PurchaseID
            Case DbTable.PurchaseReturn
                strTransFormat = GetSetting(EnumSettings.PurchaseReturnNoFormat)
                ColumnName = DbColumns.PurchaseReturnID
            Case DbTable.PurchaseRequisition
                strTransFormat = GetSetting(EnumSettings.PurchaseRequisitionNoFormat)
                ColumnName = DbColumns.PurchaseRequisitionID
            Case DbTable.PurchaseOrder
                strTransFormat = GetSetting(EnumSettings.PurchaseOrderNoFormat)
                ColumnName = DbColumns.PurchaseOrderID
            Case DbTable.ReceivedItem
                strTransFormat = GetSetting(EnumSettings.ReceivedItemNoFormat)
                ColumnName = DbColumns.ReceiptID
            Case DbTable.Receiving2
                strTransFormat = GetSetting(EnumSettings.ReceivingNoFormat)
                ColumnName = DbColumns.ReceivingID
            Case DbTable.SupplierPayment
                strTransFormat = GetSetting(EnumSettings.SupplierPaymentNoFormat)
                ColumnName = DbColumns.SupplierPaymentID
            Case DbTable.SupplierDownPayment
                strTransFormat = GetSetting(EnumSettings.SupplierDPNoFormat)
                ColumnName = DbColumns.SupplierDownPaymentID
            Case DbTable.Ticket
                strTransFormat = GetSetting(EnumSettings.TicketNoFormat)
                ColumnName = DbColumns.TicketID
            Case DbTable.ServiceWorkOrder
                strTransFormat = GetSetting(EnumSettings.ServiceWorkOrderFormat)
                ColumnName = DbColumns.ServiceWorkOrderID
        End Select

        ' Only a date token sets this flag. A format with just a counter or "@code" queries the
        ' newest row of the whole table, without the LIKE filter.
        Dim haveFormat = False
        Dim arrFormat() As String = strTransFormat.Split(New Char() {"@"c})
        Dim sNewID = strTransFormat
        For i As Integer = 0 To arrFormat.Length - 1

            ' The counter's # marks become the LIKE wildcard, so sNewID matches the IDs of this
            ' format wherever the counter stands. For example, "INV/@MM/@#####" in month 7 gives
            ' "INV/07/%", "@###/INV/@MM" gives "%/INV/07".
            If arrFormat(i).Contains("#") Then
                ''// generate Number here
                sNewID = sNewID.Replace("@" & arrFormat(i).Substring(0, arrFormat(i).LastIndexOf("#") + 1), "%")
            ElseIf InStr(arrFormat(i), "code", vbTextCompare) > 0 Then
                ''// Get the initial code here
                sNewID = sNewID.Replace("@code", LoginUser.InitialCode)
            ElseIf InStr(arrFormat(i), "dd", vbTextCompare) > 0 Or InStr(arrFormat(i), "mm", vbTextCompare) > 0 Or InStr(arrFormat(i), "YY", vbTextCompare) > 0 Then
                ''// Generate Date here

                Dim CurDate As Date = GetServerDateTime()

                If InStr(arrFormat(i), "dd", vbTextCompare) > 0 Then
                    Dim cu As String = ""

                    For j As Integer = 0 To arrFormat(i).Length - 1
                        Dim C = Mid(arrFormat(i), j + 1, 1)
                        If C.ToUpper = "D" Then
                            cu &= C
                        End If
                    Next

                    sNewID = sNewID.Replace("@" & cu, CurDate.ToString(cu.ToLower))
                End If
                If InStr(arrFormat(i), "mm", vbTextCompare) > 0 Then
                    Dim cu As String = ""

                    For j As Integer = 0 To arrFormat(i).Length - 1
                        Dim C = Mid(arrFormat(i), j + 1, 1)
                        If C.ToUpper = "M" Then
                            cu &= C
                        End If
                    Next

                    sNewID = sNewID.Replace("@" & cu, CurDate.ToString(cu.ToUpper))
                End If
                If InStr(arrFormat(i), "yy", vbTextCompare) > 0 Then
                    Dim cu As String = ""

                    For j As Integer = 0 To arrFormat(i).Length - 1
                        Dim C = Mid(arrFormat(i), j + 1, 1)
                        If C.ToUpper = "Y" Then
                            cu &= C
                        End If
                    Next

                    sNewID = sNewID.Replace("@" & cu, CurDate.ToString(cu.ToLower))
                End If
                haveFormat = True
            End If
        Next

        ' The newest row by CreatedOn is taken as the last issued ID, so the result depends on
        ' CreatedOn following issue order.
        Dim ssql = "SELECT Top 1 @ColumnName from @TableName Order By CreatedOn desc"
        If haveFormat Then
            ssql = "SELECT Top 1 @ColumnName from @TableName WHERE @ColumnName Like @value Order By CreatedOn desc"
        End If

        ' Table and column names are spliced into the SQL text, because they can't be bound as
        ' parameters. Only the pattern is passed as @value.
        ssql = ssql.Replace("@ColumnName", ColumnName).Replace("@TableName", TableName)
        ' The extra "%" lets the pattern match IDs that have text after the expanded format, or
        ' that fall between the counter and the end.
        Dim params() As System.Data.Common.DbParameter = {New System.Data.SqlClient.SqlParameter("@value", sNewID & "%")}
        Dim dt = Fill(CommandType.Text, ssql, params, True)

        ' Once the date part changes, for example in a new month, no stored ID matches the
        ' pattern. The counter then restarts at 1 for that period.
        If dt.Rows.Count = 0 Then
            If strTransFormat.Trim = "" Then
                ' The InitialCode argument is read only here, when there is no format at all.
                ' "@code" tokens always take LoginUser.InitialCode.
                Return InitialCode & "00001"
            Else
                Return ParseCode(strTransFormat, "")
            End If

        Else
            Dim LastID = dt.Rows(0).Item(0).ToString
            ' The prefix is copied from the stored ID, not rebuilt from the format. A changed
            ' format or code only shows once no earlier row matches. The counter is the digits
            ' before the text the format puts after it: "001/INV/07" gives "002/INV/07".
            Dim Suffix As Integer = If(sNewID.Contains("%"), sNewID.Length - sNewID.IndexOf("%") - 1, 0)
            Return ParseCode(LastID.Substring(0, LastID.Length - Suffix)) & LastID.Substring(LastID.Length - Suffix)
        End If

    End Function


#End Region

End Class
End Namespace
