''' <summary>
''' Runs sales from each purchase form (pulse, data package, PLN token, game voucher) over XMPP. It
''' checks the row each reply adds to the day's transaction grid. It also checks the messages for
''' bad input, a repeated sale, an unknown meter and a wrong PIN. Beli is given the form, a product
''' code and a number, and returns the confirmation text. Transaksi finds the grid row for a
''' customer number, and Kolom turns a row into cell strings whose indices the asserts use.
''' </summary>
<Collection("Aplikasi")>
Public Class UjiPembelian
    <Fact>
    Public Sub PulsaElektrik_OK_MengirimPerintahDanBalasanMenambahBaris()
        PastikanXMPP()
        Ui(Sub() Aplikasi.FEP.btnPulsaElektrik.PerformClick())
        ' The button docks PulsaElektrik inside Panel3 of the purchase window.
        Assert.True(Ui(Function() Forms.FrmTrxPulsaElektrik.Panel3.Controls.Contains(Forms.PulsaElektrik)))
        Dim nomor As String = NomorBaru()
        Assert.StartsWith("Anda akan menjual pulsa Telkomsel 10000 (SA10)", Beli(Function() Forms.PulsaElektrik, "SA10", nomor))
        Tunggu(Function() Transaksi(nomor) IsNot Nothing, "the row")
        Dim k As String() = Kolom(Transaksi(nomor))
        ' Cells used: 2 type, 3 product, 4 number, 5 status, 7 product name (with a trailing
        ' space), 13 price, 14 cost.
        Assert.Equal({"Topup", "SA10", nomor, "Sukses", "Telkomsel 10000 ", "11500", "10450"}, {k(2), k(3), k(4), k(5), k(7), k(13), k(14)})
        ' Cell 6 holds a serial number 20 characters long.
        Assert.Equal(20, k(6).Length)
        ' Cell 15 is the balance after the sale; Val reads it and 'Rp ###,###' formats it the way
        ' the status bar shows the balance.
        Assert.Equal(Format(Val(k(15)), "Rp ###,###"), Ui(Function() Aplikasi.FEP.TSSaldo.Text))
        ' A successful sale clears the number box.
        Assert.Equal("", Ui(Function() Forms.PulsaElektrik.tbNoPelanggan.Text))
    End Sub

    <Fact>
    Public Sub PulsaElektrik_NomorSalahAtauTanpaProdukDitolak()
        Ui(Sub() Aplikasi.FEP.btnPulsaElektrik.PerformClick())
        Klik(Sub()
                 ' A five-digit number is rejected with a message.
                 Forms.PulsaElektrik.tbNoPelanggan.Text = "08123"
                 Forms.PulsaElektrik.OK_Button.PerformClick()
             End Sub)
        Assert.Equal("Nomor pelanggan tidak valid.", Jawab("OK"))
        Klik(Sub()
                 Forms.PulsaElektrik.tbNoPelanggan.Text = "081234567890"
                 ' Then a valid-length number with no product selected is rejected too.
                 Forms.PulsaElektrik.cbProduk.SelectedItem = Nothing
                 Forms.PulsaElektrik.OK_Button.PerformClick()
             End Sub)
        Assert.Equal("Anda belum memilih produk.", Jawab("OK"))
    End Sub

    <Fact>
    Public Sub PaketData_OK_MengirimPerintahDanBalasanMenambahBaris()
        PastikanXMPP()
        Ui(Sub() Aplikasi.FEP.btnPaketData.PerformClick())
        Dim nomor As String = NomorBaru()
        Assert.StartsWith("Anda akan menjual paket data Telkomsel Flash 10000 (SDL10)", Beli(Function() Forms.PaketData, "SDL10", nomor))
        Tunggu(Function() Transaksi(nomor) IsNot Nothing, "the row")
        Dim k As String() = Kolom(Transaksi(nomor))
        Assert.Equal({"SDL10", "Sukses", "Telkomsel Flash 10000 ", "12000"}, {k(3), k(5), k(7), k(13)})
    End Sub

    <Fact>
    Public Sub ListrikPrabayar_TokenMenambahBarisDanMenawarkanStruk()
        PastikanXMPP()
        Ui(Sub() Aplikasi.FEP.btnListrikPrabayar.PerformClick())
        Dim sebelum As Integer = Ui(Function() Forms.FrmTrxPulsaElektrik.LVTrxPulsaElektrik.Items.Count)
        ' The confirmation repeats 'Token PLN' because the type name precedes the product name.
        Assert.StartsWith("Anda akan menjual Token PLN Token PLN 20.000 (PLN20)", Beli(Function() Forms.ListrikPrabayar, "PLN20", "123456789012"))
        ' A token sale ends in a success message that offers a receipt; No declines it.
        Assert.Equal("SUKSES: PEMBELIAN TOKEN PLN Rp20000 untuk NOMOR METER PLN20: " & vbCrLf & "123456789012. CETAK STRUK?", Jawab("No"))
        ' The test reads the new row from index 0 and checks that the count grew by exactly one.
        Dim k As String() = Kolom(Ui(Function() Forms.FrmTrxPulsaElektrik.LVTrxPulsaElektrik.Items(0)))
        Assert.Equal(sebelum + 1, Ui(Function() Forms.FrmTrxPulsaElektrik.LVTrxPulsaElektrik.Items.Count))
        ' Cells 7 to 13 hold customer name, kWh, tariff, nominal 20000, admin 2000 and price 20000
        ' + 2000 = 22000.
        Assert.Equal({"PLN20", "123456789012", "Sukses", "BUDI SANTOSO", "13.84", "R1/1300", "20000", "2000", "22000"}, {k(3), k(4), k(5), k(7), k(9), k(10), k(11), k(12), k(13)})
        ' The token in cell 6 is five groups of four digits.
        Assert.Matches("^\d{4}-\d{4}-\d{4}-\d{4}-\d{4}$", k(6))
    End Sub

    <Fact>
    Public Sub VoucherGame_OK_BalasanMenambahBarisDenganKodeVoucher()
        PastikanXMPP()
        Ui(Sub() Aplikasi.FEP.btnVoucherGame.PerformClick())
        Dim nomor As String = NomorBaru()
        Assert.StartsWith("Anda akan menjual voucher Garena 10.000 (GR10)", Beli(Function() Forms.VoucherGame, "GR10", nomor))
        Tunggu(Function() Transaksi(nomor) IsNot Nothing, "the row")
        Dim k As String() = Kolom(Transaksi(nomor))
        Assert.Equal({"GR10", "Sukses", "Garena 10.000 ", "11000"}, {k(3), k(5), k(7), k(13)})
        ' The voucher code in cell 8 is sixteen digits.
        Assert.Matches("^\d{16}$", k(8))
    End Sub

    <Fact>
    Public Sub PenjualanSamaDenganCounterSamaHariIniDitolakPusat()
        PastikanXMPP()
        Ui(Sub() Aplikasi.FEP.btnPulsaElektrik.PerformClick())
        Dim nomor As String = NomorBaru()
        ' The same product to the same number twice: the first must produce a row, and the second
        ' is refused with the center's message.
        Beli(Function() Forms.PulsaElektrik, "SA5", nomor)
        Tunggu(Function() Transaksi(nomor) IsNot Nothing, "the first sale")
        Beli(Function() Forms.PulsaElektrik, "SA5", nomor)
        Assert.StartsWith("Transaksi SA5 untuk " & nomor & " SUDAH PERNAH TERJADI PADA ", Jawab("OK"))
    End Sub

    <Fact>
    Public Sub MeterTakDikenalMenjadiBarisMerahDanPesan()
        PastikanXMPP()
        Ui(Sub() Aplikasi.FEP.btnListrikPrabayar.PerformClick())
        Beli(Function() Forms.ListrikPrabayar, "PLN50", "999999999999")
        Assert.Equal("Nomor/ID pelanggan 999999999999 salah/tidak terdaftar/sudah expired/bukan pelanggan Token", Jawab("OK"))
        Dim baris As ListViewItem = Transaksi("999999999999")
        ' A failed sale still adds a row, with status Gagal_NomorSalah, the reason in cell 16, and
        ' red text.
        Assert.Equal({"Gagal_NomorSalah", "Nomor pelanggan salah"}, {Kolom(baris)(5), Kolom(baris)(16)})
        Assert.Equal(Color.Red, Ui(Function() baris.ForeColor))
        ' The token number of a VSN the center sends goes into the VSN column.
        Dim noTrx As String = NoTrxBaru()
        ' A reply is injected as if from the center, carrying a VSN of '1111-2222 KWH: 13.8'. Only
        ' the token part 1111-2222 must land in cell 6.
        KirimDariPusat(Balasan(12, "NoTrx", noTrx, "TglWkt", Waktu(Now), "KodeProduk", "PLN20", "NoPonsel", "123412341234", "VSN", "1111-2222 KWH: 13.8"))
        ' The reply raises a message box, which is dismissed before the row is read.
        Jawab("OK")
        Assert.Equal("1111-2222", Kolom(BarisNoTrx(noTrx))(6))
    End Sub

    <Fact>
    Public Sub PINSalahDitolakPusat()
        PastikanXMPP()
        ' A wrong PIN is set directly; the Finally block restores 1234 for later tests.
        Ui(Sub() LanneMex.FPEMod.PINTrx = "9999")
        Try
            Ui(Sub() Aplikasi.FEP.btnVoucherGame.PerformClick())
            Beli(Function() Forms.VoucherGame, "GG10", NomorBaru())
            Assert.Equal("PIN transaksi yang Anda masukkan salah.", Jawab("OK"))
        Finally
            Ui(Sub() LanneMex.FPEMod.PINTrx = "1234")
        End Try
    End Sub
End Class
