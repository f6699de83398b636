''' <summary>
''' Puts the program into the connection state a test starts from, the way a user would, with
''' the Start/Stop menu item.
''' </summary>
Friend Module Sesi
    Public Sub Putus()
        If Ui(Function() Aplikasi.FEP.TSStart.Text) = "Start" Then Return
        Ui(Sub() Aplikasi.FEP.TSStart.PerformClick())
        Tunggu(Function() Aplikasi.FEP.TSStart.Text = "Start", "Stop")
    End Sub

    Public Sub PastikanXMPP()
        If Ui(Function() Aplikasi.FEP.tsClientState.Text = "Online" AndAlso LanneMex.My.MySettings.Default.KoneksiXMPP) Then Return
        Putus()
        Ui(Sub()
               LanneMex.My.MySettings.Default.KoneksiXMPP = True
               Aplikasi.FEP.TSStart.PerformClick()
           End Sub)
        Tunggu(Function() Aplikasi.FEP.tsClientState.Text = "Online" AndAlso Forms.ListrikPrabayar.cbProduk.Items.Count = 6, "an XMPP session")
    End Sub
End Module
