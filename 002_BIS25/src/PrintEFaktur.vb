''' <summary>
''' Holds the values for one printed record as plain auto-implemented properties, with no methods,
''' validation or calculation of its own. Callers fill the properties and a consumer reads them
''' back, and nothing keeps related fields consistent with each other. Amounts appear in two forms.
''' The Decimal fields carry an explicit default of 0. The String fields start as Nothing and need a
''' null check before they are formatted or parsed. A Date property that is never set reads as
''' Date.MinValue, and a Boolean reads as False.
''' </summary>
Public Class PrintEFaktur

    Public Property PeriodePajak As String
    Public Property NamaPKP As String
    Public Property Pembetulan As String
    Public Property NPWP As String
    Public Property NamaPembeliPKP As String

    Public Property NoFakturPajak As String
    ''' <summary>
    ''' Tanggal is a value type, so if it is never assigned it holds Date.MinValue rather than
    ''' Nothing. An unset date can only be told apart by comparing it against that value.
    ''' </summary>
    Public Property Tanggal As Date
    ''' <summary>
    ''' DPP, PPN and PPNBM here are text, so any arithmetic on them needs parsing first. The Decimal
    ''' fields further down are the numeric ones.
    ''' </summary>
    Public Property DPP As String
    Public Property PPN As String
    Public Property PPNBM As String
    Public Property NamaPembeliBKPatauPenerimaMAnfaat As String
    Public Property NomorDokumen As String
    Public Property TanggalDokumen As Date
    Public Property Keterangan As String
    Public Property KodedanNoSeriFakturPajak As String
    'rev 3.5.3
    Public Property DPP_IA As Decimal = 0
    ''' <summary>
    ''' Like DPP_IA above, each Decimal in this block is initialized to 0, so a field the caller
    ''' never sets reads as zero instead of Nothing.
    ''' </summary>
    Public Property DPP_IB1 As Decimal = 0
    Public Property DPP_IB2 As Decimal = 0
    Public Property DPP_IC1 As Decimal = 0
    Public Property DPP_IC2 As Decimal = 0
    Public Property DPP_IC3 As Decimal = 0
    Public Property DPP_IC4 As Decimal = 0
    Public Property DPP_IIA As Decimal = 0
    Public Property DPP_IIB As Decimal = 0
    Public Property DPP_IIC As Decimal = 0
    Public Property DPP_IID As Decimal = 0
    Public Property PPnBM_IB1 As Decimal = 0
    Public Property PPnBM_IB2 As Decimal = 0
    Public Property PPnBM_IC1 As Decimal = 0
    Public Property PPnBM_IC2 As Decimal = 0
    Public Property PPnBM_IC3 As Decimal = 0
    Public Property PPnBM_IC4 As Decimal = 0
    Public Property PPnBM_IIA As Decimal = 0
    Public Property PPnBM_IIB As Decimal = 0
    Public Property PPnBM_IIC As Decimal = 0
    Public Property PPnBM_IID As Decimal = 0
    Public Property PPN_IB1 As Decimal = 0
    Public Property PPN_IB2 As Decimal = 0
    Public Property PPN_IC1 As Decimal = 0
    Public Property PPN_IC2 As Decimal = 0
    Public Property PPN_IC3 As Decimal = 0
    Public Property PPN_IC4 As Decimal = 0
    Public Property PPN_IIA As Decimal = 0
    Public Property PPN_IIB As Decimal = 0
    Public Property PPN_IIC As Decimal = 0
    Public Property PPN_IID As Decimal = 0
    Public Property PPN_IIIA As Decimal = 0
    Public Property PPN_IIIB1 As Decimal = 0
    Public Property PPN_IIIB2 As Decimal = 0
    ''' <summary>
    ''' This free text sits beside the numeric PPN_IIIB2, but neither is filled from the other, so
    ''' the caller sets each separately.
    ''' </summary>
    Public Property PPN_IIIB2Text As String
    Public Property PPN_IIIB3 As Decimal = 0
    Public Property PPN_IIIB4 As Decimal = 0
    Public Property PPN_IIIC As Decimal = 0
    Public Property Alamat As String
    Public Property Telephone As String
    Public Property HP As String
    Public Property KLU As String

    'rev 3.5.4
    Public Property WajibPPnBM As Boolean
    ''' <summary>
    ''' Masa and TahunBuku are plain strings, so no format or range is checked when they are
    ''' assigned.
    ''' </summary>
    Public Property Masa As String
    Public Property TahunBuku As String

    Public Property DPPEkspor As String
    Public Property DPPPenyerahanPPNHarusDipungutSendiri As String
    Public Property DPPPenyerahanPPNDipungutOlehPemungutPPN As String
    Public Property DPPPenyerahanPPNTidakDipungut As String
    Public Property DPPPenyerahanYangDibebaskanDariPPN As String
    ''' <summary>
    ''' This total is stored exactly as supplied. If the DPP parts above change, it does not follow
    ''' them.
    ''' </summary>
    Public Property DPPJumlah As String

    Public Property PPNPenyerahanPPNHarusDipungutSendiri As String
    Public Property PPNPenyerahanPPNDipungutOlehPemungutPPN As String
    Public Property PPNPenyerahanPPNTidakDipungut As String
    Public Property PPNPenyerahanYangDibebaskanDariPPN As String
    Public Property PPNJumlah As String

    Public Property DPPTidakTerutangPPN As String
    Public Property DPPJumlahSeluruhPenyerahan As String

    Public Property PajakKeluaranYgHarusDipungutSendiri As String
    Public Property PPNDisetorDimukaDlmMasaPajakygSama As String
    Public Property PajakMasukanYgDapatDiperhitungkan As String
    Public Property PPNKurangatauLebihBayar As String
    Public Property PPNKurangatauLebihBayarPdSPTYgDibetulkan As String
    Public Property PPNKurangatauLebihBayarKarenaPembetulan As String
    ''' <summary>
    ''' This date is paired with the NTPN string below, and the two are independent. One may be
    ''' filled while the other stays at its default.
    ''' </summary>
    Public Property PPNKurangLebihBayarDilunasiTgl As Date
    Public Property NTPNPPNKurangLebihBayarDilunasiTgl As String
    Public Property ButirIID11 As Boolean
    Public Property ButirIID12 As Boolean
    Public Property ButirIIDAtau As Boolean
    Public Property Oleh21 As Boolean
    Public Property Oleh22 As Boolean
    Public Property DimintaUtk31 As Boolean
    Public Property DimintaUtk32 As Boolean
    Public Property DimintaUtkAtau As Boolean
    Public Property DimintaUtkAtauTgl As Date
    Public Property Pasal17C As Boolean
    Public Property Pasal17CProsedurBiasa As Boolean
    ''' <summary>
    ''' Pasal17CProsedurBiasa and Pasal17CPengembalianPendahuluan are separate flags with no check
    ''' between them, so both, either or neither may be True. The Pasal17D pair behaves the same
    ''' way.
    ''' </summary>
    Public Property Pasal17CPengembalianPendahuluan As Boolean
    Public Property Pasal17D As Boolean
    Public Property Pasal17DProsedurBiasa As Boolean
    Public Property Pasal17DPengembalianPendahuluan As Boolean
    Public Property Pasal9Ayat4C As Boolean

    Public Property JumlahDasarPengenaanPajak As String
    Public Property PPNTerutang As String
    Public Property DilunasiTgl As Date
    Public Property DilunasiTglNTPN As String
    Public Property PPNYgWajibDibayarKembali As String
    Public Property DilunasiTglIV As Date
    Public Property DilunasiTglNTPNIV As String

    Public Property PPnBMYgHarusDipungutSendiri As String
    Public Property PPnBMDisetorDimuka As String
    Public Property PPnBMKurangLebihBayar As String
    Public Property PPnBMKurangLebihBayarPadaSPTYgDibetulkan As String
    Public Property PPnBMKurangLebihBayarKarenaPembetulan As String
    Public Property PPnBMKurangBayarDilunasiTgl As Date
    Public Property PPnBMKurangBayarDilunasiTglNTPN As String

    Public Property kelengkapanA1 As Boolean
    Public Property kelengkapanA2 As Boolean
    Public Property kelengkapanB1 As Boolean
    Public Property kelengkapanB2 As Boolean
    Public Property kelengkapanB3 As Boolean
    Public Property kelengkapanAB As Boolean
    Public Property kelengkapanSSPPPN As Boolean
    ''' <summary>
    ''' This count is kept as text for the checkbox above. Setting kelengkapanSSPPPN does not set or
    ''' clear it, and the PPNBM pair below works the same way.
    ''' </summary>
    Public Property kelengkapanSSPPPNLembar As String
    Public Property kelengkapanSSPPPNBM As Boolean
    Public Property kelengkapanSSPPPNBMLembar As String
    Public Property kelengkapanSuratKuasaKhusus As Boolean

    Public Property LampiranPKP As Boolean
    Public Property LampiranKuasa As Boolean
    Public Property LamoiranNama As String
    Public Property LampiranJabatan As String
    ''' <summary>
    ''' This value is stored as a full Date, and no part of it is extracted or checked here.
    ''' </summary>
    Public Property DikompensasikanKeMasaPajak As Date

End Class
