' Stand-in for the operator's central server (servicedesk@xmpp.jp over XMPP, fymcenter1 over
' Yahoo! Messenger), a server that commands other machines and is not to be had. It answers the
' program's commands from its own state: the accounts, products, meters and bills of data.txt,
' and every transaction and transfer made while it runs. Usage: Center.exe data.txt
Imports System.Globalization
Imports System.Threading

Module Pusat
    Class Akun
        Public ID, Nama, Nomor, PIN, Jid, YahooID, YahooSandi As String
        Public Saldo As Double
    End Class

    Class Produk
        Public Nama, Kode As String
        Public Jenis As Integer
        Public Modal, Jual As Double
    End Class

    Class Meter
        Public Nomor, Nama, Tarif, Daya As String
        Public HargaPerKwh As Double
    End Class

    Class Tagihan
        Public Kode, IDPelanggan, NamaRek, Periode, Volume, Tarif, NoTagihan As String
        Public Nilai, Admin As Double
        Public Lunas As Boolean
    End Class

    ''' <summary>
    ''' A top-up, voucher or token sale, or a bill payment when Tagihan is set.
    ''' </summary>
    Class Transaksi
        Public NoTrx, Kode, Nomor, Counter, Status, VSN, KodeVoucher, Nominal As String
        Public Waktu As DateTime
        Public Akun As Akun
        Public SaldoAwal, Nilai, SaldoAkhir As Double
        Public Tagihan As Tagihan
    End Class

    Class Transfer
        Public NoTrx, Counter As String
        Public Waktu As DateTime
        Public Pengirim, Penerima As Akun
        Public Nominal, SAwalPengirim, SAkhirPengirim, SAwalPenerima, SAkhirPenerima As Double
    End Class

    Public ReadOnly DaftarAkun As New List(Of Akun)
    Public ReadOnly DaftarProduk As New List(Of Produk)
    Public ReadOnly DaftarMeter As New List(Of Meter)
    Public ReadOnly KodePPOB As New List(Of String)
    Public ReadOnly DaftarTagihan As New List(Of Tagihan)
    Public ReadOnly DaftarTransaksi As New List(Of Transaksi)
    Public ReadOnly DaftarTransfer As New List(Of Transfer)
    Public LoginXMPP() As String
    Private ReadOnly Kunci As New Object
    Private ReadOnly Acak As New Random
    Private Urutan As Integer = 0
    Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

    Sub Main(ByVal args() As String)
        BacaData(args(0))
        Dim ymsg As New ServerYMSG(5050)
        ymsg.Mulai()
        SambungXMPP()
        Console.WriteLine("center: ready, YMSG on 5050, XMPP " & LoginXMPP(0))
        Thread.Sleep(Timeout.Infinite)
    End Sub

    Sub BacaData(ByVal berkas As String)
        For Each baris As String In IO.File.ReadAllLines(berkas)
            Dim f() As String = baris.Split("|"c)
            Select Case f(0)
                Case "XMPP" : LoginXMPP = {f(1), f(2), f(3)}
                Case "AKUN" : DaftarAkun.Add(New Akun With {.ID = f(1), .Nama = f(2), .Nomor = f(3), .PIN = f(4), .Saldo = Double.Parse(f(5), Inv), .Jid = f(6), .YahooID = f(7), .YahooSandi = f(8)})
                Case "PRODUK" : DaftarProduk.Add(New Produk With {.Nama = f(1), .Kode = f(2), .Jenis = CInt(f(3)), .Modal = Double.Parse(f(4), Inv), .Jual = Double.Parse(f(5), Inv)})
                Case "METER" : DaftarMeter.Add(New Meter With {.Nomor = f(1), .Nama = f(2), .Tarif = f(3), .Daya = f(4), .HargaPerKwh = Double.Parse(f(5), Inv)})
                Case "PPOB" : KodePPOB.Add(f(1))
                Case "TAGIHAN" : DaftarTagihan.Add(New Tagihan With {.Kode = f(1), .IDPelanggan = f(2), .NamaRek = f(3), .Periode = f(4), .Volume = f(5), .Tarif = f(6), .Nilai = Double.Parse(f(7), Inv), .Admin = Double.Parse(f(8), Inv)})
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Logs in to the XMPP server and answers every message from a known outlet; a lost or
    ''' refused link is tried again two seconds later.
    ''' </summary>
    Sub SambungXMPP()
        Dim jid As New agsXMPP.Jid(LoginXMPP(0))
        Dim xmpp As New agsXMPP.XmppClientConnection(jid.Server) With {.ConnectServer = LoginXMPP(2), .Resource = "pusat", .KeepAliveInterval = 60}
        AddHandler xmpp.OnMessage, Sub(s, pesan)
                                       Dim akun As Akun = DaftarAkun.Find(Function(a) a.Jid = pesan.From.Bare)
                                       If akun Is Nothing OrElse pesan.Body Is Nothing Then Return
                                       For Each balasan As String In Layani(akun, pesan.Body)
                                           xmpp.Send(New agsXMPP.protocol.client.Message(pesan.From, balasan.Replace(Chr(1), vbTab).Replace(Chr(2), vbLf).Replace(Chr(3), ChrW(255))))
                                       Next
                                   End Sub
        AddHandler xmpp.OnXmppConnectionStateChanged, Sub(s, keadaan)
                                                          If keadaan = agsXMPP.XmppConnectionState.SessionStarted Then Console.WriteLine("center: XMPP session started")
                                                          If keadaan = agsXMPP.XmppConnectionState.Disconnected Then
                                                              Thread.Sleep(2000)
                                                              SambungXMPP()
                                                          End If
                                                      End Sub
        xmpp.Open(jid.User, LoginXMPP(1))
    End Sub

    ''' <summary>
    ''' Answers one command of an outlet with the replies the program parses (FEP.Balasan.vb), each
    ''' framed as Chr(1) "FEP" Chr(3) code, then Chr(2) name Chr(3) value per field, then Chr(1).
    ''' </summary>
    Function Layani(ByVal akun As Akun, ByVal perintah As String) As List(Of String)
        Dim hasil As New List(Of String)
        Dim p() As String = perintah.Trim().Split("."c)
        If p.Length < 3 OrElse p(0) <> "FEP" Then Return hasil
        SyncLock Kunci
            If p(p.Length - 1) <> akun.PIN Then
                hasil.Add(Balasan(34, "TglWkt", Waktu(Now)))
                Return hasil
            End If
            Select Case p(1)
                Case "S"
                    hasil.Add(Balasan(7, "Saldo", Angka(akun.Saldo)))
                Case "INFOPRODUK"
                    hasil.Add(Bingkai(90, DaftarProduk.Select(Function(pr) String.Join(Chr(3), pr.Nama, pr.Kode, CStr(pr.Jenis), Angka(pr.Modal), Angka(pr.Jual)))))
                Case "I"
                    If p.Length = 6 Then hasil.Add(Beli(akun, p(2), p(3), p(4)))
                Case "BYR"
                    If p.Length = 4 Then hasil.Add(Bayar(akun, p(2)))
                Case "QTRX"
                    Dim tanggal As DateTime
                    If DateTime.TryParseExact(p(2), "dd/MM/yyyy", Inv, DateTimeStyles.None, tanggal) Then
                        For Each trx As Transaksi In DaftarTransaksi.Where(Function(t) t.Akun Is akun AndAlso t.Waktu.Date = tanggal)
                            hasil.Add(If(trx.Tagihan Is Nothing, Balasan(69, MedanTopup(trx)), Balasan(74, MedanBayar(trx))))
                        Next
                    End If
                Case "QTRF"
                    Dim tanggal As DateTime
                    If DateTime.TryParseExact(p(2), "dd/MM/yyyy", Inv, DateTimeStyles.None, tanggal) Then
                        For Each trf As Transfer In DaftarTransfer.Where(Function(t) t.Pengirim Is akun AndAlso t.Waktu.Date = tanggal)
                            hasil.Add(Balasan(67, MedanTransfer(trf)))
                        Next
                    End If
                Case "T", "T2", "T3"
                    If p.Length = 5 Then hasil.AddRange(KirimDeposit(akun, p(1), p(2), p(3)))
            End Select
        End SyncLock
        Return hasil
    End Function

    ''' <summary>
    ''' A purchase, or an inquiry when the code is a bill product. The refusals come in the order
    ''' unknown product (38), number not valid (12), same sale again today (27), balance too low
    ''' (42).
    ''' </summary>
    Function Beli(ByVal akun As Akun, ByVal kode As String, ByVal counter As String, ByVal nomor As String) As String
        Dim sekarang As DateTime = Now
        If KodePPOB.Contains(kode) Then
            Dim tagihan As Tagihan = DaftarTagihan.Find(Function(t) t.Kode = kode AndAlso t.IDPelanggan = nomor AndAlso Not t.Lunas)
            If tagihan Is Nothing Then Return Balasan(62, "TglWkt", Waktu(sekarang), "KodeProduk", kode, "IDPelanggan", nomor)
            tagihan.NoTagihan = "TG" & NomorBaru()
            Return Balasan(2, "NoTagihan", tagihan.NoTagihan, "KodeProduk", kode, "IDPelanggan", nomor, "NamaRek", tagihan.NamaRek, "Periode", tagihan.Periode,
                           "Volume", tagihan.Volume, "Tarif", tagihan.Tarif, "Tagihan", Angka(tagihan.Nilai), "Administrasi", Angka(tagihan.Admin),
                           "TotalTagihan", Angka(tagihan.Nilai + tagihan.Admin), "TglWkt", Waktu(sekarang))
        End If
        Dim produk As Produk = DaftarProduk.Find(Function(pr) pr.Kode = kode)
        If produk Is Nothing Then Return Balasan(38, "TglWkt", Waktu(sekarang), "KodeProduk", kode)
        Dim trx As New Transaksi With {.NoTrx = NomorBaru(), .Waktu = sekarang, .Akun = akun, .Kode = kode, .Nomor = nomor, .Counter = counter,
                                       .SaldoAwal = akun.Saldo, .SaldoAkhir = akun.Saldo, .Status = "GAGAL_NOMORSALAH"}
        Dim meter As Meter = DaftarMeter.Find(Function(m) m.Nomor = nomor)
        If If(produk.Jenis = 1, meter Is Nothing, nomor.Length < 10 OrElse nomor.Length > 13 OrElse Not nomor.All(AddressOf Char.IsDigit)) Then
            DaftarTransaksi.Add(trx)
            Return Balasan(12, MedanTopup(trx))
        End If
        Dim sebelumnya As Transaksi = DaftarTransaksi.Find(Function(t) t.Akun Is akun AndAlso t.Status = "SUKSES" AndAlso t.Kode = kode AndAlso t.Nomor = nomor AndAlso t.Counter = counter AndAlso t.Waktu.Date = sekarang.Date)
        If sebelumnya IsNot Nothing Then
            Return Balasan(27, "TglWkt", Waktu(sebelumnya.Waktu), "KodeProduk", kode, "NoPonsel", nomor, "Counter", counter, "VSN", sebelumnya.VSN)
        End If
        If akun.Saldo < produk.Modal Then Return Balasan(42, "TglWkt", Waktu(sekarang), "Saldo", Angka(akun.Saldo))
        akun.Saldo -= produk.Modal
        trx.Nilai = produk.Modal
        trx.SaldoAkhir = akun.Saldo
        trx.Status = "SUKSES"
        If produk.Jenis = 1 Then
            ' A token's VSN is "token/name/tariff/power/kWh", with "-" for the spaces of the name
            ' and for the decimal point of the kWh.
            Dim nominal As Double = Val(kode.Substring(3)) * 1000
            trx.Nominal = Angka(nominal)
            trx.VSN = String.Join("-", Enumerable.Range(0, 5).Select(Function(i) Digit(4))) & "/" & meter.Nama.Replace(" ", "-") & "/" & meter.Tarif & "/" & meter.Daya & "/" &
                      (nominal / meter.HargaPerKwh).ToString("0.00", Inv).Replace(".", "-")
        Else
            trx.VSN = Digit(20)
        End If
        If produk.Jenis = 2 Then trx.KodeVoucher = Digit(16)
        DaftarTransaksi.Add(trx)
        Return Balasan(If(produk.Jenis = 2, 83, 25), MedanTopup(trx))
    End Function

    Function Bayar(ByVal akun As Akun, ByVal noTagihan As String) As String
        Dim sekarang As DateTime = Now
        Dim tagihan As Tagihan = DaftarTagihan.Find(Function(t) t.NoTagihan = noTagihan)
        If tagihan Is Nothing Then Return Balasan(66, "TglWkt", Waktu(sekarang))
        If tagihan.Lunas Then Return Balasan(62, "TglWkt", Waktu(sekarang), "KodeProduk", tagihan.Kode, "IDPelanggan", tagihan.IDPelanggan)
        Dim total As Double = tagihan.Nilai + tagihan.Admin
        If akun.Saldo < total Then Return Balasan(42, "TglWkt", Waktu(sekarang), "Saldo", Angka(akun.Saldo))
        Dim trx As New Transaksi With {.NoTrx = NomorBaru(), .Waktu = sekarang, .Akun = akun, .Kode = tagihan.Kode, .Nomor = tagihan.IDPelanggan, .Status = "SUKSES",
                                       .VSN = Digit(20), .SaldoAwal = akun.Saldo, .Nilai = total, .SaldoAkhir = akun.Saldo - total, .Tagihan = tagihan}
        akun.Saldo = trx.SaldoAkhir
        tagihan.Lunas = True
        DaftarTransaksi.Add(trx)
        Return Balasan(17, MedanBayar(trx))
    End Function

    Function KirimDeposit(ByVal akun As Akun, ByVal counter As String, ByVal jumlah As String, ByVal nomor As String) As List(Of String)
        Dim sekarang As DateTime = Now
        Dim nominal As Double
        Dim penerima As Akun = DaftarAkun.Find(Function(a) a.Nomor = nomor)
        If penerima Is Nothing Then Return New List(Of String) From {Balasan(13, "TglWkt", Waktu(sekarang), "NoPonsel", nomor)}
        If Not Double.TryParse(jumlah, NumberStyles.Number, Inv, nominal) OrElse nominal <= 0 Then Return New List(Of String) From {Balasan(66, "TglWkt", Waktu(sekarang))}
        If akun.Saldo < nominal Then Return New List(Of String) From {Balasan(42, "TglWkt", Waktu(sekarang), "Saldo", Angka(akun.Saldo))}
        Dim trf As New Transfer With {.NoTrx = "TF" & NomorBaru(), .Waktu = sekarang, .Counter = counter, .Nominal = nominal, .Pengirim = akun, .Penerima = penerima,
                                      .SAwalPengirim = akun.Saldo, .SAwalPenerima = penerima.Saldo}
        akun.Saldo -= nominal
        penerima.Saldo += nominal
        trf.SAkhirPengirim = akun.Saldo
        trf.SAkhirPenerima = penerima.Saldo
        DaftarTransfer.Add(trf)
        Return New List(Of String) From {Balasan(67, MedanTransfer(trf)), Balasan(7, "Saldo", Angka(akun.Saldo))}
    End Function

    Function MedanTopup(ByVal trx As Transaksi) As String()
        Dim produk As Produk = DaftarProduk.Find(Function(pr) pr.Kode = trx.Kode)
        Dim medan As New List(Of String) From {"NoTrx", trx.NoTrx, "Counter", trx.Counter, "IDReseller", trx.Akun.ID, "NamaReseller", trx.Akun.Nama,
            "NoReseller", trx.Akun.Nomor, "TglWkt", Waktu(trx.Waktu), "KodeProduk", trx.Kode, "NoPonsel", trx.Nomor, "SaldoAwal", Angka(trx.SaldoAwal),
            "NilaiTrx", Angka(trx.Nilai), "SaldoAkhir", Angka(trx.SaldoAkhir), "Provider", produk.Nama.Split(" "c)(0), "Status", trx.Status}
        If trx.VSN IsNot Nothing Then medan.AddRange({"VSN", trx.VSN})
        If trx.Nominal IsNot Nothing Then medan.AddRange({"Nominal", trx.Nominal})
        If trx.KodeVoucher IsNot Nothing Then medan.AddRange({"KodeVoucher", trx.KodeVoucher, "KodeVoucherFisik", trx.KodeVoucher})
        Return medan.ToArray()
    End Function

    Function MedanBayar(ByVal trx As Transaksi) As String()
        Dim t As Tagihan = trx.Tagihan
        Return {"NoTrx", trx.NoTrx, "NoTagihan", t.NoTagihan, "KodeProduk", t.Kode, "IDPelanggan", t.IDPelanggan, "Status", trx.Status, "NamaRek", t.NamaRek,
                "Periode", t.Periode, "Volume", t.Volume, "Tarif", t.Tarif, "Tagihan", Angka(t.Nilai), "Administrasi", Angka(t.Admin), "VSN", trx.VSN,
                "SaldoAwal", Angka(trx.SaldoAwal), "NilaiTrx", Angka(trx.Nilai), "SaldoAkhir", Angka(trx.SaldoAkhir), "TglWkt", Waktu(trx.Waktu)}
    End Function

    Function MedanTransfer(ByVal trf As Transfer) As String()
        Return {"NoTrx", trf.NoTrx, "TglWkt", Waktu(trf.Waktu), "Counter", trf.Counter, "Nominal", Angka(trf.Nominal),
                "IDSender", trf.Pengirim.ID, "NoSender", trf.Pengirim.Nomor, "Sender", trf.Pengirim.Nama, "SAwalSender", Angka(trf.SAwalPengirim), "SAkhirSender", Angka(trf.SAkhirPengirim),
                "IDReceiver", trf.Penerima.ID, "NoReceiver", trf.Penerima.Nomor, "Receiver", trf.Penerima.Nama, "SAwalReceiver", Angka(trf.SAwalPenerima), "SAkhirReceiver", Angka(trf.SAkhirPenerima)}
    End Function

    Function Balasan(ByVal kode As Integer, ByVal ParamArray medan() As String) As String
        Return Bingkai(kode, Enumerable.Range(0, medan.Length \ 2).Select(Function(i) medan(2 * i) & Chr(3) & medan(2 * i + 1)))
    End Function

    Function Bingkai(ByVal kode As Integer, ByVal medan As IEnumerable(Of String)) As String
        Return Chr(1) & "FEP" & Chr(3) & kode & String.Concat(medan.Select(Function(m) Chr(2) & m)) & Chr(1)
    End Function

    Function NomorBaru() As String
        Urutan += 1
        Return Now.ToString("yyMMdd", Inv) & Urutan.ToString("0000", Inv)
    End Function

    Function Digit(ByVal panjang As Integer) As String
        Return New String(Enumerable.Range(0, panjang).Select(Function(i) ChrW(AscW("0"c) + Acak.Next(10))).ToArray())
    End Function

    Function Waktu(ByVal w As DateTime) As String
        Return w.ToString("dd/MM/yy HH:mm:ss", Inv)
    End Function

    Function Angka(ByVal nilai As Double) As String
        Return nilai.ToString("0", Inv)
    End Function
End Module
