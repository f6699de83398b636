<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dialPilihKoneksi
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnXMPP = New System.Windows.Forms.Button()
        Me.btnYMSG = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(154, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Pilih koneksi ke server pusat:"
        '
        'btnXMPP
        '
        Me.btnXMPP.Location = New System.Drawing.Point(15, 36)
        Me.btnXMPP.Name = "btnXMPP"
        Me.btnXMPP.Size = New System.Drawing.Size(130, 40)
        Me.btnXMPP.TabIndex = 1
        Me.btnXMPP.Text = "XMPP/Jabber"
        '
        'btnYMSG
        '
        Me.btnYMSG.Location = New System.Drawing.Point(155, 36)
        Me.btnYMSG.Name = "btnYMSG"
        Me.btnYMSG.Size = New System.Drawing.Size(130, 40)
        Me.btnYMSG.TabIndex = 2
        Me.btnYMSG.Text = "Yahoo! Messenger"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(218, 88)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 3
        Me.Cancel_Button.Text = "Cancel"
        '
        'dialPilihKoneksi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(300, 123)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnXMPP)
        Me.Controls.Add(Me.btnYMSG)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dialPilihKoneksi"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pilih Koneksi"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnXMPP As System.Windows.Forms.Button
    Friend WithEvents btnYMSG As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button

End Class
