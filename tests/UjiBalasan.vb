''' <summary>
''' Checks how the program turns XMPP replies from the center into grid rows, colours, product
''' lists, message boxes and bills. Each test first makes sure an XMPP session is online, then sends
''' hand-built replies, often several joined in one message. It waits until the effect shows on the
''' forms and then asserts. Transaction numbers come from NoTrxBaru, so rows left by earlier tests
''' never match.
''' </summary>
<Collection("Aplikasi")>
Public Class UjiBalasan
    <Fact>
    Public Sub SatuPesanXMPPBerisiDuaBalasanMenjadiDuaBaris_PesanAkunLainDiabaikan()
        PastikanXMPP()
        Dim lain As String = NoTrxBaru(), satu As String = NoTrxBaru(), dua As String = NoTrxBaru()
        ' This reply comes from an account other than the center and is sent first; the last
        ' assertion expects no row for it.
        Kirim("outlet2@localhost", "rahasia2", Topup(69, lain, Now, "SUKSES"))
        ' Both replies travel in one XMPP message, and each must become a row of its own.
        KirimDariPusat(Topup(69, satu, Now, "SUKSES"), Topup(69, dua, Now, "SUKSES"))
        Tunggu(Function() BarisNoTrx(satu) IsNot Nothing AndAlso BarisNoTrx(dua) IsNot Nothing, "both rows")
        Dim k As String() = Kolom(BarisNoTrx(dua))
        ' 6500 is not in the reply, while 5600 and 94400 are its NilaiTrx and SaldoAkhir; the
        ' product name in column 7 keeps a trailing space.
        Assert.Equal({"SA5", "081311112222", "SUKSES", "12345678901234567890", "Telkomsel 5000 ", "6500", "5600", "94400"}, {k(3), k(4), k(5), k(6), k(7), k(13), k(14), k(15)})
        Assert.Null(BarisNoTrx(lain))
    End Sub

    <Fact>
    Public Sub Status69MenentukanWarnaDanKeterangan()
        PastikanXMPP()
        Dim sukses As String = NoTrxBaru(), gagal As String = NoTrxBaru(), proses As String = NoTrxBaru()
        ' "Sukses" in mixed case still counts as success; only the failure status fills column 16,
        ' with its readable text.
        KirimDariPusat(Topup(69, sukses, Now, "Sukses"), Topup(69, gagal, Now, "gagal_nomorsalah"), Topup(69, proses, Now, "PENDING"))
        ' Only the row of the last reply in the message is awaited.
        Tunggu(Function() BarisNoTrx(proses) IsNot Nothing, "the rows")
        Assert.Equal({Color.Green, Color.Red, Color.YellowGreen}, Ui(Function() {BarisNoTrx(sukses).ForeColor, BarisNoTrx(gagal).ForeColor, BarisNoTrx(proses).ForeColor}))
        Assert.Equal({"", "Nomor pelanggan salah", ""}, {Kolom(BarisNoTrx(sukses))(16), Kolom(BarisNoTrx(gagal))(16), Kolom(BarisNoTrx(proses))(16)})
    End Sub

    <Fact>
    Public Sub BarisDiLuarHariGridDanNoTrxGandaDiabaikan()
        PastikanXMPP()
        Dim kemarin As String = NoTrxBaru(), hariIni As String = NoTrxBaru(), bayar As String = NoTrxBaru()
        ' Tagihan 100000 plus Administrasi 2500 gives the 102500 expected in column 13.
        Dim bayar74 As String = Balasan(74, "NoTrx", bayar, "KodeProduk", "PLN", "IDPelanggan", "538700000000", "Status", "SUKSES", "Tagihan", "100000",
                                        "Administrasi", "2500", "SaldoAkhir", "500000", "TglWkt", Waktu(Now))
        ' Yesterday's topup falls outside the grid's day, the payment is sent twice with one
        ' NoTrx, and today's topup comes last, so its row is the one to wait for.
        KirimDariPusat(Topup(25, kemarin, Now.AddDays(-1), "SUKSES"), bayar74, bayar74, Topup(25, hariIni, Now, "SUKSES"))
        Tunggu(Function() BarisNoTrx(hariIni) IsNot Nothing, "today's row")
        Assert.Null(BarisNoTrx(kemarin))
        Assert.Equal(1, JumlahNoTrx(bayar))
        Assert.Equal({"PPOB-Pay", "102500"}, {Kolom(BarisNoTrx(bayar))(2), Kolom(BarisNoTrx(bayar))(13)})
    End Sub

    <Fact>
    Public Sub DaftarProduk90_HargaJualLokalMenangDanJenisMemilihDaftar()
        PastikanXMPP()
        Dim kode As String = "UJ" & Now.ToString("HHmmss")
        ' Fields are name, code, type and two prices; type 8 lists the product as "Produk Uji
        ' (code) [100/200]".
        Dim produk As Func(Of String, String, String) = Function(jenis, harga) String.Join(ChrW(255), "Produk Uji", kode, jenis, "100", harga)
        KirimDariPusat(vbTab & "FEP" & ChrW(255) & "90" & vbLf & produk("8", "200") & vbTab)
        Tunggu(Function() Aplikasi.FEP.ListProdukPaketInternetBlackBerry.Contains("Produk Uji (" & kode & ") [100/200]"), "the new product")
        Assert.True(Ui(Function() Forms.PaketData.cbProduk.Items.Contains("Produk Uji (" & kode & ") [100/200]")))
        ' The same product at price 300, followed in the same message by a balance reply whose "Rp
        ' 12,300" marks the list as handled.
        KirimDariPusat(vbTab & "FEP" & ChrW(255) & "90" & vbLf & produk("8", "300") & vbTab, Balasan(7, "Saldo", "12300"))
        Tunggu(Function() Aplikasi.FEP.TSSaldo.Text = "Rp 12,300", "the balance after the list")
        Assert.Equal(1, Ui(Function() Aplikasi.FEP.ListProdukPaketInternetBlackBerry.Where(Function(p) p.Contains("(" & kode & ")")).Count()))
        ' The first price, 200, survives the second list.
        Assert.Equal(200.0, Ui(Function() CDbl(Aplikasi.FEP.TableProduk.Select("KODEPRODUK='" & kode & "'")(0)("HARGAJUAL"))))
        Assert.Equal(Color.Red, Ui(Function() Aplikasi.FEP.TSSaldo.ForeColor))
    End Sub

    <Fact>
    Public Sub Kode36Sampai42MembacaMedanKeduaMenurutPosisi()
        PastikanXMPP()
        ' The second field is named Apa rather than KodeProduk, yet its value appears in the
        ' message.
        KirimDariPusat(Balasan(38, "TglWkt", Waktu(Now), "Apa", "XYZ9"))
        Assert.Equal("Produk XYZ9 tidak dikenal/telah tidak dihapuskan.", Jawab("OK"))
        KirimDariPusat(Balasan(36, "TglWkt", Waktu(Now), "KodeProduk", "SA5"))
        Assert.Equal("Produk SA5 ditutup sementara karena sedang ada gangguan.", Jawab("OK"))
    End Sub

    <Fact>
    Public Sub Kode96MenambahTagihanSatuBaris()
        PastikanXMPP()
        ' Clearing before and after makes exactly one bill the expected count, whatever other
        ' tests left.
        Ui(Sub() Forms.FrmTrxPulsaElektrik.btnClear.PerformClick())
        KirimDariPusat(Balasan(96, "NoTagihan", "TGUJI96", "KodeProduk", "HALO", "IDPelanggan", "0811000111", "Volume", "DES2026", "HargaEndUser", "125000"))
        Tunggu(Function() Forms.FrmTrxPulsaElektrik.lvPayment.Items.Count = 1, "the bill")
        Assert.Equal({"TGUJI96", "HALO 0811000111 DES2026 125000", "125,000"}, Ui(Function() Forms.FrmTrxPulsaElektrik.lvPayment.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text).ToArray()))
        Assert.Equal("125,000", Ui(Function() Forms.FrmTrxPulsaElektrik.lblTotalTransaksi.Text))
        Ui(Sub() Forms.FrmTrxPulsaElektrik.btnClear.PerformClick())
    End Sub
End Class
