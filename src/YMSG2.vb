Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

''' <summary>
''' The program's Yahoo! Messenger client. It logs in to the messenger server over TCP with YMSG
''' packets, keeps the link alive, delivers incoming messages and sends the program's commands.
''' A packet is a 20-byte header ("YMSG", version, vendor, payload length, service, status,
''' session id, all big-endian) and a payload of key/value pairs, each followed by C0 80.
''' </summary>
Public Class YMSG2
    Public Event SedangMengolahPesanYMSGMasuk(ByVal Pengirim As String, ByVal WaktuSMS As DateTime, ByVal Pesan As String)
    Public Event ServerIsOnline(ByVal ymsg As YMSG2)
    Public Event ServerIsOffline(ByVal ymsg As YMSG2)
    Public Event ClientIsOffline(ByVal ymsg As YMSG2)
    Public Event StatusBarClientBolehOnline(ByVal ymsg As YMSG2)
    Public Event FormTrxBolehMuncul(ByVal ymsg As YMSG2)
    Public Event NeedToRequestInfoProduk(ByVal ymsg As YMSG2)
    Public Event BolehRefreshGridTransaksi(ByVal ymsg As YMSG2)

    Public YmsgID As String = ""
    Public YMPWD As String = ""
    ''' <summary>
    ''' The login token the server handed out last; while it is set, it logs in instead of the
    ''' password.
    ''' </summary>
    Public YToken As String = ""
    Const ServerYMSG As String = "scs.msg.yahoo.com"
    Const PortYMSG As Integer = 5050

    ''' <summary>
    ''' Runs while the client is online and sends a ping on every tick to keep the link alive.
    ''' </summary>
    Public WithEvents TimerData As New System.Windows.Forms.Timer With {.Interval = 60000}

    Const LayananLogon As Short = &H1
    Const LayananLogoff As Short = &H2
    Const LayananPesan As Short = &H6
    Const LayananPing As Short = &H12
    Const LayananAuthResp As Short = &H54

    ''' <summary>
    ''' Events are raised on the synchronization context that created this client (the main
    ''' window's thread), because the handlers touch controls and show message boxes.
    ''' </summary>
    Private ReadOnly Konteks As SynchronizationContext = SynchronizationContext.Current
    Private Soket As TcpClient
    Private SesiID As Integer
    Private ReadOnly KunciTulis As New Object

    Public Sub Start()
        Dim utas As New Thread(AddressOf Jalankan)
        utas.IsBackground = True
        utas.Start()
    End Sub

    Public Sub Logout()
        Try
            Kirim(LayananLogoff, {"0", YmsgID})
        Catch
        End Try
        If Soket IsNot Nothing Then Soket.Close()
    End Sub

    ''' <summary>
    ''' The toName and description only label the message for the sender; the server gets the
    ''' sender, the receiver and the text. Nothing is sent while the client is offline.
    ''' </summary>
    Public Sub SendYahooMessage(ByVal Dari As String, ByVal Kepada As String, ByVal NamaKepada As String, ByVal Keterangan As String, ByVal Pesan As String)
        If Soket Is Nothing OrElse Not Soket.Connected Then Exit Sub
        Kirim(LayananPesan, {"1", Dari, "5", Kepada, "14", Pesan, "97", "1"})
    End Sub

    Private Sub TimerData_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerData.Tick
        Try
            Kirim(LayananPing, {"0", YmsgID})
        Catch
            Soket.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Logs in with the token when one is held; a refused token is dropped and the password is
    ''' tried once in its place. Then every incoming message is handed on until the link ends.
    ''' </summary>
    Private Sub Jalankan()
        Dim soketIni As TcpClient = Nothing
        Try
            soketIni = New TcpClient(ServerYMSG, PortYMSG)
            Soket = soketIni
            SesiID = 0
            Dim jawaban As Dictionary(Of String, String) = Nothing
            Dim layanan As Short
            Do
                If YToken <> "" Then
                    Kirim(LayananAuthResp, {"0", YmsgID, "1", YmsgID, "277", YToken})
                Else
                    Kirim(LayananAuthResp, {"0", YmsgID, "1", YmsgID, "6", YMPWD})
                End If
                jawaban = Baca(layanan)
                If layanan = LayananLogon OrElse YToken = "" Then Exit Do
                YToken = ""
            Loop
            If layanan <> LayananLogon Then Throw New UnauthorizedAccessException()
            Dim token As String = jawaban("277")
            Kabarkan(Sub()
                         YToken = token
                         My.Settings.YToken = token
                         My.Settings.Save()
                         TimerData.Start()
                         RaiseEvent ServerIsOnline(Me)
                         RaiseEvent StatusBarClientBolehOnline(Me)
                         RaiseEvent FormTrxBolehMuncul(Me)
                         RaiseEvent NeedToRequestInfoProduk(Me)
                         RaiseEvent BolehRefreshGridTransaksi(Me)
                     End Sub)
            Do
                Dim isi As Dictionary(Of String, String) = Baca(layanan)
                If layanan = LayananPesan AndAlso isi.ContainsKey("14") Then
                    Dim pengirim As String = isi("4")
                    Dim pesan As String = isi("14")
                    Dim waktu As DateTime = Now
                    Kabarkan(Sub() RaiseEvent SedangMengolahPesanYMSGMasuk(pengirim, waktu, pesan))
                End If
            Loop
        Catch ex As Exception
        End Try
        If soketIni IsNot Nothing Then soketIni.Close()
        Kabarkan(Sub()
                     TimerData.Stop()
                     RaiseEvent ClientIsOffline(Me)
                     RaiseEvent ServerIsOffline(Me)
                 End Sub)
    End Sub

    Private Sub Kirim(ByVal layanan As Short, ByVal pasangan() As String)
        Dim isi As New List(Of Byte)
        For Each bagian As String In pasangan
            isi.AddRange(Encoding.UTF8.GetBytes(bagian))
            isi.Add(&HC0)
            isi.Add(&H80)
        Next
        Dim paket As New List(Of Byte)(Encoding.ASCII.GetBytes("YMSG"))
        paket.AddRange(BigEndian(16, 2))
        paket.AddRange(BigEndian(0, 2))
        paket.AddRange(BigEndian(isi.Count, 2))
        paket.AddRange(BigEndian(layanan, 2))
        paket.AddRange(BigEndian(0, 4))
        paket.AddRange(BigEndian(SesiID, 4))
        paket.AddRange(isi)
        SyncLock KunciTulis
            Soket.GetStream().Write(paket.ToArray(), 0, paket.Count)
        End SyncLock
    End Sub

    Private Shared Function BigEndian(ByVal nilai As Integer, ByVal panjang As Integer) As Byte()
        Dim hasil(panjang - 1) As Byte
        For i As Integer = panjang - 1 To 0 Step -1
            hasil(i) = CByte(nilai And &HFF)
            nilai >>= 8
        Next
        Return hasil
    End Function

    ''' <summary>
    ''' Reads one whole packet and returns its pairs; a key that comes twice keeps its last value.
    ''' </summary>
    Private Function Baca(ByRef layanan As Short) As Dictionary(Of String, String)
        Dim kepala() As Byte = BacaPenuh(20)
        If Encoding.ASCII.GetString(kepala, 0, 4) <> "YMSG" Then Throw New IO.InvalidDataException()
        layanan = CShort(kepala(10) * 256 + kepala(11))
        SesiID = (CInt(kepala(16)) << 24) Or (CInt(kepala(17)) << 16) Or (CInt(kepala(18)) << 8) Or kepala(19)
        Dim isi() As Byte = BacaPenuh(kepala(8) * 256 + kepala(9))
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

    Private Function BacaPenuh(ByVal panjang As Integer) As Byte()
        Dim hasil(panjang - 1) As Byte
        Dim terbaca As Integer = 0
        While terbaca < panjang
            Dim n As Integer = Soket.GetStream().Read(hasil, terbaca, panjang - terbaca)
            If n = 0 Then Throw New IO.EndOfStreamException()
            terbaca += n
        End While
        Return hasil
    End Function

    Private Sub Kabarkan(ByVal aksi As Action)
        If Konteks Is Nothing Then
            aksi()
        Else
            Konteks.Post(Sub(o) aksi(), Nothing)
        End If
    End Sub
End Class
