Public Class dialPilihKoneksi
    ''' <summary>
    ''' Opens the settings of the chosen connection; their OK closes this dialog.
    ''' </summary>
    Private Sub btnXMPP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXMPP.Click
        KoneksiXMPP.Show()
        KoneksiXMPP.BringToFront()
    End Sub

    Private Sub btnYMSG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYMSG.Click
        KoneksiYMSG.Show()
        KoneksiYMSG.BringToFront()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub
End Class
