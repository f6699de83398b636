<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmHargaJualFee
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmHargaJualFee))
        Me.LVHarga = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.CMSHargaPulsaElektrik = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SetHargaPulsaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbJenisProduk = New System.Windows.Forms.ComboBox()
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ActionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SimpanDaftarHargaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AmbilDaftarHargaMenurutServerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CMSHargaPulsaElektrik.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'LVHarga
        '
        Me.LVHarga.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.LVHarga.ContextMenuStrip = Me.CMSHargaPulsaElektrik
        Me.LVHarga.FullRowSelect = True
        Me.LVHarga.GridLines = True
        Me.LVHarga.Location = New System.Drawing.Point(32, 71)
        Me.LVHarga.Name = "LVHarga"
        Me.LVHarga.Size = New System.Drawing.Size(678, 500)
        Me.LVHarga.TabIndex = 0
        Me.LVHarga.UseCompatibleStateImageBehavior = False
        Me.LVHarga.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Kode Produk"
        Me.ColumnHeader1.Width = 100
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Keterangan"
        Me.ColumnHeader2.Width = 330
        '
        'CMSHargaPulsaElektrik
        '
        Me.CMSHargaPulsaElektrik.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetHargaPulsaToolStripMenuItem})
        Me.CMSHargaPulsaElektrik.Name = "CMSHargaPulsaElektrik"
        Me.CMSHargaPulsaElektrik.Size = New System.Drawing.Size(155, 26)
        '
        'SetHargaPulsaToolStripMenuItem
        '
        Me.SetHargaPulsaToolStripMenuItem.Name = "SetHargaPulsaToolStripMenuItem"
        Me.SetHargaPulsaToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.SetHargaPulsaToolStripMenuItem.Text = "Set harga pulsa"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(582, 575)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(62, 32)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(650, 575)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(62, 32)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(39, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Jenis Produk"
        '
        'cbJenisProduk
        '
        Me.cbJenisProduk.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbJenisProduk.FormattingEnabled = True
        Me.cbJenisProduk.Items.AddRange(New Object() {"Pulsa Elektrik", "Paket Data dan BlackBerry", "Token PLN", "Pembayaran Online", "Voucher Game"})
        Me.cbJenisProduk.Location = New System.Drawing.Point(32, 44)
        Me.cbJenisProduk.Name = "cbJenisProduk"
        Me.cbJenisProduk.Size = New System.Drawing.Size(148, 21)
        Me.cbJenisProduk.TabIndex = 5
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Modal"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader3.Width = 100
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Harga Jual"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader4.Width = 100
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ActionToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(744, 24)
        Me.MenuStrip1.TabIndex = 6
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ActionToolStripMenuItem
        '
        Me.ActionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SimpanDaftarHargaToolStripMenuItem, Me.AmbilDaftarHargaMenurutServerToolStripMenuItem})
        Me.ActionToolStripMenuItem.Name = "ActionToolStripMenuItem"
        Me.ActionToolStripMenuItem.Size = New System.Drawing.Size(54, 20)
        Me.ActionToolStripMenuItem.Text = "&Action"
        '
        'SimpanDaftarHargaToolStripMenuItem
        '
        Me.SimpanDaftarHargaToolStripMenuItem.Name = "SimpanDaftarHargaToolStripMenuItem"
        Me.SimpanDaftarHargaToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.SimpanDaftarHargaToolStripMenuItem.Text = "Simpan Daftar Harga"
        '
        'AmbilDaftarHargaMenurutServerToolStripMenuItem
        '
        Me.AmbilDaftarHargaMenurutServerToolStripMenuItem.Name = "AmbilDaftarHargaMenurutServerToolStripMenuItem"
        Me.AmbilDaftarHargaMenurutServerToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.AmbilDaftarHargaMenurutServerToolStripMenuItem.Text = "Ambil Daftar Harga Menurut Server"
        '
        'FrmHargaJualFee
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(744, 619)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.cbJenisProduk)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.LVHarga)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FrmHargaJualFee"
        Me.ShowIcon = False
        Me.Text = "Harga Jual dan Fee"
        Me.CMSHargaPulsaElektrik.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LVHarga As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents CMSHargaPulsaElektrik As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SetHargaPulsaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbJenisProduk As System.Windows.Forms.ComboBox
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ActionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SimpanDaftarHargaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AmbilDaftarHargaMenurutServerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
