''' <summary>
''' Covers connection setup and the start/stop cycle over XMPP and over YMSG. The tests save account
''' settings from the connection dialogs, choose a protocol, log in with right and wrong passwords,
''' and log out. Each test begins with Sesi.Putus so that no session is open. Settings a test
''' changes (the XMPP password, the KoneksiXMPP switch, the YMSG password) are set back in Finally
''' blocks, leaving the shared application on XMPP with the password 'rahasia'.
''' </summary>
<Collection("Aplikasi")>
Public Class UjiKoneksi
    <Fact>
    Public Sub KoneksiXMPP_OK_MenyimpanAkunDanMenawarkanKoneksi()
        Sesi.Putus()
        ' Klik is used because the menu item opens the dialog modally.
        Klik(Sub() Aplikasi.FEP.XMPPJabberToolStripMenuItem.PerformClick())
        Tunggu(Function() Forms.KoneksiXMPP.Visible, "KoneksiXMPP")
        Klik(Sub()
                 Forms.KoneksiXMPP.tbJID.Text = "outlet@localhost"
                 Forms.KoneksiXMPP.tbJPWD.Text = "rahasia"
                 Forms.KoneksiXMPP.tbNama.Text = "Outlet Satu"
                 Forms.KoneksiXMPP.tbPIN.Text = "1234"
                 Forms.KoneksiXMPP.OK_Button.PerformClick()
             End Sub)
        ' Answering No saves the account without connecting.
        Assert.Equal("Mulai koneksi sekarang?", Jawab("No"))
        ' Order of simpan: 0 JID, 1 password, 2 outlet name, 3 PIN, 4 KoneksiXMPP as text.
        Dim simpan As String() = Ui(Function() New String() {LanneMex.My.MySettings.Default.JID, LanneMex.My.MySettings.Default.JPassword,
                                                             LanneMex.My.MySettings.Default.namaoutlet, LanneMex.My.MySettings.Default.pintrx, CStr(LanneMex.My.MySettings.Default.KoneksiXMPP)})
        ' Only the plain fields are compared here; the protected ones are checked below.
        Assert.Equal({"outlet@localhost", "Outlet Satu", "True"}, {simpan(0), simpan(2), simpan(4)})
        ' The password and the PIN are saved protected, and read back as typed.
        Assert.DoesNotContain("rahasia", simpan(1))
        Assert.NotEqual("1234", simpan(3))
        ' The reopened password box and FPEMod.PINTrx must both give back the typed values.
        Assert.Equal({"rahasia", "1234"}, Ui(Function() {Forms.KoneksiXMPP.tbJPWD.Text, LanneMex.FPEMod.PINTrx}))
        Assert.False(Ui(Function() Forms.KoneksiXMPP.Visible))
        Assert.False(BatalSaatAplikasiKeluar(Function() Forms.KoneksiXMPP))
        Assert.Equal("Start", Ui(Function() Aplikasi.FEP.TSStart.Text))
        ' Reaching Online with the saved password shows that it is read back correctly from its
        ' protected form.
        Ui(Sub() Aplikasi.FEP.TSStart.PerformClick())
        Tunggu(Function() Aplikasi.FEP.tsClientState.Text = "Online", "a session with the saved password")
        Sesi.Putus()
    End Sub

    <Fact>
    Public Sub PilihKoneksi_MembukaPengaturanYangDipilih()
        ' Show goes through Klik because the chooser is then handled by the steps below.
        Klik(Sub() Forms.dialPilihKoneksi.Show())
        Tunggu(Function() Forms.dialPilihKoneksi.Visible, "dialPilihKoneksi")
        Ui(Sub() Forms.dialPilihKoneksi.btnYMSG.PerformClick())
        Tunggu(Function() Forms.KoneksiYMSG.Visible, "KoneksiYMSG")
        Ui(Sub()
               ' KoneksiYMSG is closed before XMPP is chosen, and KoneksiXMPP before Cancel hides
               ' the chooser.
               Forms.KoneksiYMSG.Close()
               Forms.dialPilihKoneksi.btnXMPP.PerformClick()
           End Sub)
        Tunggu(Function() Forms.KoneksiXMPP.Visible, "KoneksiXMPP")
        Ui(Sub()
               Forms.KoneksiXMPP.Close()
               Forms.dialPilihKoneksi.Cancel_Button.PerformClick()
           End Sub)
        Assert.False(Ui(Function() Forms.dialPilihKoneksi.Visible))
    End Sub

    <Fact>
    Public Sub StartStop_XMPP_MasukMemintaSaldoDanProdukLaluKeluar()
        Sesi.Putus()
        Ui(Sub() Aplikasi.FEP.TSStart.PerformClick())
        ' Both the client and the server status must read Online.
        Tunggu(Function() Aplikasi.FEP.tsClientState.Text = "Online" AndAlso Aplikasi.FEP.TsServerState.Text = "Online", "Online")
        Assert.Equal("Stop", Ui(Function() Aplikasi.FEP.TSStart.Text))
        ' After login the balance gets an 'Rp ' value and the product combos fill, with six PLN
        ' tokens.
        Tunggu(Function() Aplikasi.FEP.TSSaldo.Text.StartsWith("Rp ") AndAlso Forms.PulsaElektrik.cbProduk.Items.Count > 0 AndAlso Forms.ListrikPrabayar.cbProduk.Items.Count = 6, "balance and products")
        Assert.True(Ui(Function() Forms.FrmTrxPulsaElektrik.Visible))
        Ui(Sub() Aplikasi.FEP.TSStart.PerformClick())
        ' Stopping takes effect at once: the three labels are asserted right after the click, with
        ' no wait.
        Assert.Equal({"Offline", "Offline", "Start"}, Ui(Function() {Aplikasi.FEP.tsClientState.Text, Aplikasi.FEP.TsServerState.Text, Aplikasi.FEP.TSStart.Text}))
    End Sub

    <Fact>
    Public Sub Start_XMPP_SandiSalahTidakMasukDanStopKembaliOffline()
        Sesi.Putus()
        ' A wrong password is put into the settings before Start.
        Ui(Sub() LanneMex.My.MySettings.Default.JPassword = "salah")
        Try
            Ui(Sub() Aplikasi.FEP.TSStart.PerformClick())
            ' A failed login gives no state to wait for, so the test sleeps three seconds and then
            ' checks that Online was never reached.
            Threading.Thread.Sleep(3000)
            Assert.NotEqual("Online", Ui(Function() Aplikasi.FEP.tsClientState.Text))
            ' A second click on TSStart must reset both states to Offline and the caption to
            ' Start.
            Ui(Sub() Aplikasi.FEP.TSStart.PerformClick())
            Assert.Equal({"Offline", "Offline", "Start"}, Ui(Function() {Aplikasi.FEP.tsClientState.Text, Aplikasi.FEP.TsServerState.Text, Aplikasi.FEP.TSStart.Text}))
        Finally
            Ui(Sub() LanneMex.My.MySettings.Default.JPassword = "rahasia")
        End Try
    End Sub

    <Fact>
    Public Sub KoneksiYMSG_StartStop_MasukMemintaSaldoDanProdukLaluKeluar()
        Sesi.Putus()
        Try
            Klik(Sub() Aplikasi.FEP.YahooMessangerToolStripMenuItem.PerformClick())
            Tunggu(Function() Forms.KoneksiYMSG.Visible, "KoneksiYMSG")
            Ui(Sub()
                   ' The balance, the voucher-game list and its combo are emptied so that the
                   ' checks below pass only on data received over YMSG.
                   Aplikasi.FEP.TSSaldo.Text = ""
                   Aplikasi.FEP.ListProdukVoucherGame.Clear()
                   Forms.VoucherGame.cbProduk.Items.Clear()
               End Sub)
            Klik(Sub()
                     Forms.KoneksiYMSG.tbYMID.Text = "outlet1"
                     Forms.KoneksiYMSG.tbYMPWD.Text = "rahasia"
                     Forms.KoneksiYMSG.OK_Button.PerformClick()
                 End Sub)
            ' Answering Yes starts the YMSG connection straight from the dialog.
            Assert.Equal("Mulai koneksi sekarang?", Jawab("Yes"))
            Tunggu(Function() Aplikasi.FEP.tsClientState.Text = "Online" AndAlso Aplikasi.FEP.TsServerState.Text = "Online", "Online")
            Tunggu(Function() Forms.VoucherGame.cbProduk.Items.Count > 0, "products over YMSG")
            Tunggu(Function() Aplikasi.FEP.TSSaldo.Text.StartsWith("Rp "), "balance over YMSG")
            ' A YMSG login leaves a non-empty YToken in the settings.
            Assert.NotEqual("", Ui(Function() LanneMex.My.MySettings.Default.YToken))
            Ui(Sub() Aplikasi.FEP.TSStart.PerformClick())
            Tunggu(Function() Aplikasi.FEP.tsClientState.Text = "Offline" AndAlso Aplikasi.FEP.TsServerState.Text = "Offline" AndAlso Aplikasi.FEP.TSStart.Text = "Start", "Offline")
        Finally
            Sesi.Putus()
            ' The dialog switched the application to YMSG; this restores XMPP for the tests that
            ' follow.
            Ui(Sub() LanneMex.My.MySettings.Default.KoneksiXMPP = True)
        End Try
    End Sub

    <Fact>
    Public Sub Start_YMSG_SandiSalahTetapOffline()
        Sesi.Putus()
        Try
            Ui(Sub()
                   LanneMex.My.MySettings.Default.KoneksiXMPP = False
                   ' Both YToken and YMPWD are changed, so this login has neither the earlier
                   ' token nor the right password.
                   Aplikasi.FEP.YMSG_.YToken = ""
                   Aplikasi.FEP.YMSG_.YMPWD = "salah"
                   Aplikasi.FEP.TSStart.PerformClick()
               End Sub)
            ' As with the XMPP case, the test sleeps and then checks that nothing left Offline.
            Threading.Thread.Sleep(3000)
            Assert.Equal({"Offline", "Offline", "Start"}, Ui(Function() {Aplikasi.FEP.tsClientState.Text, Aplikasi.FEP.TsServerState.Text, Aplikasi.FEP.TSStart.Text}))
        Finally
            Ui(Sub()
                   Aplikasi.FEP.YMSG_.YMPWD = "rahasia"
                   LanneMex.My.MySettings.Default.KoneksiXMPP = True
               End Sub)
        End Try
    End Sub
End Class
