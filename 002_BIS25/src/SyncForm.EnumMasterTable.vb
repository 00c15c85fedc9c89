' Gives the SyncForm partial class a nested enumeration that maps 28 names to fixed integer codes.
Partial Public Class SyncForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Codes run 1 to 28 without gaps and with no zero member, so an unassigned EnumMasterTable
    ''' value is 0, which has no name.
    ''' </summary>
    Public Enum EnumMasterTable

        Kategori = 1

        Pengiriman = 2

        TipePemasok = 3

        TipePelanggan = 4

        SyaratPembayaran = 5

        Pajak = 6

        MataUang = 7

        Team = 8

        Wilayah = 9

        Merek = 10

        Cabang = 11

        Kota = 12

        Provinsi = 13

        Negara = 14

        Akun = 15

        CostCenter = 16

        Pelanggan = 17

        Supplier = 18

        Salesman = 19

        Kolektor = 20

        BarangDanJasa = 21

        Gudang = 22

        ProductionDepartment = 23

        CustomerFinger = 24

        BOM = 25

        PaymentMethode = 26

        UserAndRole = 27

        AdvanceReport = 28

    End Enum

End Class
