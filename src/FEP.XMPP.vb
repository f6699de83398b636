' Links an XMPP session to this form's status bar and to the transaction list on
' FrmTrxPulsaElektrik. When the session starts, the form updates its status labels, shows the grid
' form and sends two requests to Center. Messages from Center are split into segments, and each
' segment goes to YMSG_SedangMengolahPesanYMSGMasuk. The public Set, Add, Insert and Print methods
' use Invoke to rerun themselves on the form's thread before touching controls, so any thread may
' call them.
Imports agsXMPP
Imports agsXMPP.Xml.Dom
Imports System.Net.IPAddress
Imports agsXMPP.protocol.client
Imports System.Data.SqlClient

Partial Public Class FEP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    '''  XMPP Client Connection Handler
    ''' </summary>
    Private Sub XMPP_OnXmppConnectionStateChanged(ByVal sender As Object, ByVal state As XmppConnectionState) Handles XMPP_.OnXmppConnectionStateChanged
        Select Case state
            Case XmppConnectionState.SessionStarted
                StatusBarClientOnline()
                StatusBarServerOnline()
                ShowTrxGridForm()
                ' Both requests go to Center with PINTrx appended, and they go only after the
                ' status labels and the grid form are updated.
                XMPP_.Send(New Message(Center, "FEP.S." + PINTrx))
                XMPP_.Send(New Message(Center, "FEP.INFOPRODUK." + PINTrx))
            Case XmppConnectionState.Disconnected
                Return
        End Select
    End Sub
    ''' <summary>
    ''' XMPP Message
    ''' </summary>
    Private Sub XMPP_OnMessage(ByVal sender As Object, ByVal msg As Message) Handles XMPP_.OnMessage
        ' Only the bare address is compared, so any resource of Center's account passes, and
        ' messages from any other sender are dropped without notice.
        If msg.From.Bare = Center.Bare Then
            ' A message without a body, such as a chat-state notification, reads as empty text.
            Dim Pesan As String = If(msg.Body, "")
            ' A tab followed by "FEP" marks the start of a segment, so tabs become Chr(1) before
            ' the split; line feeds and Chr(255) are remapped so they cannot collide with that
            ' marker.
            Pesan = Pesan.Replace(vbTab, Chr(1)).Replace(vbLf, Chr(2)).Replace(Chr(255), Chr(3))
            ' The split is case-sensitive and removes the marker. For example,
            ' "X<tab>FEP.A<tab>FEP.B" yields "X", ".A" and ".B", and the handler then receives
            ' Chr(1)&"FEPX", Chr(1)&"FEP.A" and Chr(1)&"FEP.B".
            Dim BagianPesan() As String = Split(Pesan, Chr(1) & "FEP", , CompareMethod.Binary)
            For Each part As String In BagianPesan
                ' Text that starts with the marker gives an empty first part, which is skipped
                ' here.
                If part.Length > 0 Then
                    part = Chr(1) & "FEP" & part
                    YMSG_SedangMengolahPesanYMSGMasuk(msg.From.Bare, Now, part)
                End If
            Next
        End If
    End Sub
    Private Sub SetConnStateLabelColor(ByVal state As String)
        Select Case state
            Case "Offline"
            Case "Online"
            Case "Sending"
            Case "Error"
        End Select
    End Sub
    Private Sub ToolStripStatusLabel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabel1.Click
    End Sub
    ''' <summary>
    ''' Both timers share this handler, so either one refreshes the clock label.
    ''' </summary>
    Private Sub Time_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Time.Tick, Timer1.Tick
        TSTimeLbl.Text = Format(Now, "dddd, d-M-yyyy HH:mm:ss")
        If TsServerState.Text = "Online" Then
            If YMSG_.TimerData.Enabled = True Then
            Else
            End If
        Else
        End If
    End Sub
    Public Delegate Sub SetSaldoCallBack(ByVal Saldo As Double)
    Public Sub SetSaldo(ByVal Saldo As Double)
        ' Invoke blocks until the call made on the form's thread has finished.
        If Me.InvokeRequired Then
            Dim d As New SetSaldoCallBack(AddressOf SetSaldo)
            Invoke(d, Saldo)
        Else
            ' With the pattern "Rp ###,###", 1250000 becomes "Rp 1,250,000" (the separator depends
            ' on the culture), and 0 gives just "Rp " because # drops zeros.
            TSSaldo.Text = Format(Saldo, "Rp ###,###")
            ' The limit is inclusive: 100000 shows green and 99999 shows red.
            If Saldo >= 100000 Then
                TSSaldo.ForeColor = Color.Green
            Else
                TSSaldo.ForeColor = Color.Red
            End If
        End If
    End Sub
    Public Delegate Sub AddTrxListviewItemCallBack(ByVal lvItem As ListViewItem)
    Public Sub AddTrxListviewItem(ByVal lvItem As ListViewItem)
        If Me.InvokeRequired Then
            Dim d As New AddTrxListviewItemCallBack(AddressOf AddTrxListviewItem)
            Invoke(d, lvItem)
        Else
            ' A row with the same transaction number stops the add.
            If My.Forms.FrmTrxPulsaElektrik.LVTrxPulsaElektrik.Items.Cast(Of ListViewItem)().Any(Function(i) i.Text = lvItem.SubItems(0).Text) Then Exit Sub
            My.Forms.FrmTrxPulsaElektrik.LVTrxPulsaElektrik.Items.Add(lvItem)
            ' Sorting by item text in descending order decides the final position of the new row.
            My.Forms.FrmTrxPulsaElektrik.LVTrxPulsaElektrik.Sorting = System.Windows.Forms.SortOrder.Descending
            My.Forms.FrmTrxPulsaElektrik.LVTrxPulsaElektrik.Sort()
        End If
    End Sub
    Public Delegate Sub InsertTrxListviewItemCallBack(ByVal lvItem As ListViewItem)
    Public Sub InsertTrxListviewItem(ByVal lvItem As ListViewItem)
        If Me.InvokeRequired Then
            Dim d As New InsertTrxListviewItemCallBack(AddressOf InsertTrxListviewItem)
            Invoke(d, lvItem)
        Else
            ' Unlike AddTrxListviewItem, this method does not check for a duplicate number, and
            ' the sort that follows moves the row away from index 0.
            My.Forms.FrmTrxPulsaElektrik.LVTrxPulsaElektrik.Items.Insert(0, lvItem)
            My.Forms.FrmTrxPulsaElektrik.LVTrxPulsaElektrik.Sorting = System.Windows.Forms.SortOrder.Descending
            My.Forms.FrmTrxPulsaElektrik.LVTrxPulsaElektrik.Sort()
        End If
    End Sub
    Public Delegate Sub PrintStrukPPOBCallBack(ByVal notrx As String)
    Public Sub PrintStrukPPOB(ByVal notrx As String)
        If Me.InvokeRequired Then
            Dim d As New PrintStrukPPOBCallBack(AddressOf PrintStrukPPOB)
            Invoke(d, notrx)
        Else
            Dim LV As ListViewItem = My.Forms.FrmTrxPulsaElektrik.LVTrxPulsaElektrik.Items.Cast(Of ListViewItem)().FirstOrDefault(Function(i) i.Text = notrx)
            ' If no row has this number, nothing is selected or printed.
            If LV IsNot Nothing Then
                LV.Selected = True
                LV.EnsureVisible()
                My.Forms.FrmTrxPulsaElektrik.LVTrxPulsaElektrik.FocusedItem = LV
                My.Forms.FrmTrxPulsaElektrik.LVTrxPulsaElektrik.Focus()
                ' The same CancelEventArgs object goes to both handlers, so a Cancel set by
                ' CM_Opening is still set when CMT_CetakStruk runs.
                Dim Sender As New Object
                Dim e2 As New System.ComponentModel.CancelEventArgs
                My.Forms.FrmTrxPulsaElektrik.CM_Opening(Sender, e2)
                My.Forms.FrmTrxPulsaElektrik.CMT_CetakStruk(Sender, e2)
            End If
        End If
    End Sub
End Class
