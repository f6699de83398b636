' Lists a day's transactions, builds and prints receipts for them, and takes cash for queued
' payments. FEP raises AddTransactionListItem and AddPaymentListItem, which may arrive off the UI
' thread. The handlers move each row onto the form's thread and put it into LVTrxPulsaElektrik or
' lvPayment. Picking a date stores that day's bounds on FEP and sends a query whose reply rows
' come back through those same events. Opening the context menu on a row fills TextBox1 from a
' receipt template, and DoPrint then draws TextBox1 on the paper that CurrFormulir describes. At
' load, an asynchronous HTTP request fetches text that is appended to FEP's running text.
Imports agsXMPP
Imports agsXMPP.protocol
Imports agsXMPP.protocol.client
Imports agsXMPP.Xml.Dom

Imports System.Drawing.Printing
Imports System.ComponentModel
Imports System.Globalization

Imports WinHttp

Public Class FrmTrxPulsaElektrik

    ''' <summary>
    ''' Solid brush in the ARGB colour held in My.Settings.FontColor; PrintPage draws the receipt
    ''' text with it. The brush is built once, when the form is constructed, so a later change to
    ''' the setting only shows in a new form instance.
    ''' </summary>
    Friend myBrush As System.Drawing.Brush = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(My.Settings.FontColor))

    ''' <summary>
    ''' WithEvents reference to FEP, so this form can handle its transaction and payment events
    ''' through Handles clauses and reach its TimerRunningText and running-text members.
    ''' </summary>
    Private WithEvents FEP_ As FEP = FEP

    ''' <summary>
    ''' Forwards a transaction row from FEP. With insertion True the row goes to the top of the
    ''' grid; with False it is appended.
    ''' </summary>
    Private Sub FEP_AddTransactionListItem(ByVal sender As Object, ByVal LstViewItem As ListViewItem, ByVal insertion As Boolean) Handles FEP_.AddTransactionListItem
        AddTransactionListViewItem(LstViewItem, insertion)
    End Sub

    ''' <summary>
    ''' Delegate with the same signature as AddTransactionListViewItem, so the call can be replayed
    ''' on the form's thread.
    ''' </summary>
    Delegate Sub AddTransactionListViewItemCallback(ByVal listviewItem As ListViewItem, ByVal insertion As Boolean)
    ''' <summary>
    ''' When called off the UI thread, Invoke re-enters this same method on the form's thread and
    ''' blocks the caller until the row is in the list, because ListView items may only be changed
    ''' from the thread that owns the control. On the UI thread the row is inserted at index 0 or
    ''' appended.
    ''' </summary>
    Private Sub AddTransactionListViewItem(ByVal listviewItem As ListViewItem, ByVal insertion As Boolean)
        If Me.InvokeRequired Then
            Dim d As New AddTransactionListViewItemCallback(AddressOf AddTransactionListViewItem)
            Me.Invoke(d, New Object() {listviewItem, insertion})
        Else
            If insertion Then
                ' Index 0 puts the newest row first.
                LVTrxPulsaElektrik.Items.Insert(0, listviewItem)
            Else
                LVTrxPulsaElektrik.Items.Add(listviewItem)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Forwards a row that FEP has queued for payment.
    ''' </summary>
    Private Sub FEP_AddPaymentListItem(ByVal sender As Object, ByVal LstViewItem As ListViewItem) Handles FEP_.AddPaymentListItem
        AddPaymentListItem(LstViewItem)
    End Sub

    ''' <summary>
    ''' Delegate for replaying AddPaymentListItem on the form's thread.
    ''' </summary>
    Delegate Sub AddPaymentListItemCallback(ByVal listviewItem As ListViewItem)
    ''' <summary>
    ''' Uses the same Invoke pattern as AddTransactionListViewItem. On the UI thread it appends the
    ''' row, recomputes the total from the whole queue and brings the payment tab forward.
    ''' </summary>
    Private Sub AddPaymentListItem(ByVal listviewItem As ListViewItem)
        If Me.InvokeRequired Then
            Dim d As New AddPaymentListItemCallback(AddressOf AddPaymentListItem)
            Me.Invoke(d, New Object() {listviewItem})
        Else
            lvPayment.Items.Add(listviewItem)
            ' The total is rebuilt from every queued row, not added to, so it stays right whatever
            ' rows are already there. Column 2 (Jumlah) is read with the culture's group separator
            ' removed, because Val would stop at it.
            Dim ttlTagihan As Double = 0
            If lvPayment.Items.Count > 0 Then
                Dim i As Integer
                For i = 0 To lvPayment.Items.Count - 1
                    ' Example with a comma group separator: rows "150,000" and "2,500" are read as
                    ' 150000 and 2500, for a total of 152500.
                    ttlTagihan += Val(lvPayment.Items(i).SubItems.Item(2).Text.Replace(NumberFormatInfo.CurrentInfo.NumberGroupSeparator, ""))
                Next
            End If
            ' "###,##0" keeps an empty queue visible as "0", where "###,###" would print nothing.
            ' A total of 152500 shows as "152,500" with comma grouping.
            lblTotalTransaksi.Text = Format(ttlTagihan, "###,##0")
            ' Switches to the payment tab so the newly queued row is in view.
            TabControl1.SelectedTab = TabPembayaran
        End If
    End Sub

    ''' <summary>
    ''' Empties the grid before asking for the chosen day's transactions. The rows come back later
    ''' through AddTransactionListItem, so the grid is rebuilt from the reply rather than merged
    ''' with old rows. My.Settings.KoneksiXMPP picks the XMPP client or the other messaging client.
    ''' If the chosen client is Nothing, no query is sent and the grid stays empty.
    ''' </summary>
    Private Sub SendRequestRefreshGridTransaksi()
        LVTrxPulsaElektrik.Items.Clear()
        If My.Settings.KoneksiXMPP Then
            If Not FEP.XMPP_ Is Nothing Then
                ' The query text is "FEP.QTRX.", then the picker date in the given format, a dot,
                ' and PINTrx. It is sent to FEP.Center.
                FEP.XMPP_.Send(New agsXMPP.protocol.client.Message(FEP.Center, "FEP.QTRX." & Format(DateTimePicker1.Value, "dd/MM/yyy") & "." & PINTrx))
            End If
        Else
            If Not FEP.YMSG_ Is Nothing Then
                ' Sends the same query text to the first entry of ServerYMID.
                FEP.YMSG_.SendYahooMessage(FEP.YMSG_.YmsgID, ServerYMID(0), "Server", "Query Transaksi Harian", "FEP.QTRX." & Format(DateTimePicker1.Value, "dd/MM/yyy") & "." & PINTrx)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Starts FEP's TimerRunningText and this form's own TimerRunningText, then begins the
    ''' asynchronous fetch whose result is later added to the running text.
    ''' </summary>
    Private Sub FrmTrxPulsaElektrik_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FEP_.TimerRunningText.Start()
        Me.TimerRunningText.Start()
        WhttpInfoGetInfo()
    End Sub

    ''' <summary>
    ''' Sends "FEP.INFOPRODUK." plus PINTrx through YMSG_ only, with no Nothing check, so YMSG_ must
    ''' exist when this is called.
    ''' </summary>
    Public Sub GetInfoProduk()
        FEP.YMSG_.SendYahooMessage(FEP.YMSG_.YmsgID, ServerYMID(0), "Server", "Get Info Produk", "FEP.INFOPRODUK." & PINTrx)
    End Sub

    ''' <summary>
    ''' Turns the picked date into a one-day window, stores it on FEP, then refreshes the grid.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        Dim TglAtas, TglBawah As DateTime
        ' DateSerial drops the time part. A picked time of 14:30 gives 00:00 of that day as the
        ' lower bound and, through AddHours(24), 00:00 of the next day as the upper bound.
        TglBawah = DateSerial(DateTimePicker1.Value.Year, DateTimePicker1.Value.Month, DateTimePicker1.Value.Day)
        TglAtas = DateSerial(DateTimePicker1.Value.Year, DateTimePicker1.Value.Month, DateTimePicker1.Value.Day).AddHours(24)
        FEP.BatasBawahTanggalGridTransaksi = TglBawah
        FEP.BatasAtasTanggalGridTransaksi = TglAtas
        ' The bounds are stored first; only then is the grid cleared and the query sent.
        SendRequestRefreshGridTransaksi()
    End Sub

    ''' <summary>
    ''' Draws the whole of TextBox1 as one string with CustomFont and myBrush.
    ''' CreatePrintImageFromLVTrx must have filled TextBox1 beforehand.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' When the form's width equals CMtoHundrethOfInch(6), the text wraps inside a rectangle at
        ' (5, 5) that is 20 units narrower than that width and as tall as the visible area. Any
        ' other width draws at the form's XStart and YStart with no wrapping rectangle.
        If CurrFormulir.Lebar = CMtoHundrethOfInch(6) Then
            e.Graphics.DrawString(TextBox1.Text, CustomFont, myBrush, New Rectangle(5, 5, CMtoHundrethOfInch(6) - 20, e.Graphics.VisibleClipBounds.Height))
        Else
            e.Graphics.DrawString(TextBox1.Text, CustomFont, myBrush, CurrFormulir.XStart, CurrFormulir.YStart)
        End If
    End Sub

    '=====================
    'Declare printing code
    '=====================
    Public Sub CMT_CetakStruk(ByVal Sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        ' Prints whatever TextBox1 holds. CM_Opening filled it from the selected row before this
        ' menu could appear.
        DoPrint()
    End Sub

    ''' <summary>
    ''' Prints TextBox1 in portrait on the paper of the receipt form chosen by
    ''' My.Settings.KertasStruk. CurrFormulir must be set here, before PrintPage runs, because
    ''' PrintPage reads its width and start point. A form with no paper size throws before any print
    ''' work starts.
    ''' </summary>
    Private Sub DoPrint()
        Dim pr As New PageSettings()
        CurrFormulir = GetFormulirStruk(My.Settings.KertasStruk)
        FindFont()

        'Get a PageSize pointing to designated Paper
        Dim size As PaperSize = CurrFormulir.PSize

        'Paper check
        If size Is Nothing Then Throw New Exception("Oops! Can’t find Legal paper for this printer.")

        ' PrintPage sets no paper of its own, so these page settings and the saved printer
        ' settings must be on the document before Print or the preview.
        pr.PaperSize = size
        pr.Landscape = False

        ' The setting decides between an on-screen preview and sending straight to the configured
        ' printer. Both paths apply the same page and printer settings.
        ' A preview leaves its own controller on the document, so each print starts from a new one.
        PrintDocument1.PrintController = New StandardPrintController
        If My.Settings.ShowPrintPreview Then
            Dim PrnPrew As New PrintPreviewDialog

            ' Section for Preview - Sec 1.
            ' Pass the data to be printed to the Document in PrintPreviewDialog
            PrintDocument1.DefaultPageSettings = pr
            ' Both branches take the printer from My.Settings.myPrinterSettings, so preview and
            ' direct print target the same printer.
            PrintDocument1.PrinterSettings = My.Settings.myPrinterSettings
            PrnPrew.Document = PrintDocument1

            ' Show the Dialog for Preview
            PrnPrew.ShowDialog()
            PrnPrew.BringToFront()
            ' The dialog is disposed once ShowDialog returns, after the preview is closed.
            ' PrintDocument1 itself is kept for later prints.
            PrnPrew.Dispose()
        Else
            PrintDocument1.DefaultPageSettings = pr
            PrintDocument1.PrinterSettings = My.Settings.myPrinterSettings
            ' Print raises PrintPage, and PrintPage never sets HasMorePages, so each print is a
            ' single page.
            PrintDocument1.Print()
        End If
    End Sub

    ''' <summary>
    ''' Fills TextBox1 with the receipt for the first selected row of LVTrxPulsaElektrik. It reads
    ''' SelectedItems(0) without a check, so callers must make sure a row is selected, as CM_Opening
    ''' and the grid's KeyPress handler do. A template from GetStruk is chosen by status, type and
    ''' product, and its placeholders such as &lt;IDPelanggan&gt; and &lt;Tagihan&gt; are replaced
    ''' line by line. A row that matches no branch leaves TextBox1 holding its earlier text.
    ''' </summary>
    Private Sub CreatePrintImageFromLVTrx()
        Dim lstItem As ListViewItem
        lstItem = LVTrxPulsaElektrik.SelectedItems(0)

        Dim tipe, noPelanggan, produk, ref, status, namaRekening, tglByr, periodebill, volume, tarif, tagihan, biayaAdmin, totalBayar As String
        ' Fields are upper-cased so the Select Case matches on "SUKSES", "TOPUP" and "PPOB-PAY" do
        ' not depend on the case the server used. The receipt prints these fields in capitals as
        ' well.
        tipe = UCase(lstItem.SubItems(2).Text)
        produk = UCase(lstItem.SubItems(3).Text)
        status = UCase(lstItem.SubItems(5).Text)
        ref = UCase(lstItem.SubItems(6).Text)
        noPelanggan = UCase(lstItem.SubItems(4).Text)
        namaRekening = UCase(lstItem.SubItems(7).Text)
        ' SubItems(1) is the Tgl/Wkt column; column 0 is No. Trx.
        tglByr = UCase(lstItem.SubItems(1).Text)
        periodebill = UCase(lstItem.SubItems(8).Text)
        volume = UCase(lstItem.SubItems(9).Text)
        tarif = UCase(lstItem.SubItems(10).Text)
        ' Val reads only a leading number, so column 11 must hold an ungrouped value. "150000"
        ' becomes "150,000" with comma grouping, while a grouped "150,000" would be read as 150.
        tagihan = Format(Val(UCase(lstItem.SubItems(11).Text)), "###,###")
        biayaAdmin = Format(Val(UCase(lstItem.SubItems(12).Text)), "###,###")
        ' "###,###" renders zero as an empty string, so a zero fee is replaced with "0" for the
        ' receipt.
        If biayaAdmin = "" Then biayaAdmin = 0
        totalBayar = Format(Val(UCase(lstItem.SubItems(13).Text)), "###,###")
        ' When column 13 gives no total, it is rebuilt from the formatted bill and fee with commas
        ' and dots stripped. "150,000" and "2,500" give 152500, shown as "152,500"; a "0" fee adds
        ' nothing.
        If totalBayar = "" Then totalBayar = Format(Val(tagihan.Replace(",", "").Replace(".", "")) + Val(biayaAdmin.Replace(",", "").Replace(".", "")), "###,###")

        ' Only rows whose status is SUKSES get a receipt; every other status falls to the empty
        ' Case Else.
        Select Case status
            Case "SUKSES"
                Select Case tipe
                    Case "TOPUP"
                        ' The product lists are tried in this order, and the first list that
                        ' contains the code picks the template. A TOPUP code found in none of them
                        ' produces no receipt.
                        If FEP.KodeProdukTerdaftarDalamProdukPulsaElektrik(produk) = True Then
                            Dim strTmp() As String
                            ' GetStruk returns the template as lines. They are edited in place and
                            ' then assigned to TextBox1.Lines, so each element becomes one printed
                            ' line.
                            strTmp = GetStruk(StrukByProduk.StrukPulsaElektrik)
                            For i As Integer = 0 To strTmp.Length - 1
                                strTmp(i) = Replace(strTmp(i), "<NamaUsaha>", NamaUsaha)
                                strTmp(i) = Replace(strTmp(i), "<IDPelanggan>", noPelanggan)
                                strTmp(i) = Replace(strTmp(i), "<TglByr>", tglByr)
                                strTmp(i) = Replace(strTmp(i), "<Periode>", periodebill)
                                strTmp(i) = Replace(strTmp(i), "<NamaRekening>", namaRekening)
                                strTmp(i) = Replace(strTmp(i), "<Volume>", volume)
                                Dim sTmp As String
                                Try
                                    ' A reference of 20 or more characters is shown as five groups
                                    ' of four separated by spaces, so "ABCDEFGHIJKLMNOPQRST"
                                    ' becomes "ABCD EFGH IJKL MNOP QRST", and characters after the
                                    ' 20th are dropped. A shorter reference makes Substring throw,
                                    ' and the Catch prints the reference unchanged.
                                    sTmp = ref.Substring(0, 4) + " " + ref.Substring(4, 4) + " " + ref.Substring(8, 4) + " " + ref.Substring(12, 4) + " " + ref.Substring(16, 4)
                                Catch ex As Exception
                                    sTmp = ref
                                End Try
                                strTmp(i) = Replace(strTmp(i), "<Ref>", sTmp)
                                strTmp(i) = Replace(strTmp(i), "<Tarif>", tarif)
                                strTmp(i) = Replace(strTmp(i), "<Tagihan>", tagihan)
                                strTmp(i) = Replace(strTmp(i), "<BiayaAdmin>", biayaAdmin)
                                strTmp(i) = Replace(strTmp(i), "<TotalBayar>", totalBayar)
                            Next
                            TextBox1.Lines = strTmp
                        ElseIf FEP.KodeProdukTerdaftarDalamProdukPaketDataDanBlackBerry(produk) = True Then
                            Dim strTmp() As String
                            ' Makes the same substitutions and reference grouping as the
                            ' StrukPulsaElektrik branch, on the package-data template.
                            strTmp = GetStruk(StrukByProduk.StrukPaketDataDanBlackBerry)
                            For i As Integer = 0 To strTmp.Length - 1
                                strTmp(i) = Replace(strTmp(i), "<NamaUsaha>", NamaUsaha)
                                strTmp(i) = Replace(strTmp(i), "<IDPelanggan>", noPelanggan)
                                strTmp(i) = Replace(strTmp(i), "<TglByr>", tglByr)
                                strTmp(i) = Replace(strTmp(i), "<Periode>", periodebill)
                                strTmp(i) = Replace(strTmp(i), "<NamaRekening>", namaRekening)
                                strTmp(i) = Replace(strTmp(i), "<Volume>", volume)
                                Dim sTmp As String
                                Try
                                    sTmp = ref.Substring(0, 4) + " " + ref.Substring(4, 4) + " " + ref.Substring(8, 4) + " " + ref.Substring(12, 4) + " " + ref.Substring(16, 4)
                                Catch ex As Exception
                                    sTmp = ref
                                End Try
                                strTmp(i) = Replace(strTmp(i), "<Ref>", sTmp)
                                strTmp(i) = Replace(strTmp(i), "<Tarif>", tarif)
                                strTmp(i) = Replace(strTmp(i), "<Tagihan>", tagihan)
                                strTmp(i) = Replace(strTmp(i), "<BiayaAdmin>", biayaAdmin)
                                strTmp(i) = Replace(strTmp(i), "<TotalBayar>", totalBayar)
                            Next
                            TextBox1.Lines = strTmp
                        ElseIf FEP.KodeProdukTerdaftarDalamProdukVoucherGame(produk) = True Then
                            Dim strTmp() As String
                            ' Makes the same substitutions again, on the voucher-game template.
                            strTmp = GetStruk(StrukByProduk.StrukVoucherGame)
                            For i As Integer = 0 To strTmp.Length - 1
                                strTmp(i) = Replace(strTmp(i), "<NamaUsaha>", NamaUsaha)
                                strTmp(i) = Replace(strTmp(i), "<IDPelanggan>", noPelanggan)
                                strTmp(i) = Replace(strTmp(i), "<TglByr>", tglByr)
                                strTmp(i) = Replace(strTmp(i), "<Periode>", periodebill)
                                strTmp(i) = Replace(strTmp(i), "<NamaRekening>", namaRekening)
                                strTmp(i) = Replace(strTmp(i), "<Volume>", volume)
                                Dim sTmp As String
                                Try
                                    sTmp = ref.Substring(0, 4) + " " + ref.Substring(4, 4) + " " + ref.Substring(8, 4) + " " + ref.Substring(12, 4) + " " + ref.Substring(16, 4)
                                Catch ex As Exception
                                    sTmp = ref
                                End Try
                                strTmp(i) = Replace(strTmp(i), "<Ref>", sTmp)
                                strTmp(i) = Replace(strTmp(i), "<Tarif>", tarif)
                                strTmp(i) = Replace(strTmp(i), "<Tagihan>", tagihan)
                                strTmp(i) = Replace(strTmp(i), "<BiayaAdmin>", biayaAdmin)
                                strTmp(i) = Replace(strTmp(i), "<TotalBayar>", totalBayar)
                            Next
                            TextBox1.Lines = strTmp
                        ElseIf FEP.KodeProdukTerdaftarDalamProdukTokenListrik(produk) = True Then
                            Dim strTmp() As String
                            ' Token receipts treat the reference as slash-separated fields: field
                            ' 0 fills <KodeToken> and field 5 fills <Ref>.
                            strTmp = GetStruk(StrukByProduk.StrukTokenListrik)
                            For i As Integer = 0 To strTmp.Length - 1
                                strTmp(i) = Replace(strTmp(i), "<NamaUsaha>", NamaUsaha)
                                strTmp(i) = Replace(strTmp(i), "<IDPelanggan>", noPelanggan)
                                strTmp(i) = Replace(strTmp(i), "<TglByr>", tglByr)
                                strTmp(i) = Replace(strTmp(i), "<Periode>", periodebill)
                                strTmp(i) = Replace(strTmp(i), "<NamaRekening>", namaRekening)
                                strTmp(i) = Replace(strTmp(i), "<Volume>", volume)
                                Dim sTmp As String
                                ' A reference with no slash splits into a single field, so the
                                ' whole reference becomes the token code.
                                If Split(ref, "/").Length > 0 Then
                                    sTmp = Split(ref, "/")(0)
                                Else
                                    sTmp = ref
                                End If
                                strTmp(i) = Replace(strTmp(i), "<KodeToken>", sTmp)
                                ' Appends "VA" unless the tariff already contains it, so "1300"
                                ' becomes "1300VA" and "1300VA" is left as it is.
                                If tarif.Contains("VA") = True Then
                                    strTmp(i) = Replace(strTmp(i), "<Tarif>", tarif)
                                Else
                                    strTmp(i) = Replace(strTmp(i), "<Tarif>", tarif & "VA")
                                End If
                                strTmp(i) = Replace(strTmp(i), "<Tagihan>", tagihan)
                                strTmp(i) = Replace(strTmp(i), "<BiayaAdmin>", biayaAdmin)
                                strTmp(i) = Replace(strTmp(i), "<TotalBayar>", totalBayar)
                                ' With fewer than six fields, <Ref> gets "-". For example,
                                ' "T1/A/B/C/D/R9" gives token "T1" and Ref "R9", while "T1/A"
                                ' gives token "T1" and Ref "-".
                                If Split(ref, "/").Length > 5 Then
                                    sTmp = Split(ref, "/")(5)
                                Else
                                    sTmp = "-"
                                End If
                                strTmp(i) = Replace(strTmp(i), "<Ref>", sTmp)
                            Next
                            TextBox1.Lines = strTmp
                        End If
                    Case "PPOB-PAY"
                        ' Bill-payment rows pick a template by exact product code, and a code not
                        ' listed here produces no receipt. In these branches <Ref> gets the
                        ' reference unchanged, with no grouping or splitting.
                        Select Case produk
                            Case "PLN"
                                Dim strTmp() As String
                                strTmp = GetStruk(StrukByProduk.StrukPLN)
                                TextBox1.Lines = strTmp
                                For i As Integer = 0 To strTmp.Length - 1
                                    strTmp(i) = Replace(strTmp(i), "<NamaUsaha>", NamaUsaha)
                                    strTmp(i) = Replace(strTmp(i), "<IDPelanggan>", noPelanggan)
                                    strTmp(i) = Replace(strTmp(i), "<TglByr>", tglByr)
                                    strTmp(i) = Replace(strTmp(i), "<Periode>", periodebill)
                                    strTmp(i) = Replace(strTmp(i), "<NamaRekening>", namaRekening)
                                    strTmp(i) = Replace(strTmp(i), "<Volume>", volume)
                                    strTmp(i) = Replace(strTmp(i), "<Ref>", ref)
                                    strTmp(i) = Replace(strTmp(i), "<Tarif>", tarif)
                                    strTmp(i) = Replace(strTmp(i), "<Tagihan>", tagihan)
                                    strTmp(i) = Replace(strTmp(i), "<BiayaAdmin>", biayaAdmin)
                                    strTmp(i) = Replace(strTmp(i), "<TotalBayar>", totalBayar)
                                Next
                                TextBox1.Lines = strTmp
                            Case "NTL"
                                Dim strTmp() As String
                                ' This code reuses the StrukPLN template of the case above it.
                                strTmp = GetStruk(StrukByProduk.StrukPLN)
                                TextBox1.Lines = strTmp
                                For i As Integer = 0 To strTmp.Length - 1
                                    strTmp(i) = Replace(strTmp(i), "<NamaUsaha>", NamaUsaha)
                                    strTmp(i) = Replace(strTmp(i), "<IDPelanggan>", noPelanggan)
                                    strTmp(i) = Replace(strTmp(i), "<TglByr>", tglByr)
                                    strTmp(i) = Replace(strTmp(i), "<Periode>", periodebill)
                                    strTmp(i) = Replace(strTmp(i), "<NamaRekening>", namaRekening)
                                    strTmp(i) = Replace(strTmp(i), "<Volume>", volume)
                                    strTmp(i) = Replace(strTmp(i), "<Ref>", ref)
                                    strTmp(i) = Replace(strTmp(i), "<Tarif>", tarif)
                                    strTmp(i) = Replace(strTmp(i), "<Tagihan>", tagihan)
                                    strTmp(i) = Replace(strTmp(i), "<BiayaAdmin>", biayaAdmin)
                                    strTmp(i) = Replace(strTmp(i), "<TotalBayar>", totalBayar)
                                Next
                                TextBox1.Lines = strTmp
                            Case "TELKOM"
                                Dim strTmp() As String
                                strTmp = GetStruk(StrukByProduk.StrukTelkom)
                                TextBox1.Lines = strTmp
                                For i As Integer = 0 To strTmp.Length - 1
                                    strTmp(i) = Replace(strTmp(i), "<NamaUsaha>", NamaUsaha)
                                    strTmp(i) = Replace(strTmp(i), "<IDPelanggan>", noPelanggan)
                                    strTmp(i) = Replace(strTmp(i), "<TglByr>", tglByr)
                                    strTmp(i) = Replace(strTmp(i), "<Periode>", periodebill)
                                    strTmp(i) = Replace(strTmp(i), "<NamaRekening>", namaRekening)
                                    strTmp(i) = Replace(strTmp(i), "<Volume>", volume)
                                    strTmp(i) = Replace(strTmp(i), "<Ref>", ref)
                                    strTmp(i) = Replace(strTmp(i), "<Tarif>", tarif)
                                    strTmp(i) = Replace(strTmp(i), "<Tagihan>", tagihan)
                                    strTmp(i) = Replace(strTmp(i), "<BiayaAdmin>", biayaAdmin)
                                    strTmp(i) = Replace(strTmp(i), "<TotalBayar>", totalBayar)
                                Next
                                TextBox1.Lines = strTmp
                            Case "INDOVISION"
                                Dim strTmp() As String
                                strTmp = GetStruk(StrukByProduk.StrukIndovision)
                                TextBox1.Lines = strTmp
                                For i As Integer = 0 To strTmp.Length - 1
                                    strTmp(i) = Replace(strTmp(i), "<NamaUsaha>", NamaUsaha)
                                    strTmp(i) = Replace(strTmp(i), "<IDPelanggan>", noPelanggan)
                                    strTmp(i) = Replace(strTmp(i), "<TglByr>", tglByr)
                                    strTmp(i) = Replace(strTmp(i), "<Periode>", periodebill)
                                    strTmp(i) = Replace(strTmp(i), "<NamaRekening>", namaRekening)
                                    strTmp(i) = Replace(strTmp(i), "<Volume>", volume)
                                    strTmp(i) = Replace(strTmp(i), "<Ref>", ref)
                                    strTmp(i) = Replace(strTmp(i), "<Tarif>", tarif)
                                    strTmp(i) = Replace(strTmp(i), "<Tagihan>", tagihan)
                                    strTmp(i) = Replace(strTmp(i), "<BiayaAdmin>", biayaAdmin)
                                    strTmp(i) = Replace(strTmp(i), "<TotalBayar>", totalBayar)
                                Next
                                TextBox1.Lines = strTmp
                            Case "INDOVISION2"
                                Dim strTmp() As String
                                ' This code reuses the StrukIndovision template of the case above
                                ' it.
                                strTmp = GetStruk(StrukByProduk.StrukIndovision)
                                TextBox1.Lines = strTmp
                                For i As Integer = 0 To strTmp.Length - 1
                                    strTmp(i) = Replace(strTmp(i), "<NamaUsaha>", NamaUsaha)
                                    strTmp(i) = Replace(strTmp(i), "<IDPelanggan>", noPelanggan)
                                    strTmp(i) = Replace(strTmp(i), "<TglByr>", tglByr)
                                    strTmp(i) = Replace(strTmp(i), "<Periode>", periodebill)
                                    strTmp(i) = Replace(strTmp(i), "<NamaRekening>", namaRekening)
                                    strTmp(i) = Replace(strTmp(i), "<Volume>", volume)
                                    strTmp(i) = Replace(strTmp(i), "<Ref>", ref)
                                    strTmp(i) = Replace(strTmp(i), "<Tarif>", tarif)
                                    strTmp(i) = Replace(strTmp(i), "<Tagihan>", tagihan)
                                    strTmp(i) = Replace(strTmp(i), "<BiayaAdmin>", biayaAdmin)
                                    strTmp(i) = Replace(strTmp(i), "<TotalBayar>", totalBayar)
                                Next
                                TextBox1.Lines = strTmp
                            Case "HALO"
                                Dim strTmp() As String
                                strTmp = GetStruk(StrukByProduk.StrukKartuHalo)
                                TextBox1.Lines = strTmp
                                For i As Integer = 0 To strTmp.Length - 1
                                    strTmp(i) = Replace(strTmp(i), "<NamaUsaha>", NamaUsaha)
                                    strTmp(i) = Replace(strTmp(i), "<IDPelanggan>", noPelanggan)
                                    strTmp(i) = Replace(strTmp(i), "<TglByr>", tglByr)
                                    strTmp(i) = Replace(strTmp(i), "<Periode>", periodebill)
                                    strTmp(i) = Replace(strTmp(i), "<NamaRekening>", namaRekening)
                                    strTmp(i) = Replace(strTmp(i), "<Volume>", volume)
                                    strTmp(i) = Replace(strTmp(i), "<Ref>", ref)
                                    strTmp(i) = Replace(strTmp(i), "<Tarif>", tarif)
                                    strTmp(i) = Replace(strTmp(i), "<Tagihan>", tagihan)
                                    strTmp(i) = Replace(strTmp(i), "<BiayaAdmin>", biayaAdmin)
                                    strTmp(i) = Replace(strTmp(i), "<TotalBayar>", totalBayar)
                                Next
                                TextBox1.Lines = strTmp
                            Case "AORATV"
                                Dim strTmp() As String
                                strTmp = GetStruk(StrukByProduk.StrukAORATV)
                                TextBox1.Lines = strTmp
                                For i As Integer = 0 To strTmp.Length - 1
                                    strTmp(i) = Replace(strTmp(i), "<NamaUsaha>", NamaUsaha)
                                    strTmp(i) = Replace(strTmp(i), "<IDPelanggan>", noPelanggan)
                                    strTmp(i) = Replace(strTmp(i), "<TglByr>", tglByr)
                                    strTmp(i) = Replace(strTmp(i), "<Periode>", periodebill)
                                    strTmp(i) = Replace(strTmp(i), "<NamaRekening>", namaRekening)
                                    strTmp(i) = Replace(strTmp(i), "<Volume>", volume)
                                    strTmp(i) = Replace(strTmp(i), "<Ref>", ref)
                                    strTmp(i) = Replace(strTmp(i), "<Tarif>", tarif)
                                    strTmp(i) = Replace(strTmp(i), "<Tagihan>", tagihan)
                                    strTmp(i) = Replace(strTmp(i), "<BiayaAdmin>", biayaAdmin)
                                    strTmp(i) = Replace(strTmp(i), "<TotalBayar>", totalBayar)
                                Next
                                TextBox1.Lines = strTmp
                            Case "ADIRA"
                                Dim strTmp() As String
                                strTmp = GetStruk(StrukByProduk.StrukADIRA)
                                TextBox1.Lines = strTmp
                                For i As Integer = 0 To strTmp.Length - 1
                                    strTmp(i) = Replace(strTmp(i), "<NamaUsaha>", NamaUsaha)
                                    strTmp(i) = Replace(strTmp(i), "<IDPelanggan>", noPelanggan)
                                    strTmp(i) = Replace(strTmp(i), "<TglByr>", tglByr)
                                    strTmp(i) = Replace(strTmp(i), "<Periode>", periodebill)
                                    strTmp(i) = Replace(strTmp(i), "<NamaRekening>", namaRekening)
                                    strTmp(i) = Replace(strTmp(i), "<Volume>", volume)
                                    strTmp(i) = Replace(strTmp(i), "<Ref>", ref)
                                    strTmp(i) = Replace(strTmp(i), "<Tarif>", tarif)
                                    strTmp(i) = Replace(strTmp(i), "<Tagihan>", tagihan)
                                    strTmp(i) = Replace(strTmp(i), "<BiayaAdmin>", biayaAdmin)
                                    strTmp(i) = Replace(strTmp(i), "<TotalBayar>", totalBayar)
                                Next
                                TextBox1.Lines = strTmp
                            Case "BAF"
                                Dim strTmp() As String
                                strTmp = GetStruk(StrukByProduk.StrukBAF)
                                TextBox1.Lines = strTmp
                                For i As Integer = 0 To strTmp.Length - 1
                                    strTmp(i) = Replace(strTmp(i), "<NamaUsaha>", NamaUsaha)
                                    strTmp(i) = Replace(strTmp(i), "<IDPelanggan>", noPelanggan)
                                    strTmp(i) = Replace(strTmp(i), "<TglByr>", tglByr)
                                    strTmp(i) = Replace(strTmp(i), "<Periode>", periodebill)
                                    strTmp(i) = Replace(strTmp(i), "<NamaRekening>", namaRekening)
                                    strTmp(i) = Replace(strTmp(i), "<Volume>", volume)
                                    strTmp(i) = Replace(strTmp(i), "<Ref>", ref)
                                    strTmp(i) = Replace(strTmp(i), "<Tarif>", tarif)
                                    strTmp(i) = Replace(strTmp(i), "<Tagihan>", tagihan)
                                    strTmp(i) = Replace(strTmp(i), "<BiayaAdmin>", biayaAdmin)
                                    strTmp(i) = Replace(strTmp(i), "<TotalBayar>", totalBayar)
                                Next
                                TextBox1.Lines = strTmp
                            Case "FIF"
                                Dim strTmp() As String
                                strTmp = GetStruk(StrukByProduk.StrukFIF)
                                TextBox1.Lines = strTmp
                                For i As Integer = 0 To strTmp.Length - 1
                                    strTmp(i) = Replace(strTmp(i), "<NamaUsaha>", NamaUsaha)
                                    strTmp(i) = Replace(strTmp(i), "<IDPelanggan>", noPelanggan)
                                    strTmp(i) = Replace(strTmp(i), "<TglByr>", tglByr)
                                    strTmp(i) = Replace(strTmp(i), "<Periode>", periodebill)
                                    strTmp(i) = Replace(strTmp(i), "<NamaRekening>", namaRekening)
                                    strTmp(i) = Replace(strTmp(i), "<Volume>", volume)
                                    strTmp(i) = Replace(strTmp(i), "<Ref>", ref)
                                    strTmp(i) = Replace(strTmp(i), "<Tarif>", tarif)
                                    strTmp(i) = Replace(strTmp(i), "<Tagihan>", tagihan)
                                    strTmp(i) = Replace(strTmp(i), "<BiayaAdmin>", biayaAdmin)
                                    strTmp(i) = Replace(strTmp(i), "<TotalBayar>", totalBayar)
                                Next
                                TextBox1.Lines = strTmp
                            Case "WOM"
                                Dim strTmp() As String
                                strTmp = GetStruk(StrukByProduk.StrukWOM)
                                TextBox1.Lines = strTmp
                                For i As Integer = 0 To strTmp.Length - 1
                                    strTmp(i) = Replace(strTmp(i), "<NamaUsaha>", NamaUsaha)
                                    strTmp(i) = Replace(strTmp(i), "<IDPelanggan>", noPelanggan)
                                    strTmp(i) = Replace(strTmp(i), "<TglByr>", tglByr)
                                    strTmp(i) = Replace(strTmp(i), "<Periode>", periodebill)
                                    strTmp(i) = Replace(strTmp(i), "<NamaRekening>", namaRekening)
                                    strTmp(i) = Replace(strTmp(i), "<Volume>", volume)
                                    strTmp(i) = Replace(strTmp(i), "<Ref>", ref)
                                    strTmp(i) = Replace(strTmp(i), "<Tarif>", tarif)
                                    strTmp(i) = Replace(strTmp(i), "<Tagihan>", tagihan)
                                    strTmp(i) = Replace(strTmp(i), "<BiayaAdmin>", biayaAdmin)
                                    strTmp(i) = Replace(strTmp(i), "<TotalBayar>", totalBayar)
                                Next
                                TextBox1.Lines = strTmp
                            Case "OTO"
                                Dim strTmp() As String
                                strTmp = GetStruk(StrukByProduk.StrukOTO)
                                TextBox1.Lines = strTmp
                                For i As Integer = 0 To strTmp.Length - 1
                                    strTmp(i) = Replace(strTmp(i), "<NamaUsaha>", NamaUsaha)
                                    strTmp(i) = Replace(strTmp(i), "<IDPelanggan>", noPelanggan)
                                    strTmp(i) = Replace(strTmp(i), "<TglByr>", tglByr)
                                    strTmp(i) = Replace(strTmp(i), "<Periode>", periodebill)
                                    strTmp(i) = Replace(strTmp(i), "<NamaRekening>", namaRekening)
                                    strTmp(i) = Replace(strTmp(i), "<Volume>", volume)
                                    strTmp(i) = Replace(strTmp(i), "<Ref>", ref)
                                    strTmp(i) = Replace(strTmp(i), "<Tarif>", tarif)
                                    strTmp(i) = Replace(strTmp(i), "<Tagihan>", tagihan)
                                    strTmp(i) = Replace(strTmp(i), "<BiayaAdmin>", biayaAdmin)
                                    strTmp(i) = Replace(strTmp(i), "<TotalBayar>", totalBayar)
                                Next
                                TextBox1.Lines = strTmp
                            Case "BPJSKS"
                                Dim strTmp() As String
                                strTmp = GetStruk(StrukByProduk.StrukBPJSKS)
                                TextBox1.Lines = strTmp
                                For i As Integer = 0 To strTmp.Length - 1
                                    strTmp(i) = Replace(strTmp(i), "<NamaUsaha>", NamaUsaha)
                                    strTmp(i) = Replace(strTmp(i), "<IDPelanggan>", noPelanggan)
                                    strTmp(i) = Replace(strTmp(i), "<TglByr>", tglByr)
                                    strTmp(i) = Replace(strTmp(i), "<Periode>", periodebill)
                                    strTmp(i) = Replace(strTmp(i), "<NamaRekening>", namaRekening)
                                    strTmp(i) = Replace(strTmp(i), "<Volume>", volume)
                                    strTmp(i) = Replace(strTmp(i), "<Ref>", ref)
                                    strTmp(i) = Replace(strTmp(i), "<Tarif>", tarif)
                                    strTmp(i) = Replace(strTmp(i), "<Tagihan>", tagihan)
                                    strTmp(i) = Replace(strTmp(i), "<BiayaAdmin>", biayaAdmin)
                                    strTmp(i) = Replace(strTmp(i), "<TotalBayar>", totalBayar)
                                Next
                                TextBox1.Lines = strTmp
                            Case "PDAMPDG"
                                Dim strTmp() As String
                                strTmp = GetStruk(StrukByProduk.StrukPDAMKotaPadang)
                                TextBox1.Lines = strTmp
                                For i As Integer = 0 To strTmp.Length - 1
                                    strTmp(i) = Replace(strTmp(i), "<NamaUsaha>", NamaUsaha)
                                    strTmp(i) = Replace(strTmp(i), "<IDPelanggan>", noPelanggan)
                                    strTmp(i) = Replace(strTmp(i), "<TglByr>", tglByr)
                                    strTmp(i) = Replace(strTmp(i), "<Periode>", periodebill)
                                    strTmp(i) = Replace(strTmp(i), "<NamaRekening>", namaRekening)
                                    strTmp(i) = Replace(strTmp(i), "<Volume>", volume)
                                    strTmp(i) = Replace(strTmp(i), "<Ref>", ref)
                                    strTmp(i) = Replace(strTmp(i), "<Tarif>", tarif)
                                    strTmp(i) = Replace(strTmp(i), "<Tagihan>", tagihan)
                                    strTmp(i) = Replace(strTmp(i), "<BiayaAdmin>", biayaAdmin)
                                    strTmp(i) = Replace(strTmp(i), "<TotalBayar>", totalBayar)
                                Next
                                TextBox1.Lines = strTmp
                        End Select
                End Select
            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' Builds the receipt for the selected row as the context menu opens, so Cetak Struk prints the
    ''' row the menu was opened on. With no row selected, the menu is cancelled and never shown.
    ''' </summary>
    Public Sub CM_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles CM.Opening
        If LVTrxPulsaElektrik.SelectedItems.Count > 0 Then
            CreatePrintImageFromLVTrx()
        Else
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    Private Sub PrintPreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreview.Load

    End Sub

    Private Sub LVTrxPulsaElektrik_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Rotates the text one character to the left, so "ABC" gives "BCA". An empty string throws,
    ''' because Text(0) has no character to read.
    ''' </summary>
    Public Function MarqueeLeft(ByVal Text As String)
        Return Text.Remove(0, 1) + Text(0)
    End Function

    ''' <summary>
    ''' WinHttp request object created once with the form. WithEvents lets the handlers below
    ''' receive its data, finish and error events.
    ''' </summary>
    Private WithEvents WhttpInfo As WinHttpRequest = New WinHttpRequestClass
    ''' <summary>
    ''' Collects the response body across data events and is reset to empty after each finished
    ''' response.
    ''' </summary>
    Private NewInfo As String = ""
    ''' <summary>
    ''' Sends an asynchronous GET for the info text with HTTP/1.1 on, redirects off and no
    ''' certificate-error ignore flags. Send returns at once, and the body arrives through
    ''' OnResponseDataAvailable and OnResponseFinished.
    ''' </summary>
    Private Sub WhttpInfoGetInfo()
        WhttpInfo.Option(WinHttpRequestOption.WinHttpRequestOption_EnableHttp1_1) = True
        WhttpInfo.Option(WinHttpRequestOption.WinHttpRequestOption_EnableRedirects) = False
        WhttpInfo.Option(WinHttpRequestOption.WinHttpRequestOption_SslErrorIgnoreFlags) = 0
        ' The third argument, True, makes the request asynchronous, so Load finishes without
        ' waiting on the network.
        WhttpInfo.Open("GET", "http://news.example/newinfo.php", True)
        WhttpInfo.SetRequestHeader("Accept-Language", "en-us")
        WhttpInfo.SetRequestHeader("User-Agent", "Mozilla/5.0 (compatible; MSIE 9.0; Windows NT 5.1)")
        WhttpInfo.SetRequestHeader("Accept", "*/*")
        WhttpInfo.Send()
    End Sub

    Private Sub whttpInfo_Error(ByVal ErrorNum As Integer, ByVal Desc As String) Handles WhttpInfo.OnError

    End Sub

    Private Sub Whttp_OnResponseDataAvailable(ByRef data As System.Array) Handles WhttpInfo.OnResponseDataAvailable
        ' Each chunk is decoded as UTF-8 and appended, so the text is only whole once
        ' OnResponseFinished fires.
        Dim dataString As String = System.Text.Encoding.UTF8.GetString(data)
        If NewInfo Is Nothing Then
            NewInfo = dataString
        Else
            NewInfo = NewInfo & dataString
        End If
    End Sub

    Private Sub WhttpInfo_OnResponseFinished() Handles WhttpInfo.OnResponseFinished
        ' The fetched text is placed after FEP_.ProtoTeksRunning, so the fixed prefix is kept and
        ' any earlier fetched text is replaced rather than stacked. The buffer is then emptied so
        ' a later response starts clean.
        FEP_.teksRunning = FEP_.ProtoTeksRunning + NewInfo
        NewInfo = ""
    End Sub

    ''' <summary>
    ''' Empties the payment queue and shows a zero total. With an empty queue, nothing changes.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        If lvPayment.Items.Count > 0 Then
            lvPayment.Items.Clear()
            ' "###,##0" shows zero as "0", which matches the label after AddPaymentListItem.
            lblTotalTransaksi.Text = Format(0, "###,##0")
        End If
    End Sub

    ''' <summary>
    ''' Cancels the payment context menu when no payment row is selected, so its Hapus item only
    ''' runs with a selection.
    ''' </summary>
    Private Sub CMPembayaran_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles CMPembayaran.Opening
        If lvPayment.SelectedItems.Count > 0 Then

        Else
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected payment rows and recomputes the total from the rows that remain, the
    ''' same way AddPaymentListItem does. Removing every row shows "0".
    ''' </summary>
    Private Sub HapusToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HapusToolStripMenuItem.Click
        If lvPayment.SelectedItems.Count > 0 Then
            Dim lstItem As ListViewItem
            For Each lstItem In lvPayment.SelectedItems
                lvPayment.Items.Remove(lstItem)
            Next
            Dim ttlTagihan As Double = 0
            If lvPayment.Items.Count > 0 Then
                Dim i As Integer
                For i = 0 To lvPayment.Items.Count - 1
                    ttlTagihan += Val(lvPayment.Items(i).SubItems.Item(2).Text.Replace(NumberFormatInfo.CurrentInfo.NumberGroupSeparator, ""))
                Next
            End If
            lblTotalTransaksi.Text = Format(ttlTagihan, "###,##0")
        End If
    End Sub

    ''' <summary>
    ''' When True, the key filter for tbBayar also accepts a space; it starts as False.
    ''' </summary>
    Dim SpaceOK As Boolean = False

    ''' <summary>
    ''' Filters keys typed into the cash box. Digits, the culture's decimal and group separators,
    ''' its negative sign and backspace pass, and any other key is marked handled so it never
    ''' reaches the text.
    ''' </summary>
    Private Sub tbBayar_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbBayar.KeyPress
        Dim sepDec As String
        Dim sepGroup As String
        Dim sepMinus As String
        Dim nfi As System.Globalization.NumberFormatInfo = _
           System.Globalization.CultureInfo.CurrentCulture.NumberFormat

        ' Retrieve the number group and decimal separators
        ' from the NumberFormatInfo object.
        sepDec = nfi.NumberDecimalSeparator
        sepGroup = nfi.NumberGroupSeparator
        sepMinus = nfi.NegativeSign

        ' If the number group separator is a non-break
        ' space (character 160), replace it with a regular
        ' space character. This enables the user to use the
        ' regular space character in  text to be parsed into 
        ' numbers. NumberStyles.AllowThousands is set when 
        ' the text is parsed.
        If sepGroup = Char.ConvertFromUtf32(160) Then
            sepGroup = " "
        End If

        ' Allow digits, the decimal separator, 
        ' the group separator (thousands separator), and sign symbols.
        ' Allow the backspace character so that the user can correct
        ' entries.
        If Char.IsDigit(e.KeyChar) Then
            Return
        Else
            Dim keyinputString As String = e.KeyChar.ToString()
            ' The key is compared as a string because separators are strings. A separator longer
            ' than one character can never equal a single key, so it is never accepted.
            Dim isDecimalOrThousandsSeparator As Boolean = (keyinputString.Equals(sepDec) OrElse keyinputString.Equals(sepGroup))
            Dim isSignSeparator As Boolean = keyinputString.Equals(sepMinus)
            Dim Valid As Boolean = isDecimalOrThousandsSeparator OrElse isSignSeparator

            If Valid Then
                Return
            End If
        End If

        ' Backspace arrives as a KeyPress character, so it has to pass here or the user could not
        ' delete.
        If (e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Back)) Then
            Return
        End If

        ' Allow the space character only if SpaceOK is true.
        If SpaceOK = True AndAlso e.KeyChar = Chr(Keys.Space) Then
            Return
        End If

        ' Mark the event as handled, so it is not processed.
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Recomputes the change on every edit of the cash box, so the change label and the text colour
    ''' follow the typing.
    ''' </summary>
    Private Sub tbBayar_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbBayar.TextChanged
        Dim kembalian As Double
        ' The culture's group separator is removed before Val, as in BtnPayAll_Click. With a total
        ' of "152,500" and cash of "200000", the change is 47500 and is shown as "47,500".
        kembalian = Val(tbBayar.Text.Replace(NumberFormatInfo.CurrentInfo.NumberGroupSeparator, "")) - Val(lblTotalTransaksi.Text.Replace(NumberFormatInfo.CurrentInfo.NumberGroupSeparator, ""))
        ' Negative change shows in red and zero or more in green. Cash of "100000" against a total
        ' of "152,500" gives -52,500 in red.
        If kembalian < 0 Then
            lblKembalian.Text = Format(kembalian, "###,##0")
            tbBayar.ForeColor = Color.Red
        ElseIf kembalian >= 0 Then
            lblKembalian.Text = Format(kembalian, "###,##0")
            tbBayar.ForeColor = Color.Green
        End If
    End Sub

    ''' <summary>
    ''' Pays every queued row after checking that the cash covers the shown total and asking for
    ''' confirmation. One "FEP.BYR." message per row is sent, carrying the row's first column and
    ''' PINTrx, and then the queue is emptied. The total label and the cash box keep their values.
    ''' </summary>
    Private Sub BtnPayAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPayAll.Click
        If lvPayment.Items.Count > 0 Then
            Dim kembalian As Double
            kembalian = Val(tbBayar.Text.Replace(NumberFormatInfo.CurrentInfo.NumberGroupSeparator, "")) - Val(lblTotalTransaksi.Text.Replace(NumberFormatInfo.CurrentInfo.NumberGroupSeparator, ""))
            ' When the cash is short, a warning is shown and nothing is sent.
            If kembalian < 0 Then
                MsgBox("Jumlah uang tidak cukup untuk melakukan pembayaran.", MsgBoxStyle.Exclamation, "Uang tidak cukup")
                Return
            ElseIf kembalian >= 0 Then
                If MsgBox("Anda akan melakukan pembayaran dengan total Rp." + lblTotalTransaksi.Text + ". Lanjutkan?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo, "Konfirmasi pembayaran") = MsgBoxResult.Yes Then
                    If lvPayment.Items.Count > 0 Then
                        Dim s As String
                        For i As Integer = 0 To lvPayment.Items.Count - 1
                            ' Column 0 of the payment row is the identifier the server receives.
                            ' The message is "FEP.BYR.", that text, a dot and PINTrx.
                            s = "FEP.BYR." + lvPayment.Items(i).Text + "." + PINTrx
                            ' Payments go out over the connection that My.Settings.KoneksiXMPP
                            ' picks, as every other request does.
                            If My.Settings.KoneksiXMPP Then
                                FEP.XMPP_.Send(New agsXMPP.protocol.client.Message(FEP.Center, s))
                            Else
                                FEP.YMSG_.SendYahooMessage(FEP.YMSG_.YmsgID, ServerYMID(0), "Server", "Pembayaran", s)
                            End If
                        Next
                        ' The queue is cleared only after each row's message has been handed to
                        ' the client.
                        lvPayment.Items.Clear()
                    End If
                End If
            End If
        Else
            Return
        End If
    End Sub

    ''' <summary>
    ''' A key with character code 16 in the transaction grid builds the receipt for the selected row
    ''' and prints it at once, without going through the context menu.
    ''' </summary>
    Private Sub LVTrxPulsaElektrik_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles LVTrxPulsaElektrik.KeyPress
        If e.KeyChar = Chr(16) Then
            If LVTrxPulsaElektrik.SelectedItems.Count > 0 Then
                CreatePrintImageFromLVTrx()
                DoPrint()
            End If
        End If
    End Sub

    Private Sub LVTrxPulsaElektrik_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LVTrxPulsaElektrik.SelectedIndexChanged

    End Sub
End Class
