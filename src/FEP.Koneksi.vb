' Extends the main form with startup, the product table and the connection controls. On load it
' creates the empty product table, fills it from XML saved in settings, then shows the child forms
' and restores the receipt paper choice. The TSStart button text acts as the connection toggle:
' "Start" connects over XMPP or YMSG_, depending on the KoneksiXMPP setting, and any other text
' disconnects. XMPPStart and XMPPStop share the XMPP_, JID_ and Center fields, and between them
' they switch KoneksiYMSG and the status bar between the connecting and offline states.
Partial Public Class FEP
    Inherits System.Windows.Forms.Form

#Region "Property"
    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below follow whichever connection XMPPStart last
    ''' assigned.
    ''' </summary>
    Public WithEvents XMPP_ As agsXMPP.XmppClientConnection

    ''' <summary>
    ''' Forwards the YMSG_ event to the form; the ymsg argument is not used.
    ''' </summary>
    Private Sub Me_FormTrxBolehMuncul(ymsg As YMSG2) Handles YMSG_.FormTrxBolehMuncul
        ShowTrxGridForm()
    End Sub

    Private Sub Me_StatusBarClientBolehOnline(ymsg As YMSG2) Handles YMSG_.StatusBarClientBolehOnline
        StatusBarClientOnline()
    End Sub

#End Region

    Private Sub ConnectionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConnectionToolStripMenuItem.Click

    End Sub

    Private Sub FEP_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' Builds an empty table with five typed columns; ReadXml only fills values whose element names
    ''' match these column names.
    ''' </summary>
    Private Function createTabelProduk() As DataTable
        Dim produk, jenis, namaproduk, hargamodal, hargajual As DataColumn


        createTabelProduk = New DataTable("PRODUK")

        produk = New DataColumn("KODEPRODUK")
        produk.DataType = GetType(String)
        createTabelProduk.Columns.Add(produk)

        jenis = New DataColumn("JENIS")
        jenis.DataType = GetType(Integer)
        createTabelProduk.Columns.Add(jenis)

        namaproduk = New DataColumn("NAMAPRODUK")
        namaproduk.DataType = GetType(String)
        createTabelProduk.Columns.Add(namaproduk)


        hargamodal = New DataColumn("HARGAMODAL")
        hargamodal.DataType = GetType(Double)
        createTabelProduk.Columns.Add(hargamodal)

        hargajual = New DataColumn("HARGAJUAL")
        hargajual.DataType = GetType(Double)
        createTabelProduk.Columns.Add(hargajual)

    End Function

    ''' <summary>
    ''' TableProduk must already exist, which FEP_Load ensures by creating it just before calling
    ''' this; a setting of Nothing or "" leaves the table empty.
    ''' </summary>
    Public Sub ReadXMLProduk()
        Dim stream As System.IO.StringReader
        If My.Settings.xmlProduk IsNot Nothing Then
            If My.Settings.xmlProduk <> "" Then
                stream = New System.IO.StringReader(My.Settings.xmlProduk)
                TableProduk.ReadXml(stream)

            End If
        End If
    End Sub

    Private Sub FEP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DCheckForUpdate.btnCheck_Click(sender, e)
        ' EverRun is 0 only before the first run completes, so Upgrade brings in earlier saved
        ' settings once.
        If My.Settings.EverRun = 0 Then
            My.Settings.Upgrade()
        End If
        My.Settings.EverRun = 1

        TableProduk = createTabelProduk()

        ReadXMLProduk()


        FindFont()

        ' Mono raises MouseHover for the running text on its TextBox, not on the ToolStripTextBox.
        AddHandler tbRunningText.TextBox.MouseHover, AddressOf tbRunningText_MouseHover

        ' Show ensures each child form is created and loaded before its button handler runs; the
        ' same pattern repeats for the next three forms.
        PulsaElektrik.Visible = False
        PulsaElektrik.Show()
        btnPulsaElektrik_Click(sender, e)

        ListrikPrabayar.Visible = False
        ListrikPrabayar.Show()
        btnListrikPrabayar_Click(sender, e)

        VoucherGame.Visible = False
        VoucherGame.Show()
        btnVoucherGame_Click(sender, e)

        PaketData.Visible = False
        PaketData.Show()
        btnPaketData_Click(sender, e)
        KoneksiYMSG.PrintYMData()

        'Formulir
        Kertas_Formulir.cbKertasStruk.SelectedText = My.Settings.KertasStruk
        CurrFormulir = GetFormulirStruk(My.Settings.KertasStruk)


    End Sub

    ''' <summary>
    ''' The XMPP path sets the text to "Stop" via StatusBarClientOnProgress, so a second click calls
    ''' the matching stop routine.
    ''' </summary>
    Friend Sub TSStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSStart.Click
        If TSStart.Text = "Start" Then
            If My.Settings.KoneksiXMPP = True Then

                XMPPStart()

            ElseIf My.Settings.KoneksiXMPP = False Then

                YMSG_.Start()
            Else
                dialPilihKoneksi.Show()
                dialPilihKoneksi.BringToFront()
            End If
        Else


            If My.Settings.KoneksiXMPP = True Then
                XMPPStop()
            Else
                YMSG_.Logout()
            End If


        End If
    End Sub
#Region "XMPP"

    ''' <summary>
    ''' Hides the state label behind a progress indicator while connecting.
    ''' </summary>
    Private Sub StatusBarClientOnProgress()
        TSStart.Text = "Stop"
        tsClientState.Text = "Offline"
        tsClientState.ForeColor = Color.Red
        tsClientState.Visible = False
        tsProgClient.Visible = True
    End Sub

    Private Sub StatusBarServerOnProgress()
        TsServerState.Text = "Offline"
        TsServerState.ForeColor = Color.Red
        TsServerState.Visible = False
        TsProgServer.Visible = True
    End Sub


    ''' <summary>
    ''' Connects to the server named in the saved JID, using the machine name as resource; any
    ''' exception shows its message and XMPPStop restores the offline state.
    ''' </summary>
    Sub XMPPStart()

        KoneksiYMSG.Enabled = False
        StatusBarClientOnProgress()
        StatusBarServerOnProgress()
        Try
            JID_ = New agsXMPP.Jid(My.Settings.JID)
            XMPP_ = New agsXMPP.XmppClientConnection(JID_.Server)
            XMPP_.Resource = My.Computer.Name
            ' For a server name containing "gmail", the port and connect host are fixed, and
            ' Center is replaced unless it is already in that domain.
            If XMPP_.Server.Contains("gmail") Then
                XMPP_.Port = 5222
                XMPP_.ConnectServer = "talk.google.com"
                If Center IsNot Nothing Then
                    If Center.Bare.Contains("gmail") Then

                    Else
                        Center = New agsXMPP.Jid("centeruser2@gmail.com")
                    End If
                Else
                    Center = New agsXMPP.Jid("centeruser2@gmail.com")
                End If


            Else
                ' Otherwise a Center in a recognised domain is remapped to a fixed service-desk
                ' contact, an unrecognised one is kept, and Nothing gets a default.
                If Center IsNot Nothing Then
                    If Center.Bare.Contains("conversations.im") Then
                        Center = New agsXMPP.Jid("servicedesk@conversations.im")
                    ElseIf Center.Bare.Contains("xmpp.jp") Then
                        Center = New agsXMPP.Jid("servicedesk@xmpp.jp")
                    ElseIf Center.Bare.Contains("jabberix.com") Then
                        Center = New agsXMPP.Jid("servicedesk@conversations.im")

                    ElseIf Center.Bare.Contains("jabb.im") Then
                        Center = New agsXMPP.Jid("servicedesk@conversations.im")
                    End If

                Else
                    Center = New agsXMPP.Jid("servicedesk@xmpp.jp")

                End If

            End If


            ' Keep-alive packets are sent every 60 seconds so idle connections stay open.
            XMPP_.KeepAlive = True
            XMPP_.KeepAliveInterval = 60


            ' The stored password passes through BukaLindungan before Open, which starts the login
            ' asynchronously.
            XMPP_.Open(JID_.User, BukaLindungan(My.Settings.JPassword))


        Catch ex As Exception
            MsgBox(ex.Message)
            XMPPStop()
        End Try
    End Sub


    Sub XMPPStop()
        ' A JID that failed to parse leaves no connection to close.
        If XMPP_ IsNot Nothing Then XMPP_.Close()

        ' Undoes XMPPStart's UI changes so YMSG can be chosen again.
        KoneksiYMSG.Enabled = True
        StatusBarClientOffline()
        StatusBarServerOffline()

    End Sub

#End Region


    Private Sub XMPP_OnRosterItem(ByVal sender As Object, ByVal item As agsXMPP.protocol.iq.roster.RosterItem) Handles XMPP_.OnRosterItem
    End Sub

    Private Sub XMPP_OnPresence(ByVal sender As Object, ByVal pres As agsXMPP.protocol.client.Presence) Handles XMPP_.OnPresence
        ' Only the bare JID is compared, so presence from any resource of that contact matches.
        If pres.From.Bare = "servicedesk@xmpp.jp" Then
            If pres.Status = "Online" Then

            Else

            End If
        Else

        End If

    End Sub


End Class
