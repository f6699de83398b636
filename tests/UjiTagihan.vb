''' <summary>
''' Checks bill payments. A bill is looked up and all bills are paid with change; a missing bill and
''' too little money give messages. Removing and clearing bills recompute the total. CekTagihan
''' opens the bill form, enters the id, picks the product and submits in one Ui call, and the bill
''' then appears in lvPayment of the purchase window. Tests clear that list first, since bills left
''' by another test would change the totals.
''' </summary>
<Collection("Aplikasi")>
Public Class UjiTagihan
    Private Sub CekTagihan(ByVal kode As String, ByVal id As String)
        Ui(Sub()
               Aplikasi.FEP.btnTagihanRekening.PerformClick()
               Forms.Tagihan_Rekening.tbNoPelanggan.Text = id
               PilihProduk(Forms.Tagihan_Rekening.cbProduk, kode)
               Forms.Tagihan_Rekening.OK_Button.PerformClick()
           End Sub)
    End Sub

    <Fact>
    Public Sub TagihanRekening_CekLaluBayarSemuaDenganKembalian()
        PastikanXMPP()
        Ui(Sub() Forms.FrmTrxPulsaElektrik.btnClear.PerformClick())
        CekTagihan("PLN", "538711223344")
        Tunggu(Function() Forms.FrmTrxPulsaElektrik.lvPayment.Items.Count = 1, "the bill")
        ' The total is 155,000, and the purchase window switches to its payment tab.
        Assert.Equal({"155,000", "TabPembayaran"}, Ui(Function() {Forms.FrmTrxPulsaElektrik.lblTotalTransaksi.Text, Forms.FrmTrxPulsaElektrik.TabControl1.SelectedTab.Name}))
        ' The bill's detail text is in the second cell.
        Assert.Contains("Nama            : AHMAD YANI", Ui(Function() Forms.FrmTrxPulsaElektrik.lvPayment.Items(0).SubItems(1).Text))
        Ui(Sub() Forms.FrmTrxPulsaElektrik.tbBayar.Text = "200000")
        ' Change is 200000 − 155000 = 45,000.
        Assert.Equal("45,000", Ui(Function() Forms.FrmTrxPulsaElektrik.lblKembalian.Text))
        Klik(Sub() Forms.FrmTrxPulsaElektrik.BtnPayAll.PerformClick())
        ' Yes confirms the payment; the success message then offers a receipt, declined with No.
        Assert.Equal("Anda akan melakukan pembayaran dengan total Rp.155,000. Lanjutkan?", Jawab("Yes"))
        Assert.Equal("SUKSES: PEMBAYARAN PLN: " & vbCrLf & "538711223344", Jawab("No"))
        Dim k As String() = Kolom(Transaksi("538711223344"))
        ' Cells 11 to 13 hold bill 152500, admin 2500 and total 152500 + 2500 = 155000.
        Assert.Equal({"PPOB-Pay", "PLN", "SUKSES", "AHMAD YANI", "DES2026", "152500", "2500", "155000"}, {k(2), k(3), k(5), k(7), k(8), k(11), k(12), k(13)})
        ' A paid bill leaves the payment list.
        Assert.Equal(0, Ui(Function() Forms.FrmTrxPulsaElektrik.lvPayment.Items.Count))
        ' On a machine that groups with "." the total and the change read the same. (A call runs
        ' under the culture of the thread that makes it.)
        Dim budaya As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Try
            ' DefaultThreadCurrentCulture covers threads that have not set a culture of their own,
            ' and the test thread is set as well.
            Globalization.CultureInfo.DefaultThreadCurrentCulture = New Globalization.CultureInfo("id-ID")
            Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.DefaultThreadCurrentCulture
            CekTagihan("PDAMPDG", "0100234")
            Tunggu(Function() Forms.FrmTrxPulsaElektrik.lvPayment.Items.Count = 1, "the bill under id-ID")
            ' The paid amount is typed with '.' grouping, as an id-ID user would.
            Ui(Sub() Forms.FrmTrxPulsaElektrik.tbBayar.Text = "100.000")
            ' The total is 89.500, and 100000 − 89500 gives change of 10.500.
            Assert.Equal({"89.500", "10.500"}, Ui(Function() {Forms.FrmTrxPulsaElektrik.lblTotalTransaksi.Text, Forms.FrmTrxPulsaElektrik.lblKembalian.Text}))
        Finally
            ' Both culture settings are put back even if an assert fails, so later tests format
            ' with ','.
            Globalization.CultureInfo.DefaultThreadCurrentCulture = Nothing
            Threading.Thread.CurrentThread.CurrentCulture = budaya
            Ui(Sub() Forms.FrmTrxPulsaElektrik.btnClear.PerformClick())
        End Try
    End Sub

    <Fact>
    Public Sub TagihanTidakAdaDiberitahukan()
        PastikanXMPP()
        CekTagihan("PLN", "111111111111")
        Assert.Equal("Saat ini belum ada data tagihan PLN untuk pelanggan 111111111111.", Jawab("OK"))
    End Sub

    <Fact>
    Public Sub UangKurangDitolak_HapusDanBersihkanMenghitungUlangTotal()
        PastikanXMPP()
        Ui(Sub() Forms.FrmTrxPulsaElektrik.btnClear.PerformClick())
        CekTagihan("TELKOM", "0751123456")
        CekTagihan("PDAMPDG", "0100234")
        Tunggu(Function() Forms.FrmTrxPulsaElektrik.lvPayment.Items.Count = 2, "two bills")
        ' 307,000 is both bills; with PDAM at 89,500 the TELKOM bill is 217,500.
        Assert.Equal("307,000", Ui(Function() Forms.FrmTrxPulsaElektrik.lblTotalTransaksi.Text))
        Klik(Sub()
                 Forms.FrmTrxPulsaElektrik.tbBayar.Text = "300000"
                 Forms.FrmTrxPulsaElektrik.BtnPayAll.PerformClick()
             End Sub)
        ' 300000 is below 307000, so the payment is refused.
        Assert.Equal("Jumlah uang tidak cukup untuk melakukan pembayaran.", Jawab("OK"))
        Ui(Sub()
               ' Removing the TELKOM bill leaves only PDAM and a total of 89,500.
               Forms.FrmTrxPulsaElektrik.lvPayment.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(1).Text.Contains("TELKOM")).Selected = True
               Forms.FrmTrxPulsaElektrik.HapusToolStripMenuItem.PerformClick()
           End Sub)
        Assert.Equal({"1", "89,500"}, Ui(Function() {CStr(Forms.FrmTrxPulsaElektrik.lvPayment.Items.Count), Forms.FrmTrxPulsaElektrik.lblTotalTransaksi.Text}))
        Ui(Sub() Forms.FrmTrxPulsaElektrik.btnClear.PerformClick())
        ' After clearing, the total label reads "0".
        Assert.Equal({"0", "0"}, Ui(Function() {CStr(Forms.FrmTrxPulsaElektrik.lvPayment.Items.Count), Forms.FrmTrxPulsaElektrik.lblTotalTransaksi.Text}))
    End Sub
End Class
