' Looks up product codes in four product lists (pulsa, PLN token, game voucher, data/BlackBerry
' packages), keeps the status bar in step with the client and server connection events raised by
' YMSG_, and swaps product entry forms into the transaction window. Each lookup searches its
' list's entry text for the code wrapped in parentheses. Every dashboard button first calls
' ShowTrxGridForm so that FrmTrxPulsaElektrik is open as an MDI child, then embeds one product
' form in its Panel3 in place of the previous one. Subs that can be reached from messenger events
' re-enter themselves through Invoke, so controls change only on the UI thread. Requests for
' product info and balance are text commands that end in PINTrx.
Imports System.Runtime.InteropServices
Partial Public Class FEP
    Inherits System.Windows.Forms.Form

#Region "Declaration"

#End Region

#Region "Method"

   
#Region "Sub Public"
#Region "Public Sub - Pulsa Elektrik"


#End Region
#Region "Public Sub - PLN Prabayar"

#End Region
#Region "Public Sub - Paket Data"

#End Region
#Region "Public Sub - Voucher Game"

#End Region
#End Region

#Region "Public Function"
#Region "Pulsa Elektrik"
     ''' <summary>
     ''' Matching is a case-sensitive substring test on "(" &amp; code &amp; ")". For example, an
     ''' entry "Telkomsel 10000 (S10)" matches "S10" but not "s10", and the brackets keep "S1" from
     ''' matching it, because "(S1)" does not occur in "(S10)".
     ''' </summary>
     Public Function KodeProdukTerdaftarDalamProdukPulsaElektrik(ByVal KodeProduk As String) As Boolean
        Try

            For Each itemstring In ListProdukPulsaReguler
                ' InStr gives the 1-based position of the match or 0 when there is none, so any
                ' positive result counts as a match.
                If InStr(itemstring, "(" & KodeProduk & ")", CompareMethod.Binary) Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            ' After the message box the function ends without a Return, so the caller receives the
            ' Boolean default, False.
            MsgBox(ex.InnerException.ToString)
        End Try

    End Function
    ''' <summary>
    ''' Zero-based position of the first matching entry, for callers that address the list by index,
    ''' or -1 when no entry has the code. If two entries carry the same code, the earlier one wins.
    ''' </summary>
    Public Function GetIndeksKodeProdukTerdaftarDalamPulsaElektrik(ByVal KodeProduk As String) As Integer
        Try
            ' Scanning by index is what allows the position to be returned. On an empty list the
            ' loop does not run and the result is -1.
            For i = 0 To ListProdukPulsaReguler.Count - 1
                If InStr(ListProdukPulsaReguler.Item(i), "(" & KodeProduk & ")", CompareMethod.Binary) Then
                    Return i
                End If
            Next
            Return -1
        Catch ex As Exception
            MsgBox(ex.InnerException.ToString)
        End Try
    End Function
    ''' <summary>
    ''' FrmTrxPulsaElektrik is the host window into which the button handlers put their product
    ''' forms, so it must be shown before they embed anything.
    ''' </summary>
    Public Sub ShowTrxGridForm()
        ' The messenger events can call this from a non-UI thread. Invoking the same method
        ' through the delegate runs it again on the UI thread, where InvokeRequired is False and
        ' the else branch runs.
        If InvokeRequired Then
            Dim d As New ShowTrxGridFormCallBack(AddressOf ShowTrxGridForm)
            Invoke(d, New Object() {})
        Else
            ' MdiParent is set before Show so that the form opens inside FEP rather than as its
            ' own top-level window.
            FrmTrxPulsaElektrik.MdiParent = Me
            FrmTrxPulsaElektrik.Show()
            FrmTrxPulsaElektrik.BringToFront()
            ' Once another MDI child was shown maximized, Mono leaves this one at a caption's size
            ' while it calls it Maximized; restoring and maximizing it again fills the form.
            FrmTrxPulsaElektrik.WindowState = FormWindowState.Normal
            FrmTrxPulsaElektrik.WindowState = FormWindowState.Maximized
        End If

    End Sub

#End Region
#Region "Token Listrik"
    ''' <summary>
    ''' Same bracketed, case-sensitive membership test as the pulsa lookup, over ListProdukTokenPLN.
    ''' </summary>
    Public Function KodeProdukTerdaftarDalamProdukTokenListrik(ByVal KodeProduk As String) As Boolean
        Try

            For Each itemstring In ListProdukTokenPLN
                If InStr(itemstring, "(" & KodeProduk & ")", CompareMethod.Binary) Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            MsgBox(ex.InnerException.ToString)
        End Try

    End Function
    ''' <summary>
    ''' Returns the full text of the first matching token entry, or an empty string when the code is
    ''' not listed, so callers can test for "".
    ''' </summary>
    Public Function GetProdukTerdaftarDalamProdukTokenListrik(ByVal KodeProduk As String) As String
        Try

            For Each itemstring In ListProdukTokenPLN
                If InStr(itemstring, "(" & KodeProduk & ")", CompareMethod.Binary) Then
                    Return itemstring
                End If
            Next
            Return ""
        Catch ex As Exception
            MsgBox(ex.InnerException.ToString)
        End Try

    End Function


    ''' <summary>
    ''' Gives the position of the first token entry that contains the bracketed code. If two entries
    ''' carry the same code, the earlier one wins.
    ''' </summary>
    Public Function GetIndeksKodeProdukTerdaftarDalamTokenPLN(ByVal KodeProduk As String) As Integer
        Try
            For i = 0 To ListProdukTokenPLN.Count - 1
                If InStr(ListProdukTokenPLN.Item(i), "(" & KodeProduk & ")", CompareMethod.Binary) Then
                    Return i
                End If
            Next
            Return False
        Catch ex As Exception
            MsgBox(ex.InnerException.ToString)
        End Try
    End Function
#End Region
#Region "Voucher Game"
    ''' <summary>
    ''' Membership test over ListProdukVoucherGame, with the same "(code)" substring rule.
    ''' </summary>
    Public Function KodeProdukTerdaftarDalamProdukVoucherGame(ByVal KodeProduk As String) As Boolean
        Try

            For Each itemstring In ListProdukVoucherGame
                If InStr(itemstring, "(" & KodeProduk & ")", CompareMethod.Binary) Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            MsgBox(ex.InnerException.ToString)
        End Try

    End Function
    ''' <summary>
    ''' Returns the first voucher entry whose text contains the bracketed code, or an empty string
    ''' when there is none.
    ''' </summary>
    Public Function GetKodeProdukTerdaftarDalamProdukVoucherGame(ByVal KodeProduk As String) As String
        Try

            For Each itemstring In ListProdukVoucherGame
                If InStr(itemstring, "(" & KodeProduk & ")", CompareMethod.Binary) Then
                    Return itemstring
                End If
            Next
            Return ""
        Catch ex As Exception
            MsgBox(ex.InnerException.ToString)
        End Try

    End Function
    ''' <summary>
    ''' Gives the index of the first voucher entry that contains the bracketed code.
    ''' </summary>
    Public Function GetIndeksKodeProdukTerdaftarDalamVoucherGame(ByVal KodeProduk As String) As Integer
        Try
            For i = 0 To ListProdukVoucherGame.Count - 1
                If InStr(ListProdukVoucherGame.Item(i), "(" & KodeProduk & ")", CompareMethod.Binary) Then
                    Return i
                End If
            Next
            Return False
        Catch ex As Exception
            MsgBox(ex.InnerException.ToString)
        End Try
    End Function
    ''' <summary>
    ''' Gives the same search and result as GetKodeProdukTerdaftarDalamProdukVoucherGame: the full
    ''' entry text, or an empty string.
    ''' </summary>
    Public Function GetProdukTerdaftarDalamProdukVoucherGame(ByVal KodeProduk As String) As String
        Try

            For Each itemstring In ListProdukVoucherGame
                If InStr(itemstring, "(" & KodeProduk & ")", CompareMethod.Binary) Then
                    Return itemstring
                End If
            Next
            Return ""
        Catch ex As Exception
            MsgBox(ex.InnerException.ToString)
        End Try

    End Function
#End Region
#Region "Paket Data & Blackberry"
    ''' <summary>
    ''' Membership test over ListProdukPaketInternetBlackBerry, which holds both data packages and
    ''' BlackBerry packages.
    ''' </summary>
    Public Function KodeProdukTerdaftarDalamProdukPaketDataDanBlackBerry(ByVal KodeProduk As String) As Boolean
        Try

            For Each itemstring In ListProdukPaketInternetBlackBerry
            If InStr(itemstring, "(" & KodeProduk & ")", CompareMethod.Binary) Then
                Return True
            End If
        Next
        Return False
    Catch ex As Exception
            MsgBox(ex.InnerException.ToString)
    End Try

  End Function
    ''' <summary>
    ''' Returns the first matching package entry in full, or an empty string.
    ''' </summary>
    Public Function GetKodeProdukTerdaftarDalamProdukPaketDataDanBlackBerry(ByVal KodeProduk As String) As String
        Try

            For Each itemstring In ListProdukPaketInternetBlackBerry
                If InStr(itemstring, "(" & KodeProduk & ")", CompareMethod.Binary) Then
                    Return itemstring
                End If
            Next
            Return ""
        Catch ex As Exception
            MsgBox(ex.InnerException.ToString)
        End Try
    End Function
    ''' <summary>
    ''' Gives the zero-based index of the first matching package entry, or -1 when no entry has the
    ''' code.
    ''' </summary>
    Public Function GetIndeksKodeProdukTerdaftarDalamPaketDataDanBlackBerry(ByVal KodeProduk As String) As Integer
        Try
            For i = 0 To ListProdukPaketInternetBlackBerry.Count - 1
                If InStr(ListProdukPaketInternetBlackBerry.Item(i), "(" & KodeProduk & ")", CompareMethod.Binary) Then
                    Return i
                End If
            Next
            Return -1
        Catch ex As Exception
            MsgBox(ex.InnerException.ToString)
        End Try
    End Function

#End Region
#End Region

#Region "Dependant Sub"
     ''' <summary>
     ''' Sets the start button caption back to "Start", so the next click starts the client. Shows a
     ''' red "Offline" and hides the client progress indicator.
     ''' </summary>
     Public Sub StatusBarClientOffline()
        If InvokeRequired Then
            Dim d As New StatusBarClientOfflineCallBack(AddressOf StatusBarClientOffline)
            Invoke(d, New Object() {})
        Else
            TSStart.Text = "Start"
            tsClientState.Text = "Offline"
            tsClientState.ForeColor = Color.Red
            tsClientState.Visible = True
            tsProgClient.Visible = False
        End If
    End Sub
     ''' <summary>
     ''' Event handlers only forward to the public subs, which take care of moving the work onto the
     ''' UI thread.
     ''' </summary>
     Private Sub YMSG_ClientIsOffline(ByVal ymsg As YMSG2) Handles YMSG_.ClientIsOffline
        StatusBarClientOffline()
    End Sub
     ''' <summary>
     ''' Mirror of StatusBarClientOffline: the button offers "Stop" and the state shows a green
     ''' "Online".
     ''' </summary>
     Public Sub StatusBarClientOnline()
        If InvokeRequired Then
            Dim d As New ShowTrxGridFormCallBack(AddressOf StatusBarClientOnline)
            Invoke(d, New Object() {})
        Else
            TSStart.Text = "Stop"
            tsClientState.Text = "Online"
            tsClientState.ForeColor = Color.Green
            tsClientState.Visible = True
            tsProgClient.Visible = False
        End If
    End Sub
     ''' <summary>
     ''' Shows a green "Online" for the server and hides its progress indicator. The client controls
     ''' are left unchanged.
     ''' </summary>
     Public Sub StatusBarServerOnline()
        If InvokeRequired Then
            Dim d As New StatusBarServerOnlineCallBack(AddressOf StatusBarServerOnline)
            Invoke(d, New Object() {})
        Else
            TsServerState.Text = "Online"
            TsServerState.ForeColor = Color.Green
            TsServerState.Visible = True
            TsProgServer.Visible = False
        End If
    End Sub
     Private Sub YMSG_ServerIsOnline(ByVal ymsg As YMSG2) Handles YMSG_.ServerIsOnline
        StatusBarServerOnline()
    End Sub
     ''' <summary>
     ''' Shows a red "Offline" for the server and hides its progress indicator.
     ''' </summary>
     Public Sub StatusBarServerOffline()
        If InvokeRequired Then
            Dim d As New StatusBarServerOfflineCallBack(AddressOf StatusBarServerOffline)
            Invoke(d, New Object() {})
        Else
            TsServerState.Text = "Offline"
            TsServerState.ForeColor = Color.Red
            TsServerState.Visible = True
            TsProgServer.Visible = False
        End If
    End Sub
     Private Sub YMSG_ServerIsOffline(ByVal ymsg As YMSG2) Handles YMSG_.ServerIsOffline
        StatusBarServerOffline()
    End Sub

#End Region

#Region "Reload Dashboard"

     ''' <summary>
     ''' The order of steps matters. The host is shown first, then the product form is made
     ''' non-top-level, because WinForms refuses to add a top-level form to a control collection.
     ''' Clearing Panel3 removes whichever product form was embedded before, so only one is there at
     ''' a time.
     ''' </summary>
     Private Sub btnPulsaElektrik_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPulsaElektrik.Click

        ShowTrxGridForm()
        PulsaElektrik.Show()
        PulsaElektrik.TopLevel = False
        PulsaElektrik.FormBorderStyle = FormBorderStyle.None
        PulsaElektrik.Visible = True
        FrmTrxPulsaElektrik.Panel3.Controls.Clear()
        FrmTrxPulsaElektrik.Panel3.Controls.Add(PulsaElektrik)
        PulsaElektrik.WindowState = FormWindowState.Maximized
        ' Puts the caret in the customer number box so the user can type at once.
        PulsaElektrik.tbNoPelanggan.Focus()

    End Sub

#End Region

    ''' <summary>
    ''' Only empties the transaction list view. Refilling it is left to whatever later fills
    ''' LVTrxPulsaElektrik.
    ''' </summary>
    Public Sub RefreshGridTransaksi()
        If InvokeRequired Then
            Dim d As New RefreshGridTransaksiCallBack(AddressOf RefreshGridTransaksi)
            Invoke(d, New Object() {})
        Else
            FrmTrxPulsaElektrik.LVTrxPulsaElektrik.Items.Clear()
        End If
    End Sub
     ''' <summary>
     ''' Asks the server for the balance first, then clears the transaction grid.
     ''' </summary>
     Private Sub Me_RefreshGridTransaksi(ByVal ymsg As YMSG2) Handles YMSG_.BolehRefreshGridTransaksi
        RefreshSaldo()
        RefreshGridTransaksi()
    End Sub

     Public Sub SendRequestForInfoProduk()
        ' The body is the command prefix plus PINTrx, for example "FEP.INFOPRODUK.1234" for a PIN
        ' of 1234. It goes over the connection in use, as the login's own request does; over YMSG
        ' only to the first server ID. Keep it identical to the message in
        ' Me_NeedToRequestInfoProduk.
        If My.Settings.KoneksiXMPP Then
            ' When no XMPP connection object exists yet, nothing is sent. The recipient is Center.
            If XMPP_ IsNot Nothing Then XMPP_.Send(New agsXMPP.protocol.client.Message(Center, "FEP.INFOPRODUK." & PINTrx))
        Else
            YMSG_.SendYahooMessage(YMSG_.YmsgID, ServerYMID(0), "Server", "Get Info Produk", "FEP.INFOPRODUK." & PINTrx)
        End If
    End Sub

     ''' <summary>
     ''' Reached from a YMSG_ event, so it always answers over YMSG to the first server ID, whatever
     ''' the connection setting is.
     ''' </summary>
     Private Sub Me_NeedToRequestInfoProduk(ByVal ymsg As YMSG2) Handles YMSG_.NeedToRequestInfoProduk
        YMSG_.SendYahooMessage(YMSG_.YmsgID, ServerYMID(0), "Server", "Get Info Produk", "FEP.INFOPRODUK." & PINTrx)

    End Sub

    ''' <summary>
    ''' The balance command is "FEP.S." plus the PIN, for example "FEP.S.1234", and it always goes
    ''' over YMSG to ServerYMID(0).
    ''' </summary>
    Private Sub RefreshSaldo()
        YMSG_.SendYahooMessage(YMSG_.YmsgID, ServerYMID(0), "Server", "Cek Saldo", "FEP.S." & PINTrx)
    End Sub


     ''' <summary>
     ''' Same embedding sequence as the pulsa button, here for the data package form.
     ''' </summary>
     Private Sub btnPaketData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaketData.Click

        ShowTrxGridForm()
        PaketData.Show()
        PaketData.TopLevel = False
        PaketData.FormBorderStyle = FormBorderStyle.None
        PaketData.Visible = True
        FrmTrxPulsaElektrik.Panel3.Controls.Clear()
        FrmTrxPulsaElektrik.Panel3.Controls.Add(PaketData)
        PaketData.WindowState = FormWindowState.Maximized
        PaketData.tbNoPelanggan.Focus()
    End Sub

     ''' <summary>
     ''' Same embedding sequence, for the prepaid electricity form.
     ''' </summary>
     Private Sub btnListrikPrabayar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListrikPrabayar.Click

        ShowTrxGridForm()
        ListrikPrabayar.Show()
        ListrikPrabayar.TopLevel = False
        ListrikPrabayar.FormBorderStyle = FormBorderStyle.None
        ListrikPrabayar.Visible = True
        FrmTrxPulsaElektrik.Panel3.Controls.Clear()
        FrmTrxPulsaElektrik.Panel3.Controls.Add(ListrikPrabayar)
        ListrikPrabayar.WindowState = FormWindowState.Maximized
        ListrikPrabayar.tbNoPelanggan.Focus()
    End Sub

     Private Sub PulsaElektrikToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PulsaElektrikToolStripMenuItem.Click
        ' ProdukType follows the order of cbJenisProduk's items, so its value selects the entry.
        FrmHargaJualFee.cbJenisProduk.SelectedIndex = FrmHargaJualFee.ProdukType.PulsaElektrik
        ' Produk is set alongside the combo box so that the form knows which product type to
        ' handle, not only which item is shown.
        FrmHargaJualFee.Produk = FrmHargaJualFee.ProdukType.PulsaElektrik
        FrmHargaJualFee.Show()
        FrmHargaJualFee.BringToFront()

    End Sub

     ''' <summary>
     ''' Same embedding sequence, for the bill payment form.
     ''' </summary>
     Private Sub btnTagihanRekening_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTagihanRekening.Click

        ShowTrxGridForm()
        Tagihan_Rekening.Show()
        Tagihan_Rekening.TopLevel = False
        Tagihan_Rekening.FormBorderStyle = FormBorderStyle.None
        Tagihan_Rekening.Visible = True
        FrmTrxPulsaElektrik.Panel3.Controls.Clear()
        FrmTrxPulsaElektrik.Panel3.Controls.Add(Tagihan_Rekening)
        Tagihan_Rekening.WindowState = FormWindowState.Maximized
        Tagihan_Rekening.tbNoPelanggan.Focus()

    End Sub

     ''' <summary>
     ''' The form sheet opens as a separate window; it is not embedded in Panel3.
     ''' </summary>
     Private Sub TSFormulir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSFormulir.Click
        Kertas_Formulir.Show()
        Kertas_Formulir.BringToFront()
    End Sub

     ''' <summary>
     ''' Same embedding sequence, for the game voucher form.
     ''' </summary>
     Private Sub btnVoucherGame_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVoucherGame.Click

        ShowTrxGridForm()
        VoucherGame.Show()
        VoucherGame.TopLevel = False
        VoucherGame.FormBorderStyle = FormBorderStyle.None
        VoucherGame.Visible = True
        FrmTrxPulsaElektrik.Panel3.Controls.Clear()
        FrmTrxPulsaElektrik.Panel3.Controls.Add(VoucherGame)
        VoucherGame.WindowState = FormWindowState.Maximized
        VoucherGame.tbNoPelanggan.Focus()

    End Sub

     ''' <summary>
     ''' Show rather than ShowDialog, so the main window stays usable while the about box is open.
     ''' </summary>
     Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        AboutBox.Show()
    End Sub

     ''' <summary>
     ''' Opens the price and fee form on the PLN prepaid entry; the index and Produk are set the
     ''' same way as for pulsa.
     ''' </summary>
     Private Sub PLNPrabayarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PLNPrabayarToolStripMenuItem.Click
        FrmHargaJualFee.cbJenisProduk.SelectedIndex = FrmHargaJualFee.ProdukType.PLNPrabayar
        FrmHargaJualFee.Produk = FrmHargaJualFee.ProdukType.PLNPrabayar
        FrmHargaJualFee.Show()
        FrmHargaJualFee.BringToFront()
    End Sub

     ''' <summary>
     ''' Opens the price and fee form on the game voucher entry.
     ''' </summary>
     Private Sub VoucherGameOnlineToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VoucherGameOnlineToolStripMenuItem.Click
        FrmHargaJualFee.cbJenisProduk.SelectedIndex = FrmHargaJualFee.ProdukType.VoucherGame
        FrmHargaJualFee.Produk = FrmHargaJualFee.ProdukType.VoucherGame
        FrmHargaJualFee.Show()
        FrmHargaJualFee.BringToFront()
    End Sub

#End Region

End Class
