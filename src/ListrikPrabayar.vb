' Sells a prepaid electricity (PLN) token through a dialog. It refills its product list whenever
' FEP raises UpdateProdukTokenPLN, and that event may arrive on another thread. On OK it checks
' the customer number, product and counter, asks for confirmation, then sends one "FEP.I." request
' over XMPP or YMSG, as My.Settings.KoneksiXMPP decides.
Imports agsXMPP

Public Class ListrikPrabayar
    Private WithEvents FEP_ As FEP = FEP

    Public Delegate Sub UpdateCBProdukCallBack()
    Private Sub FEP_UpdateProdukTokenPLN(ByVal Fep As FEP) Handles FEP_.UpdateProdukTokenPLN
        UpdateCBProduk()
    End Sub

#Region "User Defined Sub"
    Private Sub UpdateCBProduk()
        ' When called off the UI thread, Invoke re-runs this same sub on the UI thread, where
        ' InvokeRequired is False and the list is rebuilt.
        If Me.InvokeRequired Then
            Dim CallBack As New UpdateCBProdukCallBack(AddressOf UpdateCBProduk)
            Me.Invoke(CallBack)
            Exit Sub
        Else
            cbProduk.Items.Clear()
            cbProduk.Items.AddRange(FEP_.ListProdukTokenPLN.ToArray)
        End If
    End Sub
#End Region

#Region "Button Click"
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' All returns True on an empty string, so the Length check is what rejects empty input.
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
        Dim Pesan As String()
        Pesan = {"Anda akan menjual Token PLN ", cbProduk.Text, " untuk nomor meter pelanggan ", tbNoPelanggan.Text, ". Lanjutkan?"}
        If MsgBox(String.Concat(Pesan), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Konfirmasi") = MsgBoxResult.Yes Then
            ' The product code is the text between the first "(" and the next ")", e.g. "Token
            ' 20rb (PLN20)" gives "PLN20".
            Pesan = Split(cbProduk.Text, "(")
            Pesan = Split(Pesan(1), ")")
            If My.Settings.KoneksiXMPP Then
                ' The request reads FEP.I.code.counter.customerNumber.PINTrx, joined by dots.
                FEP_.XMPP_.Send(New agsXMPP.protocol.client.Message(FEP_.Center, String.Concat("FEP.I.", Pesan(0), ".", cbCounter.Text, ".", tbNoPelanggan.Text, ".", PINTrx)))
            Else
                FEP.YMSG_.SendYahooMessage(FEP.YMSG_.YmsgID, ServerYMID(0), "Server", "Permintaan Isi Pulsa", String.Concat("FEP.I.", Pesan(0), ".", cbCounter.Text, ".", tbNoPelanggan.Text, ".", PINTrx))
            End If
        Else
            MsgBox("TRANSAKSI DIBATALKAN", MsgBoxStyle.Information, "Informasi")
            Exit Sub
        End If

        ' Setting DialogResult closes a modal dialog; the fields are then reset so its next
        ' showing starts blank.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        tbNoPelanggan.Text = ""
        cbProduk.SelectedItem = Nothing
        cbCounter.SelectedIndex = 0
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

    Private Sub ListrikPrabayar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The first counter is preselected here and after each sale, so the counter check passes
        ' unless the list is empty.
        cbCounter.SelectedIndex = 0
        tbNoPelanggan.Select()
    End Sub

End Class
