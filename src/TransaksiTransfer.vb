Imports agsXMPP
Imports agsXMPP.protocol.client

Public Class TransaksiTransfer

    Private WithEvents FEP_ As FEP = FEP

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' With MaxLength 13, this accepts 11 to 13 digits; a dot would split the request's fields.
        If tbNoTujuan.Text.Length < 11 OrElse Not tbNoTujuan.Text.All(AddressOf Char.IsDigit) Then
            MsgBox("Nomor tujuan transfer belum benar.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' Digits only: a decimal point, group separator or exponent would go into the request.
        If Not IsNumeric(tbJumlah.Text) OrElse Not tbJumlah.Text.All(AddressOf Char.IsDigit) Then
            MsgBox("Jumlah transfer belum benar.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' The digits already passed, so this only rejects a zero amount.
        If Val(tbJumlah.Text) <= 0 Then
            MsgBox("Jumlah transfer belum benar.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        If cbCounter.SelectedItem Is Nothing Then
            MsgBox("Anda belum menentukan counter transaksi.", MsgBoxStyle.Exclamation, "Kesalahan")
            cbCounter.Focus()
            Exit Sub
        End If

        If MsgBox("Anda akan melakukan transfer deposit senilai " + tbJumlah.Text + " untuk nomor tujuan " + tbNoTujuan.Text + ". Lanjutkan?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Konfirmasi") = MsgBoxResult.Yes Then
            ' The setting picks the connection, XMPP or the Yahoo messenger one.
            If My.Settings.KoneksiXMPP Then
                ' The request is dot-separated: FEP.counter.amount.number.PIN.
                FEP_.XMPP_.Send(New Message(FEP_.Center, "FEP." & cbCounter.SelectedItem.ToString & "." & tbJumlah.Text & "." & tbNoTujuan.Text & "." & PINTrx))
            Else
                FEP_.YMSG_.SendYahooMessage(FEP_.YMSG_.YmsgID, ServerYMID(0), "Server", "Transfer Deposit", "FEP." & cbCounter.SelectedItem.ToString & "." & tbJumlah.Text & "." & tbNoTujuan.Text & "." & PINTrx)
            End If
        Else
            MsgBox("TRANSAKSI DIBATALKAN", MsgBoxStyle.Information, "Informasi")
            Exit Sub
        End If

        DialogResult = Windows.Forms.DialogResult.OK

        tbNoTujuan.Text = ""
        tbJumlah.Text = "0"

        tbNoTujuan.Focus()
    End Sub
End Class
