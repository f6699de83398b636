''' <summary>
''' Checks deposit transfers and the day's lists. A transfer from TransaksiTransfer adds a row to
''' FrmTransfer and updates the balance, while bad input and center rejections give messages. Moving
''' the date picker of the transfer list or of the transaction grid away from today empties it, and
''' moving it back fetches the day again. Transfer fills the form with the first counter, submits,
''' answers the confirmation with Yes and returns its text; BarisTransfer reads every transfer row
''' as cell strings. UjiLewatYMSG repeats a transfer and a bill payment with the application on
''' YMSG, restoring XMPP in Finally.
''' </summary>
<Collection("Aplikasi")>
Public Class UjiTransfer
    Private Function Transfer(ByVal nomor As String, ByVal jumlah As String) As String
        Ui(Sub() Aplikasi.FEP.btnTranfer.PerformClick())
        Klik(Sub()
                 Forms.TransaksiTransfer.tbNoTujuan.Text = nomor
                 Forms.TransaksiTransfer.tbJumlah.Text = jumlah
                 ' Counter index 0 gives rows of type 'T'; the YMSG test picks index 1 and gets
                 ' 'T2'.
                 Forms.TransaksiTransfer.cbCounter.SelectedIndex = 0
                 Forms.TransaksiTransfer.OK_Button.PerformClick()
             End Sub)
        Return Jawab("Yes")
    End Function

    Private Function BarisTransfer() As String()()
        Return Ui(Function() Forms.FrmTransfer.LVTrxTransfer.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text).ToArray()).ToArray())
    End Function

    <Fact>
    Public Sub TransferDeposit_BalasanMenambahBarisDanSaldo()
        PastikanXMPP()
        Dim tataLetak As Integer = 0
        ' Each Layout event of FrmTransfer is counted, to detect layout that keeps repeating.
        Ui(Sub() AddHandler Forms.FrmTransfer.Layout, Sub() tataLetak += 1)
        Dim sebelum As Integer = BarisTransfer().Length
        Assert.Equal("Anda akan melakukan transfer deposit senilai 50000 untuk nomor tujuan 081298765432. Lanjutkan?", Transfer("081298765432", "50000"))
        Assert.True(Ui(Function() Forms.FrmTransfer.Visible AndAlso Forms.FrmTransfer.Panel3.Controls.Contains(Forms.TransaksiTransfer)))
        Tunggu(Function() BarisTransfer().Length = sebelum + 1, "the transfer row")
        Dim k As String() = BarisTransfer().Last()
        ' Cells used: 2 counter type, 3 amount with ',' grouping, 4 destination, 5 destination
        ' name.
        Assert.Equal({"T", "50,000", "081298765432", "Outlet Dua"}, {k(2), k(3), k(4), k(5)})
        ' Commas are stripped from cell 6 because Val stops at a comma: Val("1,000") gives 1.
        Tunggu(Function() Aplikasi.FEP.TSSaldo.Text = Format(Val(k(6).Replace(",", "")), "Rp ###,###"), "the new balance")
        ' The window is laid out once, not again and again (which freezes the screen).
        Dim tataLetakSelesai As Integer = tataLetak
        ' The count must not change during half a second after the transfer settles.
        Threading.Thread.Sleep(500)
        Assert.Equal(tataLetakSelesai, tataLetak)
        ' Back to a purchase: the day's grid fills the main window again.
        Ui(Sub() Aplikasi.FEP.btnPulsaElektrik.PerformClick())
        ' The purchase grid must be at least as wide as the MDI client area.
        Assert.True(Ui(Function() Forms.FrmTrxPulsaElektrik.Width >= Aplikasi.FEP.Controls.OfType(Of MdiClient)().First().ClientSize.Width))
    End Sub

    <Fact>
    Public Sub TransferKeNomorTakDikenalAtauMelebihiSaldoDitolak()
        PastikanXMPP()
        Ui(Sub() Aplikasi.FEP.btnTranfer.PerformClick())
        Klik(Sub()
                 ' A four-digit destination is rejected.
                 Forms.TransaksiTransfer.tbNoTujuan.Text = "0812"
                 Forms.TransaksiTransfer.OK_Button.PerformClick()
             End Sub)
        Assert.Equal("Nomor tujuan transfer belum benar.", Jawab("OK"))
        Klik(Sub()
                 Forms.TransaksiTransfer.tbNoTujuan.Text = "081298765432"
                 ' An amount with a '.' separator is rejected, so only plain digits are accepted.
                 Forms.TransaksiTransfer.tbJumlah.Text = "1.000"
                 Forms.TransaksiTransfer.OK_Button.PerformClick()
             End Sub)
        Assert.Equal("Jumlah transfer belum benar.", Jawab("OK"))
        Klik(Sub()
                 Forms.TransaksiTransfer.tbJumlah.Text = "1000"
                 ' Index -1 leaves no counter selected.
                 Forms.TransaksiTransfer.cbCounter.SelectedIndex = -1
                 Forms.TransaksiTransfer.OK_Button.PerformClick()
             End Sub)
        Assert.Equal("Anda belum menentukan counter transaksi.", Jawab("OK"))
        ' These inputs pass the form's checks and the confirmation; the center then refuses them.
        Transfer("081200000000", "1000")
        Assert.Equal("Nomor 081200000000 tidak terdaftar.", Jawab("OK"))
        Transfer("081298765432", "900000000")
        Assert.StartsWith("Saldo Anda tidak mencukupi untuk melakukan transaksi ini. Saldo Anda: ", Jawab("OK"))
    End Sub

    <Fact>
    Public Sub TransferHariIni_DiambilUlangSaatTanggalBerganti()
        PastikanXMPP()
        Transfer("081298765432", "1000")
        Tunggu(Function() BarisTransfer().Any(Function(k) k(3) = "1,000"), "the transfer row")
        ' After moving to yesterday and waiting one second the list must be empty; back to today,
        ' the earlier 1,000 transfer must return.
        Ui(Sub() Forms.FrmTransfer.DateTimePicker1.Value = Today.AddDays(-1))
        Threading.Thread.Sleep(1000)
        Assert.Empty(BarisTransfer())
        Ui(Sub() Forms.FrmTransfer.DateTimePicker1.Value = Today)
        Tunggu(Function() BarisTransfer().Any(Function(k) k(3) = "1,000"), "today's transfers")
    End Sub

    <Fact>
    Public Sub TransaksiHariIni_DiambilUlangSaatTanggalBerganti()
        PastikanXMPP()
        Ui(Sub() Aplikasi.FEP.btnPulsaElektrik.PerformClick())
        Dim nomor As String = NomorBaru()
        Beli(Function() Forms.PulsaElektrik, "SA20", nomor)
        Tunggu(Function() Transaksi(nomor) IsNot Nothing, "the sale")
        Ui(Sub() Forms.FrmTrxPulsaElektrik.DateTimePicker1.Value = Today.AddDays(-1))
        Threading.Thread.Sleep(1000)
        ' On yesterday's date the grid is empty.
        Assert.Equal(0, Ui(Function() Forms.FrmTrxPulsaElektrik.LVTrxPulsaElektrik.Items.Count))
        Ui(Sub() Forms.FrmTrxPulsaElektrik.DateTimePicker1.Value = Today)
        Tunggu(Function() Transaksi(nomor) IsNot Nothing, "today's transactions")
        Dim k As String() = Kolom(Transaksi(nomor))
        ' After the refetch the status reads 'SUKSES' in capitals, unlike the 'Sukses' of a row
        ' added from a live reply.
        Assert.Equal({"Topup", "SA20", "SUKSES", "Telkomsel 20000 ", "21500"}, {k(2), k(3), k(5), k(7), k(13)})
    End Sub
End Class

''' <summary>
''' Runs a transfer and a bill payment with KoneksiXMPP off, so both go over YMSG.
''' </summary>
<Collection("Aplikasi")>
Public Class UjiLewatYMSG
    <Fact>
    Public Sub LewatYMSG_TransferDanBayarTagihanTerkirim()
        Sesi.Putus()
        Try
            Ui(Sub()
                   LanneMex.My.MySettings.Default.KoneksiXMPP = False
                   Aplikasi.FEP.YMSG_.YMPWD = "rahasia"
                   Aplikasi.FEP.TSStart.PerformClick()
               End Sub)
            Tunggu(Function() Aplikasi.FEP.tsClientState.Text = "Online", "a YMSG session")
            Ui(Sub() Aplikasi.FEP.btnTranfer.PerformClick())
            Klik(Sub()
                     Forms.TransaksiTransfer.tbNoTujuan.Text = "081298765432"
                     Forms.TransaksiTransfer.tbJumlah.Text = "2000"
                     ' Counter index 1 gives transfer rows of type 'T2', which the check below
                     ' looks for.
                     Forms.TransaksiTransfer.cbCounter.SelectedIndex = 1
                     Forms.TransaksiTransfer.OK_Button.PerformClick()
                 End Sub)
            Jawab("Yes")
            Tunggu(Function() Forms.FrmTransfer.LVTrxTransfer.Items.Cast(Of ListViewItem)().Any(Function(i) i.SubItems(2).Text = "T2" AndAlso i.SubItems(3).Text = "2,000"), "the transfer over YMSG")
            Ui(Sub()
                   Forms.FrmTrxPulsaElektrik.btnClear.PerformClick()
                   Aplikasi.FEP.btnTagihanRekening.PerformClick()
                   Forms.Tagihan_Rekening.tbNoPelanggan.Text = "8888801234567890"
                   ' A BPJSKS bill is looked up after the payment list is cleared.
                   PilihProduk(Forms.Tagihan_Rekening.cbProduk, "BPJSKS")
                   Forms.Tagihan_Rekening.OK_Button.PerformClick()
               End Sub)
            Tunggu(Function() Forms.FrmTrxPulsaElektrik.lvPayment.Items.Count = 1, "the bill over YMSG")
            Klik(Sub()
                     ' 332500 is paid against this bill.
                     Forms.FrmTrxPulsaElektrik.tbBayar.Text = "332500"
                     Forms.FrmTrxPulsaElektrik.BtnPayAll.PerformClick()
                 End Sub)
            Jawab("Yes")
            Assert.Equal("SUKSES: PEMBAYARAN BPJSKS: " & vbCrLf & "8888801234567890", Jawab("No"))
        Finally
            Sesi.Putus()
            ' The Finally block closes the session and turns XMPP back on for later tests.
            Ui(Sub() LanneMex.My.MySettings.Default.KoneksiXMPP = True)
        End Try
    End Sub
End Class
