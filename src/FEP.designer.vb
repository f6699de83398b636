Partial Class FEP
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FEP))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsClientState = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsProgClient = New System.Windows.Forms.ToolStripProgressBar()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TsServerState = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TsProgServer = New System.Windows.Forms.ToolStripProgressBar()
        Me.TSTimeLbl = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConnectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.XMPPJabberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.YahooMessangerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSStart = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.HargaJualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PulsaElektrikToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VoucherPulsaFisikToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VoucherGameOnlineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PLNPrabayarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PembayaranToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSFormulir = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckForToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaldoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSSaldo = New System.Windows.Forms.ToolStripMenuItem()
        Me.Time = New System.Windows.Forms.Timer(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TabTransaksi = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btnTranfer = New System.Windows.Forms.Button()
        Me.btnPaketData = New System.Windows.Forms.Button()
        Me.btnTagihanRekening = New System.Windows.Forms.Button()
        Me.btnVoucherGame = New System.Windows.Forms.Button()
        Me.btnListrikPrabayar = New System.Windows.Forms.Button()
        Me.btnPulsaElektrik = New System.Windows.Forms.Button()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tbRunningText = New System.Windows.Forms.ToolStripTextBox()
        Me.TimerRunningText = New System.Windows.Forms.Timer(Me.components)
        Me.PrintDialog = New System.Windows.Forms.PrintDialog()
        Me.StatusStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.TabTransaksi.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.tsClientState, Me.tsProgClient, Me.ToolStripStatusLabel2, Me.TsServerState, Me.TsProgServer, Me.TSTimeLbl})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 537)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(848, 22)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(41, 17)
        Me.ToolStripStatusLabel1.Text = "Client:"
        '
        'tsClientState
        '
        Me.tsClientState.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsClientState.ForeColor = System.Drawing.Color.Red
        Me.tsClientState.Name = "tsClientState"
        Me.tsClientState.Size = New System.Drawing.Size(43, 17)
        Me.tsClientState.Text = "Offline"
        '
        'tsProgClient
        '
        Me.tsProgClient.MarqueeAnimationSpeed = 50
        Me.tsProgClient.Name = "tsProgClient"
        Me.tsProgClient.Size = New System.Drawing.Size(100, 16)
        Me.tsProgClient.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.tsProgClient.Value = 50
        Me.tsProgClient.Visible = False
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(42, 17)
        Me.ToolStripStatusLabel2.Text = "Server:"
        '
        'TsServerState
        '
        Me.TsServerState.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TsServerState.ForeColor = System.Drawing.Color.Red
        Me.TsServerState.Name = "TsServerState"
        Me.TsServerState.Size = New System.Drawing.Size(43, 17)
        Me.TsServerState.Text = "Offline"
        '
        'TsProgServer
        '
        Me.TsProgServer.MarqueeAnimationSpeed = 50
        Me.TsProgServer.Name = "TsProgServer"
        Me.TsProgServer.Size = New System.Drawing.Size(100, 16)
        Me.TsProgServer.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.TsProgServer.Value = 50
        Me.TsProgServer.Visible = False
        '
        'TSTimeLbl
        '
        Me.TSTimeLbl.Name = "TSTimeLbl"
        Me.TSTimeLbl.Size = New System.Drawing.Size(80, 17)
        Me.TSTimeLbl.Text = "Hari/Tgl/Wkt:"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SettingsToolStripMenuItem, Me.ToolStripMenuItem1, Me.SaldoToolStripMenuItem, Me.TSSaldo})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(848, 24)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConnectionToolStripMenuItem, Me.TSStart, Me.ToolStripSeparator1, Me.HargaJualToolStripMenuItem, Me.ToolStripSeparator2, Me.TSFormulir})
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.SettingsToolStripMenuItem.Text = "Settings"
        '
        'ConnectionToolStripMenuItem
        '
        Me.ConnectionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.XMPPJabberToolStripMenuItem, Me.YahooMessangerToolStripMenuItem})
        Me.ConnectionToolStripMenuItem.Name = "ConnectionToolStripMenuItem"
        Me.ConnectionToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.ConnectionToolStripMenuItem.Text = "Connection"
        '
        'XMPPJabberToolStripMenuItem
        '
        Me.XMPPJabberToolStripMenuItem.Name = "XMPPJabberToolStripMenuItem"
        Me.XMPPJabberToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.XMPPJabberToolStripMenuItem.Text = "XMPP/Jabber"
        '
        'YahooMessangerToolStripMenuItem
        '
        Me.YahooMessangerToolStripMenuItem.Name = "YahooMessangerToolStripMenuItem"
        Me.YahooMessangerToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.YahooMessangerToolStripMenuItem.Text = "Yahoo! Messanger"
        '
        'TSStart
        '
        Me.TSStart.Name = "TSStart"
        Me.TSStart.Size = New System.Drawing.Size(162, 22)
        Me.TSStart.Text = "Start"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(159, 6)
        '
        'HargaJualToolStripMenuItem
        '
        Me.HargaJualToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PulsaElektrikToolStripMenuItem, Me.VoucherPulsaFisikToolStripMenuItem, Me.VoucherGameOnlineToolStripMenuItem, Me.PLNPrabayarToolStripMenuItem, Me.PembayaranToolStripMenuItem})
        Me.HargaJualToolStripMenuItem.Name = "HargaJualToolStripMenuItem"
        Me.HargaJualToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.HargaJualToolStripMenuItem.Text = "Harga Jual/Fee"
        '
        'PulsaElektrikToolStripMenuItem
        '
        Me.PulsaElektrikToolStripMenuItem.Name = "PulsaElektrikToolStripMenuItem"
        Me.PulsaElektrikToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.PulsaElektrikToolStripMenuItem.Text = "Pulsa Elektrik"
        '
        'VoucherPulsaFisikToolStripMenuItem
        '
        Me.VoucherPulsaFisikToolStripMenuItem.Name = "VoucherPulsaFisikToolStripMenuItem"
        Me.VoucherPulsaFisikToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.VoucherPulsaFisikToolStripMenuItem.Text = "Voucher Pulsa Fisik"
        '
        'VoucherGameOnlineToolStripMenuItem
        '
        Me.VoucherGameOnlineToolStripMenuItem.Name = "VoucherGameOnlineToolStripMenuItem"
        Me.VoucherGameOnlineToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.VoucherGameOnlineToolStripMenuItem.Text = "Voucher Game Online"
        '
        'PLNPrabayarToolStripMenuItem
        '
        Me.PLNPrabayarToolStripMenuItem.Name = "PLNPrabayarToolStripMenuItem"
        Me.PLNPrabayarToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.PLNPrabayarToolStripMenuItem.Text = "PLN Prabayar"
        '
        'PembayaranToolStripMenuItem
        '
        Me.PembayaranToolStripMenuItem.Name = "PembayaranToolStripMenuItem"
        Me.PembayaranToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.PembayaranToolStripMenuItem.Text = "Pembayaran"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(159, 6)
        '
        'TSFormulir
        '
        Me.TSFormulir.Name = "TSFormulir"
        Me.TSFormulir.Size = New System.Drawing.Size(162, 22)
        Me.TSFormulir.Text = "Printer dan Struk"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem, Me.CheckForToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(44, 20)
        Me.ToolStripMenuItem1.Text = "Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'CheckForToolStripMenuItem
        '
        Me.CheckForToolStripMenuItem.Name = "CheckForToolStripMenuItem"
        Me.CheckForToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.CheckForToolStripMenuItem.Text = "Check for update"
        '
        'SaldoToolStripMenuItem
        '
        Me.SaldoToolStripMenuItem.Name = "SaldoToolStripMenuItem"
        Me.SaldoToolStripMenuItem.Size = New System.Drawing.Size(51, 20)
        Me.SaldoToolStripMenuItem.Text = "Saldo:"
        '
        'TSSaldo
        '
        Me.TSSaldo.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSSaldo.Name = "TSSaldo"
        Me.TSSaldo.Size = New System.Drawing.Size(12, 20)
        '
        'Time
        '
        Me.Time.Enabled = True
        Me.Time.Interval = 1000
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'TabTransaksi
        '
        Me.TabTransaksi.Controls.Add(Me.TabPage1)
        Me.TabTransaksi.Dock = System.Windows.Forms.DockStyle.Left
        Me.TabTransaksi.Location = New System.Drawing.Point(0, 24)
        Me.TabTransaksi.Name = "TabTransaksi"
        Me.TabTransaksi.SelectedIndex = 0
        Me.TabTransaksi.Size = New System.Drawing.Size(186, 513)
        Me.TabTransaksi.TabIndex = 7
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.btnTranfer)
        Me.TabPage1.Controls.Add(Me.btnPaketData)
        Me.TabPage1.Controls.Add(Me.btnTagihanRekening)
        Me.TabPage1.Controls.Add(Me.btnVoucherGame)
        Me.TabPage1.Controls.Add(Me.btnListrikPrabayar)
        Me.TabPage1.Controls.Add(Me.btnPulsaElektrik)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(178, 487)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Transaksi"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'btnTranfer
        '
        Me.btnTranfer.Location = New System.Drawing.Point(11, 297)
        Me.btnTranfer.Name = "btnTranfer"
        Me.btnTranfer.Size = New System.Drawing.Size(156, 51)
        Me.btnTranfer.TabIndex = 6
        Me.btnTranfer.Text = "Transfer Deposit"
        Me.btnTranfer.UseVisualStyleBackColor = True
        '
        'btnPaketData
        '
        Me.btnPaketData.Location = New System.Drawing.Point(11, 69)
        Me.btnPaketData.Name = "btnPaketData"
        Me.btnPaketData.Size = New System.Drawing.Size(156, 51)
        Me.btnPaketData.TabIndex = 5
        Me.btnPaketData.Text = "Paket Data Internet dan BlackBerry"
        Me.btnPaketData.UseVisualStyleBackColor = True
        '
        'btnTagihanRekening
        '
        Me.btnTagihanRekening.Location = New System.Drawing.Point(11, 240)
        Me.btnTagihanRekening.Name = "btnTagihanRekening"
        Me.btnTagihanRekening.Size = New System.Drawing.Size(156, 51)
        Me.btnTagihanRekening.TabIndex = 4
        Me.btnTagihanRekening.Text = "Tagihan Rekening"
        Me.btnTagihanRekening.UseVisualStyleBackColor = True
        '
        'btnVoucherGame
        '
        Me.btnVoucherGame.Location = New System.Drawing.Point(11, 126)
        Me.btnVoucherGame.Name = "btnVoucherGame"
        Me.btnVoucherGame.Size = New System.Drawing.Size(156, 51)
        Me.btnVoucherGame.TabIndex = 3
        Me.btnVoucherGame.Text = "Voucher Game Online"
        Me.btnVoucherGame.UseVisualStyleBackColor = True
        '
        'btnListrikPrabayar
        '
        Me.btnListrikPrabayar.Location = New System.Drawing.Point(11, 183)
        Me.btnListrikPrabayar.Name = "btnListrikPrabayar"
        Me.btnListrikPrabayar.Size = New System.Drawing.Size(156, 51)
        Me.btnListrikPrabayar.TabIndex = 2
        Me.btnListrikPrabayar.Text = "Token Listrik Prabayar"
        Me.btnListrikPrabayar.UseVisualStyleBackColor = True
        '
        'btnPulsaElektrik
        '
        Me.btnPulsaElektrik.Location = New System.Drawing.Point(11, 12)
        Me.btnPulsaElektrik.Name = "btnPulsaElektrik"
        Me.btnPulsaElektrik.Size = New System.Drawing.Size(156, 51)
        Me.btnPulsaElektrik.TabIndex = 0
        Me.btnPulsaElektrik.Text = "Pulsa Elektrik"
        Me.btnPulsaElektrik.UseVisualStyleBackColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbRunningText})
        Me.ToolStrip1.Location = New System.Drawing.Point(186, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(662, 25)
        Me.ToolStrip1.TabIndex = 9
        '
        'tbRunningText
        '
        Me.tbRunningText.BackColor = System.Drawing.Color.Black
        Me.tbRunningText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbRunningText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tbRunningText.ForeColor = System.Drawing.Color.Lime
        Me.tbRunningText.MaxLength = 10000
        Me.tbRunningText.Name = "tbRunningText"
        Me.tbRunningText.ReadOnly = True
        Me.tbRunningText.Size = New System.Drawing.Size(1091, 20)
        Me.tbRunningText.Text = "** JUAL PULSA SAJA RUGI DONK, JUGA TERIMA TAGIHAN REKENING DAN JUAL VOUCHER GAME " & _
            "PASTI JAUH LEBIH UNTUNG **"
        '
        'PrintDialog
        '
        Me.PrintDialog.UseEXDialog = True
        '
        'FEP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(848, 559)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.TabTransaksi)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FEP"
        Me.Text = "Zenrovio e-Point"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.TabTransaksi.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents SettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConnectionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSStart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsClientState As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsProgClient As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TsServerState As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TsProgServer As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents TSTimeLbl As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Time As System.Windows.Forms.Timer
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HargaJualToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PulsaElektrikToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
