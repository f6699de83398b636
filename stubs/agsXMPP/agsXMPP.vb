' Stand-in for the agsXMPP library, which no package registry here serves. It is a small XMPP
' client over TCP (stream, SASL PLAIN, resource binding, session, presence and message stanzas),
' written from the calls LanneMex makes, with only the members that it uses.
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports System.Xml.Linq

Namespace agsXMPP

    ''' <summary>
    ''' An address "user@server/resource"; every part but the server may be missing, and the
    ''' resource is only kept in the text.
    ''' </summary>
    Public Class Jid
        Private ReadOnly Teks As String
        Public ReadOnly Property User As String = ""
        Public ReadOnly Property Server As String = ""

        Public Sub New(ByVal jid As String)
            Teks = If(jid, "")
            Dim sisa As String = Teks
            Dim garis As Integer = sisa.IndexOf("/"c)
            If garis >= 0 Then sisa = sisa.Substring(0, garis)
            Dim at As Integer = sisa.IndexOf("@"c)
            If at >= 0 Then User = sisa.Substring(0, at)
            Server = sisa.Substring(at + 1)
        End Sub

        Public ReadOnly Property Bare As String
            Get
                Return If(User = "", Server, User & "@" & Server)
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return Teks
        End Function
    End Class

    Public Enum XmppConnectionState
        Disconnected
        Connecting
        Connected
        Authenticating
        Authenticated
        Binding
        Binded
        StartSession
        SessionStarted
    End Enum

    ''' <summary>
    ''' The link to the server: it writes stanzas and splits the incoming stream into them.
    ''' </summary>
    Public Class XmppConnection
        Protected Soket As TcpClient
        Private Pembaca As IO.StreamReader
        Private ReadOnly KunciTulis As New Object

        ''' <summary>
        ''' Nothing is sent while the link is not open.
        ''' </summary>
        Public Sub Send(ByVal stanza As protocol.client.Message)
            If Soket Is Nothing OrElse Not Soket.Connected Then Return
            Tulis(stanza.ToString())
        End Sub

        Protected Sub Tulis(ByVal teks As String)
            Dim data() As Byte = Encoding.UTF8.GetBytes(teks)
            SyncLock KunciTulis
                Soket.GetStream().Write(data, 0, data.Length)
            End SyncLock
        End Sub

        Protected Sub MulaiBaca()
            Pembaca = New IO.StreamReader(Soket.GetStream(), New UTF8Encoding(False))
        End Sub

        ''' <summary>
        ''' Returns the next whole child of &lt;stream:stream&gt;, or Nothing when the stream ends.
        ''' The stream header and XML declarations are skipped, so a restarted stream reads on.
        ''' </summary>
        Protected Function BacaStanza() As XElement
            Dim stanza As New StringBuilder
            Dim kedalaman As Integer = 0
            Do
                Dim kode As Integer = Pembaca.Read()
                If kode < 0 Then Return Nothing
                If ChrW(kode) <> "<"c Then
                    If kedalaman > 0 Then stanza.Append(ChrW(kode))
                    Continue Do
                End If
                Dim tag As New StringBuilder("<")
                Dim kutip As Char = Nothing
                Do
                    kode = Pembaca.Read()
                    If kode < 0 Then Return Nothing
                    Dim c As Char = ChrW(kode)
                    tag.Append(c)
                    If kutip <> Nothing Then
                        If c = kutip Then kutip = Nothing
                    ElseIf c = "'"c Or c = """"c Then
                        kutip = c
                    ElseIf c = ">"c Then
                        Exit Do
                    End If
                Loop
                Dim t As String = tag.ToString()
                If t.StartsWith("<?") Or t.StartsWith("<!") Then Continue Do
                If t.StartsWith("</") Then
                    If kedalaman = 0 Then Return Nothing
                    kedalaman -= 1
                ElseIf Not t.EndsWith("/>") Then
                    If kedalaman = 0 And t.StartsWith("<stream:stream") Then Continue Do
                    kedalaman += 1
                End If
                stanza.Append(t)
                If kedalaman = 0 Then
                    Return XElement.Parse("<s xmlns:stream='http://etherx.jabber.org/streams'>" & stanza.ToString() & "</s>").Elements().First()
                End If
            Loop
        End Function
    End Class

    Public Class XmppClientConnection
        Inherits XmppConnection

        Public Event OnXmppConnectionStateChanged(ByVal sender As Object, ByVal state As XmppConnectionState)
        Public Event OnMessage(ByVal sender As Object, ByVal msg As protocol.client.Message)
        Public Event OnPresence(ByVal sender As Object, ByVal pres As protocol.client.Presence)
        Public Event OnRosterItem(ByVal sender As Object, ByVal item As protocol.iq.roster.RosterItem)

        Public Property Server As String
        Public Property Port As Integer = 5222
        Public Property ConnectServer As String
        Public Property Resource As String = "agsXMPP"
        Public Property KeepAlive As Boolean = True
        Public Property KeepAliveInterval As Integer = 120

        ''' <summary>
        ''' Events are raised on the synchronization context that created the connection, so a
        ''' form's handlers run on its own thread.
        ''' </summary>
        Private ReadOnly Konteks As SynchronizationContext = SynchronizationContext.Current
        Private PewaktuKeepAlive As Timer
        Private Terputus As Integer = 0

        Public Sub New(ByVal server As String)
            Me.Server = server
        End Sub

        ''' <summary>
        ''' Logs in on a thread of its own; the states it passes through arrive as events, ending
        ''' in SessionStarted, or in Disconnected when the login is refused or the link is lost.
        ''' </summary>
        Public Sub Open(ByVal username As String, ByVal password As String)
            Dim utas As New Thread(Sub() Jalankan(username, password))
            utas.IsBackground = True
            utas.Start()
        End Sub

        Public Sub Close()
            Try
                Tulis("</stream:stream>")
            Catch
            End Try
            Putus()
        End Sub

        Private Sub Jalankan(ByVal username As String, ByVal password As String)
            Try
                UbahStatus(XmppConnectionState.Connecting)
                ' The connection goes straight to ConnectServer or Server on Port. When no
                ' ConnectServer is set, agsXMPP by default first looks up the server's SRV record.
                Soket = New TcpClient(If(String.IsNullOrEmpty(ConnectServer), Server, ConnectServer), Port)
                MulaiBaca()
                UbahStatus(XmppConnectionState.Connected)
                BukaStream()
                UbahStatus(XmppConnectionState.Authenticating)
                ' Only SASL PLAIN is tried, over the unencrypted socket. agsXMPP chooses among the
                ' mechanisms the server offers and can first upgrade the stream with STARTTLS.
                Dim kredensial As String = Convert.ToBase64String(Encoding.UTF8.GetBytes(vbNullChar & username & vbNullChar & password))
                Tulis("<auth xmlns='urn:ietf:params:xml:ns:xmpp-sasl' mechanism='PLAIN'>" & kredensial & "</auth>")
                ' A refused login only leads to Disconnected, and so does a stream that ends here,
                ' because the null stanza throws and the catch calls Putus. agsXMPP raises
                ' OnAuthError for a refused login.
                If BacaStanza().Name.LocalName <> "success" Then
                    Close()
                    Return
                End If
                UbahStatus(XmppConnectionState.Authenticated)
                BukaStream()
                UbahStatus(XmppConnectionState.Binding)
                Minta("bind_1", New XElement(XName.Get("bind", "urn:ietf:params:xml:ns:xmpp-bind"), New XElement(XName.Get("resource", "urn:ietf:params:xml:ns:xmpp-bind"), Resource)))
                UbahStatus(XmppConnectionState.Binded)
                UbahStatus(XmppConnectionState.StartSession)
                Minta("sess_1", New XElement(XName.Get("session", "urn:ietf:params:xml:ns:xmpp-session")))
                Tulis("<presence/>")
                If KeepAlive Then PewaktuKeepAlive = New Timer(Sub(o) KirimSpasi(), Nothing, KeepAliveInterval * 1000, KeepAliveInterval * 1000)
                UbahStatus(XmppConnectionState.SessionStarted)
                Do
                    Dim stanza As XElement = BacaStanza()
                    If stanza Is Nothing Then Exit Do
                    Select Case stanza.Name.LocalName
                        Case "message"
                            Dim pesan As New protocol.client.Message(stanza)
                            Kabarkan(Sub() RaiseEvent OnMessage(Me, pesan))
                        Case "presence"
                            Dim kehadiran As New protocol.client.Presence(stanza)
                            Kabarkan(Sub() RaiseEvent OnPresence(Me, kehadiran))
                    End Select
                Loop
            Catch ex As Exception
            End Try
            Putus()
        End Sub

        Private Sub BukaStream()
            Tulis("<?xml version='1.0'?><stream:stream to='" & Server & "' xmlns='jabber:client' xmlns:stream='http://etherx.jabber.org/streams' version='1.0'>")
            BacaStanza()
        End Sub

        ''' <summary>
        ''' Sends an iq of type set and waits for its answer; an error answer ends the login.
        ''' </summary>
        Private Sub Minta(ByVal id As String, ByVal isi As XElement)
            Tulis(New XElement("iq", New XAttribute("type", "set"), New XAttribute("id", id), isi).ToString(SaveOptions.DisableFormatting))
            Do
                Dim jawaban As XElement = BacaStanza()
                If jawaban Is Nothing Then Throw New IO.EndOfStreamException()
                If jawaban.Name.LocalName = "iq" AndAlso CStr(jawaban.Attribute("id")) = id Then
                    If CStr(jawaban.Attribute("type")) <> "result" Then Throw New InvalidOperationException(jawaban.ToString())
                    Return
                End If
            Loop
        End Sub

        Private Sub KirimSpasi()
            Try
                Tulis(" ")
            Catch
                Putus()
            End Try
        End Sub

        Private Sub Putus()
            If Interlocked.Exchange(Terputus, 1) = 1 Then Return
            If PewaktuKeepAlive IsNot Nothing Then PewaktuKeepAlive.Dispose()
            If Soket IsNot Nothing Then Soket.Close()
            UbahStatus(XmppConnectionState.Disconnected)
        End Sub

        Private Sub UbahStatus(ByVal state As XmppConnectionState)
            Kabarkan(Sub() RaiseEvent OnXmppConnectionStateChanged(Me, state))
        End Sub

        Private Sub Kabarkan(ByVal aksi As Action)
            If Konteks Is Nothing Then
                aksi()
            Else
                Konteks.Post(Sub(o) aksi(), Nothing)
            End If
        End Sub
    End Class

End Namespace

Namespace agsXMPP.protocol.client

    Public Class Message
        Private ReadOnly Kepada As Jid
        Public ReadOnly Property From As Jid
        Public ReadOnly Property Body As String

        Public Sub New(ByVal [to] As Jid, ByVal body As String)
            Kepada = [to]
            Me.Body = body
        End Sub

        Friend Sub New(ByVal stanza As XElement)
            From = New Jid(CStr(stanza.Attribute("from")))
            Body = CStr(stanza.Elements().FirstOrDefault(Function(e) e.Name.LocalName = "body"))
        End Sub

        Public Overrides Function ToString() As String
            Return New XElement("message", New XAttribute("to", Kepada.ToString()), New XAttribute("type", "chat"), New XElement("body", Body)).ToString(SaveOptions.DisableFormatting)
        End Function
    End Class

    Public Class Presence
        Public ReadOnly Property From As Jid
        Public ReadOnly Property Status As String

        Friend Sub New(ByVal stanza As XElement)
            From = New Jid(CStr(stanza.Attribute("from")))
            Status = CStr(stanza.Elements().FirstOrDefault(Function(e) e.Name.LocalName = "status"))
        End Sub
    End Class

End Namespace

Namespace agsXMPP.protocol.iq.roster

    ''' <summary>
    ''' A contact from the roster. This stand-in never asks for the roster, so none arrives.
    ''' </summary>
    Public Class RosterItem
    End Class

End Namespace
