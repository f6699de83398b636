<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Kertas_Formulir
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.cbKertasStruk = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cbFontFamily = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnPilihWarna = New System.Windows.Forms.Button
        Me.btnGariBantu = New System.Windows.Forms.Button
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.tbRangkap = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.DlgWarna = New System.Windows.Forms.ColorDialog
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.btnPrinterSettings = New System.Windows.Forms.Button
        Me.chkShowPrintPreview = New System.Windows.Forms.CheckBox
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(224, 231)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel2.Controls.Add(Me.cbKertasStruk, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.cbFontFamily, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.btnPilihWarna, 1, 2)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(24, 12)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(349, 86)
        Me.TableLayoutPanel2.TabIndex = 2
        '
        'cbKertasStruk
        '
        Me.cbKertasStruk.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbKertasStruk.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbKertasStruk.FormattingEnabled = True
        Me.cbKertasStruk.Items.AddRange(New Object() {"A4 dibagi 4", "A4 dibagi 3", "A4 dibagi 2", "Thermal 58mm"})
        Me.cbKertasStruk.Location = New System.Drawing.Point(157, 3)
        Me.cbKertasStruk.Name = "cbKertasStruk"
        Me.cbKertasStruk.Size = New System.Drawing.Size(189, 21)
        Me.cbKertasStruk.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(148, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Kertas Struk Yang Digunakan"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 34)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Font Family"
        '
        'cbFontFamily
        '
        Me.cbFontFamily.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbFontFamily.FormattingEnabled = True
        Me.cbFontFamily.Location = New System.Drawing.Point(157, 30)
        Me.cbFontFamily.Name = "cbFontFamily"
        Me.cbFontFamily.Size = New System.Drawing.Size(189, 21)
        Me.cbFontFamily.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 63)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(63, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Warna Font"
        '
        'btnPilihWarna
        '
        Me.btnPilihWarna.Location = New System.Drawing.Point(157, 57)
        Me.btnPilihWarna.Name = "btnPilihWarna"
        Me.btnPilihWarna.Size = New System.Drawing.Size(186, 23)
        Me.btnPilihWarna.TabIndex = 12
        Me.btnPilihWarna.Text = "Pilih warna"
        Me.btnPilihWarna.UseVisualStyleBackColor = True
        '
        'btnGariBantu
        '
        Me.btnGariBantu.Location = New System.Drawing.Point(24, 174)
        Me.btnGariBantu.Name = "btnGariBantu"
        Me.btnGariBantu.Size = New System.Drawing.Size(171, 37)
        Me.btnGariBantu.TabIndex = 3
        Me.btnGariBantu.Text = "Buat garis bantu potong kertas"
        Me.btnGariBantu.UseVisualStyleBackColor = True
        '
        'tbRangkap
        '
        Me.tbRangkap.Location = New System.Drawing.Point(207, 174)
        Me.tbRangkap.Name = "tbRangkap"
        Me.tbRangkap.Size = New System.Drawing.Size(87, 20)
        Me.tbRangkap.TabIndex = 4
        Me.tbRangkap.Text = "1"
        Me.tbRangkap.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(300, 174)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "rangkap"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.btnPrinterSettings, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.chkShowPrintPreview, 0, 1)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(24, 104)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(349, 64)
        Me.TableLayoutPanel3.TabIndex = 6
        '
        'btnPrinterSettings
        '
        Me.btnPrinterSettings.Location = New System.Drawing.Point(3, 3)
        Me.btnPrinterSettings.Name = "btnPrinterSettings"
        Me.btnPrinterSettings.Size = New System.Drawing.Size(343, 27)
        Me.btnPrinterSettings.TabIndex = 14
        Me.btnPrinterSettings.Text = "Printer settings"
        Me.btnPrinterSettings.UseVisualStyleBackColor = True
        '
        'chkShowPrintPreview
        '
        Me.chkShowPrintPreview.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkShowPrintPreview.AutoSize = True
        Me.chkShowPrintPreview.Location = New System.Drawing.Point(3, 40)
        Me.chkShowPrintPreview.Name = "chkShowPrintPreview"
        Me.chkShowPrintPreview.Size = New System.Drawing.Size(274, 17)
        Me.chkShowPrintPreview.TabIndex = 15
        Me.chkShowPrintPreview.Text = "Tampilkan Print Preview setiap akan mencetak struk"
        Me.chkShowPrintPreview.UseVisualStyleBackColor = True
        '
        'Kertas_Formulir
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(383, 281)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.tbRangkap)
        Me.Controls.Add(Me.btnGariBantu)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Kertas_Formulir"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pengaturan Printer dan Kertas Struk"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbKertasStruk As System.Windows.Forms.ComboBox
    Friend WithEvents btnGariBantu As System.Windows.Forms.Button
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents tbRangkap As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbFontFamily As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnPilihWarna As System.Windows.Forms.Button
    Friend WithEvents DlgWarna As System.Windows.Forms.ColorDialog
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnPrinterSettings As System.Windows.Forms.Button
    Friend WithEvents chkShowPrintPreview As System.Windows.Forms.CheckBox
End Class
