<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTransfer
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
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.LVTrxTransfer = New System.Windows.Forms.ListView
        Me.NOTRX = New System.Windows.Forms.ColumnHeader
        Me.TGLWKT = New System.Windows.Forms.ColumnHeader
        Me.KODEAKSES = New System.Windows.Forms.ColumnHeader
        Me.JUMLAH = New System.Windows.Forms.ColumnHeader
        Me.NOTUJUAN = New System.Windows.Forms.ColumnHeader
        Me.NAMA = New System.Windows.Forms.ColumnHeader
        Me.SALDOAKHIR = New System.Windows.Forms.ColumnHeader
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1091, 160)
        Me.Panel3.TabIndex = 17
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Panel2.Controls.Add(Me.DateTimePicker1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 160)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1091, 28)
        Me.Panel2.TabIndex = 18
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(3, 3)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(199, 20)
        Me.DateTimePicker1.TabIndex = 0
        '
        'LVTrxTransfer
        '
        Me.LVTrxTransfer.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.NOTRX, Me.TGLWKT, Me.KODEAKSES, Me.JUMLAH, Me.NOTUJUAN, Me.NAMA, Me.SALDOAKHIR})
        Me.LVTrxTransfer.Dock = System.Windows.Forms.DockStyle.Top
        Me.LVTrxTransfer.FullRowSelect = True
        Me.LVTrxTransfer.GridLines = True
        Me.LVTrxTransfer.Location = New System.Drawing.Point(0, 188)
        Me.LVTrxTransfer.Name = "LVTrxTransfer"
        Me.LVTrxTransfer.Size = New System.Drawing.Size(1091, 400)
        Me.LVTrxTransfer.TabIndex = 19
        Me.LVTrxTransfer.UseCompatibleStateImageBehavior = False
        Me.LVTrxTransfer.View = System.Windows.Forms.View.Details
        '
        'NOTRX
        '
        Me.NOTRX.Text = "No. Trf"
        Me.NOTRX.Width = 90
        '
        'TGLWKT
        '
        Me.TGLWKT.Text = "Tgl/Wkt"
        Me.TGLWKT.Width = 120
        '
        'KODEAKSES
        '
        Me.KODEAKSES.Text = "Kode"
        '
        'JUMLAH
        '
        Me.JUMLAH.Text = "Jumlah"
        Me.JUMLAH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.JUMLAH.Width = 100
        '
        'NOTUJUAN
        '
        Me.NOTUJUAN.Text = "No.Tujuan"
        Me.NOTUJUAN.Width = 100
        '
        'NAMA
        '
        Me.NAMA.Text = "Nama"
        Me.NAMA.Width = 120
        '
        'SALDOAKHIR
        '
        Me.SALDOAKHIR.Text = "Saldo Akhir"
        Me.SALDOAKHIR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.SALDOAKHIR.Width = 130
        '
        'FrmTransfer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.ClientSize = New System.Drawing.Size(1091, 662)
        Me.Controls.Add(Me.LVTrxTransfer)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Name = "FrmTransfer"
        Me.Text = "FrmTransfer"
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents LVTrxTransfer As System.Windows.Forms.ListView
    Friend WithEvents NOTRX As System.Windows.Forms.ColumnHeader
    Friend WithEvents TGLWKT As System.Windows.Forms.ColumnHeader
    Friend WithEvents KODEAKSES As System.Windows.Forms.ColumnHeader
    Friend WithEvents JUMLAH As System.Windows.Forms.ColumnHeader
    Friend WithEvents NOTUJUAN As System.Windows.Forms.ColumnHeader
    Friend WithEvents NAMA As System.Windows.Forms.ColumnHeader
    Friend WithEvents SALDOAKHIR As System.Windows.Forms.ColumnHeader
End Class
