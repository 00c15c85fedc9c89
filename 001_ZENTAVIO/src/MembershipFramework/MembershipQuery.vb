' Handles the membership side of the data layer: generating member numbers, checking points and
' active packages, looking up members, and saving check-ins and guest sales. Number generation has
' two steps. GenerateMemberNo expands the @-template into a prefix and looks up the newest stored
' value. One ParseCode overload then builds the first number from the template, or the other
' increments the value found. The four save methods share one pattern: IsCommit decides whether
' they begin and commit their own transaction or add rows to the caller's, and any exception rolls
' back, raises OnErrorOccured and returns False. Filters are built as SQL text with single quotes
' doubled, and QuoteName brackets table and column names.
Imports ZENTAVIO.AlriVio

Namespace MembershipFramework
Public Class MembershipQuery
    Inherits Query

    ''' <summary>
    ''' Each of the three constructors only passes its arguments on to Query, so connection and path
    ''' handling are those of the base class.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub

    Public Sub New(Path As String)
        MyBase.New(Path)
    End Sub

    Public Sub New(ConnectionString As String, Path As String)
        MyBase.New(ConnectionString, Path)
    End Sub

    ''' <summary>
    ''' LeftThumb starts at 1 and each later member takes the next value, so the left hand runs 1 to
    ''' 5 and the right hand 6 to 10. Reordering or inserting members changes these values.
    ''' </summary>
    Public Enum EnumFingerType
        LeftThumb = 1
        LeftIndex
        LeftMiddle
        LeftRing
        LeftPingky
        RightThumb
        RightIndex
        RightMiddle
        RightRing
        RightPingky
    End Enum

    ''' <summary>
    ''' Held in a Byte. MemberNoOrFinger is 3, which equals MemberNo Or Finger (1 Or 2).
    ''' </summary>
    Public Enum EnumVerificationMethod As Byte
        MemberNo = 1
        Finger = 2
        MemberNoOrFinger = 3
    End Enum

    ''' <summary>
    ''' Point may be negative. With TotalPoint 50, a Point of -60 gives -10 and False, while -50
    ''' gives 0 and True. An unknown CustomerNo also gives False.
    ''' </summary>
    Public Function CheckCustomerPoint(CustomerNo As String, Point As Integer) As Boolean
        Dim Cust As Customer = Me.SelectObject(Of Customer)(DbColumns.CustomerNo, CustomerNo, "")
        If Cust IsNot Nothing Then
            If Cust.TotalPoint + Point >= 0 Then
                Return True
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' Builds the first number from an @-separated template by replacing each tag with its value.
    ''' Segments are the text between @ signs, and the first segment is whatever comes before the
    ''' first @. Within this class it is called only with LastID empty.
    ''' </summary>
    Private Function ParseCode(ByVal Format As String, ByVal LastID As String) As String
        Dim Template() As String = Format.Split("@"c)
        Dim Result As String = Format
        Dim zero As String
        For i As Integer = 0 To Template.Length - 1
            ' With LastID empty, a # segment becomes 1 padded to the segment's whole length, so
            ' "@####" turns into "0001". Any other characters in that segment also count toward
            ' the width. With LastID set, the tag is left unchanged.
            If Template(i).Contains("#") Then
                If LastID = "" Then
                    zero = "0"
                    For j As Integer = 1 To Template(i).Length - 1
                        zero &= "0"
                    Next
                    Result = Result.Replace("@" & Template(i), 1.ToString(zero))
                End If
            Else
                ' InStr uses text comparison, so "CODE" or "Code" also pass this test, but Replace
                ' only finds the exact lower-case "@code".
                If InStr(Template(i), "code", CompareMethod.Text) > 0 Then
                    Result = Result.Replace("@code", LoginUser.InitialCode)
                ElseIf InStr(Template(i), "dd", CompareMethod.Text) > 0 Or InStr(Template(i), "mm", CompareMethod.Text) > 0 Or InStr(Template(i), "YY", CompareMethod.Text) > 0 Then
                    ' The server's time is used rather than the local clock, and one value serves
                    ' all date parts of the segment.
                    Dim [Date] As DateTime = GetServerDateTime()
                    If InStr(Template(i), "dd", CompareMethod.Text) > 0 Then
                        ' Collects every D or d of the segment in order and replaces "@" plus
                        ' those letters. This only matches when the letters follow the @ directly
                        ' and in the same case. Lower case gives the day format, so "@dd" becomes
                        ' the two-digit day.
                        Dim DatePattern As String = ""
                        For j As Integer = 0 To Template(i).Length - 1
                            Dim Letter As String = Mid(Template(i), j + 1, 1)
                            If Letter.ToUpper = "D" Then
                                DatePattern += Letter
                            End If
                        Next
                        Result = Result.Replace("@" & DatePattern, [Date].ToString(DatePattern.ToLower))
                    End If

                    If InStr(Template(i), "mm", CompareMethod.Text) > 0 Then
                        Dim DatePattern As String = ""
                        For j As Integer = 0 To Template(i).Length - 1
                            Dim Letter As String = Mid(Template(i), j + 1, 1)
                            If Letter.ToUpper = "M" Then
                                DatePattern += Letter
                            End If
                        Next
                        ' Upper case is required because "MM" is the month in .NET format strings,
                        ' while "mm" would give minutes.
                        Result = Result.Replace("@" & DatePattern, [Date].ToString(DatePattern.ToUpper))
                    End If

                    If InStr(Template(i), "yy", CompareMethod.Text) > 0 Then
                        Dim DatePattern As String = ""
                        For j As Integer = 0 To Template(i).Length - 1
                            Dim Letter As String = Mid(Template(i), j + 1, 1)
                            If Letter.ToUpper = "Y" Then
                                DatePattern += Letter
                            End If
                        Next
                        ' Lower case "yy" gives the two-digit year and "yyyy" the four-digit year.
                        Result = Result.Replace("@" & DatePattern, [Date].ToString(DatePattern.ToLower))
                    End If
                End If
            End If
        Next
        Template = Nothing
        Return Result
    End Function

    ''' <summary>
    ''' Increments the number at the end of ID and keeps its width. Walking from the right, it grows
    ''' the numeric tail until the next character is not a digit, then keeps everything to its left
    ''' as the prefix. For example, "MBR0099" stops at R, and the tail "0099" plus one, formatted
    ''' with "0000", gives "MBR0100". "MBR99" gives "MBR100", because the format sets only a minimum
    ''' width.
    ''' </summary>
    Private Function ParseCode(ID As String) As String
        Dim TempID As String = ID
        Dim charnum As String = ""
        Dim charChar As String = ""
        Dim NoIsNumeric As Boolean = True
        Dim chareof As Boolean = True

        For i As Integer = 1 To ID.Length
            charnum = Microsoft.VisualBasic.Right(ID, i)
            charChar = Mid(ID, ID.Length - i + 1, 1)
            If IsNumeric(charnum) Then
                'Cek apakah yang berikutnya huruf atau bukan
                Dim bolehlanjut As Boolean = (IsNumeric(charChar) And charChar <> "." And charChar <> "," And charChar <> "+" And charChar <> "-")
                If bolehlanjut Then
                    Continue For
                Else
                    'jika huruf berikutnya bukan angka maka increment
                    charnum = Microsoft.VisualBasic.Right(ID, i - 1)
                    TempID = Mid(ID, 1, ID.Length - i + 1)
                    Dim zero As String = "0"
                    For a As Integer = 1 To charnum.Length - 1
                        zero += "0"
                    Next
                    If charnum.Trim = "" Then
                        Return TempID & "1"
                    Else
                        Return TempID & (CDec(charnum) + 1).ToString(zero)
                    End If
                End If
            Else
                NoIsNumeric = False
                'lakukan generate baru
                charnum = Microsoft.VisualBasic.Right(ID, i - 1)
                TempID = Mid(ID, 1, ID.Length - i + 1)
                Dim zero As String = "0"
                For a As Integer = 1 To charnum.Length - 1
                    zero += "0"
                Next
                If charnum.Trim = "" Then
                    Return TempID & "1"
                Else
                    Return TempID & (CDec(charnum) + 1).ToString(zero)
                End If
            End If
        Next
        ' Reached when every character passed the digit test, so charnum holds the whole ID and
        ' "0099" gives "0100".
        If NoIsNumeric Then
            Dim FormatJudul As Integer = charnum.Length
            Dim JudulFormat As String = ""
            For i As Integer = 1 To FormatJudul
                JudulFormat += "0"
            Next
            If JudulFormat <> "" Then
                Return (CDec(charnum) + 1).ToString(JudulFormat)
            Else
                Return (CDec(charnum) + 1).ToString
            End If
        Else
            Return 1.ToString
        End If
    End Function

    ''' <summary>
    ''' Generates the next number for ColumnName in TableName from the InitialCode pattern
    ''' </summary>
    Public Function GenerateMemberNo(ByVal TableName As String, ByVal ColumnName As String, InitialCode As String) As String
        Dim Val As String = ""
        Val = InitialCode
        Dim isparsed As Boolean = False
        ' Here the # segments are dropped, leaving only the fixed prefix, while "@code" and date
        ' tags are expanded as in ParseCode. isparsed becomes True only when a date tag is found.
        Dim Template() As String = Val.Split("@"c)
        Dim Result As String = Val
        ' With InitialCode "M@yy@####", the segments are "M", "yy" and "####", so Result becomes
        ' "M" followed by the two-digit year.
        For i As Integer = 0 To Template.Length - 1
            If Template(i).Contains("#") Then
                Result = Result.Replace("@" & Template(i), "")
            Else
                If InStr(Template(i), "code", CompareMethod.Text) > 0 Then
                    Result = Result.Replace("@code", LoginUser.InitialCode)
                ElseIf InStr(Template(i), "dd", CompareMethod.Text) > 0 Or InStr(Template(i), "mm", CompareMethod.Text) > 0 Or InStr(Template(i), "YY", CompareMethod.Text) > 0 Then
                    Dim [Date] As DateTime = GetServerDateTime
                    If InStr(Template(i), "dd", CompareMethod.Text) > 0 Then
                        Dim DatePattern As String = ""
                        For j As Integer = 0 To Template(i).Length - 1
                            Dim Letter As String = Mid(Template(i), j + 1, 1)
                            If Letter.ToUpper = "D" Then
                                DatePattern += Letter
                            End If
                        Next
                        Result = Result.Replace("@" & DatePattern, [Date].ToString(DatePattern.ToLower))
                    End If

                    If InStr(Template(i), "mm", CompareMethod.Text) > 0 Then
                        Dim DatePattern As String = ""
                        For j As Integer = 0 To Template(i).Length - 1
                            Dim Letter As String = Mid(Template(i), j + 1, 1)
                            If Letter.ToUpper = "M" Then
                                DatePattern += Letter
                            End If
                        Next
                        Result = Result.Replace("@" & DatePattern, [Date].ToString(DatePattern.ToUpper))
                    End If

                    If InStr(Template(i), "yy", CompareMethod.Text) > 0 Then
                        Dim DatePattern As String = ""
                        For j As Integer = 0 To Template(i).Length - 1
                            Dim Letter As String = Mid(Template(i), j + 1, 1)
                            If Letter.ToUpper = "Y" Then
                                DatePattern += Letter
                            End If
                        Next
                        Result = Result.Replace("@" & DatePattern, [Date].ToString(DatePattern.ToLower))
                    End If
                    isparsed = True
                End If
            End If
        Next
        Template = Nothing

        Dim QuotedColumn As String = QuoteName(ColumnName)
        Dim QuotedTable As String = QuoteName(TableName)
        ' Without a date tag, the newest row by CreatedOn in the whole table is taken, whatever
        ' its prefix. With a date tag, only values starting with the expanded prefix count, so a
        ' new prefix starts over at 1.
        Dim com As String = "SELECT Top 1 " & QuotedColumn & " from " & QuotedTable & " Order By CreatedOn desc"
        If isparsed Then
            ' Single quotes in Result are doubled to keep it a literal, while % and _ inside it
            ' still act as LIKE wildcards.
            com = "SELECT Top 1 " & QuotedColumn & " from " & QuotedTable & " WHERE " & QuotedColumn & " Like '" & Result.Replace("'", "''") & "%' Order By CreatedOn desc"
        End If
        Dim dt As DataTable = Fill(CommandType.Text, com, Nothing, True)
        If dt.Rows.Count = 0 Then
            ' A blank InitialCode yields itself followed by "00001". Otherwise the template builds
            ' the first number, for example "M" plus the year plus "0001".
            If Val.Trim = "" Then
                Return InitialCode & "00001"
            Else
                Return ParseCode(Val, "")
            End If
        Else
            ' The newest stored value is incremented as it stands, so the prefix comes from that
            ' row rather than from the template.
            Dim LastID As String = dt.Rows(0)(0).ToString
            Return ParseCode(LastID)
        End If
    End Function
    ''' <summary>
    ''' Brackets each dot-separated part after trimming it. A part already in brackets is unwrapped
    ''' first so it is not bracketed twice, and every ] is then doubled. For example,
    ''' "dbo.[My]]Tab]" becomes "[dbo].[My]]Tab]". A dot always splits the name, even inside
    ''' brackets.
    ''' </summary>
    Private Shared Function QuoteName(Name As String) As String
        Dim Parts() As String = Name.Split("."c)
        For i As Integer = 0 To Parts.Length - 1
            Dim Part As String = Parts(i).Trim
            If Part.Length > 1 AndAlso Part.StartsWith("[") AndAlso Part.EndsWith("]") Then
                Part = Part.Substring(1, Part.Length - 2).Replace("]]", "]")
            End If
            Parts(i) = "[" & Part.Replace("]", "]]") & "]"
        Next
        Return String.Join(".", Parts)
    End Function

    ''' <summary>
    ''' True when SelectInherit in SalesDirect mode finds at least one row whose RecurringDate is
    ''' today or later and whose MustPay is 0. MemberNo is matched against the CustomerID column,
    ''' and today is written as text in MySettings.InternationalDateFormat.
    ''' </summary>
    Public Function CheckPaketAktif(MemberNo As String) As Boolean
        Dim dt As DataTable = SelectInherit(EnumTableInheritance.TableInheritanceMode.SalesDirect, " where " & DbTable.Sales & "." & DbColumns.RecurringDate & " >= '" & Today.ToString(MySettings.InternationalDateFormat) & "' and " & DbTable.Customer & "." & DbColumns.CustomerID & " ='" & Replace(MemberNo, "'", "''") & "' AND " & DbColumns.MustPay & "=0", False)
        If dt.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' With IsCommit True, a transaction is begun here and an Insert is logged. Otherwise an Update
    ''' is logged and the caller's transaction is left for it to commit. Sales rows are added only
    ''' when both the sale and its detail are given. Failures roll back, are reported through
    ''' OnErrorOccured and return False.
    ''' </summary>
    Public Function SaveCheckIn(NewCheckIn As CheckIn, NewSales As Sales, NewSalesDet As SalesDetail, ByRef OldObject As Xml.Linq.XElement, IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction()
                InsertLog(EnumActionType.Insert, NewCheckIn.No.ToString, Nothing, EnumSource.CheckIn, "Check In", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewCheckIn.No.ToString, Nothing, EnumSource.CheckIn, "Check In", Nothing, OldObject)
            End If
            AddInsertTransactionObject(NewCheckIn)
            ' And evaluates both sides, which matters nothing here because neither test has side
            ' effects. Supplying only one of the two adds neither.
            If NewSales IsNot Nothing And NewSalesDet IsNot Nothing Then
                AddInsertTransactionObject(NewSales)
                AddInsertTransactionObject(NewSalesDet)
            End If
            If IsCommit Then
                Commit()
            End If
            Return True
        Catch ex As Exception
            ' RollBack is called even when IsCommit is False and no transaction was begun in this
            ' method.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCode.RecordUpdateFailedWhileNothingChanged, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Follows the same order of steps as the overload above, but with POSSales and POSSalesDetail.
    ''' The check-in row is always added, while the sale and its detail are added only as a pair.
    ''' </summary>
    Public Function SaveCheckIn(NewCheckIn As CheckIn, NewSales As POSSales, NewSalesDet As POSSalesDetail, ByRef OldObject As Xml.Linq.XElement, IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction()
                InsertLog(EnumActionType.Insert, NewCheckIn.No.ToString, Nothing, EnumSource.CheckIn, "Check In", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewCheckIn.No.ToString, Nothing, EnumSource.CheckIn, "Check In", Nothing, OldObject)
            End If
            AddInsertTransactionObject(NewCheckIn)
            If NewSales IsNot Nothing And NewSalesDet IsNot Nothing Then
                AddInsertTransactionObject(NewSales)
                AddInsertTransactionObject(NewSalesDet)
            End If
            If IsCommit Then
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCode.RecordUpdateFailedWhileNothingChanged, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Inserts the POS sale first, then ties the guest and the detail to its number. Only with
    ''' IsCommit True is a transaction begun and committed here. Unlike SaveCheckIn, the log entry
    ''' is written after the sale has been added.
    ''' </summary>
    Public Function SavePOSSalesGuest(NewSalesGuest As POSSalesGuest, NewSales As POSSales, NewSalesDet As POSSalesDetail, IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction()
            End If
            ' A positive SalesNo is kept by switching IDENTITY_INSERT on for the POSSales table
            ' around this single insert. Otherwise the switch is forced off and SalesNo is read
            ' back through GetIdentityNo after the insert.
            If NewSales.SalesNo > 0 Then
                ExecuteNonQuery(CommandType.Text, "Set Identity_Insert " & DbTable.POSSales & " On", Nothing, True)
                ' IdentityOn is raised only for the explicit-number insert and is cleared before
                ' the switch is turned off again.
                IdentityOn = True
                AddInsertTransactionObject(NewSales)
                IdentityOn = False
                ExecuteNonQuery(CommandType.Text, "Set Identity_Insert " & DbTable.POSSales & " Off", Nothing, True)
            Else
                ExecuteNonQuery(CommandType.Text, "Set Identity_Insert " & DbTable.POSSales & " Off", Nothing, True)
                IdentityOn = False
                AddInsertTransactionObject(NewSales)
                NewSales.SalesNo = GetIdentityNo()
            End If
            ' From here on, the guest, the log entry and the detail all use this number.
            NewSalesGuest.POSSalesNo = NewSales.SalesNo
            If IsCommit Then
                InsertLog(EnumActionType.Insert, NewSalesGuest.POSSalesNo.ToString, Nothing, EnumSource.POSSales, "POS Sales", Nothing, Nothing)
            Else
                InsertLog(EnumActionType.Update, NewSalesGuest.POSSalesNo.ToString, Nothing, EnumSource.POSSales, "POS Sales", Nothing, Nothing)
            End If
            If NewSales IsNot Nothing And NewSalesDet IsNot Nothing Then
                NewSalesDet.SalesNo = NewSales.SalesNo
                ' The detail number is the sale number plus "-1", so sale 57 gives "57-1". Each
                ' call writes one detail row.
                NewSalesDet.SalesDetailNo = NewSales.SalesNo & "-1"
                AddInsertTransactionObject(NewSalesDet)
                ' The guest row is added only together with the detail, even though the sale has
                ' already been inserted above.
                AddInsertTransactionObject(NewSalesGuest)
            End If
            If IsCommit Then
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCode.RecordUpdateFailedWhileNothingChanged, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Nothing is numbered here: the SalesNo values already set on the objects are used as given.
    ''' If the sale or its detail is missing, no row is added at all, including the guest. The log
    ''' entry is filed under the POSSales source.
    ''' </summary>
    Public Function SaveSalesGuest(NewSalesGuest As SalesGuest, NewSales As Sales, NewSalesDet As SalesDetail, IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction()
                InsertLog(EnumActionType.Insert, NewSalesGuest.SalesNo.ToString, Nothing, EnumSource.POSSales, "Sales Guest", Nothing, Nothing)
            Else
                InsertLog(EnumActionType.Update, NewSalesGuest.SalesNo.ToString, Nothing, EnumSource.POSSales, "Sales Guest", Nothing, Nothing)
            End If
            If NewSales IsNot Nothing And NewSalesDet IsNot Nothing Then
                AddInsertTransactionObject(NewSales)
                AddInsertTransactionObject(NewSalesDet)
                AddInsertTransactionObject(NewSalesGuest)
            End If
            If IsCommit Then
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCode.RecordUpdateFailedWhileNothingChanged, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Finds one member who is not suspended, using an entry that may be either the CustomerID or
    ''' the MemberNo. The characters ?, ;, % and + are removed and quotes are doubled first, so
    ''' ";12345?" is searched as "12345". With several matches the first row from SelectTable is
    ''' returned, and with none the result is Nothing.
    ''' </summary>
    Public Function Verification(str As String) As Customer
        str = str.Replace("?", "").Replace(";", "").Replace("%", "").Replace("+", "").Replace("'", "''")
        Dim wh As String = BISFramework.DbColumns.IsSuspended & "=0 AND (" & BISFramework.DbColumns.CustomerID & "='" & str & "' or " & BISFramework.DbColumns.MemberNo & " = '" & str & "')"
        Dim dt As List(Of Customer) = SelectTable(Of Customer)(wh, -1, "")
        If dt.Count > 0 Then
            Return dt.ToList()(0)
        End If
        Return Nothing
    End Function
End Class
End Namespace
