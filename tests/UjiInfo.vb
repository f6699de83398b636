Imports System.IO

<Collection("Aplikasi")>
Public Class UjiInfo
    ''' <summary>
    ''' GetFullPath collapses the '..' parts once, when the class is first used.
    ''' </summary>
    Private Shared ReadOnly FolderBerita As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs", "news"))

    Private Shared Function TeksBerjalan() As String
        Return Ui(Function() Aplikasi.FEP.teksRunning)
    End Function

    <Fact>
    Public Sub TeksBerjalan_MemuatBeritaDanBerhentiSaatDisentuh()
        Dim berita As String = File.ReadAllText(Path.Combine(FolderBerita, "newinfo.php"))
        ' When teksRunning is a rotation of the full text, doubling it makes ProtoTeksRunning
        ' followed by the news appear whole even if the current scroll position splits it across
        ' the end.
        Tunggu(Function() (Aplikasi.FEP.teksRunning & Aplikasi.FEP.teksRunning).Contains(Aplikasi.FEP.ProtoTeksRunning & berita), "the news in the running text")
        ' What Mono raises for a mouse resting on the running text and leaving it: MouseHover of
        ' the ToolStripTextBox's TextBox, then MouseLeave of the ToolStripTextBox.
        Dim sentuh As Reflection.MethodInfo = GetType(Control).GetMethod("OnMouseHover", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        ' Both methods are protected, hence NonPublic Or Instance. OnMouseHover is taken from
        ' Control and OnMouseLeave from ToolStripItem, matching the two objects they are invoked
        ' on.
        Dim tinggal As Reflection.MethodInfo = GetType(ToolStripItem).GetMethod("OnMouseLeave", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Ui(Sub() sentuh.Invoke(Aplikasi.FEP.tbRunningText.TextBox, {EventArgs.Empty}))
        ' The text is sampled, and 600 ms later it must be unchanged, showing the scrolling
        ' stopped while hovered.
        Dim diam As String = TeksBerjalan()
        Threading.Thread.Sleep(600)
        Assert.Equal(diam, TeksBerjalan())
        Ui(Sub() tinggal.Invoke(Aplikasi.FEP.tbRunningText, {EventArgs.Empty}))
        ' After the leave event the text must move on from the frozen value.
        Tunggu(Function() Aplikasi.FEP.teksRunning <> diam, "the running text again")
    End Sub

    <Fact>
    Public Sub CekPembaruan_MembandingkanVersiDenganSitus()
        Assert.Equal({"Versi 1.0.0.0 adalah versi terbaru.", "False"}, Ui(Function() {Forms.DCheckForUpdate.lblHasil.Text, CStr(Forms.DCheckForUpdate.Visible)}))
        Dim versi As String = Path.Combine(FolderBerita, "version.php")
        Try
            ' The trailing vbLf matches the format the Finally block writes back.
            File.WriteAllText(versi, "9.1.0.0" & vbLf)
            ' The click handler is called directly with the main form as sender; a newer version
            ' makes the dialog show itself.
            Ui(Sub() Forms.DCheckForUpdate.btnCheck_Click(Aplikasi.FEP, EventArgs.Empty))
            Tunggu(Function() Forms.DCheckForUpdate.Visible, "the dialog brought up by a newer version")
            Assert.Equal("Versi baru 9.1.0.0 tersedia.", Ui(Function() Forms.DCheckForUpdate.lblHasil.Text))
        Finally
            File.WriteAllText(versi, "1.0.0.0" & vbLf)
        End Try
        Ui(Sub() Forms.DCheckForUpdate.Close())
        ' Opening the dialog from the menu and clicking Check compares against the restored
        ' version file.
        Ui(Sub() Aplikasi.FEP.CheckForToolStripMenuItem.PerformClick())
        Assert.Equal("1.0.0.0", Ui(Function() Forms.DCheckForUpdate.lblVersiTerpasang.Text))
        Ui(Sub() Forms.DCheckForUpdate.btnCheck.PerformClick())
        Tunggu(Function() Forms.DCheckForUpdate.lblHasil.Text = "Versi 1.0.0.0 adalah versi terbaru.", "the comparison")
        Ui(Sub() Forms.DCheckForUpdate.Close())
    End Sub

    <Fact>
    Public Sub SitusMati_TeksBawaanTetapBerjalanDanCekPembaruanMemberitahu()
        Dim berkasPid As String = "/tmp/lannemex-hosts/news.pid"
        ' The news server's process id is read from the pid file and the process killed, so the
        ' site is unreachable.
        Process.GetProcessById(CInt(File.ReadAllText(berkasPid).Trim())).Kill()
        Try
            Threading.Thread.Sleep(500)
            Ui(Sub()
                   ' The running text is reset to its default, then the private WhttpInfoGetInfo
                   ' is invoked by reflection to fetch news while the site is down.
                   Aplikasi.FEP.teksRunning = Aplikasi.FEP.ProtoTeksRunning
                   GetType(LanneMex.FrmTrxPulsaElektrik).GetMethod("WhttpInfoGetInfo", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Forms.FrmTrxPulsaElektrik, Nothing)
                   Aplikasi.FEP.CheckForToolStripMenuItem.PerformClick()
                   Forms.DCheckForUpdate.btnCheck.PerformClick()
               End Sub)
            Tunggu(Function() Forms.DCheckForUpdate.lblHasil.Text = "Situs pembaruan tidak dapat dihubungi.", "the unreachable site")
            ' The failure must not raise a message box. The running text keeps the default's
            ' length and still scrolls.
            Assert.False(AdaKotakPesan())
            Assert.Equal(Ui(Function() Aplikasi.FEP.ProtoTeksRunning.Length), TeksBerjalan().Length)
            Dim teks As String = TeksBerjalan()
            Tunggu(Function() Aplikasi.FEP.teksRunning <> teks, "the default text scrolling")
            Ui(Sub() Forms.DCheckForUpdate.Close())
        Finally
            Process.Start("sh", "-c 'nohup busybox httpd -f -p 127.0.0.1:80 -h " & FolderBerita & " >/dev/null 2>&1 & echo $! > " & berkasPid & "'").WaitForExit()
        End Try
    End Sub

    <Fact>
    Public Sub About_MenampilkanInfoProgram()
        Ui(Sub() Aplikasi.FEP.AboutToolStripMenuItem.PerformClick())
        Assert.Equal({"LanneMex", "Versi 1.0.0.0", "Copyright © LanneMex"}, Ui(Function() {Forms.AboutBox.LabelTitle.Text, Forms.AboutBox.LabelVersion.Text, Forms.AboutBox.LabelCopyright.Text}))
        Assert.StartsWith("Aplikasi loket pulsa elektrik", Ui(Function() Forms.AboutBox.TextBoxDescription.Text))
        Ui(Sub() Forms.AboutBox.OKButton.PerformClick())
        Assert.False(Ui(Function() Forms.AboutBox.Visible))
    End Sub
End Class
