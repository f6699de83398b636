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

Friend Module Baris
    Private Urutan As Integer = 0

    ''' <summary>
    ''' A phone number no test has used in this run, so the center's same-sale-today rule does
    ''' not refuse it.
    ''' </summary>
    Public Function NomorBaru() As String
        Urutan += 1
        Return "0813" & Now.ToString("HHmmss") & Urutan.ToString("00")
    End Function

    Public Function Transaksi(ByVal nomor As String) As ListViewItem
        Return Ui(Function() Forms.FrmTrxPulsaElektrik.LVTrxPulsaElektrik.Items.Cast(Of ListViewItem)().FirstOrDefault(Function(i) i.SubItems.Count > 5 AndAlso i.SubItems(4).Text = nomor))
    End Function

    Public Function Kolom(ByVal item As ListViewItem) As String()
        Return Ui(Function() item.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text).ToArray())
    End Function

    Public Sub PilihProduk(ByVal cb As ComboBox, ByVal kode As String)
        cb.SelectedItem = cb.Items.Cast(Of Object)().First(Function(x) CStr(x).Contains("(" & kode & ")"))
    End Sub

    ' Fills a purchase form, presses its OK and answers the confirmation with Yes.
    Public Function Beli(ByVal form As Func(Of Form), ByVal kode As String, ByVal nomor As String) As String
        Klik(Sub()
                 Dim f As Form = form()
                 f.Controls.Find("tbNoPelanggan", True).OfType(Of TextBox)().First().Text = nomor
                 PilihProduk(f.Controls.Find("cbProduk", True).OfType(Of ComboBox)().First(), kode)
                 f.Controls.Find("OK_Button", True).OfType(Of Button)().First().PerformClick()
             End Sub)
        Return Jawab("Yes")
    End Function
End Module
