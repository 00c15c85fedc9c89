' Builds the lists behind a set of tax-return screens, mostly by copying number and name fields
' from accounts, fixed assets or stored rows into fresh objects. The two Edit methods load the
' rows already saved under an SPT number through SelectTable and left-join the caller's accounts
' or assets against them. They keep the items with no saved row, then add every item whose
' CreatedBy is set. The SPT1771 methods load stored rows and filter them in memory by SPT number.
' The role method reads the Roles table through a data context, using the connection, transaction,
' isolation level and timeout fields held on the inherited SQLFramework base.
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports Microsoft.SqlServer.Management.Smo
Imports ZENTAVIO.AlriVio.CoreSystem
Imports System.Transactions
Imports ZENTAVIO.AlriVio.NeracaLajurParameter

Namespace AlriVio
    Partial Public Class Query
        Inherits SQLFramework

#Region "SPT KoreksiFiskal"
        ''' <summary>
        ''' Keeps input order and copies only AccountNo and AccountName. SPTNo and every other field
        ''' stay at their defaults, so an empty list gives an empty result.
        ''' </summary>
        Public Function CreateKoreksiFiskal(akun As List(Of Account)) As List(Of KoreksiFiskalInherit)
            Dim listKoreksiFiskal As List(Of KoreksiFiskalInherit) = Nothing

            listKoreksiFiskal = (From p In akun
                                 Select New KoreksiFiskalInherit With {
                                     .AccountNo = p.AccountNo,
                                     .AccountName = p.AccountName
                                     }).ToList


            Return listKoreksiFiskal
        End Function

        ''' <summary>
        ''' Returns new FixedAsset objects rather than the inputs. Only FixedAssetNo and
        ''' FixedAssetName carry over, so any other values on the input assets are dropped.
        ''' </summary>
        Public Function CreateAktivaTetap(akun As List(Of FixedAsset)) As List(Of FixedAsset)
            Dim listAktivaTetap As List(Of FixedAsset) = Nothing

            listAktivaTetap = (From p In akun
                                 Select New FixedAsset With {
                                     .FixedAssetNo = p.FixedAssetNo,
                                     .FixedAssetName = p.FixedAssetName
                                     }).ToList


            Return listAktivaTetap
        End Function

        ''' <summary>
        ''' Returns the accounts that still lack a saved row for SptNo, plus the accounts with
        ''' CreatedBy set. Each result is stamped with SptNo.
        ''' </summary>
        Public Function EditKoreksiFiskal(akun As List(Of Account), SptNo As String) As List(Of KoreksiFiskalInherit)

            Dim ListKoreksiFiskal As List(Of KoreksiFiskalInherit) = Nothing

            ' Saved rows are matched to SptNo by SelectTable on the SPTNo column. Only their
            ' AccountNo is used below.
            Dim SPTKoreksiFiskal As List(Of SPTKoreksiFiskal) = SelectTable(Of SPTKoreksiFiskal)(DbColumns.SPTNo, SptNo, "")

            ' GroupJoin followed by SelectMany with DefaultIfEmpty gives each unmatched account
            ' one pair whose e2 is Nothing. Matched accounts only produce non-Nothing pairs. For
            ' example, with accounts A, B and C, where B is saved, the filter leaves A and C.
            ListKoreksiFiskal = akun.
                                GroupJoin(SPTKoreksiFiskal, Function(y) y.AccountNo, Function(o) o.AccountNo, Function(x, y) New With {Key .akun = x, Key .list = y}).
                                SelectMany(Function(xy) xy.list.DefaultIfEmpty, Function(x, y) New With {Key .e1 = x.akun, Key .e2 = y}).
                                Where(Function(SPTKA) SPTKA.e2 Is Nothing).
                                Select(Function(p) New KoreksiFiskalInherit With {
                                     .SPTNo = SptNo,
                                     .AccountNo = p.e1.AccountNo,
                                     .AccountName = p.e1.AccountName
                                 }).ToList

            ' Accounts with CreatedBy set are added whether or not they are already saved for this
            ' return.
            Dim listKoreksiFiskalUser As List(Of KoreksiFiskalInherit) = (From p In akun
                                                                          Where p.CreatedBy IsNot Nothing
                                                                          Select New KoreksiFiskalInherit With {
                                                                              .SPTNo = SptNo,
                                                                              .AccountNo = p.AccountNo,
                                                                              .AccountName = p.AccountName
                                                                              }).ToList

            ' Union keeps the unsaved entries first and appends CreatedBy entries not already
            ' present. Whether two entries count as equal depends on how KoreksiFiskalInherit
            ' defines equality.
            ListKoreksiFiskal = ListKoreksiFiskal.Union(listKoreksiFiskalUser).ToList

            Return ListKoreksiFiskal
        End Function


        ''' <summary>
        ''' Works like EditKoreksiFiskal but keys on FixedAssetNo. The results carry only number and
        ''' name, with no SPTNo set.
        ''' </summary>
        Public Function EditAktivaTetap(akun As List(Of FixedAsset), SptNo As String) As List(Of AktivaTetapInherit)

            Dim ListAktivaTetap As List(Of AktivaTetapInherit) = Nothing

            ' Only rows stored under SptNo are loaded. An asset counts as saved if any of these
            ' rows shares its FixedAssetNo.
            Dim SPTAktivaTetap As List(Of SPTAktivaTetap) = SelectTable(Of SPTAktivaTetap)(DbColumns.SPTNo, SptNo, "")

            ' Left join, then keeps only assets with no saved row, once each. For example, 5 assets
            ' with 3 already saved under SptNo yield 2 entries.
            ListAktivaTetap = akun.
                              GroupJoin(SPTAktivaTetap, Function(y) y.FixedAssetNo, Function(o) o.FixedAssetNo, Function(x, y) New With {Key .ft = x, Key .list = y}).
                              Where(Function(xy) Not xy.list.Any()).
                              SelectMany(Function(xy) xy.list.DefaultIfEmpty, Function(x, y) New AktivaTetapInherit With {
                                   .FixedAssetNo = x.ft.FixedAssetNo,
                                   .FixedAssetName = x.ft.FixedAssetName
                               }).ToList

            ' Assets with CreatedBy set are added regardless of saved rows.
            Dim listAktivaTetapUser As List(Of AktivaTetapInherit) = (From p In akun
                                                                      Where p.CreatedBy IsNot Nothing
                                                                      Select New AktivaTetapInherit With {
                                                                          .FixedAssetNo = p.FixedAssetNo,
                                                                          .FixedAssetName = p.FixedAssetName
                                                                              }).ToList

            ' As in EditKoreksiFiskal, the CreatedBy assets are appended after the unsaved ones,
            ' and repeats are dropped according to AktivaTetapInherit's equality.
            ListAktivaTetap = ListAktivaTetap.Union(listAktivaTetapUser).ToList

            Return ListAktivaTetap
        End Function

#End Region

#Region "Create Data SPT1771IPerhitunganPenghasilanNeto"
        ''' <summary>
        ''' Returns copies of the stored SPT1771I rows whose SPTNo equals the argument. The copies
        ''' carry No, Uraian, Nilai and SPTNo. If nothing matches, the list is empty.
        ''' </summary>
        Public Function CreatePerhitunganPenghasilanNetoFiskalSPTTahunan(ByVal SPTNo As String) As List(Of SPT1771I)
            Dim listPenghasilanNeto As List(Of SPT1771I) = Nothing

            ' The overload without arguments is used, and the filtering by SPTNo happens
            ' afterwards in memory, in the query below.
            Dim tmPerhitunganPenghasilanNeto As List(Of SPT1771I) = SelectTable(Of SPT1771I)()

            listPenghasilanNeto = (From p In tmPerhitunganPenghasilanNeto
                                 Where p.SPTNo = SPTNo
                                 Select New SPT1771I With {
                                     .No = p.No,
                                     .Uraian = p.Uraian,
                                     .Nilai = p.Nilai,
                                     .SPTNo = p.SPTNo}).ToList

            Return listPenghasilanNeto
        End Function

#End Region

#Region "1771-II.Perincian Harga Pokok"
        ''' <summary>
        ''' Follows the same load-then-filter pattern as the 1771-I method, applied to SPT1771II
        ''' rows. It copies No, Uraian, Nilai and SPTNo.
        ''' </summary>
        Public Function CreatePerincianHargaPokokSPTTAhunan(ByVal SPTNo As String) As List(Of SPT1771II)
            Dim listPerincianHargaPokok As List(Of SPT1771II) = Nothing

            Dim tmPerincianHargaPokok As List(Of SPT1771II) = SelectTable(Of SPT1771II)()

            listPerincianHargaPokok = (From p In tmPerincianHargaPokok
                                 Where p.SPTNo = SPTNo
                                 Select New SPT1771II With {
                                     .No = p.No,
                                     .Uraian = p.Uraian,
                                     .Nilai = p.Nilai,
                                     .SPTNo = p.SPTNo}).ToList

            Return listPerincianHargaPokok
        End Function

        ''' <summary>
        ''' Returns copies of the SPT1771IIAccount rows for SPTNo, carrying account number, name and
        ''' value.
        ''' </summary>
        Public Function CreateAkun1771II(ByVal SPTNo As String) As List(Of SPT1771IIAccount)
            Dim listAkun1771II As List(Of SPT1771IIAccount) = Nothing

            Dim tmAkun1771II As List(Of SPT1771IIAccount) = SelectTable(Of SPT1771IIAccount)()

            listAkun1771II = (From p In tmAkun1771II
                                 Where p.SPTNo = SPTNo
                                 Select New SPT1771IIAccount With {
                                     .AccountNo = p.AccountNo,
                                     .AccName = p.AccName,
                                     .AccValue = p.AccValue,
                                     .SPTNo = p.SPTNo}).ToList

            Return listAkun1771II
        End Function

        ''' <summary>
        ''' Same as CreateAkun1771II, but reads SPT1771IAccount rows.
        ''' </summary>
        Public Function CreateAkun1771I(ByVal SPTNo As String) As List(Of SPT1771IAccount)
            Dim listAkun1771I As List(Of SPT1771IAccount) = Nothing

            Dim tmAkun1771I As List(Of SPT1771IAccount) = SelectTable(Of SPT1771IAccount)()

            listAkun1771I = (From p In tmAkun1771I
                                 Where p.SPTNo = SPTNo
                                 Select New SPT1771IAccount With {
                                     .AccountNo = p.AccountNo,
                                     .AccName = p.AccName,
                                     .AccValue = p.AccValue,
                                     .SPTNo = p.SPTNo}).ToList

            Return listAkun1771I
        End Function

#End Region

#Region "Role"
        ''' <summary>
        ''' Lists every role sorted by RoleName, with IsChecked cleared. Callers start from an
        ''' all-unchecked selection.
        ''' </summary>
        Public Function CreateRoleAllowedRole() As List(Of AllowedRoleInherit)
            Dim listRole As List(Of AllowedRoleInherit) = Nothing

            Using db As New ZentavioDataContext(_SQLCon)
                ' The scope option, isolation level, transaction and timeout all come from fields
                ' on the base class, so the read follows whatever transaction settings that class
                ' holds.
                Using scope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                    ' Tracking has to be switched off before the first query on this context. No
                    ' entities are kept for change tracking, which suits this read-only
                    ' projection.
                    db.ObjectTrackingEnabled = False
                    db.Transaction = _Transac
                    db.CommandTimeout = _TimeOut

                    ' ToList runs the query right away, inside the transaction scope, so the
                    ' returned list is not tied to the disposed context.
                    listRole = (From p In db.Roles
                                Order By p.RoleName
                                Select New AllowedRoleInherit With {
                                    .AllowedRoleNo = p.RoleNo,
                                    .RoleName = p.RoleName,
                                    .IsChecked = False}).ToList

                    ' If the query throws, this call is skipped and the scope is disposed without
                    ' being completed.
                    scope.Complete()
                End Using
                db.Dispose()
            End Using

            Return listRole
        End Function
#End Region

    End Class
End Namespace
