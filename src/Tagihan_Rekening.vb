Public Class Tagihan_Rekening
    ''' <summary>
    ''' Asks the center for the customer's bill. The answer (code 2 or 96) lands on the Pembayaran
    ''' tab of FrmTrxPulsaElektrik, where it is paid.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If tbNoPelanggan.Text.Length = 0 Or Not tbNoPelanggan.Text.All(AddressOf Char.IsDigit) Then
            MsgBox("Nomor pelanggan tidak valid.", MsgBoxStyle.Exclamation, "Kesalahan")
            tbNoPelanggan.Focus()
            Exit Sub
        End If

        If cbProduk.SelectedItem Is Nothing Then
            MsgBox("Anda belum memilih produk.", MsgBoxStyle.Exclamation, "Kesalahan")
            cbProduk.Focus()
            Exit Sub
        End If

        If cbCounter.SelectedItem Is Nothing Then
            MsgBox("Anda belum menentukan counter transaksi.", MsgBoxStyle.Exclamation, "Kesalahan")
            cbCounter.Focus()
            Exit Sub
        End If
        ' The code inside the parentheses of the ProdukPPOB entry is sent, e.g. "Kartu Halo
        ' (HALO)" gives "HALO".
        Dim Kode() As String = Split(Split(cbProduk.Text, "(")(1), ")")
        Dim Perintah As String = String.Concat("FEP.I.", Kode(0), ".", cbCounter.Text, ".", tbNoPelanggan.Text, ".", PINTrx)
        If My.Settings.KoneksiXMPP Then
            My.Forms.FEP.XMPP_.Send(New agsXMPP.protocol.client.Message(My.Forms.FEP.Center, Perintah))
        Else
            My.Forms.FEP.YMSG_.SendYahooMessage(My.Forms.FEP.YMSG_.YmsgID, ServerYMID(0), "Server", "Cek Tagihan", Perintah)
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        tbNoPelanggan.Text = ""
        cbCounter.SelectedIndex = 0
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Tagihan_Rekening_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cbProduk.Items.AddRange(ProdukPPOB)
        cbCounter.SelectedIndex = 0
        tbNoPelanggan.Select()
    End Sub
End Class
