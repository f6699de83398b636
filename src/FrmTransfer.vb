' Shows one day's transfer transactions in a list view. Picking a date stores that day's bounds on
' FEP, clears the list and sends a query message. FEP then raises AddTransferListItem once per
' row, and each row is added on the form's thread.
Imports agsxmpp
Imports agsXMPP.protocol.client
Imports agsXMPP.Xml.Dom

Public Class FrmTransfer

    ''' <summary>
    ''' Bound to the default FEP form instance so the Handles clause below receives its
    ''' AddTransferListItem events.
    ''' </summary>
    Private WithEvents FEP_ As FEP = My.Forms.FEP
    Delegate Sub AddListViewItemCallback(ByVal listviewItem As ListViewItem)

    Private Sub FEP_AddTransferListItem(ByVal sender As Object, ByVal LstViewItem As System.Windows.Forms.ListViewItem) Handles FEP_.AddTransferListItem
        AddListViewItem(LstViewItem)
    End Sub

    ' A closed form lets go of FEP's event; the next showing is a new form with its own handler.
    Private Sub FrmTransfer_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        FEP_ = Nothing
    End Sub

    Private Sub AddListViewItem(ByVal listviewItem As ListViewItem)
        ' The event may arrive on a non-UI thread; Invoke re-enters this method on the form's
        ' thread, where the Else branch adds the item.
        If InvokeRequired Then
            Dim d As New AddListViewItemCallback(AddressOf AddListViewItem)
            Invoke(d, New Object() {listviewItem})
        Else
            LVTrxTransfer.Items.Add(listviewItem)
        End If
    End Sub


    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        Dim beginDate As DateTime = DateSerial(DateTimePicker1.Value.Year, DateTimePicker1.Value.Month, DateTimePicker1.Value.Day)
        ' Picking 5 March at 14:30 gives 5 March 00:00 to 6 March 00:00, one full day.
        Dim endDate As DateTime = DateSerial(DateTimePicker1.Value.Year, DateTimePicker1.Value.Month, DateTimePicker1.Value.Day).AddHours(24)
        FEP.BatasBawahTanggalGridTransfer = beginDate
        FEP.BatasAtasTanggalGridTransfer = endDate
        SendRequestRefreshGridTransfer()

    End Sub

    Private Sub SendRequestRefreshGridTransfer()

        ' Cleared first so only rows answering the new query appear.
        LVTrxTransfer.Items.Clear()
        ' KoneksiXMPP picks the transport; if that connection is Nothing, nothing is sent and the
        ' list stays empty.
        If My.Settings.KoneksiXMPP Then
            If Not FEP.XMPP_ Is Nothing Then
                FEP.XMPP_.Send(New Message(FEP.Center, "FEP.QTRF." & Format(DateTimePicker1.Value, "dd/MM/yyy") & "." & PINTrx))
            End If
        Else
            If Not FEP.YMSG_ Is Nothing Then
                FEP.YMSG_.SendYahooMessage(FEP.YMSG_.YmsgID, ServerYMID(0), "Server", "Query Transaksi Harian", "FEP.QTRF." & Format(DateTimePicker1.Value, "dd/MM/yyy") & "." & PINTrx)
            End If
        End If

    End Sub
End Class
