Imports System.IO
Imports System.Drawing.Printing

''' <summary>
''' Members of a VB Module are shared and visible across the project without qualification, so
''' public fields such as CurrFormulir, CustomFont and the product lists exist once per process.
''' GetStruk and FindFont both read CurrFormulir.Lebar to choose between narrow and wide output.
''' Callers should therefore assign CurrFormulir from GetFormulirStruk before asking for a receipt
''' template or a font. Otherwise the zeroed structure sends both down the narrow path.
''' </summary>
Public Module FPEMod
    ''' <summary>
    ''' Builds one text log from the message, each stack frame and the optional Data, and writes it
    ''' to its own file under the user's application data folder.
    ''' </summary>
    Sub ErrorTrace(ByVal Ex As Exception, Optional ByVal Data As Object = Nothing)
        ' Passing True asks for file names and line numbers, which come from debug symbols.
        ' Without symbols, GetFileName returns Nothing and GetFileLineNumber returns 0, so those
        ' lines print empty or 0. The frames run from where the exception was thrown to where it
        ' was caught.
        Dim myStackTrace As New StackTrace(Ex, True)
        ' Reused for every frame in the loop below. GetFrame(0) is the frame nearest the throw
        ' point, and higher indexes move outward toward the catch.
        Dim stackFrame As StackFrame
        ' The whole log is built by concatenation into this one string and written to disk only
        ' after every part is appended. A failure while building the text therefore leaves no file
        ' behind.
        Dim msg As String

        ' Ex must not be Nothing, because both the StackTrace constructor above and Ex.Message
        ' need an instance. The message comes first and is followed by a separator, so every log
        ' starts with the message even when no frames are available.
        msg = "Error messege: " & Ex.Message & vbNewLine
        msg = msg & "========================================================================" & vbNewLine

        ' FrameCount is 0 for an exception that was created but never thrown. In that case the
        ' loop body is skipped and the log holds only the message, the separator and any Data.
        ' With three frames, i runs 0, 1, 2 and appends three four-line blocks.
        For i As Integer = 0 To myStackTrace.FrameCount - 1
            stackFrame = myStackTrace.GetFrame(i)
            msg = msg & "File name: " & stackFrame.GetFileName & vbNewLine
            msg = msg & "Line number: " & stackFrame.GetFileLineNumber & vbNewLine
            ' GetMethod gives the reflected method for the frame, and Name is only its bare name
            ' without the declaring type. Two methods with the same name in different classes
            ' therefore look identical in the log.
            msg = msg & "Method: " & stackFrame.GetMethod.Name & vbNewLine
            ' Every frame block ends with its own separator line, so blocks stay apart in the text
            ' file even when file name and line number are empty.
            msg = msg & "========================================================================" & vbNewLine
        Next
        ' Data is optional, and without it the log simply ends after the last frame block.
        If Not (Data Is Nothing) Then
            ' ToString gives every object a text, so any Data can be logged.
            msg += ("Data: " & Data.ToString() & vbNewLine)
        End If


        MsgBox(Application.UserAppDataPath)
        ' The time part uses hyphens because colons are not allowed in Windows file names. The
        ' stamp is to the second and StreamWriter overwrites an existing file, so two calls in the
        ' same second leave only the later text. The Errors folder must already exist, because
        ' StreamWriter does not create directories.
        Using SR As New StreamWriter(Application.UserAppDataPath & "\Errors\" & Format(Now, "yyyy-MM-dd HH-mm-ss") & ".txt")
            ' The whole assembled text goes out in one call, using the StreamWriter default UTF-8
            ' encoding because no encoding is passed to its constructor.
            SR.Write(msg)
            SR.Close()
            SR.Dispose()
        End Using

    End Sub
    ''' <summary>
    ''' Returns the receipt for one product as an array of template lines. Tokens in angle brackets
    ''' such as &lt;NamaUsaha&gt;, &lt;TglByr&gt; and &lt;TotalBayar&gt; are returned unchanged,
    ''' because nothing here fills them in. Labels and values are separated by tab characters, so
    ''' column alignment depends on how the printing side expands tabs. For a value outside
    ''' StrukByProduk the result is Nothing.
    ''' </summary>
    Function GetStruk(ByVal StrukByProduk As StrukByProduk) As String()
        ' Width is compared in hundredths of an inch, and 6 cm gives 236. The 58 mm thermal form
        ' (Lebar 236) therefore gets the narrow layouts below, and every A4 form (Lebar 827) gets
        ' the wide ones. If CurrFormulir was never assigned, its Lebar is 0, which also selects
        ' the narrow layouts.
        If CurrFormulir.Lebar <= CMtoHundrethOfInch(6) Then
            ' Each Return below evaluates its array literal anew, so every call hands back a fresh
            ' String array. A caller can replace tokens in that array in place without changing
            ' what later calls return.
            Select Case StrukByProduk
                ' Thirteen lines in all: business name, title, a blank, four label lines, HARGA, a
                ' dash rule, TOTAL, an equals rule, a blank and TERIMAKASIH. The payment date gets
                ' its own TGL line here, unlike the wide layouts.
                Case StrukByProduk.StrukPulsaElektrik
                    ' The HARGA line and the TOTAL line both read <TotalBayar>, so they always
                    ' print the same amount.
                    Return {"<NamaUsaha>",
                    "STRUK PEMBELIAN PULSA",
                    "",
                    "TGL" & vbTab & ": <TglByr>",
                    "MSISDN" & vbTab & ": <IDPelanggan>",
                    "PRODUK" & vbTab & ": <NamaRekening>",
                    "REF" & vbTab & ": <Ref>",
                    "HARGA" & vbTab & ": Rp <TotalBayar>",
                    "-------------------------",
                    "TOTAL" & vbTab & ": Rp <TotalBayar>",
                    "=========================",
                    "",
                    "TERIMAKASIH"}
                ' Identical to the pulsa layout above, title included. A printed data-package
                ' receipt therefore differs from a credit receipt only in the token values put
                ' into it.
                Case StrukByProduk.StrukPaketDataDanBlackBerry
                    Return {"<NamaUsaha>",
                    "STRUK PEMBELIAN PULSA",
                    "",
                    "TGL" & vbTab & ": <TglByr>",
                    "MSISDN" & vbTab & ": <IDPelanggan>",
                    "PRODUK" & vbTab & ": <NamaRekening>",
                    "REF" & vbTab & ": <Ref>",
                    "HARGA" & vbTab & ": Rp <TotalBayar>",
                    "-------------------------",
                    "TOTAL" & vbTab & ": Rp <TotalBayar>",
                    "=========================",
                    "",
                    "TERIMAKASIH"}
                ' Sixteen lines. Unlike the pulsa layouts, PRODUK comes before MSISDN here, and
                ' two notice lines follow the equals rule. Those notice lines are much longer than
                ' the rules, so how they fit the form depends on the printing side.
                Case StrukByProduk.StrukVoucherGame
                    ' The voucher code is carried in the <Periode> token, because there is no
                    ' separate token for it.
                    Return {"<NamaUsaha>",
                    "STRUK PEMBELIAN VOUCHER GAME",
                    "",
                    "TGL" & vbTab & ": <TglByr>",
                    "PRODUK" & vbTab & ": <NamaRekening>",
                    "MSISDN" & vbTab & ": <IDPelanggan>",
                    "KODE VOUCH" & vbTab & ": <Periode>",
                    "REF" & vbTab & ": <Ref>",
                    "HARGA" & vbTab & ": Rp <TotalBayar>",
                    "-------------------------",
                    "TOTAL BAYAR" & vbTab & ": Rp <TotalBayar>",
                    "=========================",
                    "- Kerahasian kode voucher sepenuhnya menjadi tanggung jawab pembeli.",
                    "- Kode voucher yang sudah dibeli tidak dapat dikembalikan.",
                    "",
                    "TERIMAKASIH"}
                ' TAG and ADMIN read separate <Tagihan> and <BiayaAdmin> tokens, while TOTAL reads
                ' <TotalBayar>. Nothing here adds the first two, so the printed total is whatever
                ' value fills <TotalBayar>.
                Case StrukByProduk.StrukPLN
                    ' STAND reads <Volume>, and TARIF has the VA unit appended after <Tarif>.
                    Return {"<NamaUsaha>",
                    "STRUK PEMBAYARAN TAGIHAN LISTRIK",
                    "",
                    "TGL" & vbTab & ": <TglByr>",
                    "IDPEL" & vbTab & ": <IDPelanggan>",
                    "NAMA" & vbTab & ": <NamaRekening>",
                    "TARIF" & vbTab & ": <Tarif> VA",
                    "BL/TH" & vbTab & ": <Periode>",
                    "STAND" & vbTab & ": <Volume>",
                    "TAG" & vbTab & ": Rp <Tagihan>",
                    "ADMIN" & vbTab & ": Rp <BiayaAdmin>",
                    "-------------------------",
                    "TOTAL" & vbTab & ": Rp <TotalBayar>",
                    "=========================",
                    "REF" & vbTab & ": <Ref>",
                    "Rincian tagihan dapat diakses di ",
                    "www.pln.co.id atau Kantor PLN terdekat",
                    "",
                    "TERIMAKASIH"}
                ' Follows the same line order as the PLN layout above, without the STAND line, and
                ' its title names non-bill charges.
                Case StrukByProduk.StrukPLNNonTaglis
                    ' NOREG reads <IDPelanggan> and AGENDA reads <Periode>.
                    Return {"<NamaUsaha>",
                    "STRUK PEMBAYARAN TAGIHAN PLN NON-TAGIHAN LISTRIK",
                    "",
                    "TGL" & vbTab & ": <TglByr>",
                    "NOREG" & vbTab & ": <IDPelanggan>",
                    "NAMA" & vbTab & ": <NamaRekening>",
                    "TARIF" & vbTab & ": <Tarif> VA",
                    "AGENDA" & vbTab & ": <Periode>",
                    "TAG" & vbTab & ": Rp <Tagihan>",
                    "ADMIN" & vbTab & ": Rp <BiayaAdmin>",
                    "-------------------------",
                    "TOTAL" & vbTab & ": Rp <TotalBayar>",
                    "=========================",
                    "REF" & vbTab & ": <Ref>",
                    "Rincian tagihan dapat diakses di ",
                    "www.pln.co.id atau Kantor PLN terdekat",
                    "",
                    "TERIMAKASIH"}
                ' The "ID PEL:" label is followed by no tab, so its value comes straight after the
                ' colon instead of starting at the next tab stop like the other values.
                Case StrukByProduk.StrukTelkom
                    Return {"<NamaUsaha>",
                    "STRUK PEMBAYARAN TAGIHAN TELKOM",
                    "",
                    "TGL" & vbTab & ": <TglByr>",
                    "ID PEL: <IDPelanggan>",
                    "NAMA" & vbTab & ": <NamaRekening>",
                    "BL/TH" & vbTab & ": <Periode>",
                    "TAG" & vbTab & ": Rp <Tagihan>",
                    "ADMIN" & vbTab & ": Rp <BiayaAdmin>",
                    "-------------------------",
                    "TOTAL" & vbTab & ": Rp <TotalBayar>",
                    "=========================",
                    "REF" & vbTab & ": <Ref>",
                    "Rincian tagihan dapat diakses di",
                    "www.telkom.co.id atau di",
                    "Kantor TELKOM terdekat.",
                    "",
                    "TERIMAKASIH"}
                ' Seventeen lines. It has both a TOKEN line and a REF line, so the token and the
                ' reference print separately.
                Case StrukByProduk.StrukTokenListrik
                    ' The token number comes from <KodeToken> and the kWh figure from <Volume>.
                    ' <Tagihan> here is the rupiah value of the token, and no VA unit follows
                    ' <Tarif>.
                    Return {"<NamaUsaha>",
                    "STRUK PEMBELIAN TOKEN PLN PRABAYAR",
                    "",
                    "TGL" & vbTab & ": <TglByr>",
                    "ID MET" & vbTab & ": <IDPelanggan>",
                    "NAMA" & vbTab & ": <NamaRekening>",
                    "TARIF" & vbTab & ": <Tarif>",
                    "TOKEN" & vbTab & ": <KodeToken>",
                    "KWH" & vbTab & ": <Volume>",
                    "RP TKN" & vbTab & ": Rp <Tagihan>",
                    "ADMIN" & vbTab & ": Rp <BiayaAdmin>",
                    "-------------------------",
                    "TOTAL" & vbTab & ": Rp <TotalBayar>",
                    "=========================",
                    "REF" & vbTab & ": <Ref>",
                    "",
                    "TERIMAKASIH"}
                ' Carries the same bill fields as the other bill layouts but has no footer text
                ' between REF and TERIMAKASIH.
                Case StrukByProduk.StrukIndovision
                    Return {"<NamaUsaha>",
                    "STRUK PEMBAYARAN INDOVISION",
                    "",
                    "TGL" & vbTab & ": <TglByr>",
                    "IDPEL" & vbTab & ": <IDPelanggan>",
                    "NAMA" & vbTab & ": <NamaRekening>",
                    "PERIODE" & vbTab & ": <Periode>",
                    "TAG" & vbTab & ": Rp <Tagihan>",
                    "ADMIN" & vbTab & ": Rp <BiayaAdmin>",
                    "-------------------------",
                    "TOTAL BAYAR" & vbTab & ": Rp <TotalBayar>",
                    "=========================",
                    "REF" & vbTab & ": <Ref>",
                    "",
                    "TERIMAKASIH"}
                ' "MSISDN" is joined to ": " with no tab, so this value is not aligned with the
                ' tab-aligned values below it. In the pulsa layouts, MSISDN is followed by a tab.
                Case StrukByProduk.StrukKartuHalo
                    Return {"<NamaUsaha>",
                    "STRUK PEMBAYARAN KARTU HALO",
                    "",
                    "TGL" & vbTab & ": <TglByr>",
                    "MSISDN" & ": <IDPelanggan>",
                    "NAMA" & vbTab & ": <NamaRekening>",
                    "PERIODE" & vbTab & ": <Periode>",
                    "TAG" & vbTab & ": Rp <Tagihan>",
                    "ADMIN" & vbTab & ": Rp <BiayaAdmin>",
                    "-------------------------",
                    "TOTAL" & vbTab & ": Rp <TotalBayar>",
                    "=========================",
                    "REF" & vbTab & ": <Ref>",
                    "",
                    "TERIMAKASIH"}
                ' Unlike most narrow layouts, this one uses the wide form. The date sits after
                ' four tabs on the first line, the title is padded with leading spaces and
                ' TERIMAKASIH is indented by five tabs. It differs from the wide AORA layout only
                ' in its shorter dash and equals rules.
                Case StrukByProduk.StrukAORATV
                    Return {"<NamaUsaha>" & vbTab & vbTab & vbTab & vbTab & " Tgl Bayar: <TglByr>",
                            "                        STRUK PEMBAYARAN PAKET AORA TV           ",
                            "",
                            "IDPEL" & vbTab & vbTab & ": <IDPelanggan>",
                            "NAMA" & vbTab & vbTab & ": <NamaRekening>",
                            "PERIODE" & vbTab & ": <Periode>",
                            "TAGIHAN" & vbTab & ": Rp <Tagihan>",
                            "REF" & vbTab & vbTab & ": <Ref>",
                            "",
                            "",
                            "ADMIN BANK" & vbTab & ": Rp <BiayaAdmin>",
                            "-------------------------",
                            "TOTAL BAYAR" & vbTab & ": Rp <TotalBayar>",
                            "=========================",
                            "",
                            "",
                            "",
                            vbTab & vbTab & vbTab & vbTab & vbTab & "TERIMAKASIH"}
                ' Like AORA, this installment layout keeps the wide form inside the narrow branch.
                Case StrukByProduk.StrukADIRA
                    ' The ANGSURAN KE line reads <Periode> and NO.KONTRAK reads <IDPelanggan>. The
                    ' same mapping is used for BAF, FIF, WOM and OTO.
                    Return {"<NamaUsaha>" & vbTab & vbTab & vbTab & vbTab & " Tgl Bayar: <TglByr>",
                            "                        STRUK PEMBAYARAN CICILAN ADIRA           ",
                            "",
                            "NO.KONTRAK" & vbTab & ": <IDPelanggan>",
                            "NAMA" & vbTab & vbTab & ": <NamaRekening>",
                            "ANGSURAN KE" & vbTab & ": <Periode>",
                            "TAGIHAN" & vbTab & ": Rp <Tagihan>",
                            "REF" & vbTab & vbTab & ": <Ref>",
                            "",
                            "",
                            "ADMIN BANK" & vbTab & ": Rp <BiayaAdmin>",
                            "-------------------------",
                            "TOTAL BAYAR" & vbTab & ": Rp <TotalBayar>",
                            "=========================",
                            "",
                            "",
                            "",
                            vbTab & vbTab & vbTab & vbTab & vbTab & "TERIMAKASIH"}
                ' Same lines as the ADIRA layout above, except for the company name in the title.
                Case StrukByProduk.StrukBAF
                    Return {"<NamaUsaha>" & vbTab & vbTab & vbTab & vbTab & " Tgl Bayar: <TglByr>",
                            "                        STRUK PEMBAYARAN CICILAN BAF           ",
                            "",
                            "NO.KONTRAK" & vbTab & ": <IDPelanggan>",
                            "NAMA" & vbTab & vbTab & ": <NamaRekening>",
                            "ANGSURAN KE" & vbTab & ": <Periode>",
                            "TAGIHAN" & vbTab & ": Rp <Tagihan>",
                            "REF" & vbTab & vbTab & ": <Ref>",
                            "",
                            "",
                            "ADMIN BANK" & vbTab & ": Rp <BiayaAdmin>",
                            "-------------------------",
                            "TOTAL BAYAR" & vbTab & ": Rp <TotalBayar>",
                            "=========================",
                            "",
                            "",
                            "",
                            vbTab & vbTab & vbTab & vbTab & vbTab & "TERIMAKASIH"}
                ' Again the ADIRA lines with another company name in the title, so a change to one
                ' installment layout must be repeated in each of them.
                Case StrukByProduk.StrukFIF
                    Return {"<NamaUsaha>" & vbTab & vbTab & vbTab & vbTab & " Tgl Bayar: <TglByr>",
                            "                        STRUK PEMBAYARAN CICILAN FIF           ",
                            "",
                            "NO.KONTRAK" & vbTab & ": <IDPelanggan>",
                            "NAMA" & vbTab & vbTab & ": <NamaRekening>",
                            "ANGSURAN KE" & vbTab & ": <Periode>",
                            "TAGIHAN" & vbTab & ": Rp <Tagihan>",
                            "REF" & vbTab & vbTab & ": <Ref>",
                            "",
                            "",
                            "ADMIN BANK" & vbTab & ": Rp <BiayaAdmin>",
                            "-------------------------",
                            "TOTAL BAYAR" & vbTab & ": Rp <TotalBayar>",
                            "=========================",
                            "",
                            "",
                            "",
                            vbTab & vbTab & vbTab & vbTab & vbTab & "TERIMAKASIH"}
                ' Same installment lines as ADIRA, BAF and FIF, with the name WOM in the title.
                Case StrukByProduk.StrukWOM
                    Return {"<NamaUsaha>" & vbTab & vbTab & vbTab & vbTab & " Tgl Bayar: <TglByr>",
                            "                        STRUK PEMBAYARAN CICILAN WOM           ",
                            "",
                            "NO.KONTRAK" & vbTab & ": <IDPelanggan>",
                            "NAMA" & vbTab & vbTab & ": <NamaRekening>",
                            "ANGSURAN KE" & vbTab & ": <Periode>",
                            "TAGIHAN" & vbTab & ": Rp <Tagihan>",
                            "REF" & vbTab & vbTab & ": <Ref>",
                            "",
                            "",
                            "ADMIN BANK" & vbTab & ": Rp <BiayaAdmin>",
                            "-------------------------",
                            "TOTAL BAYAR" & vbTab & ": Rp <TotalBayar>",
                            "=========================",
                            "",
                            "",
                            "",
                            vbTab & vbTab & vbTab & vbTab & vbTab & "TERIMAKASIH"}
                ' The last of the five installment layouts, with OTO SUMMIT in the title.
                Case StrukByProduk.StrukOTO
                    Return {"<NamaUsaha>" & vbTab & vbTab & vbTab & vbTab & " Tgl Bayar: <TglByr>",
                            "                        STRUK PEMBAYARAN CICILAN OTO SUMMIT     ",
                            "",
                            "NO.KONTRAK" & vbTab & ": <IDPelanggan>",
                            "NAMA" & vbTab & vbTab & ": <NamaRekening>",
                            "ANGSURAN KE" & vbTab & ": <Periode>",
                            "TAGIHAN" & vbTab & ": Rp <Tagihan>",
                            "REF" & vbTab & vbTab & ": <Ref>",
                            "",
                            "",
                            "ADMIN BANK" & vbTab & ": Rp <BiayaAdmin>",
                            "-------------------------",
                            "TOTAL BAYAR" & vbTab & ": Rp <TotalBayar>",
                            "=========================",
                            "",
                            "",
                            "",
                            vbTab & vbTab & vbTab & vbTab & vbTab & "TERIMAKASIH"}
                ' "NO.BPJS" is joined to ": " with no tab, so this value is not aligned with the
                ' others. The footer splits its link text across two lines to suit the narrow
                ' form.
                Case StrukByProduk.StrukBPJSKS
                    ' JML BLN reads <Periode>.
                    Return {"<NamaUsaha>",
                            "STRUK PEMBAYARAN BPJS KESEHATAN",
                            "",
                            "TGL" & vbTab & ": <TglByr>",
                            "NO.BPJS" & ": <IDPelanggan>",
                            "NAMA" & vbTab & ": <NamaRekening>",
                            "JML BLN" & vbTab & ": <Periode>",
                            "RP BYR" & vbTab & ": Rp <Tagihan>",
                            "ADMIN" & vbTab & ": Rp <BiayaAdmin>",
                            "-------------------------",
                            "TOTAL" & vbTab & ": Rp <TotalBayar>",
                            "=========================",
                            "REF" & vbTab & ": <Ref>",
                            "",
                            "Rincian tagihan dapat diakses di",
                            "http://bpjs-kesehatan.go.id atau ",
                            "di Kantor Pelayanan BPJS Kesehatan terdekat.",
                            "",
                            "TERIMAKASIH"}
                ' The phone and fax footer is broken into four short lines here, while the wide
                ' PDAM layout fits the same text into two longer lines.
                Case StrukByProduk.StrukPDAMKotaPadang
                    ' Here TOTAL shows <Tagihan>, and the amount actually paid is on the TOTAL
                    ' BAYAR line from <TotalBayar>.
                    Return {"<NamaUsaha>",
                            "STRUK PEMBAYARAN PDAM KOTA PADANG",
                            "",
                            "TGL" & vbTab & ": <TglByr>",
                            "IDPEL" & vbTab & ": <IDPelanggan>",
                            "NAMA" & vbTab & ": <NamaRekening>",
                            "TARIF" & vbTab & ": <Tarif>",
                            "BL/TH" & vbTab & ": <Periode>",
                            "STAND" & vbTab & ": <Volume>",
                            "TOTAL" & vbTab & ": Rp <Tagihan>",
                            "ADMIN" & vbTab & ": Rp <BiayaAdmin>",
                            "-------------------------",
                            "TOTAL BAYAR" & vbTab & ": Rp <TotalBayar>",
                            "=========================",
                            "REF" & vbTab & ": <Ref>",
                            "Informasi tagihan bisa didapatkan di",
                            "Kantor PDAM Kota Padang",
                            "Telp. (0751) 22789, 26193,",
                            "Fax (0751) 30460. www.pdampadang.co.id",
                            "",
                            "TERIMAKASIH"}
                ' This is reached only for values not declared in StrukByProduk, since every
                ' declared member has a case above. Callers get Nothing and must check for it
                ' before iterating.
                Case Else
                    Return Nothing
            End Select
        Else
            ' In every wide layout, the first line holds both <NamaUsaha> and the payment date
            ' after four tabs. For that reason none of them has a separate TGL line as the narrow
            ' ones do.
            Select Case StrukByProduk
                ' Sixteen lines. Four blanks before the tab-indented TERIMAKASIH push it lower on
                ' the form than in the narrow layout.
                Case StrukByProduk.StrukPulsaElektrik
                    Return {"<NamaUsaha>" & vbTab & vbTab & vbTab & vbTab & " Tgl Bayar: <TglByr>",
                            "                       STRUK PEMBELIAN PULSA ELEKTRIK         ",
                            "",
                            "",
                            "MSISDN" & vbTab & vbTab & ": <IDPelanggan>",
                            "PRODUK" & vbTab & vbTab & ": <NamaRekening>",
                            "REF" & vbTab & vbTab & ": <Ref>",
                            "HARGA" & vbTab & vbTab & ": Rp <TotalBayar>",
                            "-------------------------------",
                            "TOTAL BAYAR" & vbTab & ": Rp <TotalBayar>",
                            "===============================",
                            "",
                            "",
                            "",
                            "",
                            vbTab & vbTab & vbTab & vbTab & vbTab & "TERIMAKASIH"}
                ' Identical to the wide pulsa layout, including the "PULSA ELEKTRIK" title, so
                ' only the token values distinguish the two products.
                Case StrukByProduk.StrukPaketDataDanBlackBerry
                    Return {"<NamaUsaha>" & vbTab & vbTab & vbTab & vbTab & " Tgl Bayar: <TglByr>",
                            "                       STRUK PEMBELIAN PULSA ELEKTRIK         ",
                            "",
                            "",
                            "MSISDN" & vbTab & vbTab & ": <IDPelanggan>",
                            "PRODUK" & vbTab & vbTab & ": <NamaRekening>",
                            "REF" & vbTab & vbTab & ": <Ref>",
                            "HARGA" & vbTab & vbTab & ": Rp <TotalBayar>",
                            "-------------------------------",
                            "TOTAL BAYAR" & vbTab & ": Rp <TotalBayar>",
                            "===============================",
                            "",
                            "",
                            "",
                            "",
                            vbTab & vbTab & vbTab & vbTab & vbTab & "TERIMAKASIH"}
                ' Adds a "Catatan" label line before the two notices, a line the narrow voucher
                ' layout does not have.
                Case StrukByProduk.StrukVoucherGame
                    ' As in the narrow layout, KODE VOUCHER reads <Periode>.
                    Return {"<NamaUsaha>" & vbTab & vbTab & vbTab & vbTab & " Tgl Bayar: <TglByr>",
                    "                       STRUK PEMBELIAN KODE VOUCHER GAME         ",
                    "",
                    "PRODUK" & vbTab & vbTab & ": <NamaRekening>",
                    "MSISDN" & vbTab & vbTab & ": <IDPelanggan>",
                    "KODE VOUCHER" & vbTab & ": <Periode>",
                    "REF" & vbTab & vbTab & ": <Ref>",
                    "HARGA" & vbTab & vbTab & ": Rp <TotalBayar>",
                    "-------------------------------",
                    "TOTAL BAYAR" & vbTab & ": Rp <TotalBayar>",
                    "===============================",
                    "Catatan" & vbTab & ": ",
                    "- Kerahasian kode voucher sepenuhnya menjadi tanggung jawab pembeli.",
                    "- Kode voucher yang sudah dibeli tidak dapat dikembalikan.",
                    "",
                    vbTab & vbTab & vbTab & vbTab & vbTab & "TERIMAKASIH"}
                ' Compared with the narrow PLN layout, the labels are longer (TARIF/DAYA, BLN/THN,
                ' STAND METER, RP TAG PLN, ADMIN BANK), and a statement line sits above the footer
                ' link.
                Case StrukByProduk.StrukPLN
                    Return {"<NamaUsaha>" & vbTab & vbTab & vbTab & vbTab & " Tgl Bayar: <TglByr>",
                    "                        STRUK PEMBAYARAN TAGIHAN LISTRIK        ",
                    "",
                    "IDPEL" & vbTab & vbTab & ": <IDPelanggan>",
                    "NAMA" & vbTab & vbTab & ": <NamaRekening>",
                    "TARIF/DAYA" & vbTab & ": <Tarif> VA",
                    "BLN/THN" & vbTab & ": <Periode>",
                    "STAND METER" & vbTab & ": <Volume>",
                    "RP TAG PLN" & vbTab & ": Rp <Tagihan>",
                    "ADMIN BANK" & vbTab & ": Rp <BiayaAdmin>",
                    "-------------------------------",
                    "TOTAL BAYAR" & vbTab & ": Rp <TotalBayar>",
                    "===============================",
                    "REF" & vbTab & vbTab & ": <Ref>",
                    "PLN menyatakan struk ini sebagai bukti pembayaran yang sah, mohon disimpan.",
                    "Rincian tagihan dapat diakses di www.pln.co.id atau Kantor PLN terdekat",
                    "",
                    vbTab & vbTab & vbTab & vbTab & vbTab & "TERIMAKASIH"}
                ' Mirrors the wide PLN layout without the STAND METER line, using the NOREG and
                ' AGENDA labels instead.
                Case StrukByProduk.StrukPLNNonTaglis
                    Return {"<NamaUsaha>" & vbTab & vbTab & vbTab & vbTab & " Tgl Bayar: <TglByr>",
                    "                  STRUK PEMBAYARAN PLN NON-TAGIHAN LISTRIK          ",
                    "",
                    "NOREG" & vbTab & vbTab & ": <IDPelanggan>",
                    "NAMA" & vbTab & vbTab & ": <NamaRekening>",
                    "TARIF/DAYA" & vbTab & ": <Tarif> VA",
                    "AGENDA" & vbTab & vbTab & ": <Periode>",
                    "RP TAGIHAN" & vbTab & ": Rp <Tagihan>",
                    "ADMIN BANK" & vbTab & ": Rp <BiayaAdmin>",
                    "-------------------------------",
                    "TOTAL BAYAR" & vbTab & ": Rp <TotalBayar>",
                    "===============================",
                    "REF" & vbTab & vbTab & ": <Ref>",
                    "PLN menyatakan struk ini sebagai bukti pembayaran yang sah, mohon disimpan.",
                    "Rincian tagihan dapat diakses di www.pln.co.id atau Kantor PLN terdekat",
                    "",
                    vbTab & vbTab & vbTab & vbTab & vbTab & "TERIMAKASIH"}
                ' The title takes two lines here. "NO TLP/ID PEL:" is followed by a space, not a
                ' tab, so its value does not start on the shared tab column.
                Case StrukByProduk.StrukTelkom
                    Return {"<NamaUsaha>" & vbTab & vbTab & vbTab & vbTab & " Tgl Bayar: <TglByr>",
                    "                          STRUK PEMBAYARAN TAGIHAN TELKOM          ",
                    "                          TELEPON / SPEEDY / FLEXI CLASSY ",
                    "",
                    "NO TLP/ID PEL:" & " <IDPelanggan>",
                    "NAMA" & vbTab & vbTab & ": <NamaRekening>",
                    "BLN/THN" & vbTab & ": <Periode>",
                    "RP TELKOM" & vbTab & ": Rp <Tagihan>",
                    "ADMIN BANK" & vbTab & ": Rp <BiayaAdmin>",
                    "-------------------------------",
                    "TOTAL BAYAR" & vbTab & ": Rp <TotalBayar>",
                    "===============================",
                    "REF" & vbTab & vbTab & ": <Ref>",
                    "",
                    "TELKOM menyatakan struk ini sebagai bukti pembayaran yang sah, mohon disimpan.",
                    "Rincian tagihan dapat diakses di www.telkom.co.id atau Kantor TELKOM terdekat.",
                    "",
                    vbTab & vbTab & vbTab & vbTab & vbTab & "TERIMAKASIH"}
                ' TARIF/DAYA has no VA unit after <Tarif> here, unlike the wide PLN and non-bill
                ' layouts.
                Case StrukByProduk.StrukTokenListrik
                    ' As in the narrow layout, KODE TOKEN reads <KodeToken> and KWH TOKEN reads
                    ' <Volume>.
                    Return {"<NamaUsaha>" & vbTab & vbTab & vbTab & vbTab & " Tgl Bayar: <TglByr>",
                    "                        STRUK PEMBELIAN TOKEN PLN PRABAYAR           ",
                    "",
                    "ID METER" & vbTab & ": <IDPelanggan>",
                    "NAMA" & vbTab & vbTab & ": <NamaRekening>",
                    "TARIF/DAYA" & vbTab & ": <Tarif>",
                    "KODE TOKEN" & vbTab & ": <KodeToken>",
                    "KWH TOKEN" & vbTab & ": <Volume>",
                    "RP TOKEN" & vbTab & ": Rp <Tagihan>",
                    "ADMIN BANK" & vbTab & ": Rp <BiayaAdmin>",
                    "-------------------------------",
                    "TOTAL BAYAR" & vbTab & ": Rp <TotalBayar>",
                    "===============================",
                    "REF" & vbTab & vbTab & ": <Ref>",
                    "PLN menyatakan struk ini sebagai bukti pembayaran yang sah, mohon disimpan.",
                    "",
                    "",
                    vbTab & vbTab & vbTab & vbTab & vbTab & "TERIMAKASIH"}
                ' Its lines match the private StrStrukINDOVISION field exactly, but the two are
                ' separate literals. Editing one does not change the other.
                Case StrukByProduk.StrukIndovision
                    Return {"<NamaUsaha>" & vbTab & vbTab & vbTab & vbTab & " Tgl Bayar: <TglByr>",
                    "                        STRUK PEMBAYARAN PAKET INDOVISION           ",
                    "",
                    "IDPEL" & vbTab & vbTab & ": <IDPelanggan>",
                    "NAMA" & vbTab & vbTab & ": <NamaRekening>",
                    "PERIODE" & vbTab & ": <Periode>",
                    "TAGIHAN" & vbTab & ": Rp <Tagihan>",
                    "REF" & vbTab & vbTab & ": <Ref>",
                    "",
                    "",
                    "ADMIN BANK" & vbTab & ": Rp <BiayaAdmin>",
                    "-------------------------------",
                    "TOTAL BAYAR" & vbTab & ": Rp <TotalBayar>",
                    "===============================",
                    "",
                    "",
                    "",
                    vbTab & vbTab & vbTab & vbTab & vbTab & "TERIMAKASIH"}
                ' "NO.KARTU HALO" is joined to ": " with no tab, so its value is not on the tab
                ' column used by the other labels.
                Case StrukByProduk.StrukKartuHalo
                    Return {"<NamaUsaha>" & vbTab & vbTab & vbTab & vbTab & " Tgl Bayar: <TglByr>",
                    "                        STRUK PEMBAYARAN TAGIHAN KARTU HALO                 ",
                    "",
                    "NO.KARTU HALO" & ": <IDPelanggan>",
                    "NAMA" & vbTab & vbTab & ": <NamaRekening>",
                    "PERIODE" & vbTab & ": <Periode>",
                    "TAGIHAN" & vbTab & ": Rp <Tagihan>",
                    "REF" & vbTab & vbTab & ": <Ref>",
                    "",
                    "",
                    "ADMIN BANK" & vbTab & ": Rp <BiayaAdmin>",
                    "-------------------------------",
                    "TOTAL BAYAR" & vbTab & ": Rp <TotalBayar>",
                    "===============================",
                    "",
                    "",
                    "",
                    vbTab & vbTab & vbTab & vbTab & vbTab & "TERIMAKASIH"}
                ' Identical to the AORA layout in the narrow branch, except for the longer dash
                ' and equals rules.
                Case StrukByProduk.StrukAORATV
                    Return {"<NamaUsaha>" & vbTab & vbTab & vbTab & vbTab & " Tgl Bayar: <TglByr>",
                            "                        STRUK PEMBAYARAN PAKET AORA TV           ",
                            "",
                            "IDPEL" & vbTab & vbTab & ": <IDPelanggan>",
                            "NAMA" & vbTab & vbTab & ": <NamaRekening>",
                            "PERIODE" & vbTab & ": <Periode>",
                            "TAGIHAN" & vbTab & ": Rp <Tagihan>",
                            "REF" & vbTab & vbTab & ": <Ref>",
                            "",
                            "",
                            "ADMIN BANK" & vbTab & ": Rp <BiayaAdmin>",
                            "-------------------------------",
                            "TOTAL BAYAR" & vbTab & ": Rp <TotalBayar>",
                            "===============================",
                            "",
                            "",
                            "",
                            vbTab & vbTab & vbTab & vbTab & vbTab & "TERIMAKASIH"}
                ' The five wide installment layouts from here on differ only in the company name
                ' in the title.
                Case StrukByProduk.StrukADIRA
                    Return {"<NamaUsaha>" & vbTab & vbTab & vbTab & vbTab & " Tgl Bayar: <TglByr>",
                            "                        STRUK PEMBAYARAN CICILAN ADIRA           ",
                            "",
                            "NO.KONTRAK" & vbTab & ": <IDPelanggan>",
                            "NAMA" & vbTab & vbTab & ": <NamaRekening>",
                            "ANGSURAN KE" & vbTab & ": <Periode>",
                            "TAGIHAN" & vbTab & ": Rp <Tagihan>",
                            "REF" & vbTab & vbTab & ": <Ref>",
                            "",
                            "",
                            "ADMIN BANK" & vbTab & ": Rp <BiayaAdmin>",
                            "-------------------------------",
                            "TOTAL BAYAR" & vbTab & ": Rp <TotalBayar>",
                            "===============================",
                            "",
                            "",
                            "",
                            vbTab & vbTab & vbTab & vbTab & vbTab & "TERIMAKASIH"}
                ' ADIRA lines with BAF in the title.
                Case StrukByProduk.StrukBAF
                    Return {"<NamaUsaha>" & vbTab & vbTab & vbTab & vbTab & " Tgl Bayar: <TglByr>",
                            "                        STRUK PEMBAYARAN CICILAN BAF           ",
                            "",
                            "NO.KONTRAK" & vbTab & ": <IDPelanggan>",
                            "NAMA" & vbTab & vbTab & ": <NamaRekening>",
                            "ANGSURAN KE" & vbTab & ": <Periode>",
                            "TAGIHAN" & vbTab & ": Rp <Tagihan>",
                            "REF" & vbTab & vbTab & ": <Ref>",
                            "",
                            "",
                            "ADMIN BANK" & vbTab & ": Rp <BiayaAdmin>",
                            "-------------------------------",
                            "TOTAL BAYAR" & vbTab & ": Rp <TotalBayar>",
                            "===============================",
                            "",
                            "",
                            "",
                            vbTab & vbTab & vbTab & vbTab & vbTab & "TERIMAKASIH"}
                ' ADIRA lines with FIF in the title.
                Case StrukByProduk.StrukFIF
                    Return {"<NamaUsaha>" & vbTab & vbTab & vbTab & vbTab & " Tgl Bayar: <TglByr>",
                            "                        STRUK PEMBAYARAN CICILAN FIF           ",
                            "",
                            "NO.KONTRAK" & vbTab & ": <IDPelanggan>",
                            "NAMA" & vbTab & vbTab & ": <NamaRekening>",
                            "ANGSURAN KE" & vbTab & ": <Periode>",
                            "TAGIHAN" & vbTab & ": Rp <Tagihan>",
                            "REF" & vbTab & vbTab & ": <Ref>",
                            "",
                            "",
                            "ADMIN BANK" & vbTab & ": Rp <BiayaAdmin>",
                            "-------------------------------",
                            "TOTAL BAYAR" & vbTab & ": Rp <TotalBayar>",
                            "===============================",
                            "",
                            "",
                            "",
                            vbTab & vbTab & vbTab & vbTab & vbTab & "TERIMAKASIH"}
                ' ADIRA lines with WOM in the title.
                Case StrukByProduk.StrukWOM
                    Return {"<NamaUsaha>" & vbTab & vbTab & vbTab & vbTab & " Tgl Bayar: <TglByr>",
                            "                        STRUK PEMBAYARAN CICILAN WOM           ",
                            "",
                            "NO.KONTRAK" & vbTab & ": <IDPelanggan>",
                            "NAMA" & vbTab & vbTab & ": <NamaRekening>",
                            "ANGSURAN KE" & vbTab & ": <Periode>",
                            "TAGIHAN" & vbTab & ": Rp <Tagihan>",
                            "REF" & vbTab & vbTab & ": <Ref>",
                            "",
                            "",
                            "ADMIN BANK" & vbTab & ": Rp <BiayaAdmin>",
                            "-------------------------------",
                            "TOTAL BAYAR" & vbTab & ": Rp <TotalBayar>",
                            "===============================",
                            "",
                            "",
                            "",
                            vbTab & vbTab & vbTab & vbTab & vbTab & "TERIMAKASIH"}
                ' ADIRA lines with OTO SUMMIT in the title.
                Case StrukByProduk.StrukOTO
                    Return {"<NamaUsaha>" & vbTab & vbTab & vbTab & vbTab & " Tgl Bayar: <TglByr>",
                            "                        STRUK PEMBAYARAN CICILAN OTO SUMMIT     ",
                            "",
                            "NO.KONTRAK" & vbTab & ": <IDPelanggan>",
                            "NAMA" & vbTab & vbTab & ": <NamaRekening>",
                            "ANGSURAN KE" & vbTab & ": <Periode>",
                            "TAGIHAN" & vbTab & ": Rp <Tagihan>",
                            "REF" & vbTab & vbTab & ": <Ref>",
                            "",
                            "",
                            "ADMIN BANK" & vbTab & ": Rp <BiayaAdmin>",
                            "-------------------------------",
                            "TOTAL BAYAR" & vbTab & ": Rp <TotalBayar>",
                            "===============================",
                            "",
                            "",
                            "",
                            vbTab & vbTab & vbTab & vbTab & vbTab & "TERIMAKASIH"}
                ' The third entry holds only spaces and the fourth is empty, so two blank-looking
                ' lines follow the title. "NO BPJS KES" is followed by a space, not a tab.
                Case StrukByProduk.StrukBPJSKS
                    Return {"<NamaUsaha>" & vbTab & vbTab & vbTab & vbTab & " Tgl Bayar: <TglByr>",
                            "                          STRUK PEMBAYARAN BPJS KESEHATAN          ",
                            "                           ",
                            "",
                            "NO BPJS KES" & " : <IDPelanggan>",
                            "NAMA" & vbTab & vbTab & ": <NamaRekening>",
                            "JML BULAN" & vbTab & ": <Periode>",
                            "RP BAYAR" & vbTab & ": Rp <Tagihan>",
                            "ADMIN BANK" & vbTab & ": Rp <BiayaAdmin>",
                            "-------------------------------",
                            "TOTAL BAYAR" & vbTab & ": Rp <TotalBayar>",
                            "===============================",
                            "REF" & vbTab & vbTab & ": <Ref>",
                            "",
                            "Rincian tagihan dapat diakses di http://bpjs-kesehatan.go.id atau ",
                            "di Kantor Pelayanan BPJS Kesehatan terdekat.",
                            "",
                            vbTab & vbTab & vbTab & vbTab & vbTab & "TERIMAKASIH"}
                ' "TOTAL TAGIHAN" is joined to ": " with no tab because the label is already long.
                ' BIAYA ADMIN is used here in place of the ADMIN BANK label of the other wide
                ' layouts.
                Case StrukByProduk.StrukPDAMKotaPadang
                    Return {"<NamaUsaha>" & vbTab & vbTab & vbTab & vbTab & " Tgl Bayar: <TglByr>",
                            "                       STRUK PEMBAYARAN PDAM KOTA PADANG          ",
                            "",
                            "IDPEL" & vbTab & vbTab & ": <IDPelanggan>",
                            "NAMA" & vbTab & vbTab & ": <NamaRekening>",
                            "TARIF" & vbTab & vbTab & ": <Tarif>",
                            "PERIODE" & vbTab & ": <Periode>",
                            "STAND METER" & vbTab & ": <Volume>",
                            "TOTAL TAGIHAN" & ": Rp <Tagihan>",
                            "BIAYA ADMIN" & vbTab & ": Rp <BiayaAdmin>",
                            "-------------------------------",
                            "TOTAL BAYAR" & vbTab & ": Rp <TotalBayar>",
                            "===============================",
                            "REF" & vbTab & vbTab & ": <Ref>",
                            "Informasi tagihan bisa didapatkan di Kantor PDAM Kota Padang",
                            "Telp. (0751) 22789, 26193, Fax (0751) 30460. www.pdampadang.co.id",
                            "",
                            vbTab & vbTab & vbTab & vbTab & vbTab & "TERIMAKASIH"}
                Case Else
                    ' As in the narrow branch, only undeclared values land here and get Nothing.
                    Return Nothing
            End Select
        End If
    End Function
    ''' <summary>
    ''' Matches the whole text of a ProdukPPOB entry exactly and case-sensitively. For example,
    ''' "Kartu Halo (HALO)" is found, but "HALO" on its own is not.
    ''' </summary>
    Public Function KodeProdukTerdaftarDalamProdukPPOB(ByVal KodeProduk As String) As Boolean
        Try
            ' On a String array, Contains is the LINQ Enumerable.Contains with default string
            ' equality, which is an ordinal comparison. An argument of Nothing matches no entry,
            ' so the function returns False.
            If ProdukPPOB.Contains(KodeProduk) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.InnerException.ToString)
        End Try
    End Function
    ''' <summary>
    ''' Members take implicit values 0 to 16 in declaration order. Inserting or moving a member
    ''' shifts the number of every member after it. The order here does not follow ProdukPPOB.
    ''' </summary>
    Enum StrukByProduk
        ''' <summary>
        ''' This first member has value 0, which is also the default of any StrukByProduk variable
        ''' that was never assigned. Such a variable selects the pulsa layouts in GetStruk.
        ''' </summary>
        StrukPulsaElektrik
        StrukPaketDataDanBlackBerry
        StrukVoucherGame
        StrukTokenListrik
        StrukTelkom
        StrukPLN
        StrukPLNNonTaglis
        StrukIndovision
        StrukKartuHalo
        StrukAORATV
        StrukADIRA
        StrukFIF
        StrukBAF
        StrukWOM
        StrukOTO
        StrukBPJSKS
        ''' <summary>
        ''' This last member has value 16. GetStruk has a case for each of the 17 members in both
        ''' its branches.
        ''' </summary>
        StrukPDAMKotaPadang
    End Enum
    ''' <summary>
    ''' Explicit values keep each paper size's number fixed even if the members are reordered.
    ''' </summary>
    Enum UkuranKertas
        ''' <summary>
        ''' Value 0 is the default of an unassigned UkuranKertas, so such a variable means the A4
        ''' split in four in both GetFormulirStruk and GetPaperSize.
        ''' </summary>
        A4_Dibagi_4 = 0
        A4_Dibagi_3 = 1
        A4_Dibagi_2 = 2
        ''' <summary>
        ''' Its form width of 236 is at most CMtoHundrethOfInch(6), so GetStruk and FindFont treat
        ''' it as narrow.
        ''' </summary>
        Thermal_58mm = 3
    End Enum

    ''' <summary>
    ''' Lebar and Tinggi are in hundredths of an inch, as produced by CMtoHundrethOfInch. PSize is
    ''' the size of one receipt form. PAsli has the same width with a 30 cm height.
    ''' </summary>
    Structure FormulirStruk
        ''' <summary>
        ''' Both are Single, but every assignment in GetFormulirStruk stores an Integer from
        ''' CMtoHundrethOfInch, so they hold whole numbers. Lebar is the value compared with 236 to
        ''' pick narrow or wide output.
        ''' </summary>
        Dim Lebar, Tinggi As Single
        ''' <summary>
        ''' These are Integer offsets set to fixed values by GetFormulirStruk. They are 50,100 /
        ''' 50,60 / 50,0 for the A4 splits in two, three and four, and 5,5 for thermal. They are not
        ''' converted from centimetres.
        ''' </summary>
        Dim XStart, YStart As Integer
        ''' <summary>
        ''' PaperSize is a class, so copying a FormulirStruk copies only references, and both copies
        ''' share the same PaperSize objects.
        ''' </summary>
        Dim PSize, PAsli As PaperSize

    End Structure

    ''' <summary>
    ''' Takes whole centimetres, and the Double product is rounded to the nearest Integer on return.
    ''' For example, 6 cm gives 236.22 and returns 236, and 21 cm gives 826.77 and returns 827.
    ''' Other results: 7 gives 276, 10 gives 394, 11 gives 433, 15 gives 591, and 30 gives 1181.
    ''' </summary>
    Function CMtoHundrethOfInch(ByVal CM As Long) As Integer
        ' CM is Long and the constant is Double, so the product is Double. Returning it as Integer
        ' uses VB's conversion, which rounds to the nearest value with ties to even. For example,
        ' 1 cm gives 39.37 and returns 39. Products beyond the Integer range throw
        ' OverflowException.
        Return CM * 0.3937008 * 100
    End Function
    ''' <summary>
    ''' Resulting form sizes: split in 2 is 827 x 591, split in 3 is 827 x 394, split in 4 is 827 x
    ''' 276, and thermal is 236 x 433. A value not listed leaves every field at its default, meaning
    ''' zero sizes and Nothing for both paper sizes.
    ''' </summary>
    Function GetFormulirStruk(ByVal ukuranKertas As UkuranKertas) As FormulirStruk
        ' Each case writes into the function's implicit return variable and then leaves the
        ' Select. The structure is returned at End Function with whatever the chosen case filled
        ' in.
        Select Case ukuranKertas
            Case UkuranKertas.A4_Dibagi_2
                ' With on the function's own return variable fills the returned structure in
                ' place. Copying the structure to another variable and filling that copy would
                ' leave the return value empty.
                With GetFormulirStruk
                    ' 21 cm gives 827 for all three A4 splits. Only Tinggi and the start offsets
                    ' differ between them.
                    .Lebar = CMtoHundrethOfInch(21)
                    ' 15 cm is 590.55 before rounding, so it becomes 591.
                    .Tinggi = CMtoHundrethOfInch(15)
                    .XStart = 50
                    ' YStart shrinks with form height across the splits: 100 here for two, 60 for
                    ' three and 0 for four.
                    .YStart = 100
                    ' PaperSize takes Integer sizes. Lebar and Tinggi are Single but hold whole
                    ' numbers from CMtoHundrethOfInch, so nothing is lost in the conversion. The
                    ' paper name is whatever My.Settings.KertasStruk holds.
                    .PSize = New PaperSize(My.Settings.KertasStruk, .Lebar, .Tinggi)
                    ' Same width as the form, with a fixed height of 30 cm, which is 1181.
                    .PAsli = New PaperSize("", CMtoHundrethOfInch(21), CMtoHundrethOfInch(30))
                End With
            Case UkuranKertas.A4_Dibagi_3
                ' Same pattern as the split in two, with a 10 cm height.
                With GetFormulirStruk
                    .Lebar = CMtoHundrethOfInch(21)
                    ' 10 cm is 393.70 before rounding, so it becomes 394.
                    .Tinggi = CMtoHundrethOfInch(10)
                    .XStart = 50
                    .YStart = 60
                    ' The paper name comes from My.Settings.KertasStruk for every size, so all
                    ' forms carry the same name and differ only in dimensions.
                    .PSize = New PaperSize(My.Settings.KertasStruk, .Lebar, .Tinggi)
                    .PAsli = New PaperSize("", CMtoHundrethOfInch(21), CMtoHundrethOfInch(30))
                End With
            Case UkuranKertas.A4_Dibagi_4
                With GetFormulirStruk
                    .Lebar = CMtoHundrethOfInch(21)
                    ' 7 cm is 275.59 before rounding, so it becomes 276.
                    .Tinggi = CMtoHundrethOfInch(7)
                    .XStart = 50
                    ' The shortest A4 form starts at YStart 0.
                    .YStart = 0
                    .PSize = New PaperSize(My.Settings.KertasStruk, .Lebar, .Tinggi)
                    .PAsli = New PaperSize("", CMtoHundrethOfInch(21), CMtoHundrethOfInch(30))
                End With
            Case UkuranKertas.Thermal_58mm
                With GetFormulirStruk
                    ' 6 cm gives 236, the same value GetStruk and FindFont use as the narrow
                    ' limit, so this form always selects the narrow layouts.
                    .Lebar = CMtoHundrethOfInch(6)
                    ' 11 cm is 433.07 before rounding, so it becomes 433.
                    .Tinggi = CMtoHundrethOfInch(11)
                    ' Offsets of 5 instead of the 50 used on the A4 forms.
                    .XStart = 5
                    .YStart = 5
                    .PSize = New PaperSize(My.Settings.KertasStruk, .Lebar, .Tinggi)
                    ' Thermal keeps the 236 width with the same 1181 height.
                    .PAsli = New PaperSize("", CMtoHundrethOfInch(6), CMtoHundrethOfInch(30))
                End With
        End Select
    End Function

    ''' <summary>
    ''' Sizes here are written out separately from GetFormulirStruk, so changing one does not change
    ''' the other. For a value outside UkuranKertas the result is Nothing.
    ''' </summary>
    Function GetPaperSize(ByVal UkuranKertas As UkuranKertas) As System.Drawing.Printing.PaperSize
        ' A new PaperSize object is created on every call, so callers never share one returned
        ' instance.
        Select Case UkuranKertas
            Case UkuranKertas.A4_Dibagi_2
                ' Fixed names such as "A4 Dibagi 2" are used here, while GetFormulirStruk names
                ' every form from My.Settings.KertasStruk.
                Return New System.Drawing.Printing.PaperSize("A4 Dibagi 2", CMtoHundrethOfInch(21), CMtoHundrethOfInch(15))
            Case UkuranKertas.A4_Dibagi_3
                Return New System.Drawing.Printing.PaperSize("A4 Dibagi 3", CMtoHundrethOfInch(21), CMtoHundrethOfInch(10))
            Case UkuranKertas.A4_Dibagi_4
                Return New System.Drawing.Printing.PaperSize("A4 Dibagi 4", CMtoHundrethOfInch(21), CMtoHundrethOfInch(7))
            Case UkuranKertas.Thermal_58mm
                ' The thermal size here is 6 x 7 cm, which is 236 x 276. GetFormulirStruk gives
                ' thermal forms 6 x 11 cm, which is 236 x 433.
                Return New System.Drawing.Printing.PaperSize("Thermal 58mm", CMtoHundrethOfInch(6), CMtoHundrethOfInch(7))
            Case Else
                Return Nothing
        End Select
    End Function
    Dim PesanTerputus As String = ""
    ''' <summary>
    ''' This field is private to the module. In this layout KODE TOKEN reads &lt;Ref&gt; rather than
    ''' &lt;KodeToken&gt;, and RP/KWH prints &lt;Tagihan&gt; and &lt;Volume&gt; on one line
    ''' separated by a slash.
    ''' </summary>
    Dim StrStrukTokenListrik() As String = _
                    {"<NamaUsaha>" & vbTab & vbTab & vbTab & vbTab & " Tgl Bayar: <TglByr>",
                     "                        STRUK PEMBELIAN TOKEN PLN PRABAYAR           ",
                     "",
                     "ID METER" & vbTab & ": <IDPelanggan>",
                     "NAMA" & vbTab & vbTab & ": <NamaRekening>",
                     "TARIF/DAYA" & vbTab & ": <Tarif> VA",
                     "RP/KWH" & vbTab & vbTab & ": Rp <Tagihan>/<Volume>",
                     "KODE TOKEN" & vbTab & ": <Ref>",
                     "",
                     "PLN menyatakan struk ini sebagai bukti pembayaran yang sah, mohon disimpan.",
                     "ADMIN BANK" & vbTab & ": Rp <BiayaAdmin>",
                     "-------------------------------",
                     "TOTAL BAYAR" & vbTab & ": Rp <TotalBayar>",
                     "===============================",
                     "",
                     "",
                     "",
                     vbTab & vbTab & vbTab & vbTab & vbTab & "TERIMAKASIH"}

    ''' <summary>
    ''' The IDPEL and NAMA lines each hold two label/value pairs laid out in columns by tabs. A long
    ''' value in the first column pushes the second column to a later tab stop.
    ''' </summary>
    Dim StrStrukPLN() As String = _
                    {"<NamaUsaha>" & vbTab & vbTab & vbTab & vbTab & " Tgl Bayar: <TglByr>",
                     "                       STRUK PEMBAYARAN TAGIHAN LISTRIK          ",
                     "",
                     "IDPEL" & vbTab & vbTab & ": <IDPelanggan>" & vbTab & vbTab & vbTab & "BLN/THN" & vbTab & ": <Periode>",
                     "NAMA" & vbTab & vbTab & ": <NamaRekening>" & vbTab & vbTab & "STAND METER" & vbTab & ": <Volume>",
                     "TARIF/DAYA" & vbTab & ": <Tarif> VA",
                     "RP TAG PLN" & vbTab & ": Rp <Tagihan>",
                     "REF" & vbTab & vbTab & ": <Ref>",
                     "",
                     "PLN menyatakan struk ini sebagai bukti pembayaran yang sah, mohon disimpan.",
                     "ADMIN BANK" & vbTab & ": Rp <BiayaAdmin>",
                     "-------------------------------",
                     "TOTAL BAYAR" & vbTab & ": Rp <TotalBayar>",
                     "===============================",
                     "Rincian tagihan dapat diakses di www.pln.co.id atau Kantor PLN terdekat",
                     "",
                     "",
                     vbTab & vbTab & vbTab & vbTab & vbTab & "TERIMAKASIH"}

    ''' <summary>
    ''' The NO TLP line holds two label/value pairs separated by tabs, so a long number shifts
    ''' BLN/THN to a later tab stop.
    ''' </summary>
    Dim StrStrukTELKOM() As String = _
                    {"<NamaUsaha>" & vbTab & vbTab & vbTab & vbTab & " Tgl Bayar: <TglByr>",
                     "                       STRUK PEMBAYARAN TAGIHAN TELKOM          ",
                     "",
                     "NO TLP" & vbTab & vbTab & ": <IDPelanggan>" & vbTab & vbTab & vbTab & "BLN/THN" & vbTab & ": <Periode>",
                     "NAMA" & vbTab & vbTab & ": <NamaRekening>",
                     "RP TELKOM" & vbTab & ": Rp <Tagihan>",
                     "REF" & vbTab & vbTab & ": <Ref>",
                     "",
                     "TELKOM menyatakan struk ini sebagai bukti pembayaran yang sah, mohon disimpan.",
                     "ADMIN BANK" & vbTab & ": Rp <BiayaAdmin>",
                     "-------------------------------",
                     "TOTAL BAYAR" & vbTab & ": Rp <TotalBayar>",
                     "===============================",
                     "Rincian tagihan dapat diakses di www.telkom.co.id atau Kantor TELKOM terdekat",
                     "",
                     "",
                     vbTab & vbTab & vbTab & vbTab & vbTab & "TERIMAKASIH"}

    ''' <summary>
    ''' This private field holds the same lines as the wide StrukIndovision case of GetStruk, as
    ''' separate literals.
    ''' </summary>
    Dim StrStrukINDOVISION() As String = _
                    {"<NamaUsaha>" & vbTab & vbTab & vbTab & vbTab & " Tgl Bayar: <TglByr>",
                     "                        STRUK PEMBAYARAN PAKET INDOVISION           ",
                     "",
                     "IDPEL" & vbTab & vbTab & ": <IDPelanggan>",
                     "NAMA" & vbTab & vbTab & ": <NamaRekening>",
                     "PERIODE" & vbTab & ": <Periode>",
                     "TAGIHAN" & vbTab & ": Rp <Tagihan>",
                     "REF" & vbTab & vbTab & ": <Ref>",
                     "",
                     "",
                     "ADMIN BANK" & vbTab & ": Rp <BiayaAdmin>",
                     "-------------------------------",
                     "TOTAL BAYAR" & vbTab & ": Rp <TotalBayar>",
                     "===============================",
                     "",
                     "",
                     "",
                     vbTab & vbTab & vbTab & vbTab & vbTab & "TERIMAKASIH"}

    ''' <summary>
    ''' Module fields are initialized when the module is first used. This line reads the default
    ''' instance of FrmTrxPulsaElektrik, which creates that form if it does not exist yet. FindFont
    ''' may later replace this font.
    ''' </summary>
    Public CustomFont As Font = FrmTrxPulsaElektrik.TextBox1.Font
    ''' <summary>
    ''' Both start as Nothing because they have no initializer.
    ''' </summary>
    Public PINTrx, NamaUsaha As String

    ''' <summary>
    ''' Passwords and the PIN are saved in the user settings protected for the current user, as
    ''' Base64 text.
    ''' </summary>
    Function Lindungi(ByVal Teks As String) As String
        Return Convert.ToBase64String(System.Security.Cryptography.ProtectedData.Protect(System.Text.Encoding.UTF8.GetBytes(Teks), Nothing, System.Security.Cryptography.DataProtectionScope.CurrentUser))
    End Function

    ''' <summary>
    ''' A saved value that cannot be unprotected, one saved before protection, is read as it stands.
    ''' </summary>
    Function BukaLindungan(ByVal Teks As String) As String
        Try
            Return System.Text.Encoding.UTF8.GetString(System.Security.Cryptography.ProtectedData.Unprotect(Convert.FromBase64String(Teks), Nothing, System.Security.Cryptography.DataProtectionScope.CurrentUser))
        Catch ex As Exception
            Return Teks
        End Try
    End Function

    ''' <summary>
    ''' A fixed array with two entries, so 0 and 1 are its only valid indexes.
    ''' </summary>
    Public ServerYMID() As String = {"fymcenter1", "fymcenter2"}
    ''' <summary>
    ''' This starts as an empty string instead of Nothing, so string operations on it work before it
    ''' is assigned.
    ''' </summary>
    Public ConnString As String = ""
    ''' <summary>
    ''' Each entry is display text that ends with the product code in parentheses.
    ''' </summary>
    Public ProdukPulsaElektrik() As String = _
            {"Telkomsel 5000 (SA5)", "Telkomsel 10000 (SA10)", "Telkomsel 20000 (SA20)", "Telkomsel 25000 (SA25)", _
            "Telkomsel 50000 (SA50)", "Telkomsel 100000 (SA100)", _
            "Telkomsel Nasional 5000 (S5)", "Telkomsel Nasional 10000 (S10)", "Telkomsel Nasional 20000 (S20)", _
            "Telkomsel Nasional 25000 (S25)", "Telkomsel Nasional 50000 (S50)", "Telkomsel Nasional 100000 (S100)", _
            "Indosat Reguler 5000 (I5)", "Indosat Reguler 10000 (I10)", "Indosat Reguler 25000 (I25)", _
            "Indosat Reguler 50000 (I50)", "Indosat Reguler 100000 (I100)", _
            "XL 5000 (XR5)", "XL 10000 (XR10)", "XL 25000 (XR25)", _
            "XL 50000 (XR50)", "XL 100000 (XR100)", _
            "XL Nasional 5000 (X5)", "XL Nasional 10000 (X10)", "XL Nasional 25000 (X25)", _
            "XL Nasional 50000 (X50)", "XL Nasional 100000 (X100)", _
            "Axis 5000 (AX5)", "Axis 10000 (AX10)", "Axis 25000 (AX25)", _
            "Axis 50000 (AX50)", "Axis 100000 (AX100)", _
            "Axis Nasional 5000 (XA5)", "Axis Nasional 10000 (XA10)", "Axis Nasional 25000 (XA25)", _
            "Axis Nasional 50000 (XA50)", "Axis Nasional 100000 (XA100)", _
            "Tri 5000 (T5)", "Tri 10000 (T10)", "Tri 25000 (T25)", "Tri 30000 (T30)", "Tri 50000 (T50)", "Tri 100000 (T100)", _
            "Smart Fren 5000 (SF5)", "Smart Fren 10000 (SF10)", "Smart Fren 25000 (SF25)", "Smart Fren 50000 (SF50)", "Smart Fren 100000 (SF100)"}
    ''' <summary>
    ''' Entries use the same "name (CODE)" form as ProdukPulsaElektrik. Some names contain colons,
    ''' plus signs and dots before the parenthesised code.
    ''' </summary>
    Public ProdukPulsaDataDanBlackBerry() As String = _
               {"Telkomsel Flash 5000 (SDL5)", "Telkomsel Flash 10000 (SDL10)", "Telkomsel Flash 20000 (SDL20)", "Telkomsel Flash 25000 (SDL25)", _
                 "Telkomsel Flash 50000 (SDL50)", "Telkomsel Flash 100000 (SDL100)", _
                 "Promo Pacuan Max Tri Kartu Baru 1GB + Rp10.000 (Q7PM1)", "Promo Pacuan Max Tri Kartu Baru 2GB + Rp10.000 (Q7PM2)", _
                "Promo Pacuan Max Tri Kartu Baru 3GB + Rp10.000 (Q7PM3)", "Promo Pacuan Max Tri Kartu Baru 4GB + Rp10.000 (Q7PM4)", _
                "Promo Pacuan Max Tri Kartu Baru 5GB (Q7PM5)", "Promo Pacuan Max Tri Kartu Baru 6GB (Q7PM6)", _
                "Promo Pacuan Max Tri Kartu Baru 8GB (Q7PM8)", "Promo Pacuan Max Tri Kartu Baru 10GB (Q7PM10)", _
                "Standar Pacuan Max Tri Kartu Baru 1GB + Rp10.000 (PM1GB)", "Standar Pacuan Max Tri Kartu Baru 2GB + Rp10.000 (PM2GB)", _
                "Standar Pacuan Max Tri Kartu Baru 3GB + Rp10.000 (PM3GB)", "Standar Pacuan Max Tri Kartu Baru 4GB + Rp10.000 (PM4GB)", _
                "Standar Pacuan Max Tri Kartu Baru 5GB (PM5GB)", "Standar Pacuan Max Tri Kartu Baru 6GB (PM6GB)", _
                "Standar Pacuan Max Tri Kartu Baru 8GB (PM8GB)", "Standar Pacuan Max Tri Kartu Baru 10GB (PM10GB)", _
                "Promo PaMax Plus Tri Isi Ulang 1GB + Rp10.000 (Q7PMP1)", "Promo PaMax Plus Tri Isi Ulang 2GB + Rp10.000 (Q7PMP2)", _
                "Promo PaMax Plus Tri Isi Ulang 3GB + Rp10.000 (Q7PMP3)", "Promo PaMax Plus Tri Isi Ulang 4GB + Rp10.000 (Q7PMP4)", _
                "Promo PaMax Plus Tri Isi Ulang 5GB + Rp20.000 (Q7PMP5)", "Promo PaMax Plus Tri Isi Ulang 6GB + Rp20.000 (Q7PMP6)", _
                "Promo PaMax Plus Tri Isi Ulang 8GB + Rp20.000 (Q7PMP8)", "Promo PaMax Plus Tri Isi Ulang 10GB + Rp20.000 (Q7PMP10)", _
                "Standar PaMax Plus Tri Isi Ulang 1GB + Rp10.000 (PMP1)", "Standar PaMax Plus Tri Isi Ulang 2GB + Rp10.000 (PMP2)", _
                "Standar PaMax Plus Tri Isi Ulang 3GB + Rp10.000 (PMP3)", "Standar PaMax Plus Tri Isi Ulang 4GB + Rp10.000 (PMP4)", _
                "Standar PaMax Plus Tri Isi Ulang 5GB + Rp20.000 (PMP5)", "Standar PaMax Plus Tri Isi Ulang 6GB + Rp20.000 (PMP6)", _
                "Standar PaMax Plus Tri Isi Ulang 8GB + Rp20.000 (PMP8)", "Standar PaMax Plus Tri Isi Ulang 10GB + Rp20.000 (PMP10)", _
                "Tri Kuota++ 20 MB (K20)", "Tri Kuota++ 80 MB (K80)", "Tri Kuota++ 300 MB (K300)", "Tri Kuota++ 650 MB (K650)", "Tri Kuota++ 1.25 GB (K1250)", "Tri Kuota++ 4.25 GB (K4250)", _
                "Indosat Internet 1GB 30 HARI (IINT1GB30)", "Indosat Internet 2GB 30 HARI (IINT2GB30)", "Indosat Internet 3GB 30 HARI (IINT3GB30)", _
                "Indosat Internet 5GB 30 HARI (IINT5GB30)", "Indosat Internet 9GB 90 HARI + Nelp + SMS (IINT9GB90)", _
                "Indosat Freedom Combo M: 1GB +1GB 4G (IFCM)", "Indosat Freedom Combo L: 3GB +3GB 4G (IFCL)", "Indosat Freedom Combo XL: 5GB +5GB 4G (IFCXL)", "Indosat Freedom Combo XXL: 10GB +10GB 4G (IFCXXL)", _
                "Indosat Extra 2GB (IEX2GB)", "Indosat Extra 4GB (IEX4GB)", "Indosat Extra 6GB (IEX6GB)", _
                "XL HotRod 3G 200MB 30 hari 12.000 (XH12)", "XL HotRod 3G 500MB 30 hari 25.000 (XH25)", "XL HotRod 3G 600MB 30 hari 30.000 (XH30)", _
                "XL HotRod 3G 1.5GB 30 hari 50.000 (XH50)", "XL HotRod 3G 2GB 30 hari 60.000 (XH60)", _
                "XL HotRod 3G 4.5GB 30 hari 100.000 (XH100)", "XL HotRod 3G 6GB 30 hari 120.000 (XH120)", _
                "Axis BRONET 1GB 24jam 30 hari (BRO1)", "Axis BRONET 2GB 24jam 60 hari (BRO2)", "Axis BRONET 3GB 24jam 60 hari (BRO3)", "Axis BRONET 5GB 24jam 30 hari (BRO5)", _
                "Telkomsel BlackBerry LifeStyle 30 hari (SBB25)", "Telkomsel BlackBerry Socialita 30 hari (SBB50)", "Telkomsel BlackBerry Full Service 30 hari (SBB100)"}
    ''' <summary>
    ''' Amounts in these names use dots as thousand separators, while ProdukPulsaElektrik writes its
    ''' amounts without separators.
    ''' </summary>
    Public ProdukVoucherGame() As String = _
                {"Garena 10.000 (GR10)", "Garena 20.000 (GR20)", "Garena 50.000 (GR50)", "Garena 100.000 (GR100)", _
                 "Garena 300.000 (GR300)", "Gemscool 10.000 (GG10)", "Gemscool 20.000 (GG20)", "Gemscool 30.000 (GG30)", _
                 "Gemscool 50.000 (GG50)", "Gemscool 100.000 (GG100)", "Gemscool 200.000 (GG200)", "Gemscool 300.000 (GG300)", _
                 "Lyto 10.000 (GL10)", "Lyto 20.000 (GL20)", "Lyto 35.000 (GL35)", "Lyto 65.000 (GL65)", "Lyto 175.000 (GL175)", "Lyto 500.000 (GL500)", _
                 "Megaxus/Ayodance 10.000 (GMX10)", "Megaxus/Ayodance 20.000 (GMX20)", "Megaxus/Ayodance 50.000 (GMX50)", "Megaxus/Ayodance 100.000 (GMX100)", _
                 "Megaxus/Ayodance 200.000 (GMX200)", "Megaxus/Ayodance 500.000 (GMX500)", "Wave Point/Angel Love 10.000 (GWP10)", "Wave Point/Angel Love 20.000 (GWP20)", _
                 "Wave Point/Angel Love 50.000 (GWP50)", "Wave Point/Angel Love 100.000 (GWP100)", "Wave Point/Angel Love 250.000 (GWP250)", _
                 "Asia Soft 10.000 (GAS10)", "Asia Soft 20.000 (GAS20)", "Asia Soft 50.000 (GAS50)", "Asia Soft 100.000 (GAS100)", _
                 "Mogplay 20.000 (GMP20)", "Mogplay 50.000 (GMP50)", "Mogplay 100.000 (GMP100)", "Mogplay 200.000 (GMP200)", "Mogplay 500.000 (GMP500)", "Mogplay 100.000 (GMP1000)", _
                 "Digicash 10.000 (GDC10)", "Digicash 20.000 (GDC20)", "Digicash 50.000 (GDC50)", "Digicash 100.000 (GDC100)", "Digicash 250.000 (GDC250)"}
    ''' <summary>
    ''' Unlike the other lists, these entries have no space before the parenthesis.
    ''' </summary>
    Public ProdukTokenPLN() As String = _
                {"20000(PLN20)", "50000(PLN50)", "100000(PLN100)", "200000(PLN200)", "500000(PLN500)", "1000000(PLN1000)"}
    ''' <summary>
    ''' KodeProdukTerdaftarDalamProdukPPOB compares against this text exactly, so editing an entry
    ''' changes which inputs it accepts.
    ''' </summary>
    Public ProdukPPOB() As String = {
                "Tagihan Listrik (PLN)", _
                "PLN Non-Tagihan Listrik (NTL)", _
                "BPJS Kesehatan (BPJSKS)", _
                "Tagihan Telepon/Speedy/IndiHome/Trans Vision (TELKOM)", _
                "Kartu Halo (HALO)", _
                "Indovision/Okevision/TopTV(INDOVISION)", _
                "Tagihan AORA TV (AORATV)", _
                "CICILAN ADIRA AUTO FINANCE (ADIRA)", _
                "CICILAN BAF (BAF)", _
                "CICILAN FIF (FIF)", _
                 "CICILAN WOM (WOM)", _
                 "CICILAN OTO SUMIT (OTO)", _
                 "PDAM Kota Padang (PDAMPDG)"}
    ''' <summary>
    ''' A new PrinterSettings refers to the system default printer until another printer name is
    ''' set.
    ''' </summary>
    Public Printer As New Printing.PrinterSettings
    ''' <summary>
    ''' A new PageSettings takes its initial values from the default printer.
    ''' </summary>
    Public SelectedPageSettings As New Printing.PageSettings
    ''' <summary>
    ''' This is Nothing until assigned.
    ''' </summary>
    Public SelectedPageSize As Printing.PaperSize
    ''' <summary>
    ''' All fields are zero until assigned, which makes GetStruk and FindFont treat the form as
    ''' narrow.
    ''' </summary>
    Public CurrFormulir As FormulirStruk

    ''' <summary>
    ''' If a font name is saved, this looks for an installed family with exactly that name and makes
    ''' it CustomFont, then saves the name and size. If no family matches, CustomFont and the
    ''' settings stay as they were. If no name is saved, it stores TextBox1's font name, and
    ''' CustomFont keeps its initial value.
    ''' </summary>
    Public Sub FindFont()
        ' Is binds more tightly than Not, so this reads as Not (CustFont Is Nothing).
        If Not My.Settings.CustFont Is Nothing Then
            Dim fam As FontFamily
            Dim fontSize As Single
            ' Lists the font families installed on the machine, and every family is then compared
            ' by name.
            Dim installedFonts As New System.Drawing.Text.InstalledFontCollection()
            Dim fontFamilies() As FontFamily = installedFonts.Families
            For Each fam In fontFamilies
                ' Under VB's default Option Compare Binary, this name match is case-sensitive.
                If fam.Name = My.Settings.CustFont Then
                    ' Both paper widths take TextBox1's font size.
                    If CurrFormulir.Lebar <= CMtoHundrethOfInch(6) Then
                        fontSize = FrmTrxPulsaElektrik.TextBox1.Font.Size
                    Else
                        fontSize = FrmTrxPulsaElektrik.TextBox1.Font.Size
                    End If
                    ' The Font(FontFamily, Single) constructor measures the size in points.
                    CustomFont = New Font(fam, fontSize)
                    ' Saves the size that was just applied, which is TextBox1's font size.
                    My.Settings.CurrFontSize = fontSize
                    ' Saves the name reported by the created font, not the text that was searched
                    ' for.
                    My.Settings.CustFont = CustomFont.Name
                    ' Writes the user settings to disk so the choice survives a restart. The loop
                    ' has no early exit, so it goes on to check the remaining families after a
                    ' match.
                    My.Settings.Save()
                End If
            Next
            ' Disposed only after the whole family list has been searched.
            installedFonts.Dispose()
        Else
            ' Only the name is saved here, and CurrFontSize is left unchanged.
            My.Settings.CustFont = FrmTrxPulsaElektrik.TextBox1.Font.Name
            ' Writes the stored name to the user settings on disk, so the next call takes the
            ' search branch above.
            My.Settings.Save()
        End If

    End Sub
End Module
