''' <summary>
''' Sells a game voucher: whenever the FEP form raises its product-update event, the product list is
''' refilled from FEP's list. On OK the customer number, product and counter are checked, the user
''' confirms, and one "FEP.I." request is sent. It goes over XMPP to FEP's Center when the
''' KoneksiXMPP setting is on, or otherwise as a Yahoo message to the first server ID.
''' </summary>
Public Class VoucherGame
    Private WithEvents FEP_ As FEP = My.Forms.FEP
    Delegate Sub UpdateCBProdukCallBack()
    Private Sub FEP_UpdateProdukVoucherGame(ByVal Fep As FEP) Handles FEP_.UpdateProdukVoucherGame
        UpdateCBProduk()
    End Sub
    Private Sub UpdateCBProduk()
        ' The update event may arrive on another thread, so the method re-runs itself on the
        ' form's thread through Invoke before it touches the combo box.
        If Me.InvokeRequired = True Then
            Dim CB As New UpdateCBProdukCallBack(AddressOf UpdateCBProduk)
            Me.Invoke(CB)
        Else
            ' Clearing before AddRange makes the list match FEP's current product list instead of
            ' adding to the old entries.
            cbProduk.Items.Clear()
            cbProduk.Items.AddRange(FEP_.ListProdukVoucherGame.ToArray)
        End If
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' A phone number must be 10 to 12 digits. The textbox MaxLength of 12 also
        ' caps the upper bound.
        If tbNoPelanggan.Text.Length < 10 Or tbNoPelanggan.Text.Length > 12 Or Not tbNoPelanggan.Text.All(AddressOf Char.IsDigit) Then
            MsgBox("Nomor pelanggan tidak valid.", MsgBoxStyle.Exclamation, "Kesalahan")
            tbNoPelanggan.Focus()
            Exit Sub
        ElseIf cbProduk.SelectedItem Is Nothing Then
            MsgBox("Anda belum memilih produk.", MsgBoxStyle.Exclamation, "Kesalahan")
            cbProduk.Focus()
            Exit Sub
        ElseIf cbCounter.SelectedItem Is Nothing Then
            MsgBox("Anda belum menentukan counter transaksi.", MsgBoxStyle.Exclamation, "Kesalahan")
            cbCounter.Focus()
            Exit Sub
        ElseIf MsgBox("Anda akan menjual voucher " & cbProduk.Text & " kepada nomor pelanggan " & tbNoPelanggan.Text & ". Lanjutkan?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Konfirmasi") = MsgBoxResult.Yes Then
            Dim Tmp() As String
            ' The product code is the text between the first "(" and the next ")", so "Voucher X
            ' (VX10)" gives Tmp(0) = "VX10" after the second split.
            Tmp = Split(cbProduk.Text, "(", , CompareMethod.Binary)
            Tmp = Split(Tmp(1), ")", , CompareMethod.Binary)
            If My.Settings.KoneksiXMPP = True Then
                ' Request fields are joined by dots in this order: prefix, product code, counter,
                ' customer number, PINTrx.
                FEP_.XMPP_.Send(New agsXMPP.protocol.client.Message(FEP_.Center, "FEP.I." & Tmp(0) & "." & cbCounter.Text & "." & tbNoPelanggan.Text & "." & PINTrx))
            Else
                My.Forms.FEP.YMSG_.SendYahooMessage(My.Forms.FEP.YMSG_.YmsgID, ServerYMID(0), "Server", "Permintaan Isi Pulsa", "FEP.I." & Tmp(0) & "." & cbCounter.Text & "." & tbNoPelanggan.Text & "." & PINTrx)
            End If
        Else
            MsgBox("TRANSAKSI DIBATALKAN", vbInformation + vbOKOnly, "Informasi")
            Exit Sub
        End If
        ' This is reached only after a request was sent, and the inputs are then reset for the
        ' next sale.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        tbNoPelanggan.Text = ""
        cbProduk.SelectedItem = Nothing
        cbCounter.SelectedIndex = 0
        tbNoPelanggan.Focus()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub VoucherGame_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Preselecting the first counter lets the counter check on OK pass without the user
        ' picking one.
        cbCounter.SelectedIndex = 0
        tbNoPelanggan.Select()
    End Sub
End Class
