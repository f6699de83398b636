<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTrxPulsaElektrik
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmTrxPulsaElektrik))
        Me.CM = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintPreview = New System.Windows.Forms.PrintPreviewDialog()
        Me.PrintDialog = New System.Windows.Forms.PrintDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TimerRunningText = New System.Windows.Forms.Timer(Me.components)
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabTransaksi = New System.Windows.Forms.TabPage()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.LVTrxPulsaElektrik = New System.Windows.Forms.ListView()
        Me.NOTRX = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TGLWKT = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TIPE = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.PRODUK = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.NOIDPELANGGAN = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.STATUS = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.VSNREFF = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.NAMAREKENING = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.PERIODE = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.VOLUME = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TARIF = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TAGIHAN = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.BIAYAADMINISTRASI = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TOTALBAYAR = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MUTASISALDO = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SALDO = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.KETERANGAN = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.TabPembayaran = New System.Windows.Forms.TabPage()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblKembalian = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblTotalTransaksi = New System.Windows.Forms.Label()
        Me.BtnPayAll = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tbBayar = New System.Windows.Forms.TextBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.lvPayment = New System.Windows.Forms.ListView()
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.CMPembayaran = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.HapusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.CM.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabTransaksi.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPembayaran.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.CMPembayaran.SuspendLayout()
        Me.SuspendLayout()
        '
        'CM
        '
        Me.CM.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.CM.Name = "CM"
        Me.CM.Size = New System.Drawing.Size(135, 26)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(134, 22)
        Me.ToolStripMenuItem1.Text = "Cetak Struk"
        '
        'PrintPreview
        '
        Me.PrintPreview.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreview.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreview.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreview.Enabled = True
        Me.PrintPreview.Icon = CType(resources.GetObject("PrintPreview.Icon"), System.Drawing.Icon)
        Me.PrintPreview.Name = "PrintPreview"
        Me.PrintPreview.Visible = False
        '
        'PrintDialog
        '
        Me.PrintDialog.UseEXDialog = True
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(110, 49)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(436, 28)
        Me.TextBox1.TabIndex = 13
        Me.TextBox1.Visible = False
        '
        'TimerRunningText
        '
        Me.TimerRunningText.Interval = 150
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1091, 160)
        Me.Panel3.TabIndex = 16
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.TabControl1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 160)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1091, 502)
        Me.Panel2.TabIndex = 17
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabTransaksi)
        Me.TabControl1.Controls.Add(Me.TabPembayaran)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1091, 502)
        Me.TabControl1.TabIndex = 0
        '
        'TabTransaksi
        '
        Me.TabTransaksi.Controls.Add(Me.Panel4)
        Me.TabTransaksi.Controls.Add(Me.Panel1)
        Me.TabTransaksi.Location = New System.Drawing.Point(4, 22)
        Me.TabTransaksi.Name = "TabTransaksi"
        Me.TabTransaksi.Padding = New System.Windows.Forms.Padding(3)
        Me.TabTransaksi.Size = New System.Drawing.Size(1083, 476)
        Me.TabTransaksi.TabIndex = 0
        Me.TabTransaksi.Text = "Transaksi"
        Me.TabTransaksi.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.LVTrxPulsaElektrik)
        Me.Panel4.Controls.Add(Me.TextBox1)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(3, 40)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1077, 433)
        Me.Panel4.TabIndex = 1
        '
        'LVTrxPulsaElektrik
        '
        Me.LVTrxPulsaElektrik.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.NOTRX, Me.TGLWKT, Me.TIPE, Me.PRODUK, Me.NOIDPELANGGAN, Me.STATUS, Me.VSNREFF, Me.NAMAREKENING, Me.PERIODE, Me.VOLUME, Me.TARIF, Me.TAGIHAN, Me.BIAYAADMINISTRASI, Me.TOTALBAYAR, Me.MUTASISALDO, Me.SALDO, Me.KETERANGAN})
        Me.LVTrxPulsaElektrik.ContextMenuStrip = Me.CM
        Me.LVTrxPulsaElektrik.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LVTrxPulsaElektrik.FullRowSelect = True
        Me.LVTrxPulsaElektrik.GridLines = True
        Me.LVTrxPulsaElektrik.Location = New System.Drawing.Point(0, 0)
        Me.LVTrxPulsaElektrik.Name = "LVTrxPulsaElektrik"
        Me.LVTrxPulsaElektrik.Size = New System.Drawing.Size(1077, 433)
        Me.LVTrxPulsaElektrik.TabIndex = 18
        Me.LVTrxPulsaElektrik.UseCompatibleStateImageBehavior = False
        Me.LVTrxPulsaElektrik.View = System.Windows.Forms.View.Details
        '
        'NOTRX
        '
        Me.NOTRX.Text = "No. Trx"
        Me.NOTRX.Width = 90
        '
        'TGLWKT
        '
        Me.TGLWKT.Text = "Tgl/Wkt"
        Me.TGLWKT.Width = 120
        '
        'TIPE
        '
        Me.TIPE.Text = "Tipe"
        Me.TIPE.Width = 70
        '
        'PRODUK
        '
        Me.PRODUK.Text = "Produk"
        Me.PRODUK.Width = 80
        '
        'NOIDPELANGGAN
        '
        Me.NOIDPELANGGAN.Text = "No./ID Pelanggan"
        Me.NOIDPELANGGAN.Width = 100
        '
        'STATUS
        '
        Me.STATUS.Text = "Status"
        '
        'VSNREFF
        '
        Me.VSNREFF.Text = "VSN/Reff"
        Me.VSNREFF.Width = 130
        '
        'NAMAREKENING
        '
        Me.NAMAREKENING.Text = "Nama Rekening"
        Me.NAMAREKENING.Width = 150
        '
        'PERIODE
        '
        Me.PERIODE.Text = "Periode Tagihan"
        '
        'VOLUME
        '
        Me.VOLUME.Text = "Volume"
        Me.VOLUME.Width = 120
        '
        'TARIF
        '
        Me.TARIF.Text = "Tarif"
        Me.TARIF.Width = 80
        '
        'TAGIHAN
        '
        Me.TAGIHAN.Text = "Tagihan"
        Me.TAGIHAN.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TAGIHAN.Width = 80
        '
        'BIAYAADMINISTRASI
        '
        Me.BIAYAADMINISTRASI.Text = "B. Administrasi"
        Me.BIAYAADMINISTRASI.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.BIAYAADMINISTRASI.Width = 80
        '
        'TOTALBAYAR
        '
        Me.TOTALBAYAR.Text = "Total Bayar"
        Me.TOTALBAYAR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TOTALBAYAR.Width = 80
        '
        'MUTASISALDO
        '
        Me.MUTASISALDO.Text = "Mutasi Saldo"
        Me.MUTASISALDO.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MUTASISALDO.Width = 80
        '
        'SALDO
        '
        Me.SALDO.Text = "Saldo"
        Me.SALDO.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.SALDO.Width = 100
        '
        'KETERANGAN
        '
        Me.KETERANGAN.Text = "Keterangan"
        Me.KETERANGAN.Width = 200
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.DateTimePicker1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1077, 37)
        Me.Panel1.TabIndex = 0
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(3, 10)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(199, 20)
        Me.DateTimePicker1.TabIndex = 0
        '
        'TabPembayaran
        '
        Me.TabPembayaran.Controls.Add(Me.Panel7)
        Me.TabPembayaran.Controls.Add(Me.Panel6)
        Me.TabPembayaran.Controls.Add(Me.Panel5)
        Me.TabPembayaran.Location = New System.Drawing.Point(4, 22)
        Me.TabPembayaran.Name = "TabPembayaran"
        Me.TabPembayaran.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPembayaran.Size = New System.Drawing.Size(1083, 476)
        Me.TabPembayaran.TabIndex = 1
        Me.TabPembayaran.Text = "Pembayaran"
        Me.TabPembayaran.UseVisualStyleBackColor = True
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Location = New System.Drawing.Point(3, 188)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(1077, 285)
        Me.Panel7.TabIndex = 3
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.14749!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 49.85251!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblKembalian, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTotalTransaksi, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.BtnPayAll, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnClear, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.tbBayar, 1, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(5, 14)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(339, 123)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'lblKembalian
        '
        Me.lblKembalian.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblKembalian.AutoSize = True
        Me.lblKembalian.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKembalian.Location = New System.Drawing.Point(318, 64)
        Me.lblKembalian.Name = "lblKembalian"
        Me.lblKembalian.Size = New System.Drawing.Size(18, 20)
        Me.lblKembalian.TabIndex = 5
        Me.lblKembalian.Text = "0"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Jumlah uang"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(143, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Total nilai transaksi"
        '
        'lblTotalTransaksi
        '
        Me.lblTotalTransaksi.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTotalTransaksi.AutoSize = True
        Me.lblTotalTransaksi.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalTransaksi.Location = New System.Drawing.Point(318, 5)
        Me.lblTotalTransaksi.Name = "lblTotalTransaksi"
        Me.lblTotalTransaksi.Size = New System.Drawing.Size(18, 20)
        Me.lblTotalTransaksi.TabIndex = 1
        Me.lblTotalTransaksi.Text = "0"
        '
        'BtnPayAll
        '
        Me.BtnPayAll.Location = New System.Drawing.Point(172, 92)
        Me.BtnPayAll.Name = "BtnPayAll"
        Me.BtnPayAll.Size = New System.Drawing.Size(105, 24)
        Me.BtnPayAll.TabIndex = 1
        Me.BtnPayAll.Text = "Bayar Semua"
        Me.BtnPayAll.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(3, 92)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(105, 24)
        Me.btnClear.TabIndex = 0
        Me.btnClear.Text = "Bersih Semua"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 20)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Kembalian"
        '
        'tbBayar
        '
        Me.tbBayar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbBayar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbBayar.Location = New System.Drawing.Point(172, 33)
        Me.tbBayar.Name = "tbBayar"
        Me.tbBayar.Size = New System.Drawing.Size(164, 26)
        Me.tbBayar.TabIndex = 4
        Me.tbBayar.Text = "0"
        Me.tbBayar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.lvPayment)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(3, 39)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(1077, 149)
        Me.Panel6.TabIndex = 2
        '
        'lvPayment
        '
        Me.lvPayment.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader1})
        Me.lvPayment.ContextMenuStrip = Me.CMPembayaran
        Me.lvPayment.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvPayment.FullRowSelect = True
        Me.lvPayment.GridLines = True
        Me.lvPayment.Location = New System.Drawing.Point(0, 0)
        Me.lvPayment.Name = "lvPayment"
        Me.lvPayment.Size = New System.Drawing.Size(1077, 149)
        Me.lvPayment.TabIndex = 0
        Me.lvPayment.UseCompatibleStateImageBehavior = False
        Me.lvPayment.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Kode Bayar"
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Keterangan"
        Me.ColumnHeader3.Width = 600
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Jumlah"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Bayar"
        '
        'CMPembayaran
        '
        Me.CMPembayaran.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HapusToolStripMenuItem})
        Me.CMPembayaran.Name = "CMPembayaran"
        Me.CMPembayaran.Size = New System.Drawing.Size(109, 26)
        '
        'HapusToolStripMenuItem
        '
        Me.HapusToolStripMenuItem.Name = "HapusToolStripMenuItem"
        Me.HapusToolStripMenuItem.Size = New System.Drawing.Size(108, 22)
        Me.HapusToolStripMenuItem.Text = "Hapus"
        '
        'Panel5
        '
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(3, 3)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1077, 36)
        Me.Panel5.TabIndex = 1
        '
        'FrmTrxPulsaElektrik
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.ClientSize = New System.Drawing.Size(1091, 662)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Name = "FrmTrxPulsaElektrik"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Transaksi Harian"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.CM.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabTransaksi.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.TabPembayaran.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.CMPembayaran.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CM As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintPreview As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDialog As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TimerRunningText As System.Windows.Forms.Timer
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents LVTrxPulsaElektrik As System.Windows.Forms.ListView
    Friend WithEvents NOTRX As System.Windows.Forms.ColumnHeader
    Friend WithEvents TGLWKT As System.Windows.Forms.ColumnHeader
    Friend WithEvents TIPE As System.Windows.Forms.ColumnHeader
    Friend WithEvents PRODUK As System.Windows.Forms.ColumnHeader
    Friend WithEvents NOIDPELANGGAN As System.Windows.Forms.ColumnHeader
    Friend WithEvents STATUS As System.Windows.Forms.ColumnHeader
    Friend WithEvents VSNREFF As System.Windows.Forms.ColumnHeader
    Friend WithEvents NAMAREKENING As System.Windows.Forms.ColumnHeader
    Friend WithEvents PERIODE As System.Windows.Forms.ColumnHeader
    Friend WithEvents VOLUME As System.Windows.Forms.ColumnHeader
    Friend WithEvents TARIF As System.Windows.Forms.ColumnHeader
    Friend WithEvents TAGIHAN As System.Windows.Forms.ColumnHeader
    Friend WithEvents BIAYAADMINISTRASI As System.Windows.Forms.ColumnHeader
    Friend WithEvents TOTALBAYAR As System.Windows.Forms.ColumnHeader
    Friend WithEvents MUTASISALDO As System.Windows.Forms.ColumnHeader
    Friend WithEvents SALDO As System.Windows.Forms.ColumnHeader
    Friend WithEvents KETERANGAN As System.Windows.Forms.ColumnHeader
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabTransaksi As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TabPembayaran As System.Windows.Forms.TabPage
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents lvPayment As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents BtnPayAll As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblTotalTransaksi As System.Windows.Forms.Label
    Friend WithEvents CMPembayaran As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents HapusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblKembalian As System.Windows.Forms.Label
    Friend WithEvents tbBayar As System.Windows.Forms.TextBox
End Class
