' Stand-in for the Yahoo! Messenger server, which is gone. It accepts YMSG logins over TCP for
' the outlet accounts of data.txt (password or the token it handed out), relays messages between
' the accounts that are online, and hands messages for fymcenter1 or fymcenter2 to the center.
' A packet is a 20-byte header ("YMSG", version, vendor, payload length, service, status,
' session id, big-endian) and key/value pairs, each followed by C0 80.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Class ServerYMSG
    Const LayananLogon As Short = &H1
    Const LayananLogoff As Short = &H2
    Const LayananPesan As Short = &H6
    Const LayananAuthResp As Short = &H54

    Class Sesi
        Public Soket As TcpClient
        Public ID As String
        Public Nomor As Integer
    End Class

    Private ReadOnly Port As Integer
    Private ReadOnly Daring As New Dictionary(Of String, Sesi)
    Private ReadOnly Token As New Dictionary(Of String, String)
    Private ReadOnly IDPusat() As String = {"fymcenter1", "fymcenter2"}
    Private ReadOnly Acak As New Random

    Public Sub New(ByVal port As Integer)
        Me.Port = port
    End Sub

    Public Sub Mulai()
        Dim pendengar As New TcpListener(IPAddress.Loopback, Port)
        pendengar.Start()
        Dim utas As New Thread(Sub()
                                   Do
                                       Dim klien As TcpClient = pendengar.AcceptTcpClient()
                                       Dim utasKlien As New Thread(Sub() Layani(klien)) With {.IsBackground = True}
                                       utasKlien.Start()
                                   Loop
                               End Sub) With {.IsBackground = True}
        utas.Start()
    End Sub

    Private Sub Layani(ByVal klien As TcpClient)
        Dim sesi As New Sesi With {.Soket = klien, .Nomor = Acak.Next()}
        Try
            Do
                Dim layanan As Short
                Dim isi As Dictionary(Of String, String) = Baca(klien.GetStream(), layanan)
                Select Case layanan
                    Case LayananAuthResp
                        Dim id As String = isi("0")
                        Dim akun As Akun = DaftarAkun.Find(Function(a) a.YahooID = id)
                        Dim diterima As Boolean = akun IsNot Nothing AndAlso
                            ((isi.ContainsKey("277") AndAlso Token.ContainsKey(id) AndAlso Token(id) = isi("277")) OrElse (isi.ContainsKey("6") AndAlso isi("6") = akun.YahooSandi))
                        If diterima Then
                            Dim tokenBaru As String = Guid.NewGuid().ToString("N")
                            SyncLock Daring
                                Token(id) = tokenBaru
                                Daring(id) = sesi
                            End SyncLock
                            sesi.ID = id
                            Kirim(sesi, LayananLogon, {"0", id, "1", id, "277", tokenBaru})
                        Else
                            Kirim(sesi, LayananAuthResp, {"66", "3"})
                        End If
                    Case LayananPesan
                        If sesi.ID Is Nothing Then Continue Do
                        Dim kepada As String = isi("5")
                        If IDPusat.Contains(kepada) Then
                            Dim akun As Akun = DaftarAkun.Find(Function(a) a.YahooID = sesi.ID)
                            For Each balasan As String In Pusat.Layani(akun, isi("14"))
                                Kirim(sesi, LayananPesan, {"4", kepada, "5", sesi.ID, "14", balasan})
                            Next
                        Else
                            Dim tujuan As Sesi = Nothing
                            SyncLock Daring
                                Daring.TryGetValue(kepada, tujuan)
                            End SyncLock
                            If tujuan IsNot Nothing Then Kirim(tujuan, LayananPesan, {"4", sesi.ID, "5", kepada, "14", isi("14")})
                        End If
                    Case LayananLogoff
                        Exit Do
                End Select
            Loop
        Catch ex As Exception
        End Try
        SyncLock Daring
            If sesi.ID IsNot Nothing AndAlso Daring.ContainsKey(sesi.ID) AndAlso Daring(sesi.ID) Is sesi Then Daring.Remove(sesi.ID)
        End SyncLock
        klien.Close()
    End Sub

    Private Shared Sub Kirim(ByVal sesi As Sesi, ByVal layanan As Short, ByVal pasangan() As String)
        Dim isi As New List(Of Byte)
        For Each bagian As String In pasangan
            isi.AddRange(Encoding.UTF8.GetBytes(bagian))
            isi.AddRange({CByte(&HC0), CByte(&H80)})
        Next
        Dim kepala() As Byte = {AscW("Y"c), AscW("M"c), AscW("S"c), AscW("G"c), 0, 16, 0, 0,
                                CByte(isi.Count >> 8), CByte(isi.Count And &HFF), CByte(layanan >> 8), CByte(layanan And &HFF), 0, 0, 0, 0,
                                CByte((sesi.Nomor >> 24) And &HFF), CByte((sesi.Nomor >> 16) And &HFF), CByte((sesi.Nomor >> 8) And &HFF), CByte(sesi.Nomor And &HFF)}
        Dim paket() As Byte = kepala.Concat(isi).ToArray()
        SyncLock sesi
            sesi.Soket.GetStream().Write(paket, 0, paket.Length)
        End SyncLock
    End Sub

    Private Shared Function Baca(ByVal aliran As NetworkStream, ByRef layanan As Short) As Dictionary(Of String, String)
        Dim kepala() As Byte = BacaPenuh(aliran, 20)
        If Encoding.ASCII.GetString(kepala, 0, 4) <> "YMSG" Then Throw New IO.InvalidDataException()
        layanan = CShort(kepala(10) * 256 + kepala(11))
        Dim isi() As Byte = BacaPenuh(aliran, kepala(8) * 256 + kepala(9))
        Dim bagian As New List(Of String)
        Dim awal As Integer = 0
        For i As Integer = 0 To isi.Length - 2
            If isi(i) = &HC0 AndAlso isi(i + 1) = &H80 Then
                bagian.Add(Encoding.UTF8.GetString(isi, awal, i - awal))
                awal = i + 2
            End If
        Next
        Dim hasil As New Dictionary(Of String, String)
        For i As Integer = 0 To bagian.Count - 2 Step 2
            hasil(bagian(i)) = bagian(i + 1)
        Next
        Return hasil
    End Function

    Private Shared Function BacaPenuh(ByVal aliran As NetworkStream, ByVal panjang As Integer) As Byte()
        Dim hasil(panjang - 1) As Byte
        Dim terbaca As Integer = 0
        While terbaca < panjang
            Dim n As Integer = aliran.Read(hasil, terbaca, panjang - terbaca)
            If n = 0 Then Throw New IO.EndOfStreamException()
            terbaca += n
        End While
        Return hasil
    End Function
End Class
