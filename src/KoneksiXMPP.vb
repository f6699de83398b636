Imports agsXMPP
Public Class KoneksiXMPP

    ''' <summary>
    ''' Copies the saved account, outlet name and PIN into both the text boxes and the main window's
    ''' fields.
    ''' </summary>
    Public Sub PrintXMPPData()
        'Tampilkan save account XMPP
        tbJID.Text = My.Settings.JID
        FEP.JID_ = New Jid(My.Settings.JID)
        tbJPWD.Text = BukaLindungan(My.Settings.JPassword)
        FEP.JPassword = BukaLindungan(My.Settings.JPassword)
        tbNama.Text = My.Settings.namaoutlet
        NamaUsaha = My.Settings.namaoutlet
        tbPIN.Text = BukaLindungan(My.Settings.pintrx)
        PINTrx = BukaLindungan(My.Settings.pintrx)
    End Sub

    'OK
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        'Simpan profile dan mulai koneksi
        My.Settings.JID = tbJID.Text
        FEP.JID_ = New Jid(tbJID.Text)
        My.Settings.JPassword = Lindungi(tbJPWD.Text)
        FEP.JPassword = tbJPWD.Text
        My.Settings.namaoutlet = tbNama.Text
        NamaUsaha = tbNama.Text
        My.Settings.pintrx = Lindungi(tbPIN.Text)
        PINTrx = tbPIN.Text
        My.Settings.KoneksiXMPP = True ' Set Koneksi XMPP additional check
        My.Settings.Save()
        PrintXMPPData()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        ' Close only hides the form here, so the code below still runs after the dialog
        ' disappears.
        Me.Close()
        If MsgBox("Mulai koneksi sekarang?", vbYesNo + vbQuestion) = MsgBoxResult.Yes Then
            My.Settings.KoneksiXMPP = True ' Set Koneksi XMPP additional check
            My.Settings.Save()
            FEP.TSStart_Click(sender, e)
        End If
        dialPilihKoneksi.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub KoneksiXMPP_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Hide()
        ' Closing by the user only hides the dialog, so this instance and its typed values survive
        ' for the next showing and Load runs only once. Application exit and shutdown close it.
        e.Cancel = (e.CloseReason = CloseReason.UserClosing)
    End Sub

    Private Sub KoneksiXMPP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        tbJID.Select()
        PrintXMPPData()
    End Sub
End Class
