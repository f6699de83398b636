' Handles the main form's menu and toolbar clicks: it opens the product fee, update-check and
' connection settings windows, hosts the transfer entry form inside the transfer window, and runs
' a scrolling text ticker. The connection settings windows open only while the start button reads
' "Start". Otherwise the user is asked to stop the connection first, and stopping goes through the
' start button's own click handler. ShowTransferGridForm can be called from any thread because it
' re-invokes itself on the form's thread through its callback delegate. The ticker keeps its state
' in teksRunning, which the timer rotates and which pauses while the mouse is over the text box.
Partial Public Class FEP
    Inherits System.Windows.Forms.Form

    Public Delegate Sub AddPaymentListItemEventHandler(ByVal Frm As FEP, ByVal ListviewItem As ListViewItem)
    Public Delegate Sub AddTransactionListItemEventHandler(ByVal Frm As FEP, ByVal listviewItem As ListViewItem, ByVal insertion As Boolean)
    Public Delegate Sub AddTransferListItemEventHandler(ByVal Frm As FEP, ByVal listviewItem As ListViewItem)
    Public Delegate Sub RefreshGridTransaksiCallBack()
    Public Delegate Sub SetConnStateLabelColorCallback(ByVal state As String)
    Public Delegate Sub ShowTransferGridFormCallBack()
    Public Delegate Sub ShowTrxGridFormCallBack()
    Public Delegate Sub StatusBarClientOfflineCallBack()
    Public Delegate Sub StatusBarClientOnlineCallBack()
    Public Delegate Sub StatusBarServerOfflineCallBack()
    Public Delegate Sub StatusBarServerOnlineCallBack()
    Public Delegate Sub UpdateProdukPaketDataEventHandler(ByVal Frm As FEP)
    Public Delegate Sub UpdateProdukPulsaElektrikEventHandler(ByVal Frm As FEP)
    Public Delegate Sub UpdateProdukTokenPLNEventHandler(ByVal Frm As FEP)
    Public Delegate Sub UpdateProdukVoucherGameEventHandler(ByVal Frm As FEP)

    Private Sub PembayaranToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PembayaranToolStripMenuItem.Click
        ' The enum value is used directly as the combo index, so its number must match the
        ' position of the payment item in cbJenisProduk.
        FrmHargaJualFee.cbJenisProduk.SelectedIndex = FrmHargaJualFee.ProdukType.Pembayaran
        FrmHargaJualFee.Produk = FrmHargaJualFee.ProdukType.Pembayaran
        FrmHargaJualFee.Show()
        FrmHargaJualFee.BringToFront()
    End Sub

    Private Sub CheckForToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CheckForToolStripMenuItem.Click
        DCheckForUpdate.Show()
        DCheckForUpdate.BringToFront()
        ' TopMost is set after showing, which keeps the update dialog above the main form.
        DCheckForUpdate.TopMost = True
    End Sub

    Private Sub YahooMessangerToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles YahooMessangerToolStripMenuItem.Click
        If TSStart.Text = "Start" Then
            KoneksiYMSG.Show()
            KoneksiYMSG.BringToFront()
        Else
            ' Only Yes stops the connection, and the settings form is not opened in the same
            ' click.
            If MsgBox("Anda harus stop koneksi terlebih dahulu. Stop koneksi?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Exclamation) = MsgBoxResult.Yes Then
                ' Reusing the start button's handler means stopping here does the same teardown as
                ' clicking the button.
                TSStart_Click(sender, e)
            Else
                Exit Sub
            End If
        End If
    End Sub

    Private Sub XMPPJabberToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles XMPPJabberToolStripMenuItem.Click
        If TSStart.Text = "Start" Then
            KoneksiXMPP.Show()
            KoneksiXMPP.BringToFront()
        Else
            ' Same stop-first rule as the Yahoo settings item.
            If MsgBox("Anda harus stop koneksi terlebih dahulu. Stop koneksi?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Exclamation) = MsgBoxResult.Yes Then
                TSStart_Click(sender, e)
            Else
                Exit Sub
            End If
        End If

    End Sub

    Public Sub ShowTransferGridForm()
        ' Off the UI thread, Invoke runs this same method on the form's thread and waits for it,
        ' so the Else branch always runs on the UI thread.
        If Me.InvokeRequired Then
            Dim d As New ShowTransferGridFormCallBack(AddressOf Me.ShowTransferGridForm)
            Me.Invoke(d, New Object() {})
        Else
            ' MdiParent makes the transfer window an MDI child of this form.
            FrmTransfer.MdiParent = Me
            FrmTransfer.Show()
            FrmTransfer.BringToFront()
        End If
    End Sub

    Private Sub btnTranfer_Click(sender As System.Object, e As System.EventArgs) Handles btnTranfer.Click
        ' The transfer window is shown first so Panel3 exists and is visible before the entry form
        ' is placed into it.
        Call ShowTransferGridForm()

        TransaksiTransfer.Show()
        ' A form must stop being top-level before it can be added to another control's Controls
        ' collection.
        TransaksiTransfer.TopLevel = False
        TransaksiTransfer.FormBorderStyle = FormBorderStyle.None

        TransaksiTransfer.Visible = True

        ' Clearing first means repeated clicks leave only one embedded entry form in Panel3.
        FrmTransfer.Panel3.Controls.Clear()
        FrmTransfer.Panel3.Controls.Add(TransaksiTransfer)
        TransaksiTransfer.WindowState = FormWindowState.Maximized

        TransaksiTransfer.tbNoTujuan.Focus()

    End Sub

    ''' <summary>
    ''' Moves the first character to the end, so "abc" becomes "bca". An empty string throws because
    ''' there is no character at index 0. With no As clause, the result is typed as Object.
    ''' </summary>
    Function MarqueeLeft(ByVal Text As String) 'Membuat efek runing teks
        Return Text.Remove(0, 1) & Text.Chars(0)
    End Function

    Private Sub TimerRunningText_Tick(sender As System.Object, e As System.EventArgs) Handles TimerRunningText.Tick
        teksRunning = MarqueeLeft(teksRunning)
        ' Only the first 1000 characters of the rotated text are displayed.
        tbRunningText.Text = Strings.Left(teksRunning, 1000)
    End Sub

    Private Sub tbRunningText_MouseHover(sender As System.Object, e As System.EventArgs) Handles tbRunningText.MouseHover
        ' Stopping the timer freezes the ticker so it can be read, and MouseLeave resumes it.
        TimerRunningText.Stop()
    End Sub

    Private Sub tbRunningText_MouseLeave(sender As System.Object, e As System.EventArgs) Handles tbRunningText.MouseLeave
        TimerRunningText.Start()
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As System.Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

    End Sub
End Class
