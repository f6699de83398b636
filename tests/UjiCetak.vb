Imports System.IO

<Collection("Aplikasi")>
Public Class UjiCetak
    ''' <summary>
    ''' The folder the printer named "PDF" writes its output to; the printer-settings test expects
    ''' that name.
    ''' </summary>
    Private Shared ReadOnly FolderPDF As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")

    Private Shared Function DaftarPDF() As String()
        ' An empty array when the folder does not exist yet lets Except work before the first
        ' print.
        Return If(Directory.Exists(FolderPDF), Directory.GetFiles(FolderPDF, "*.pdf"), New String() {})
    End Function

    ''' <summary>
    ''' Waits for the PDF that the printer writes for the next job and returns its text.
    ''' </summary>
    Private Shared Function TeksPDFBaru(ByVal sebelum As String()) As String
        Dim batas As DateTime = Now.AddSeconds(30)
        Do
            ' The first file that was not there before the print counts as the job's output.
            Dim baru As String = DaftarPDF().Except(sebelum).FirstOrDefault()
            If baru IsNot Nothing Then
                ' Gives the printer a moment to finish writing the file before it is read.
                Threading.Thread.Sleep(500)
                ' The trailing "-" makes pdftotext write to standard output, and -layout keeps the
                ' receipt's columns on their lines.
                Dim p As Process = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & baru & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                ' Standard output is read to the end before WaitForExit, so a full pipe cannot
                ' leave both processes waiting.
                Dim teks As String = p.StandardOutput.ReadToEnd()
                p.WaitForExit()
                Return teks
            End If
            If Now > batas Then Throw New TimeoutException("no PDF came out of the printer")
            Threading.Thread.Sleep(200)
        Loop
    End Function

    ''' <summary>
    ''' The paper index matches UkuranKertas, so 2 is A4_Dibagi_2; pratinjau chooses a print preview
    ''' instead of printing directly.
    ''' </summary>
    Private Shared Sub AturKertas(ByVal kertas As Integer, ByVal pratinjau As Boolean)
        Ui(Sub()
               LanneMex.My.MySettings.Default.KertasStruk = kertas
               LanneMex.My.MySettings.Default.ShowPrintPreview = pratinjau
           End Sub)
    End Sub

    <Fact>
    Public Sub CetakStruk_MenuKonteksMencetakStrukPulsaKePDF()
        PastikanXMPP()
        AturKertas(2, False)
        Ui(Sub() Aplikasi.FEP.btnPulsaElektrik.PerformClick())
        Dim nomor As String = NomorBaru()
        Beli(Function() Forms.PulsaElektrik, "SA10", nomor)
        ' The sale is found by the phone number in column 4.
        Tunggu(Function() Transaksi(nomor) IsNot Nothing, "the sale")
        Dim vsn As String = Kolom(Transaksi(nomor))(6)
        Dim sebelum As String() = DaftarPDF()
        Ui(Sub()
               Transaksi(nomor).Selected = True
               ' The context menu is shown over the grid before its item is clicked, as a right
               ' click would.
               Forms.FrmTrxPulsaElektrik.CM.Show(Forms.FrmTrxPulsaElektrik.LVTrxPulsaElektrik, New Point(5, 5))
               Forms.FrmTrxPulsaElektrik.ToolStripMenuItem1.PerformClick()
           End Sub)
        Dim teks As String = TeksPDFBaru(sebelum)
        Assert.Contains("STRUK PEMBELIAN PULSA", teks)
        Assert.Contains(nomor, teks)
        ' The VSN is printed in groups of four, so "12345678901234567890" must appear as "1234
        ' 5678 9012 3456 7890".
        Assert.Contains(String.Join(" ", Enumerable.Range(0, 5).Select(Function(i) vsn.Substring(4 * i, 4))), teks)
        Assert.Contains("TELKOMSEL 10000", teks)
        Assert.Contains("11,500", teks)
    End Sub

    <Fact>
    Public Sub CtrlP_MencetakStrukTokenDenganKodeTokennya()
        PastikanXMPP()
        AturKertas(0, False)
        Ui(Sub() Aplikasi.FEP.btnListrikPrabayar.PerformClick())
        Beli(Function() Forms.ListrikPrabayar, "PLN50", "543210987654")
        ' A second message box follows the purchase confirmation; No declines it, so the receipt
        ' comes only from Ctrl+P.
        Jawab("No")
        ' The new token sale is taken to be the grid's first row; column 6 holds its token code.
        Dim k As String() = Kolom(Ui(Function() Forms.FrmTrxPulsaElektrik.LVTrxPulsaElektrik.Items(0)))
        Dim sebelum As String() = DaftarPDF()
        Ui(Sub()
               Dim lv As ListView = Forms.FrmTrxPulsaElektrik.LVTrxPulsaElektrik
               lv.Items(0).Selected = True
               ' Chr(16) is the character Ctrl+P produces; OnKeyPress is protected, so it is
               ' reached through reflection.
               GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lv, {New KeyPressEventArgs(Chr(16))})
           End Sub)
        Dim teks As String = TeksPDFBaru(sebelum)
        Assert.Contains("STRUK PEMBELIAN TOKEN PLN PRABAYAR", teks)
        Assert.Contains("543210987654", teks)
        Assert.Contains("SITI AMINAH", teks)
        Assert.Contains(k(6), teks)
    End Sub

    <Fact>
    Public Sub StrukPembayaranTagihanDicetakSaatDitawarkan()
        PastikanXMPP()
        AturKertas(1, False)
        ' Everything here runs through Ui without waiting on a modal box, and the bill list is
        ' cleared first so that the count below can reach exactly one.
        Ui(Sub()
               Forms.FrmTrxPulsaElektrik.btnClear.PerformClick()
               Aplikasi.FEP.btnTagihanRekening.PerformClick()
               Forms.Tagihan_Rekening.tbNoPelanggan.Text = "538711223355"
               PilihProduk(Forms.Tagihan_Rekening.cbProduk, "PLN")
               Forms.Tagihan_Rekening.OK_Button.PerformClick()
           End Sub)
        Tunggu(Function() Forms.FrmTrxPulsaElektrik.lvPayment.Items.Count = 1, "the bill")
        Dim sebelum As String() = DaftarPDF()
        ' Klik, because paying opens message boxes that would block Ui.
        Klik(Sub()
                 Forms.FrmTrxPulsaElektrik.tbBayar.Text = "100500"
                 Forms.FrmTrxPulsaElektrik.BtnPayAll.PerformClick()
             End Sub)
        ' Paying brings up two questions in turn, and both are answered Yes before the receipt is
        ' printed.
        Jawab("Yes")
        Jawab("Yes")
        Dim teks As String = TeksPDFBaru(sebelum)
        Assert.Contains("STRUK PEMBAYARAN TAGIHAN LISTRIK", teks)
        Assert.Contains("DEWI LESTARI", teks)
        Assert.Contains("98,000", teks)
        Assert.Contains("100,500", teks)
    End Sub

    ''' <summary>
    ''' Waits for the print preview to show its page, white amid the grey, and closes it.
    ''' </summary>
    Private Shared Sub TutupPratinjauBerhalaman(ByVal apa As String)
        ' The dialog appears before its page is drawn, so a second wait checks the pixels.
        Tunggu(Function() Application.OpenForms.OfType(Of PrintPreviewDialog)().Any(), apa)
        Tunggu(Function() Ui(Function()
                                 Dim c As PrintPreviewControl = Application.OpenForms.OfType(Of PrintPreviewDialog)().First().PrintPreviewControl
                                 Using b As New Bitmap(c.Width, c.Height)
                                     c.DrawToBitmap(b, New Rectangle(Point.Empty, c.Size))
                                     ' Samples every fourth row down the middle column, so a
                                     ' 400-pixel-high control gives 100 samples; any white pixel
                                     ' means a page is drawn over the grey background.
                                     Return Enumerable.Range(0, c.Height \ 4).Any(Function(y) b.GetPixel(c.Width \ 2, y * 4).ToArgb() = Color.White.ToArgb())
                                 End Using
                             End Function), "a page in the preview of " & apa)
        Ui(Sub() Application.OpenForms.OfType(Of PrintPreviewDialog)().First().Close())
    End Sub

    <Fact>
    Public Sub DenganPratinjau_StrukMembukaPratinjau()
        PastikanXMPP()
        AturKertas(3, True)
        ' Finally restores paper 0 without preview, even after a failure, so later tests print
        ' straight to the PDF folder.
        Try
            Ui(Sub() Aplikasi.FEP.btnVoucherGame.PerformClick())
            Dim nomor As String = NomorBaru()
            Beli(Function() Forms.VoucherGame, "GR10", nomor)
            Tunggu(Function() Transaksi(nomor) IsNot Nothing, "the sale")
            ' Klik, because the preview is a modal dialog and would block a Ui call until closed.
            Klik(Sub()
                     Transaksi(nomor).Selected = True
                     Forms.FrmTrxPulsaElektrik.CM.Show(Forms.FrmTrxPulsaElektrik.LVTrxPulsaElektrik, New Point(5, 5))
                     Forms.FrmTrxPulsaElektrik.ToolStripMenuItem1.PerformClick()
                 End Sub)
            Tunggu(Function() Application.OpenForms.OfType(Of PrintPreviewDialog)().Any(), "the print preview")
            ' The preview's receipt text is also written to TextBox1, which is read while the
            ' dialog is open.
            Assert.Contains("STRUK PEMBELIAN VOUCHER GAME", Ui(Function() Forms.FrmTrxPulsaElektrik.TextBox1.Text))
            TutupPratinjauBerhalaman("the receipt")
            ' The same receipt again: a second preview, then straight to the printer.
            Klik(Sub() Forms.FrmTrxPulsaElektrik.ToolStripMenuItem1.PerformClick())
            TutupPratinjauBerhalaman("the receipt, previewed again")
            ' With preview off the same menu item prints directly, so Ui can wait for it.
            AturKertas(3, False)
            Dim sebelum As String() = DaftarPDF()
            Ui(Sub() Forms.FrmTrxPulsaElektrik.ToolStripMenuItem1.PerformClick())
            Dim teks As String = TeksPDFBaru(sebelum)
            Assert.Contains("VOUCHER GAME", teks)
            Assert.Contains(nomor, teks)
        Finally
            AturKertas(0, False)
        End Try
    End Sub

    <Fact>
    Public Sub KertasFormulir_OKMenyimpanPengaturanYangBertahan()
        ' No connection is needed; the test only touches the paper and printer settings form.
        Ui(Sub() Aplikasi.FEP.TSFormulir.PerformClick())
        Tunggu(Function() Forms.Kertas_Formulir.Visible, "Printer dan Struk")
        Dim huruf As String = Ui(Function() CStr(Forms.Kertas_Formulir.cbFontFamily.Items(0)))
        Ui(Sub()
               Forms.Kertas_Formulir.cbKertasStruk.SelectedItem = "A4 dibagi 2"
               Forms.Kertas_Formulir.cbFontFamily.SelectedItem = huruf
               Forms.Kertas_Formulir.chkShowPrintPreview.Checked = True
               Forms.Kertas_Formulir.OK_Button.PerformClick()
           End Sub)
        Assert.False(Ui(Function() Forms.Kertas_Formulir.Visible))
        ' An application exit must close the form without cancelling it.
        Assert.False(BatalSaatAplikasiKeluar(Function() Forms.Kertas_Formulir))
        ' Reload reads the settings back from storage, so the values below prove that OK saved
        ' them rather than only changing them in memory.
        Ui(Sub() LanneMex.My.MySettings.Default.Reload())
        Assert.Equal({"2", huruf, "True"}, Ui(Function() {CStr(LanneMex.My.MySettings.Default.KertasStruk), LanneMex.My.MySettings.Default.CustFont, CStr(LanneMex.My.MySettings.Default.ShowPrintPreview)}))
        ' The stored number 2 is the UkuranKertas member A4_Dibagi_2.
        Assert.Equal(LanneMex.FPEMod.UkuranKertas.A4_Dibagi_2, CType(Ui(Function() LanneMex.My.MySettings.Default.KertasStruk), LanneMex.FPEMod.UkuranKertas))
        AturKertas(0, False)
    End Sub

    ' Presses OK on the dialog that the program opened with ShowDialog.
    Private Shared Sub OKDialog(ByVal apa As String)
        ' The last visible modal form is taken to be the dialog the program opened most recently.
        Dim dialog As Func(Of Form) = Function() Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible AndAlso f.Modal)
        Tunggu(Function() dialog() IsNot Nothing, apa)
        Ui(Sub()
               Dim semua As New List(Of Control)
               ' Buttons may sit inside panels, so every control is collected recursively.
               Dim kumpul As Action(Of Control) = Sub(c)
                                                      semua.Add(c)
                                                      For Each anak As Control In c.Controls
                                                          kumpul(anak)
                                                      Next
                                                  End Sub
               kumpul(dialog())
               ' Matching ignores "&", so a label with a mnemonic such as "&OK" is still found.
               semua.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "OK").PerformClick()
           End Sub)
    End Sub

    <Fact>
    Public Sub WarnaDanPrinter_DipilihLewatDialognyaDanDisimpan()
        Ui(Sub() Aplikasi.FEP.TSFormulir.PerformClick())
        Tunggu(Function() Forms.Kertas_Formulir.Visible, "Printer dan Struk")
        ' On opening, the form shows the font currently in use.
        Assert.Equal(Ui(Function() LanneMex.FPEMod.CustomFont.Name), Ui(Function() CStr(Forms.Kertas_Formulir.cbFontFamily.SelectedItem)))
        Klik(Sub()
                 ' The colour is preset before the button is pressed, so that accepting the dialog
                 ' chooses blue.
                 Forms.Kertas_Formulir.DlgWarna.Color = Color.Blue
                 Forms.Kertas_Formulir.btnPilihWarna.PerformClick()
             End Sub)
        OKDialog("the colour dialog")
        Tunggu(Function() LanneMex.My.MySettings.Default.FontColor = Color.Blue.ToArgb(), "the saved colour")
        ' The new colour must reach the brush used for drawing receipts as well as the setting.
        Assert.Equal(Color.Blue.ToArgb(), Ui(Function() CType(Forms.FrmTrxPulsaElektrik.myBrush, SolidBrush).Color.ToArgb()))
        Klik(Sub() Forms.Kertas_Formulir.btnPrinterSettings.PerformClick())
        OKDialog("the printer dialog")
        Tunggu(Function() LanneMex.My.MySettings.Default.myPrinterSettings IsNot Nothing, "the chosen printer")
        ' A short pause comes before Reload, after the printer setting first appears.
        Threading.Thread.Sleep(300)
        Ui(Sub() LanneMex.My.MySettings.Default.Reload())
        Assert.Equal("PDF", Ui(Function() LanneMex.My.MySettings.Default.myPrinterSettings.PrinterName))
        ' Cancel closes the form, and black is restored in both the setting and the brush for
        ' later tests.
        Ui(Sub()
               Forms.Kertas_Formulir.Cancel_Button.PerformClick()
               LanneMex.My.MySettings.Default.FontColor = Color.Black.ToArgb()
               Forms.FrmTrxPulsaElektrik.myBrush = New SolidBrush(Color.Black)
           End Sub)
    End Sub

    <Fact>
    Public Sub GarisBantu_MembukaPratinjauUntukTiapKertas()
        Ui(Sub() Aplikasi.FEP.TSFormulir.PerformClick())
        For kertas As Integer = 0 To 3
            ' A copy of the loop variable, so that the action Klik runs later sees this round's
            ' paper.
            Dim k As Integer = kertas
            Klik(Sub()
                     Forms.Kertas_Formulir.cbKertasStruk.SelectedIndex = k
                     Forms.Kertas_Formulir.btnGariBantu.PerformClick()
                 End Sub)
            TutupPratinjauBerhalaman("the guide lines on paper " & k)
            ' Choosing a paper in the combo box must already update KertasStruk.
            Assert.Equal(k, Ui(Function() LanneMex.My.MySettings.Default.KertasStruk))
        Next
        Ui(Sub() Forms.Kertas_Formulir.Cancel_Button.PerformClick())
        AturKertas(0, False)
    End Sub
End Class
