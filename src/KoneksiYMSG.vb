''' <summary>
''' Dialog that edits the Yahoo Messenger login, outlet name and transaction PIN, keeping
''' My.Settings, FEP.YMSG_ and the NamaUsaha and PINTrx values in step. PrintYMData copies the
''' settings into the text boxes and runtime values, passing the password and PIN through
''' BukaLindungan; it runs on Load and again after OK saves. OK writes the boxes back, stores the
''' password and PIN through Lindungi, turns off KoneksiXMPP, then offers to start connecting
''' through FEP.TSStart_Click.
''' </summary>
Public Class KoneksiYMSG
    Public Sub PrintYMData()
        tbYMID.Text = My.Settings.yahooid
        FEP.YMSG_.YmsgID = My.Settings.yahooid

        tbYMPWD.Text = BukaLindungan(My.Settings.ypassword)
        FEP.YMSG_.YMPWD = BukaLindungan(My.Settings.ypassword)

        tbNama.Text = My.Settings.namaoutlet
        NamaUsaha = My.Settings.namaoutlet

        tbPIN.Text = BukaLindungan(My.Settings.pintrx)
        PINTrx = BukaLindungan(My.Settings.pintrx)

        FEP.YMSG_.YToken = My.Settings.YToken

    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim mulaikoneksi As Boolean
        ' A changed ID or password makes the saved YToken stale, so it is cleared in both settings
        ' and FEP.YMSG_ before the new login is stored.
        If (My.Settings.yahooid <> tbYMID.Text) Or (BukaLindungan(My.Settings.ypassword) <> tbYMPWD.Text) Then
            My.Settings.YToken = ""
            FEP.YMSG_.YToken = ""
        End If

        My.Settings.yahooid = tbYMID.Text.Replace("@yahoo.com", "").Replace("@yahoo.co.id", "")
        FEP.YMSG_.YmsgID = tbYMID.Text.Replace("@yahoo.com", "").Replace("@yahoo.co.id", "")

        My.Settings.ypassword = Lindungi(tbYMPWD.Text)
        ' Settings keep the Lindungi form while the runtime copy gets the plain text; the PIN
        ' below follows the same split.
        FEP.YMSG_.YMPWD = tbYMPWD.Text

        My.Settings.namaoutlet = tbNama.Text
        NamaUsaha = tbNama.Text

        My.Settings.pintrx = Lindungi(tbPIN.Text)
        PINTrx = tbPIN.Text

        My.Settings.KoneksiXMPP = False

        My.Settings.Save()

        ' Reloading from the saved settings makes the boxes and runtime values match exactly what
        ' was stored, including the stripped ID.
        PrintYMData()

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

        ' This still runs after Close, because Close only hides the dialog.
        mulaikoneksi = MsgBox("Mulai koneksi sekarang?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes

        If mulaikoneksi Then
            My.Settings.KoneksiXMPP = False
            My.Settings.Save()
            FEP.TSStart_Click(sender, e)
        End If

        ' dialPilihKoneksi is closed whether or not the user chose to connect.
        dialPilihKoneksi.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Koneksi_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing by the user only hides the form, so the same instance and its fields are reused on
        ' the next show. Application exit and shutdown close it.
        Me.Hide()
        e.Cancel = (e.CloseReason = CloseReason.UserClosing)
    End Sub

    Private Sub Koneksi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tbYMID.Select()
        PrintYMData()
    End Sub
End Class
