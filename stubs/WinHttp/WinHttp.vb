' Stand-in for the Windows COM library WinHttp (WinHttpRequest), which has no COM to live in
' here. It performs the request for real with HttpWebRequest and raises the events the way
' LanneMex's handlers expect, with only the members that LanneMex uses.
Imports System.Net
Imports System.Threading

Namespace WinHttp

    Public Enum WinHttpRequestOption
        WinHttpRequestOption_SslErrorIgnoreFlags = 4
        WinHttpRequestOption_EnableRedirects = 6
        WinHttpRequestOption_EnableHttp1_1 = 17
    End Enum

    Public Class WinHttpRequest
        Public Event OnError(ByVal ErrorNum As Integer, ByVal Desc As String)
        Public Event OnResponseDataAvailable(ByRef data As System.Array)
        Public Event OnResponseFinished()

        Private ReadOnly Opsi As New Dictionary(Of WinHttpRequestOption, Object) From {
            {WinHttpRequestOption.WinHttpRequestOption_EnableRedirects, True},
            {WinHttpRequestOption.WinHttpRequestOption_EnableHttp1_1, True},
            {WinHttpRequestOption.WinHttpRequestOption_SslErrorIgnoreFlags, 0}}
        Private ReadOnly Header As New List(Of KeyValuePair(Of String, String))
        Private Metode, Alamat As String
        Private Asinkron As Boolean

        Public WriteOnly Property [Option](ByVal opt As WinHttpRequestOption) As Object
            Set(ByVal value As Object)
                Opsi(opt) = value
            End Set
        End Property

        Public Sub Open(ByVal Method As String, ByVal Url As String, Optional ByVal Async As Object = False)
            Metode = Method
            Alamat = Url
            Asinkron = CBool(Async)
            Header.Clear()
        End Sub

        Public Sub SetRequestHeader(ByVal Header As String, ByVal Value As String)
            Me.Header.Add(New KeyValuePair(Of String, String)(Header, Value))
        End Sub

        ''' <summary>
        ''' An asynchronous request runs on a thread of its own and its events are raised on the
        ''' synchronization context that called Send, as COM raises them on the caller's apartment.
        ''' </summary>
        Public Sub Send()
            If Not Asinkron Then
                Minta(Nothing)
                Return
            End If
            Dim konteks As SynchronizationContext = SynchronizationContext.Current
            Dim utas As New Thread(Sub() Minta(konteks))
            utas.IsBackground = True
            utas.Start()
        End Sub

        Private Sub Minta(ByVal konteks As SynchronizationContext)
            Dim permintaan As HttpWebRequest = CType(WebRequest.Create(Alamat), HttpWebRequest)
            permintaan.Method = Metode
            permintaan.AllowAutoRedirect = CBool(Opsi(WinHttpRequestOption.WinHttpRequestOption_EnableRedirects))
            permintaan.ProtocolVersion = If(CBool(Opsi(WinHttpRequestOption.WinHttpRequestOption_EnableHttp1_1)), HttpVersion.Version11, HttpVersion.Version10)
            ' Any nonzero value lets every certificate error pass, whereas WinHttp ignores only
            ' the kinds of error whose flags are set in the value.
            If CInt(Opsi(WinHttpRequestOption.WinHttpRequestOption_SslErrorIgnoreFlags)) <> 0 Then
                permintaan.ServerCertificateValidationCallback = Function(s, c, r, e) True
            End If
            For Each h In Header
                Select Case h.Key.ToLowerInvariant()
                    Case "accept" : permintaan.Accept = h.Value
                    Case "user-agent" : permintaan.UserAgent = h.Value
                    Case Else : permintaan.Headers(h.Key) = h.Value
                End Select
            Next
            Dim isi() As Byte
            ' GetResponse throws on a 4xx or 5xx status, so such a reply raises OnError here,
            ' while WinHttp completes it as a normal response. The whole body is read before one
            ' OnResponseDataAvailable, where WinHttp raises that event for each chunk as it
            ' arrives.
            Try
                Using jawaban As WebResponse = permintaan.GetResponse(), aliran As New IO.MemoryStream
                    jawaban.GetResponseStream().CopyTo(aliran)
                    isi = aliran.ToArray()
                End Using
            Catch ex As Exception
                Kabarkan(konteks, Sub() RaiseEvent OnError(ex.HResult, ex.Message))
                Return
            End Try
            Kabarkan(konteks, Sub()
                                  Dim data As System.Array = isi
                                  RaiseEvent OnResponseDataAvailable(data)
                                  RaiseEvent OnResponseFinished()
                              End Sub)
        End Sub

        Private Shared Sub Kabarkan(ByVal konteks As SynchronizationContext, ByVal aksi As Action)
            If konteks Is Nothing Then
                aksi()
            Else
                konteks.Post(Sub(o) aksi(), Nothing)
            End If
        End Sub
    End Class

    ''' <summary>
    ''' The creatable class behind WinHttpRequest, as in the COM library.
    ''' </summary>
    Public Class WinHttpRequestClass
        Inherits WinHttpRequest
    End Class

End Namespace
