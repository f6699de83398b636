''' <summary>
''' Sells a mobile data package through a dialog whose product list follows the main FEP form: each
''' product-update event from that form clears and refills the product box. OK checks the customer
''' number, the chosen product and the counter, in that order, and asks for confirmation. It then
''' sends one purchase command, over XMPP when My.Settings.KoneksiXMPP is set and over Yahoo!
''' Messenger otherwise. No reply is awaited here, and after a send the fields are reset for the
''' next sale.
''' </summary>
Public Class PaketData
    ''' <summary>
    ''' Holds the default FEP instance taken when this dialog is built; WithEvents is what lets the
    ''' Handles clause below receive that form's product-update event.
    ''' </summary>
    Private WithEvents FEP_ As FEP = My.Forms.FEP
    Delegate Sub UpdateCBProdukCallBack()
    Private Sub FEP_UpdateProdukPaketData(ByVal Fep As FEP) Handles FEP_.UpdateProdukPaketData
        UpdateCBProduk()
    End Sub
    Private Sub UpdateCBProduk()
        ' The product-list event can come from a non-UI thread, so the list is refilled through
        ' Invoke on the form's thread.
        If Me.InvokeRequired = True Then
            Dim CB As New UpdateCBProdukCallBack(AddressOf UpdateCBProduk)
            Me.Invoke(CB)
        Else
            cbProduk.Items.Clear()
            cbProduk.Items.AddRange(FEP_.ListProdukPaketInternetBlackBerry.ToArray)
        End If
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' A phone number must be 10 to 12 digits, as for game vouchers.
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
        ElseIf MsgBox("Anda akan menjual paket data " & cbProduk.Text & " kepada nomor pelanggan " & tbNoPelanggan.Text & ". Lanjutkan?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Konfirmasi") = MsgBoxResult.Yes Then
            ' The code between the first "(" and the next ")" of the product text is sent.
            Dim Tmp() As String
            Tmp = Split(cbProduk.Text, "(", , CompareMethod.Binary)
            ' For example "Paket 1GB (BB1)" splits into "Paket 1GB " and "BB1)", then into "BB1"
            ' and "", so Tmp(0) is the code; a product text without "(" has no Tmp(1), and the
            ' sale stops with an exception on the line above.
            Tmp = Split(Tmp(1), ")", , CompareMethod.Binary)
            If My.Settings.KoneksiXMPP = True Then
                FEP_.XMPP_.Send(New agsXMPP.protocol.client.Message(FEP_.Center, "FEP.I." & Tmp(0) & "." & cbCounter.Text & "." & tbNoPelanggan.Text & "." & PINTrx))
            Else
                ' SendYahooMessage ignores the "Server" and description labels and sends nothing
                ' while its link is down, yet the dialog still ends with OK and clears its fields
                ' below.
                My.Forms.FEP.YMSG_.SendYahooMessage(My.Forms.FEP.YMSG_.YmsgID, ServerYMID(0), "Server", "Permintaan Paket Data", "FEP.I." & Tmp(0) & "." & cbCounter.Text & "." & tbNoPelanggan.Text & "." & PINTrx)
            End If
        Else
            MsgBox("TRANSAKSI DIBATALKAN", vbInformation + vbOKOnly, "Informasi")
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        tbNoPelanggan.Text = ""
        cbProduk.SelectedItem = Nothing
        ' Index 0 needs the counter box to hold at least one item, as the Load handler does too;
        ' an empty box would throw here.
        cbCounter.SelectedIndex = 0
        tbNoPelanggan.Focus()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub PaketData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        cbCounter.SelectedIndex = 0
        tbNoPelanggan.Select()
    End Sub
End Class
