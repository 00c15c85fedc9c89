' Opens an editor window for one master-data record, or a check-in or check-out dialog for one
' sale, and reuses an editor that is already open for the same record. Each Edit...Form method
' takes the record as a typed object, a DataRowView or a DataRow, and converts rows with
' SQL.ConvertToObject. It then searches My.Application.OpenForms for an editor of the matching
' form type whose EditedObject has the same key number. A match is brought forward, either through
' MainForm.TabControl1 or as a plain window; otherwise a new form is created in Edit status and
' passed to ShowForm and SelectForm. Every method calls SetStatusLoading at the start and
' SetStatusReady at the end.
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.XtraReports.UI
Imports IxroRel.AdoNetOOP

Partial Public Class BISGlobalFunction

    ''' <summary>
    ''' Opens or focuses the editor for one adjustment. dr can be a ZENTAVIO.Adjustment, a
    ''' DataRowView or a DataRow. Any other value, including Nothing, leaves EditObj as Nothing, so
    ''' no form is opened or focused, but the status still moves from loading to ready.
    ''' </summary>
    Public Shared Sub EditAdjustmentForm(dr As Object)
        Dim EditObj As ZENTAVIO.Adjustment = Nothing

        ' Loading is set before the row conversion and the form search, because both can take
        ' time. The matching SetStatusReady call is the last statement of the method.
        GlobalModule.SetStatusLoading()

        ' A typed object is cast with DirectCast, so the editor gets the caller's own instance and
        ' not a converted one.
        If TypeOf dr Is ZENTAVIO.Adjustment Then
            EditObj = DirectCast(dr, ZENTAVIO.Adjustment)
        ElseIf TypeOf dr Is DataRowView Then
            ' A DataRowView is unwrapped to its underlying DataRow, so both row forms go through
            ' the same ConvertToObject(Of Adjustment) conversion.
            EditObj = SQL.ConvertToObject(Of ZENTAVIO.Adjustment)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            EditObj = SQL.ConvertToObject(Of ZENTAVIO.Adjustment)(dr)
        End If

        If Not EditObj Is Nothing Then
            ' An open form matches only when its EditedObject has exactly EditObj's runtime type
            ' and the same AdjustmentNo. For example, opening adjustment 5 twice brings back the
            ' first window instead of creating a second one. A form with no EditedObject (a new
            ' adjustment) never matches.
            Dim Exist = From c In My.Application.OpenForms.OfType(Of AdjustmentForm)()
                        Where c.EditedObject IsNot Nothing AndAlso c.EditedObject.GetType Is EditObj.GetType AndAlso
                        CType(c.EditedObject, ZENTAVIO.Adjustment).AdjustmentNo = EditObj.AdjustmentNo
                        Select c

            ' Exist is a deferred LINQ query. Count runs it once, and ToList runs it again and
            ' takes the first match in the order of OpenForms.
            If Exist.Count > 0 Then
                Dim TargetForm As AdjustmentForm = Exist.ToList()(0)
                ' The tab pages are searched for one whose Form is the matched editor. This
                ' decides whether the editor is hosted inside MainForm's tab control or stands
                ' alone as a window.
                Dim ExistTab = From c In MainForm.TabControl1.TabPages
                               Where c.Form Is TargetForm
                               Select c

                ' For a tab-hosted editor, the tab control's SelectForm and this class's
                ' SelectForm are both called on the same form.
                If ExistTab.Count > 0 Then
                    MainForm.TabControl1.SelectForm(TargetForm)
                    BISGlobalFunction.SelectForm(TargetForm)
                Else
                    ' An editor without a tab is shown as a window. Show makes it visible if it
                    ' was hidden, and Select gives it the focus.
                    TargetForm.Show()
                    TargetForm.Select()
                End If
            Else
                ' No editor is open for this AdjustmentNo, so a new one is created. Status and
                ' EditedObject are set in the object initializer, so both hold their values before
                ' ShowForm receives the form.
                Dim NewForm As New AdjustmentForm With {
                    .Status = AdjustmentForm.StatusForm.Edit,
                    .EditedObject = EditObj
                }

                ' ShowForm gets Nothing as its second argument. SelectForm then focuses the new
                ' form, which is the same call used for an existing tab-hosted editor.
                BISGlobalFunction.ShowForm(NewForm, Nothing)
                BISGlobalFunction.SelectForm(NewForm)
            End If
        End If

        ' Reached on every path: when an editor was reused, when one was created, and when dr
        ' could not be turned into an Adjustment.
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Follows the same flow as EditAdjustmentForm for ZENTAVIO.Room, with RoomNo as the key. An
    ''' open RoomForm is reused when its EditedObject has the same runtime type and RoomNo;
    ''' otherwise a new RoomForm opens in Edit status.
    ''' </summary>
    Public Shared Sub EditRoomForm(dr As Object)
        Dim EditObj As ZENTAVIO.Room = Nothing

        GlobalModule.SetStatusLoading()

        If TypeOf dr Is ZENTAVIO.Room Then
            EditObj = DirectCast(dr, ZENTAVIO.Room)
        ElseIf TypeOf dr Is DataRowView Then
            EditObj = SQL.ConvertToObject(Of ZENTAVIO.Room)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            EditObj = SQL.ConvertToObject(Of ZENTAVIO.Room)(dr)
        End If

        If Not EditObj Is Nothing Then
            ' Example: RoomForms are open for rooms 3 and 7, and the method is called with a row
            ' for room 7. Only the second form matches, so it is brought forward and no third form
            ' is created.
            Dim Exist = From c In My.Application.OpenForms.OfType(Of RoomForm)()
                        Where c.EditedObject IsNot Nothing AndAlso c.EditedObject.GetType Is EditObj.GetType AndAlso
                        CType(c.EditedObject, ZENTAVIO.Room).RoomNo = EditObj.RoomNo
                        Select c

            If Exist.Count > 0 Then
                Dim TargetForm As RoomForm = Exist.ToList()(0)
                Dim ExistTab = From c In MainForm.TabControl1.TabPages
                               Where c.Form Is TargetForm
                               Select c

                If ExistTab.Count > 0 Then
                    MainForm.TabControl1.SelectForm(TargetForm)
                    BISGlobalFunction.SelectForm(TargetForm)
                Else
                    TargetForm.Show()
                    TargetForm.Select()
                End If
            Else
                ' The converted Room becomes EditedObject. A later call for the same RoomNo
                ' therefore finds this form in OpenForms and reuses it.
                Dim NewForm As New RoomForm With {
                    .Status = RoomForm.StatusForm.Edit,
                    .EditedObject = EditObj
                }

                BISGlobalFunction.ShowForm(NewForm, Nothing)
                BISGlobalFunction.SelectForm(NewForm)
            End If
        End If

        ' Reset on every path that completes, including when no editor was opened.
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens or focuses the NewsForm for one ZENTAVIO.News record, with NewsNo as the key. The
    ''' input handling and the reuse rules are the same as in EditAdjustmentForm.
    ''' </summary>
    Public Shared Sub EditNewsForm(dr As Object)
        Dim EditObj As ZENTAVIO.News = Nothing

        GlobalModule.SetStatusLoading()

        If TypeOf dr Is ZENTAVIO.News Then
            EditObj = DirectCast(dr, ZENTAVIO.News)
        ElseIf TypeOf dr Is DataRowView Then
            EditObj = SQL.ConvertToObject(Of ZENTAVIO.News)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            EditObj = SQL.ConvertToObject(Of ZENTAVIO.News)(dr)
        End If

        If Not EditObj Is Nothing Then
            ' Types are compared with GetType Is, so the runtime types must be exactly the same.
            ' An editor that holds an object of a type derived from ZENTAVIO.News does not match,
            ' even when the NewsNo is equal.
            Dim Exist = From c In My.Application.OpenForms.OfType(Of NewsForm)()
                        Where c.EditedObject IsNot Nothing AndAlso c.EditedObject.GetType Is EditObj.GetType AndAlso
                        CType(c.EditedObject, ZENTAVIO.News).NewsNo = EditObj.NewsNo
                        Select c

            If Exist.Count > 0 Then
                Dim TargetForm As NewsForm = Exist.ToList()(0)
                Dim ExistTab = From c In MainForm.TabControl1.TabPages
                               Where c.Form Is TargetForm
                               Select c

                If ExistTab.Count > 0 Then
                    MainForm.TabControl1.SelectForm(TargetForm)
                    BISGlobalFunction.SelectForm(TargetForm)
                Else
                    TargetForm.Show()
                    TargetForm.Select()
                End If
            Else
                ' Reached only when no NewsForm holds this NewsNo, so each news record gets at
                ' most one editor opened through this method.
                Dim NewForm As New NewsForm With {
                    .Status = NewsForm.StatusForm.Edit,
                    .EditedObject = EditObj
                }

                BISGlobalFunction.ShowForm(NewForm, Nothing)
                BISGlobalFunction.SelectForm(NewForm)
            End If
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens or focuses the PrinterForm for one ZENTAVIO.Printer, with PrinterNo as the key. An
    ''' open editor for the same printer is reused, and otherwise a new one is created in Edit
    ''' status.
    ''' </summary>
    Public Shared Sub EditPrinterForm(dr As Object)
        Dim EditObj As ZENTAVIO.Printer = Nothing

        GlobalModule.SetStatusLoading()

        If TypeOf dr Is ZENTAVIO.Printer Then
            EditObj = DirectCast(dr, ZENTAVIO.Printer)
        ElseIf TypeOf dr Is DataRowView Then
            EditObj = SQL.ConvertToObject(Of ZENTAVIO.Printer)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            EditObj = SQL.ConvertToObject(Of ZENTAVIO.Printer)(dr)
        End If

        If Not EditObj Is Nothing Then
            ' An open PrinterForm whose EditedObject is Nothing, such as one for a new printer, is
            ' excluded before the cast. This keeps CType and PrinterNo from being evaluated on an
            ' empty object.
            Dim Exist = From c In My.Application.OpenForms.OfType(Of PrinterForm)()
                        Where c.EditedObject IsNot Nothing AndAlso c.EditedObject.GetType Is EditObj.GetType AndAlso
                        CType(c.EditedObject, ZENTAVIO.Printer).PrinterNo = EditObj.PrinterNo
                        Select c

            If Exist.Count > 0 Then
                Dim TargetForm As PrinterForm = Exist.ToList()(0)
                Dim ExistTab = From c In MainForm.TabControl1.TabPages
                               Where c.Text Is TargetForm
                               Select c

                If ExistTab.Count > 0 Then
                    MainForm.TabControl1.SelectForm(TargetForm)
                    BISGlobalFunction.SelectForm(TargetForm)
                Else
                    TargetForm.Show()
                    TargetForm.Select()
                End If
            Else
                ' The new editor starts in Edit status with the converted Printer, in the same way
                ' as the other editors in this class.
                Dim NewForm As New PrinterForm With {
                    .Status = PrinterForm.StatusForm.Edit,
                    .EditedObject = EditObj
                }

                BISGlobalFunction.ShowForm(NewForm, Nothing)
                BISGlobalFunction.SelectForm(NewForm)
            End If
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens or focuses the AreaForm for one ZENTAVIO.Area, with AreaNo as the key. The input can
    ''' be a typed Area or either kind of data row.
    ''' </summary>
    Public Shared Sub EditAreaForm(dr As Object)
        Dim EditObj As ZENTAVIO.Area = Nothing

        GlobalModule.SetStatusLoading()

        If TypeOf dr Is ZENTAVIO.Area Then
            EditObj = DirectCast(dr, ZENTAVIO.Area)
        ElseIf TypeOf dr Is DataRowView Then
            EditObj = SQL.ConvertToObject(Of ZENTAVIO.Area)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            EditObj = SQL.ConvertToObject(Of ZENTAVIO.Area)(dr)
        End If

        If Not EditObj Is Nothing Then
            ' An AreaForm is reused only when its EditedObject is not Nothing, has exactly the
            ' same runtime type, and has an equal AreaNo.
            Dim Exist = From c In My.Application.OpenForms.OfType(Of AreaForm)()
                        Where c.EditedObject IsNot Nothing AndAlso c.EditedObject.GetType Is EditObj.GetType AndAlso
                        CType(c.EditedObject, ZENTAVIO.Area).AreaNo = EditObj.AreaNo
                        Select c

            If Exist.Count > 0 Then
                Dim TargetForm As AreaForm = Exist.ToList()(0)
                Dim ExistTab = From c In MainForm.TabControl1.TabPages
                               Where c.Text Is TargetForm
                               Select c

                If ExistTab.Count > 0 Then
                    MainForm.TabControl1.SelectForm(TargetForm)
                    BISGlobalFunction.SelectForm(TargetForm)
                Else
                    TargetForm.Show()
                    TargetForm.Select()
                End If
            Else
                ' A new AreaForm is created only when no open AreaForm holds this AreaNo.
                Dim NewForm As New AreaForm With {
                    .Status = AreaForm.StatusForm.Edit,
                    .EditedObject = EditObj
                }

                BISGlobalFunction.ShowForm(NewForm, Nothing)
                BISGlobalFunction.SelectForm(NewForm)
            End If
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens or focuses the JournalTemplateForm for one ZENTAVIO.JournalTemplate, with
    ''' JournalTemplateNo as the key.
    ''' </summary>
    Public Shared Sub EditJournalTemplateForm(dr As Object)
        Dim EditObj As ZENTAVIO.JournalTemplate = Nothing

        GlobalModule.SetStatusLoading()

        If TypeOf dr Is ZENTAVIO.JournalTemplate Then
            EditObj = DirectCast(dr, ZENTAVIO.JournalTemplate)
        ElseIf TypeOf dr Is DataRowView Then
            EditObj = SQL.ConvertToObject(Of ZENTAVIO.JournalTemplate)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            EditObj = SQL.ConvertToObject(Of ZENTAVIO.JournalTemplate)(dr)
        End If

        If Not EditObj Is Nothing Then
            ' This method uses TypeOf ... Is instead of comparing GetType results. That check is
            ' False for a Nothing EditedObject, so no separate null test is needed, and it also
            ' accepts objects of types derived from ZENTAVIO.JournalTemplate.
            Dim Exist = From c In My.Application.OpenForms.OfType(Of JournalTemplateForm)()
                        Where TypeOf c.EditedObject Is ZENTAVIO.JournalTemplate AndAlso
                        CType(c.EditedObject, ZENTAVIO.JournalTemplate).JournalTemplateNo = EditObj.JournalTemplateNo
                        Select c

            If Exist.Count > 0 Then
                Dim TargetForm As JournalTemplateForm = Exist.ToList()(0)
                Dim ExistTab = From c In MainForm.TabControl1.TabPages
                               Where c.Text Is TargetForm
                               Select c

                If ExistTab.Count > 0 Then
                    MainForm.TabControl1.SelectForm(TargetForm)
                    BISGlobalFunction.SelectForm(TargetForm)
                Else
                    TargetForm.Show()
                    TargetForm.Select()
                End If
            Else
                ' The new editor receives the converted template in Edit status before ShowForm
                ' and SelectForm are called.
                Dim NewForm As New JournalTemplateForm With {
                    .Status = JournalTemplateForm.StatusForm.Edit,
                    .EditedObject = EditObj
                }

                BISGlobalFunction.ShowForm(NewForm, Nothing)
                BISGlobalFunction.SelectForm(NewForm)
            End If
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens or focuses the ChangeSNForm for one ZENTAVIO.ChangeSN, with ChangeSNNo as the key. It
    ''' follows the same conversion, search and reuse steps as the other editors.
    ''' </summary>
    Public Shared Sub EditChangeSNForm(dr As Object)
        Dim EditObj As ZENTAVIO.ChangeSN = Nothing

        GlobalModule.SetStatusLoading()

        If TypeOf dr Is ZENTAVIO.ChangeSN Then
            EditObj = DirectCast(dr, ZENTAVIO.ChangeSN)
        ElseIf TypeOf dr Is DataRowView Then
            EditObj = SQL.ConvertToObject(Of ZENTAVIO.ChangeSN)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            EditObj = SQL.ConvertToObject(Of ZENTAVIO.ChangeSN)(dr)
        End If

        If Not EditObj Is Nothing Then
            ' The match needs a non-empty EditedObject of exactly the same runtime type as EditObj
            ' and an equal ChangeSNNo.
            Dim Exist = From c In My.Application.OpenForms.OfType(Of ChangeSNForm)()
                        Where c.EditedObject IsNot Nothing AndAlso c.EditedObject.GetType Is EditObj.GetType AndAlso
                        CType(c.EditedObject, ZENTAVIO.ChangeSN).ChangeSNNo = EditObj.ChangeSNNo
                        Select c

            If Exist.Count > 0 Then
                Dim TargetForm As ChangeSNForm = Exist.ToList()(0)
                Dim ExistTab = From c In MainForm.TabControl1.TabPages
                               Where c.Text Is TargetForm
                               Select c

                If ExistTab.Count > 0 Then
                    MainForm.TabControl1.SelectForm(TargetForm)
                    BISGlobalFunction.SelectForm(TargetForm)
                Else
                    TargetForm.Show()
                    TargetForm.Select()
                End If
            Else
                ' No open ChangeSNForm matched, so this record gets a new editor in Edit status.
                Dim NewForm As New ChangeSNForm With {
                    .Status = ChangeSNForm.StatusForm.Edit,
                    .EditedObject = EditObj
                }

                BISGlobalFunction.ShowForm(NewForm, Nothing)
                BISGlobalFunction.SelectForm(NewForm)
            End If
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Shows a modal check-in dialog, or a check-out dialog when IsCheckOut is True, for the sale
    ''' that a grid row refers to. Only a DataRowView or a DataRow is handled here; there is no
    ''' typed-object branch. The sale is loaded again from the database, and open forms are not
    ''' searched for reuse.
    ''' </summary>
    Public Shared Sub EditCheckInForm(dr As Object, IsCheckOut As Boolean)
        GlobalModule.SetStatusLoading()

        Dim _dr As DataRow = Nothing

        ' A DataRowView is unwrapped to its DataRow, so both kinds of row are read in the same way
        ' below.
        If TypeOf dr Is DataRowView Then
            _dr = DirectCast(dr, DataRowView).Row
        ElseIf TypeOf dr Is DataRow Then
            _dr = dr
        End If

        ' The SourceNo value chooses the kind of sale. A value of 1 loads a ZENTAVIO.Sales. Any
        ' other value, such as 2, loads a ZENTAVIO.POSSales. Both kinds are looked up by the same
        ' SalesNo column.
        If CInt(_dr(ZENTAVIO.AlriVio.DbColumns.SourceNo)) = 1 Then
            Dim EditSales As ZENTAVIO.Sales = Nothing

            ' The Sales record is fetched with SQL.SelectObject, filtered on the SalesNo column
            ' with the row's SalesNo value. If no record is returned, EditSales stays Nothing and
            ' no dialog opens.
            EditSales = SQL.SelectObject(Of ZENTAVIO.Sales)(ZENTAVIO.AlriVio.DbColumns.SalesNo, _dr(ZENTAVIO.AlriVio.DbColumns.SalesNo), "")

            If Not EditSales Is Nothing Then
                ' IsCheckOut chooses the dialog type. The same loaded sale is assigned to
                ' EditedSales on whichever dialog opens.
                If IsCheckOut Then
                    Dim NewForm As New CheckOutForm With {.EditedSales = EditSales}

                    ' ShowDialog blocks until the user closes the dialog. A form shown modally is
                    ' not disposed when it closes, so Dispose is called right after to release it.
                    NewForm.ShowDialog()
                    NewForm.Dispose()
                Else
                    Dim NewForm As New CheckInForm With {.EditedSales = EditSales}

                    NewForm.ShowDialog()
                    NewForm.Dispose()
                End If
            End If
        Else
            Dim EditPOS As ZENTAVIO.POSSales = Nothing

            ' The POS sale is looked up in the same way, by the SalesNo column. The result goes to
            ' EditedPOS instead of EditedSales on the same two dialog types.
            EditPOS = SQL.SelectObject(Of ZENTAVIO.POSSales)(ZENTAVIO.AlriVio.DbColumns.SalesNo, _dr(ZENTAVIO.AlriVio.DbColumns.SalesNo), "")

            If Not EditPOS Is Nothing Then
                If IsCheckOut Then
                    Dim NewForm As New CheckOutForm With {.EditedPOS = EditPOS}

                    NewForm.ShowDialog()
                    NewForm.Dispose()
                Else
                    Dim NewForm As New CheckInForm With {.EditedPOS = EditPOS}

                    ' This dialog is also modal, so the method returns only after the user closes
                    ' it, and the form is then disposed.
                    NewForm.ShowDialog()
                    NewForm.Dispose()
                End If
            End If
        End If

        ' The status is reset to ready after any dialog has closed, because ShowDialog blocks
        ' until then.
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens or focuses the ContactForm for one ZENTAVIO.Contact, with ContactNo as the key. The
    ''' input handling and the reuse rules are the same as in EditAdjustmentForm.
    ''' </summary>
    Public Shared Sub EditContactForm(dr As Object)
        Dim EditObj As ZENTAVIO.Contact = Nothing

        GlobalModule.SetStatusLoading()

        If TypeOf dr Is ZENTAVIO.Contact Then
            EditObj = DirectCast(dr, ZENTAVIO.Contact)
        ElseIf TypeOf dr Is DataRowView Then
            EditObj = SQL.ConvertToObject(Of ZENTAVIO.Contact)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            EditObj = SQL.ConvertToObject(Of ZENTAVIO.Contact)(dr)
        End If

        If Not EditObj Is Nothing Then
            ' An open ContactForm matches only when its non-empty EditedObject has exactly the
            ' same runtime type and an equal ContactNo.
            Dim Exist = From c In My.Application.OpenForms.OfType(Of ContactForm)()
                        Where c.EditedObject IsNot Nothing AndAlso c.EditedObject.GetType Is EditObj.GetType AndAlso
                        CType(c.EditedObject, ZENTAVIO.Contact).ContactNo = EditObj.ContactNo
                        Select c

            If Exist.Count > 0 Then
                Dim TargetForm As ContactForm = Exist.ToList()(0)
                Dim ExistTab = From c In MainForm.TabControl1.TabPages
                               Where c.Text Is TargetForm
                               Select c

                If ExistTab.Count > 0 Then
                    MainForm.TabControl1.SelectForm(TargetForm)
                    BISGlobalFunction.SelectForm(TargetForm)
                Else
                    TargetForm.Show()
                    TargetForm.Select()
                End If
            Else
                ' A new ContactForm in Edit status is created only when no open ContactForm
                ' already holds this ContactNo.
                Dim NewForm As New ContactForm With {
                    .Status = ContactForm.StatusForm.Edit,
                    .EditedObject = EditObj
                }

                BISGlobalFunction.ShowForm(NewForm, Nothing)
                BISGlobalFunction.SelectForm(NewForm)
            End If
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens or focuses the GroupForm for one ZENTAVIO.Group, with GroupNo as the key. The input
    ''' can be a typed Group or either kind of data row.
    ''' </summary>
    Public Shared Sub EditGroupForm(dr As Object)
        Dim EditObj As ZENTAVIO.Group = Nothing

        GlobalModule.SetStatusLoading()

        If TypeOf dr Is ZENTAVIO.Group Then
            EditObj = DirectCast(dr, ZENTAVIO.Group)
        ElseIf TypeOf dr Is DataRowView Then
            EditObj = SQL.ConvertToObject(Of ZENTAVIO.Group)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            EditObj = SQL.ConvertToObject(Of ZENTAVIO.Group)(dr)
        End If

        If Not EditObj Is Nothing Then
            ' Example: a GroupForm for group 12 is open, and the method is called with a
            ' DataRowView for group 12. The converted Group has the same runtime type and GroupNo,
            ' so the open form is brought forward.
            Dim Exist = From c In My.Application.OpenForms.OfType(Of GroupForm)()
                        Where c.EditedObject IsNot Nothing AndAlso c.EditedObject.GetType Is EditObj.GetType AndAlso
                        CType(c.EditedObject, ZENTAVIO.Group).GroupNo = EditObj.GroupNo
                        Select c

            If Exist.Count > 0 Then
                Dim TargetForm As GroupForm = Exist.ToList()(0)
                Dim ExistTab = From c In MainForm.TabControl1.TabPages
                               Where c.Text Is TargetForm
                               Select c

                If ExistTab.Count > 0 Then
                    MainForm.TabControl1.SelectForm(TargetForm)
                    BISGlobalFunction.SelectForm(TargetForm)
                Else
                    TargetForm.Show()
                    TargetForm.Select()
                End If
            Else
                ' The new GroupForm gets the converted Group in Edit status, so a later call for
                ' the same GroupNo will find and reuse it.
                Dim NewForm As New GroupForm With {
                    .Status = GroupForm.StatusForm.Edit,
                    .EditedObject = EditObj
                }

                BISGlobalFunction.ShowForm(NewForm, Nothing)
                BISGlobalFunction.SelectForm(NewForm)
            End If
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens or focuses the RegionForm for one ZENTAVIO.Region, with RegionNo as the key. It
    ''' follows the same conversion and reuse steps as the other editors.
    ''' </summary>
    Public Shared Sub EditRegionForm(dr As Object)
        Dim EditObj As ZENTAVIO.Region = Nothing

        GlobalModule.SetStatusLoading()

        If TypeOf dr Is ZENTAVIO.Region Then
            EditObj = DirectCast(dr, ZENTAVIO.Region)
        ElseIf TypeOf dr Is DataRowView Then
            EditObj = SQL.ConvertToObject(Of ZENTAVIO.Region)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            EditObj = SQL.ConvertToObject(Of ZENTAVIO.Region)(dr)
        End If

        If Not EditObj Is Nothing Then
            ' Editors whose EditedObject is Nothing are excluded first, so the CType and the
            ' RegionNo comparison only run on a populated object.
            Dim Exist = From c In My.Application.OpenForms.OfType(Of RegionForm)()
                        Where c.EditedObject IsNot Nothing AndAlso c.EditedObject.GetType Is EditObj.GetType AndAlso
                        CType(c.EditedObject, ZENTAVIO.Region).RegionNo = EditObj.RegionNo
                        Select c

            If Exist.Count > 0 Then
                Dim TargetForm As RegionForm = Exist.ToList()(0)
                Dim ExistTab = From c In MainForm.TabControl1.TabPages
                               Where c.Text Is TargetForm
                               Select c

                If ExistTab.Count > 0 Then
                    MainForm.TabControl1.SelectForm(TargetForm)
                    BISGlobalFunction.SelectForm(TargetForm)
                Else
                    TargetForm.Show()
                    TargetForm.Select()
                End If
            Else
                ' A new RegionForm in Edit status is created only when no open RegionForm holds
                ' this RegionNo.
                Dim NewForm As New RegionForm With {
                    .Status = RegionForm.StatusForm.Edit,
                    .EditedObject = EditObj
                }

                BISGlobalFunction.ShowForm(NewForm, Nothing)
                BISGlobalFunction.SelectForm(NewForm)
            End If
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens or focuses the TechnicianTypeForm for one ZENTAVIO.TechnicianType, with
    ''' TechnicianTypeNo as the key.
    ''' </summary>
    Public Shared Sub EditTechnicianTypeForm(dr As Object)
        Dim EditObj As ZENTAVIO.TechnicianType = Nothing

        GlobalModule.SetStatusLoading()

        If TypeOf dr Is ZENTAVIO.TechnicianType Then
            EditObj = DirectCast(dr, ZENTAVIO.TechnicianType)
        ElseIf TypeOf dr Is DataRowView Then
            EditObj = SQL.ConvertToObject(Of ZENTAVIO.TechnicianType)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            EditObj = SQL.ConvertToObject(Of ZENTAVIO.TechnicianType)(dr)
        End If

        If Not EditObj Is Nothing Then
            ' The match needs a non-empty EditedObject of exactly the same runtime type as EditObj
            ' and an equal TechnicianTypeNo. If no form matches, a new editor is created below.
            Dim Exist = From c In My.Application.OpenForms.OfType(Of TechnicianTypeForm)()
                        Where c.EditedObject IsNot Nothing AndAlso c.EditedObject.GetType Is EditObj.GetType AndAlso
                        CType(c.EditedObject, ZENTAVIO.TechnicianType).TechnicianTypeNo = EditObj.TechnicianTypeNo
                        Select c

            If Exist.Count > 0 Then
                Dim TargetForm As TechnicianTypeForm = Exist.ToList()(0)
                Dim ExistTab = From c In MainForm.TabControl1.TabPages
                               Where c.Text Is TargetForm
                               Select c

                If ExistTab.Count > 0 Then
                    MainForm.TabControl1.SelectForm(TargetForm)
                    BISGlobalFunction.SelectForm(TargetForm)
                Else
                    TargetForm.Show()
                    TargetForm.Select()
                End If
            Else
                ' The new editor starts in Edit status with the converted TechnicianType, and is
                ' then shown and selected.
                Dim NewForm As New TechnicianTypeForm With {
                    .Status = TechnicianTypeForm.StatusForm.Edit,
                    .EditedObject = EditObj
                }

                BISGlobalFunction.ShowForm(NewForm, Nothing)
                BISGlobalFunction.SelectForm(NewForm)
            End If
        End If

        ' The status bar returns to ready whether an editor was reused, created, or not opened
        ' because of unusable input.
        GlobalModule.SetStatusReady()
    End Sub

End Class
