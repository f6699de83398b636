Imports System.Threading
Imports agsXMPP

''' <summary>
''' Sends replies to the program over XMPP as the center would (logged in as the center's
''' account with a resource of its own), or as another account, so the reply rules can be
''' tried with values the center stand-in never sends.
''' </summary>
Friend Module PusatUji
    Private ReadOnly Sambungan As New Dictionary(Of String, XmppClientConnection)
    Private Urutan As Integer = 0

    Public Function NoTrxBaru() As String
        Urutan += 1
        Return "UJ" & Now.ToString("HHmmss") & Urutan.ToString("000")
    End Function

    ''' <summary>
    ''' One reply in the center's XMPP writing: Tab, LF and U+00FF stand for Chr(1), Chr(2) and
    ''' Chr(3).
    ''' </summary>
    Public Function Balasan(ByVal kode As Integer, ByVal ParamArray medan() As String) As String
        Dim teks As String = vbTab & "FEP" & ChrW(255) & kode
        For i As Integer = 0 To medan.Length - 2 Step 2
            teks &= vbLf & medan(i) & ChrW(255) & medan(i + 1)
        Next
        Return teks & vbTab
    End Function

    Public Function Waktu(ByVal w As DateTime) As String
        Return w.ToString("dd/MM/yy HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
    End Function

    Public Sub Kirim(ByVal dari As String, ByVal sandi As String, ByVal isi As String)
        If Not Sambungan.ContainsKey(dari) Then
            Dim jid As New Jid(dari)
            Dim siap As New ManualResetEvent(False)
            ' Made outside the test thread's synchronization context, so that its events arrive on
            ' its own reading thread while this thread waits.
            Dim konteks As SynchronizationContext = SynchronizationContext.Current
            SynchronizationContext.SetSynchronizationContext(Nothing)
            Dim k As New XmppClientConnection(jid.Server) With {.ConnectServer = "localhost", .Resource = "uji"}
            SynchronizationContext.SetSynchronizationContext(konteks)
            AddHandler k.OnXmppConnectionStateChanged, Sub(s, keadaan)
                                                           If keadaan = XmppConnectionState.SessionStarted Then siap.Set()
                                                       End Sub
            k.Open(jid.User, sandi)
            If Not siap.WaitOne(10000) Then Throw New TimeoutException("no XMPP session for " & dari)
            Sambungan(dari) = k
        End If
        Sambungan(dari).Send(New protocol.client.Message(New Jid("outlet@localhost"), isi))
    End Sub

    Public Sub KirimDariPusat(ByVal ParamArray balasan() As String)
        Kirim("servicedesk@xmpp.jp", "pusat", String.Concat(balasan))
    End Sub

    Public Function BarisNoTrx(ByVal noTrx As String) As ListViewItem
        Return Ui(Function() Forms.FrmTrxPulsaElektrik.LVTrxPulsaElektrik.Items.Cast(Of ListViewItem)().FirstOrDefault(Function(i) i.Text = noTrx))
    End Function

    Public Function JumlahNoTrx(ByVal noTrx As String) As Integer
        Return Ui(Function() Forms.FrmTrxPulsaElektrik.LVTrxPulsaElektrik.Items.Cast(Of ListViewItem)().Count(Function(i) i.Text = noTrx))
    End Function

    Public Function Topup(ByVal kode As Integer, ByVal noTrx As String, ByVal waktuTrx As DateTime, ByVal status As String) As String
        Return Balasan(kode, "NoTrx", noTrx, "TglWkt", Waktu(waktuTrx), "KodeProduk", "SA5", "NoPonsel", "081311112222", "SaldoAwal", "100000",
                       "NilaiTrx", "5600", "SaldoAkhir", "94400", "VSN", "12345678901234567890", "Status", status)
    End Function
End Module
