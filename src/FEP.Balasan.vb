Imports System.Threading.Thread
Imports System.Net.Mail
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Security.Cryptography
Imports agsXMPP
Imports agsXMPP.protocol.client
Imports agsXMPP.Xml.Dom
Imports agsXMPP.Factory
Imports agsXMPP.protocol.iq.roster
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports Microsoft.Win32

Partial Public Class FEP
    Inherits System.Windows.Forms.Form

#Region "Hook-Event Handlers for Protocol Yahoo! Messenger"
#Region "Session"
#Region "Pending Notifications"
    'EVENT HANDLER
    Private Sub YMSG_SedangMengolahPesanYMSGMasuk(ByVal Pengirim As String, ByVal WaktuSMS As DateTime, ByVal Pesan As String) Handles YMSG_.SedangMengolahPesanYMSGMasuk
        ' Handles every reply from the central server. A reply is framed by Chr(1) at both ends.
        ' Fields are separated by Chr(2), and each field is a name and a value separated by
        ' Chr(3). The second part of field 0 is the reply code that picks a Case below. For
        ' example, Chr(1) "FEP" Chr(3) "25" Chr(2) "NoTrx" Chr(3) ... Chr(1) is handled as code
        ' 25. The named fields after it may come in any order.
        Dim TampungPesanYMSG() As String
        ' Holds the reply code as text between parsing and the Select Case. It is assigned only in
        ' the branch for a reply framed at both ends, and the Select Case converts it to a number
        ' once. Each Case below then walks the fields in TampungPesanYMSG again by itself, so no
        ' parsed value passes from one case to another or outlives the handler.
        Dim FEPTagSMSYMSG As String
        ' OrElse skips Center.Bare for a server ID, so a YMSG session, where Center is Nothing,
        ' gets through. Only replies from a server ID or from Center.Bare get past this point.
        If FPEMod.ServerYMID.Contains(Pengirim) OrElse Pengirim = Center.Bare Then
            ' InStr returns 0 when Chr(1) followed by "FEP" appears nowhere, so plain chat text
            ' stops here.
            If InStr(Pesan, Chr(1) + "FEP") <> 0 Then
                ' Both StartsWith and EndsWith run, since And does not short-circuit. The InStr
                ' test above only needs Chr(1) "FEP" somewhere in the text, and this test is what
                ' requires the frame. A reply such as Chr(1) "FEP" Chr(3) "7" Chr(2) "Saldo"
                ' Chr(3) "50000" Chr(1) passes here. It loses both Chr(1) and splits into the two
                ' fields "FEP" Chr(3) "7" and "Saldo" Chr(3) "50000".
                If Pesan.StartsWith(Chr(1)) And Pesan.EndsWith(Chr(1)) Then
                    ' Every Chr(1) is removed, including any inside values, before the reply is
                    ' split into fields.
                    TampungPesanYMSG = Split(Pesan.Replace(Chr(1), ""), Chr(2))
                    ' A field 0 without Chr(3) has no index 1 and throws IndexOutOfRangeException,
                    ' which is not caught here.
                    Dim TampungParameterTampungPesanYMSG() As String = Split(TampungPesanYMSG(0), Chr(3))
                    ' For the example reply, field 0 is "FEP" Chr(3) "7", so the code text is "7"
                    ' and code 7 runs. The part before Chr(3) in field 0 is never compared with
                    ' anything. A third part after a second Chr(3) is ignored, so only the value
                    ' at index 1 picks the case.
                    FEPTagSMSYMSG = TampungParameterTampungPesanYMSG(1)
                ElseIf Pesan.StartsWith(Chr(1)) And Not Pesan.EndsWith(Chr(1)) Then
                ElseIf Not Pesan.StartsWith(Chr(1)) And Pesan.EndsWith(Chr(1)) Then
                Else
                    ' With Chr(1) at neither end there is nothing to parse.
                    Exit Sub
                End If
                ' The reply code must be decimal digits. Convert.ToInt32 throws FormatException
                ' for any other text, and nothing in this handler catches it. A reply with Chr(1)
                ' at only one end leaves the code Nothing. Convert.ToInt32 turns Nothing into 0,
                ' no Case matches 0, and the reply passes through with no effect.
                Select Case Convert.ToInt32(FEPTagSMSYMSG)
                    ' Code 2 is a bill inquiry. The bill number is the row text, the second column
                    ' is a multi-line description, and the third is the formatted total.
                    Case 2
                        ' Every code 2 value is held as text. The money fields pass through Val
                        ' and then CStr, so the description shows the parsed number rather than
                        ' the server's spelling: "0150000" appears as "150000". An absent field
                        ' stays as the empty default rather than "0".
                        Dim KodeProduk As String = ""
                        Dim IDPelanggan As String = ""
                        Dim NamaRek As String = ""
                        Dim SpecInfo As String = ""
                        Dim Periode As String = ""
                        Dim Tarif As String = ""
                        Dim Volume As String = ""
                        Dim NoTagihan As String = ""
                        Dim Tagihan As String = ""
                        Dim Administrasi As String = ""
                        Dim TotalTagihan As String = ""
                        Dim PotongSaldo As String = ""
                        Dim Saldo As String = ""
                        Dim KodeBayar As String = ""
                        Dim TglWkt As String = ""
                        ' Fields are read in message order. A later field with the same name
                        ' overwrites an earlier one, and a missing field keeps its default. A
                        ' value that itself holds Chr(3) keeps only the part before it. Field 0
                        ' matches no name and is skipped.
                        For Each BarisPesan As String In TampungPesanYMSG
                            ' A field with no Chr(3) splits into a single element. That does no
                            ' harm when its name matches no Case. A recognised name with no value
                            ' after it, however, throws IndexOutOfRangeException at Parameter(1).
                            ' Code 2 has no Try, so such a reply leaves the handler before any row
                            ' is built. The same holds for every loop of this shape below that
                            ' sits outside a Try.
                            Dim Parameter() As String = Split(BarisPesan, Chr(3))
                            Dim NamaParameter As String = Parameter(0)
                            Select Case NamaParameter
                                Case "KodeProduk"
                                    KodeProduk = Parameter(1)
                                Case "IDPelanggan"
                                    IDPelanggan = Parameter(1)
                                Case "NamaRek"
                                    NamaRek = Parameter(1)
                                Case "Periode"
                                    Periode = Parameter(1)
                                Case "Volume"
                                    Volume = Parameter(1)
                                Case "Tarif"
                                    Tarif = Parameter(1)
                                Case "SpecInfo"
                                    SpecInfo = Parameter(1)
                                Case "NoTagihan"
                                    NoTagihan = Parameter(1)
                                Case "Tagihan"
                                    ' Val reads the leading number with "." as the decimal point,
                                    ' whatever the culture, and gives 0 for empty or non-numeric
                                    ' text. For example, "150000" gives 150000, "150.000" gives
                                    ' 150, and "150,000" gives 150. CStr then writes the number
                                    ' back without grouping.
                                    Tagihan = CStr(Val(Parameter(1)))
                                Case "Administrasi"
                                    ' Administrasi, TotalTagihan, PotongSaldo and Saldo go through
                                    ' the same Val and CStr step as Tagihan. "2500" stays "2500",
                                    ' and a field sent empty becomes "0". "2.500" becomes 2.5,
                                    ' written with the current culture's decimal mark, because
                                    ' CStr formats by the current culture.
                                    Administrasi = CStr(Val(Parameter(1)))
                                Case "TotalTagihan"
                                    TotalTagihan = CStr(Val(Parameter(1)))
                                Case "PotongSaldo"
                                    PotongSaldo = CStr(Val(Parameter(1)))
                                Case "Saldo"
                                    Saldo = CStr(Val(Parameter(1)))
                                Case "KodeBayar"
                                    KodeBayar = Parameter(1)
                                Case "TglWkt"
                                    TglWkt = Parameter(1)
                            End Select
                        Next
                        ' The bill number becomes the row text. Two inquiries for the same bill
                        ' number raise two events with rows of the same text, since nothing in
                        ' this case looks for an existing row, unlike code 74.
                        Dim ItemTagihan As New ListViewItem(NoTagihan)
                        ' The second column is one text of nine lines joined by vbCrLf. The lines
                        ' are always in the order product, customer ID, name, period, tariff,
                        ' volume, bill, admin fee and total, whatever order the fields arrived in.
                        ' With KodeProduk "AB10" the first line reads "Tagihan AB10". A field the
                        ' server did not send leaves its label with nothing after the colon, while
                        ' a money field sent empty shows 0.
                        ItemTagihan.SubItems.Add("Tagihan " + KodeProduk + vbCrLf + "ID Pelanggan    : " + IDPelanggan + vbCrLf + "Nama            : " + NamaRek +
                                                 vbCrLf + "Periode       : " + Periode + vbCrLf + "Tarif       : " + Tarif + vbCrLf + "Volume   : " + Volume +
                                                 vbCrLf + "Tagihan         : " + Tagihan + vbCrLf + "B. Adm          : " + Administrasi + vbCrLf + "Total Tagihan   : " + TotalTagihan)
                        ' Format uses the current culture's group separator. For example, 152500
                        ' becomes "152,500" under an English culture and "152.500" under an
                        ' Indonesian one.
                        ItemTagihan.SubItems.Add(Format(Val(TotalTagihan), "###,##0"))
                        ' The row is not added to any list here. It is handed to the
                        ' AddPaymentListItem handlers, which run to completion before RaiseEvent
                        ' returns. With no handler attached, the inquiry result is not shown
                        ' anywhere. Code 96 sends its rows through the same event.
                        RaiseEvent AddPaymentListItem(Me, ItemTagihan)
                    ' Each Saldo field calls SetSaldo in turn, so when a reply holds two of them
                    ' the later value is passed last. A Saldo field whose text Val cannot read,
                    ' such as "Rp5000", passes 0. A Saldo field with no Chr(3) throws at
                    ' Parameter(1), since this case has no Try.
                    Case 7
                        For Each BarisPesan As String In TampungPesanYMSG
                            Dim Parameter() As String = Split(BarisPesan, Chr(3))
                            Dim NamaParameter As String = Parameter(0)
                            Select Case NamaParameter
                                Case "Saldo"
                                    ' Code 7 only refreshes the balance; it adds no row and shows
                                    ' no message.
                                    SetSaldo(Val(Parameter(1)))
                            End Select
                        Next
                    ' Code 12 is a top-up rejected for a wrong or unknown number. The row is
                    ' always red with status Gagal_NomorSalah, and a message box names the number
                    ' and the provider.
                    Case 12
                        ' Numeric fields are Doubles filled by Val, so a missing or unreadable
                        ' NilaiTrx or SaldoAkhir stays at 0 and the row shows "0" for it. Text
                        ' fields default to "", so a reply without NoTrx builds a row whose text
                        ' is empty. Nothing in this case calls SetSaldo, so the shown balance is
                        ' left as it was.
                        Dim NoTrx As String = ""
                        Dim Counter As Integer
                        Dim IDReseller As String = ""
                        Dim NamaReseller As String = ""
                        Dim NoReseller As String = ""
                        Dim TglWkt As String = ""
                        Dim KodeProduk As String = ""
                        Dim NoPonsel As String = ""
                        Dim SaldoAwal As Double
                        Dim NilaiTrx As Double
                        Dim SaldoAkhir As Double
                        Dim VSN As String = ""
                        Dim Rebat As Double
                        Dim Provider As String = ""
                        For Each BarisPesan As String In TampungPesanYMSG
                            Dim Parameter() As String = Split(BarisPesan, Chr(3))
                            Dim NamaParameter As String = Parameter(0)
                            Select Case NamaParameter
                                Case "NoTrx"
                                    NoTrx = Parameter(1)
                                Case "Counter"
                                    ' CInt rounds the Double from Val to the nearest integer and
                                    ' sends ties to the even one, so "2.5" gives 2 and "3.5" gives
                                    ' 4. A value past the Integer range, such as "3000000000",
                                    ' throws OverflowException, which leaves the handler because
                                    ' code 12 has no Try. Codes 25, 27, 69 and 83, also without a
                                    ' Try, read Counter the same way.
                                    Counter = CInt(Val(Parameter(1)))
                                Case "IDReseller"
                                    IDReseller = Parameter(1)
                                Case "NamaReseller"
                                    NamaReseller = Parameter(1)
                                Case "NoReseller"
                                    NoReseller = Parameter(1)
                                Case "TglWkt"
                                    TglWkt = Parameter(1)
                                Case "KodeProduk"
                                    KodeProduk = Parameter(1)
                                Case "NoPonsel"
                                    NoPonsel = Parameter(1)
                                Case "SaldoAwal"
                                    SaldoAwal = Val(Parameter(1))
                                Case "NilaiTrx"
                                    NilaiTrx = Val(Parameter(1))
                                Case "SaldoAkhir"
                                    SaldoAkhir = Val(Parameter(1))
                                Case "VSN"
                                    ' Without the field the column stays empty.
                                    VSN = Parameter(1)
                                Case "Rebat"
                                    Rebat = Val(Parameter(1))
                                Case "Provider"
                                    Provider = Parameter(1)
                            End Select
                        Next
                        ' The transaction row starts with NoTrx as its text, then the date, the
                        ' fixed type "Topup", the product, the phone or customer number and the
                        ' status. Eight product columns follow, then value, final balance and a
                        ' note. Codes 25, 69, 83 and 89 add the same sequence when a product
                        ' branch runs, so each column position means the same thing across those
                        ' rows.
                        Dim ItemTrx As New ListViewItem(NoTrx)
                        ItemTrx.SubItems.Add(TglWkt)
                        ItemTrx.SubItems.Add("Topup")
                        ItemTrx.SubItems.Add(KodeProduk)
                        ItemTrx.SubItems.Add(NoPonsel)
                        ' The status text is fixed for code 12, and this case does not read a
                        ' Status field from the reply at all.
                        ItemTrx.SubItems.Add("Gagal_NomorSalah")
                        ' For pulse and data packages, VSN and seven dashes fill the eight product
                        ' columns.
                        If KodeProdukTerdaftarDalamProdukPulsaElektrik(KodeProduk) Or KodeProdukTerdaftarDalamProdukPaketDataDanBlackBerry(KodeProduk) Then
                            ' The pulse and data branch shows VSN as sent and no product name.
                            ' Code 25 also reads the name and selling price from the product lists
                            ' for these products.
                            ItemTrx.SubItems.Add(VSN)
                            ItemTrx.SubItems.Add("-")
                            ItemTrx.SubItems.Add("-")
                            ItemTrx.SubItems.Add("-")
                            ItemTrx.SubItems.Add("-")
                            ItemTrx.SubItems.Add("-")
                            ItemTrx.SubItems.Add("-")
                            ItemTrx.SubItems.Add("-")
                        ElseIf KodeProdukTerdaftarDalamProdukTokenListrik(KodeProduk) Then
                            ' Keeps the text before the first " KWH:". A VSN such as "1234 KWH:5"
                            ' gives "1234". A VSN without that marker is kept whole, and an empty
                            ' VSN gives "", so this branch does not throw on the shape of VSN the
                            ' way the PPOB branch below does.
                            Dim TokenVSN As String = Split(VSN, " KWH:")(0)
                            ' The token branch fills only the first of the eight product columns,
                            ' and seven dashes follow, as in the pulse and data branch.
                            ItemTrx.SubItems.Add(TokenVSN)
                            ItemTrx.SubItems.Add("-")
                            ItemTrx.SubItems.Add("-")
                            ItemTrx.SubItems.Add("-")
                            ItemTrx.SubItems.Add("-")
                            ItemTrx.SubItems.Add("-")
                            ItemTrx.SubItems.Add("-")
                            ItemTrx.SubItems.Add("-")
                        ElseIf FPEMod.KodeProdukTerdaftarDalamProdukPPOB(KodeProduk) Then
                            ' VSN is expected as a token, then " KWH:", then a space. For "T KWH:
                            ' V X", NomorToken is "T". Splitting " V X" on spaces gives "", "V",
                            ' "X", so indexes 1 and 2 are V and X. Without " KWH:" the outer split
                            ' has no index 1, and IndexOutOfRangeException leaves the handler.
                            Dim NomorToken As String = Split(VSN, " KWH:")(0)
                            Dim BagianVSN1 As String = Split(Split(VSN, " KWH:")(1), " ")(1)
                            Dim BagianVSN2 As String = Split(Split(VSN, " KWH:")(1), " ")(2)
                            ' The product entry is read here only to get the nominal; every other
                            ' column in this branch is cut from VSN.
                            Dim ProdukToken As String = GetProdukTerdaftarDalamProdukTokenListrik(KodeProduk)
                            ' The third space-separated word of the product entry is read as the
                            ' nominal. Dots are removed first because Val treats the first dot as
                            ' a decimal point and stops at the second. Without the removal
                            ' "20.000" reads as 20; with it, 20000.
                            Dim NominalToken As Double = Val(Split(ProdukToken, " ")(2).Replace(".", ""))
                            ' Index 5 needs at least six space-separated words in the whole VSN.
                            ' "T KWH: V X" has only four and throws.
                            ItemTrx.SubItems.Add(Split(VSN, " ")(5))
                            ' In this branch the sixth word of VSN comes first and the token
                            ' number second. The two words after " KWH:" come fourth and fifth,
                            ' and the nominal from the product entry sixth. The column order
                            ' therefore differs from the token branch just above, which puts the
                            ' token number first and fills the rest with dashes.
                            ItemTrx.SubItems.Add(NomorToken)
                            ItemTrx.SubItems.Add("-")
                            ItemTrx.SubItems.Add(BagianVSN1)
                            ItemTrx.SubItems.Add(BagianVSN2)
                            ItemTrx.SubItems.Add(CStr(NominalToken))
                            ItemTrx.SubItems.Add("-")
                            ItemTrx.SubItems.Add("-")
                        End If
                        ' CStr writes the Double in the current culture without grouping, so 20500
                        ' becomes "20500", and a fractional 20500.5 uses that culture's decimal
                        ' mark. SaldoAkhir on the next line is written the same way.
                        ItemTrx.SubItems.Add(CStr(NilaiTrx))
                        ItemTrx.SubItems.Add(CStr(SaldoAkhir))
                        ' The note text is fixed for code 12, and no field from the reply changes
                        ' it. Code 69 writes the same text for a GAGAL or GAGAL_NOMORSALAH status.
                        ItemTrx.SubItems.Add("Nomor pelanggan salah")
                        ItemTrx.ForeColor = Color.Red
                        ' Handlers of AddTransactionListItem run before the message box below
                        ' opens, so the red row has already been passed on while the user reads
                        ' the warning.
                        RaiseEvent AddTransactionListItem(Me, ItemTrx, True)
                        ' MsgBox is modal, so the handler returns only after the user closes it.
                        MsgBox("Nomor/ID pelanggan " + NoPonsel + " salah/tidak terdaftar/sudah expired/bukan pelanggan " + Provider, MsgBoxStyle.Exclamation)
                    ' Code 13 reads only NoPonsel and shows one warning. It adds no row and does
                    ' not touch the balance. A missing number leaves two spaces between "Nomor"
                    ' and "tidak". A NoPonsel field with no Chr(3) throws, since there is no Try
                    ' here.
                    Case 13
                        Dim NoPonsel As String = ""
                        For Each BarisPesan As String In TampungPesanYMSG
                            Dim Parameter() As String = Split(BarisPesan, Chr(3))
                            Dim NamaParameter As String = Parameter(0)
                            Select Case NamaParameter
                                Case "NoPonsel"
                                    NoPonsel = Parameter(1)
                            End Select
                        Next
                        MsgBox("Nomor " + NoPonsel + " tidak terdaftar.", MsgBoxStyle.Exclamation)
                    ' Code 17 is a bill payment result. The row is kept only when its time falls
                    ' on the day shown in FrmTrxPulsaElektrik.
                    Case 17
                        ' The Try covers field parsing, the date test, SetSaldo, the event
                        ' handlers and the receipt prompt. Any exception in them, such as a TglWkt
                        ' of the wrong shape or a named field without Chr(3), ends in a message
                        ' box with its text instead of leaving the handler. The caller never sees
                        ' a code 17 error.
                        Try
                            Dim NoTrx As String = ""
                            Dim NoTagihan As String = ""
                            Dim KodeProduk As String = ""
                            Dim IDPelanggan As String = ""
                            Dim Status As String = ""
                            Dim NamaRek As String = ""
                            Dim Periode As String = ""
                            Dim Volume As String = ""
                            Dim Tarif As String = ""
                            Dim Tagihan As String = ""
                            Dim Administrasi As String = ""
                            Dim VSN As String = ""
                            ' SaldoAwal, NilaiTrx and SaldoAkhir are kept as text after passing
                            ' through Val and CStr, so "005000" is stored and shown as "5000". A
                            ' field sent empty shows "0", while an absent one stays empty.
                            Dim SaldoAwal As String = ""
                            Dim NilaiTrx As String = ""
                            Dim SaldoAkhir As String = ""
                            Dim TglWkt As String = ""
                            For Each BarisPesan As String In TampungPesanYMSG
                                Dim Parameter() As String = Split(BarisPesan, Chr(3))
                                Dim NamaParameter As String = Parameter(0)
                                Select Case NamaParameter
                                    Case "NoTrx"
                                        NoTrx = Parameter(1)
                                    Case "NoTagihan"
                                        NoTagihan = Parameter(1)
                                    Case "KodeProduk"
                                        KodeProduk = Parameter(1)
                                    Case "IDPelanggan"
                                        IDPelanggan = Parameter(1)
                                    Case "Status"
                                        ' Status is kept exactly as sent. The row shows this text,
                                        ' and only the colour test below ignores its case.
                                        Status = Parameter(1)
                                    Case "NamaRek"
                                        NamaRek = Parameter(1)
                                    Case "Periode"
                                        Periode = Parameter(1)
                                    Case "Volume"
                                        Volume = Parameter(1)
                                    Case "Tarif"
                                        Tarif = Parameter(1)
                                    Case "Tagihan"
                                        Tagihan = CStr(Val(Parameter(1)))
                                    Case "Administrasi"
                                        Administrasi = CStr(Val(Parameter(1)))
                                    Case "VSN"
                                        VSN = Parameter(1)
                                    Case "SaldoAwal"
                                        SaldoAwal = CStr(Val(Parameter(1)))
                                    Case "NilaiTrx"
                                        NilaiTrx = CStr(Val(Parameter(1)))
                                    Case "SaldoAkhir"
                                        SaldoAkhir = CStr(Val(Parameter(1)))
                                        ' The balance changes as soon as SaldoAkhir is read.
                                        ' TglWkt below can end the handler early. If SaldoAkhir
                                        ' comes before TglWkt, the balance is updated even when
                                        ' the row is skipped; if it comes after, it is not.
                                        SetSaldo(CDbl(SaldoAkhir))
                                    Case "TglWkt"
                                        TglWkt = Parameter(1)
                                        ' Nothing as the provider means the current culture. The
                                        ' "/" and ":" in the pattern stand for that culture's date
                                        ' and time separators. Text of any other shape throws
                                        ' FormatException, which is caught at the end of this
                                        ' case.
                                        Dim WaktuTrx As DateTime = DateTime.ParseExact(TglWkt, "dd/MM/yy HH:mm:ss", Nothing)
                                        ' The window is the whole calendar day picked on
                                        ' FrmTrxPulsaElektrik. DateSerial drops the picker's time,
                                        ' and AddHours(24) gives the next midnight. The upper
                                        ' bound is exclusive, so 23:59:59 is kept and 00:00:00 of
                                        ' the next day is not.
                                        Dim BatasBawah As DateTime = DateSerial(My.Forms.FrmTrxPulsaElektrik.DateTimePicker1.Value.Year, My.Forms.FrmTrxPulsaElektrik.DateTimePicker1.Value.Month, My.Forms.FrmTrxPulsaElektrik.DateTimePicker1.Value.Day)
                                        Dim BatasAtas As DateTime = DateSerial(My.Forms.FrmTrxPulsaElektrik.DateTimePicker1.Value.Year, My.Forms.FrmTrxPulsaElektrik.DateTimePicker1.Value.Month, My.Forms.FrmTrxPulsaElektrik.DateTimePicker1.Value.Day).AddHours(24)
                                        ' A payment outside the shown day adds no row and shows no
                                        ' message, and fields after TglWkt are not read.
                                        If DateTime.Compare(WaktuTrx, BatasBawah) < 0 Or DateTime.Compare(WaktuTrx, BatasAtas) >= 0 Then
                                            ' Exit Sub inside the For Each leaves the whole
                                            ' handler, not just the loop or the case. The Try has
                                            ' no Finally, so nothing else runs.
                                            Exit Sub
                                        End If
                                End Select
                            Next
                            ' This PPOB-Pay row has seventeen subitems, and code 74 builds the
                            ' same sequence, so rows from the two codes line up column for column.
                            ' A column added or moved here has to be matched there.
                            Dim ItemTrx As New ListViewItem(NoTrx)
                            ' TglWkt is shown exactly as sent, not reformatted from the parsed
                            ' WaktuTrx.
                            ItemTrx.SubItems.Add(TglWkt)
                            ItemTrx.SubItems.Add("PPOB-Pay")
                            ItemTrx.SubItems.Add(KodeProduk)
                            ' IDPelanggan fills the fifth column, the one that top-up rows from
                            ' codes 12, 25, 69, 83 and 89 use for NoPonsel. That column therefore
                            ' holds either a phone number or a customer ID, depending on the row's
                            ' type.
                            ItemTrx.SubItems.Add(IDPelanggan)
                            ItemTrx.SubItems.Add(Status)
                            ' VSN goes into the first product column unchanged; unlike the token
                            ' cases, nothing here splits it.
                            ItemTrx.SubItems.Add(VSN)
                            ItemTrx.SubItems.Add(NamaRek)
                            ItemTrx.SubItems.Add(Periode)
                            ItemTrx.SubItems.Add(Volume)
                            ItemTrx.SubItems.Add(Tarif)
                            ItemTrx.SubItems.Add(Tagihan)
                            ItemTrx.SubItems.Add(Administrasi)
                            ' The total column is the sum of the two parsed parts. Tagihan
                            ' "150000" and Administrasi "2500" give "152500".
                            ItemTrx.SubItems.Add(CStr(Val(Tagihan) + Val(Administrasi)))
                            ItemTrx.SubItems.Add(NilaiTrx)
                            ItemTrx.SubItems.Add(SaldoAkhir)
                            ' The last two columns are fixed, a dash and an empty note, the same
                            ' pair code 74 adds.
                            ItemTrx.SubItems.Add("-")
                            ItemTrx.SubItems.Add("")
                            ' UCase makes the status match case-insensitive. Any status other than
                            ' SUKSES or GAGAL is coloured YellowGreen.
                            If UCase(Status) = "SUKSES" Then
                                ItemTrx.ForeColor = Color.Green
                            ElseIf UCase(Status) = "GAGAL" Then
                                ItemTrx.ForeColor = Color.Red
                            Else
                                ItemTrx.ForeColor = Color.YellowGreen
                            End If
                            RaiseEvent AddTransactionListItem(Me, ItemTrx, True)
                            ' Yes prints the receipt for this NoTrx. The row was added before the
                            ' question, so it stays whatever the answer.
                            If MsgBox("SUKSES: PEMBAYARAN " + KodeProduk + ": " + vbCrLf + IDPelanggan, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "SUKSES") = MsgBoxResult.Yes Then
                                ' PrintStrukPPOB receives only NoTrx; no other value from this
                                ' reply is passed to it. Codes 25 and 89 call it the same way for
                                ' tokens.
                                PrintStrukPPOB(NoTrx)
                            End If
                        Catch ex As Exception
                            ' An exception while reading fields or parsing TglWkt reaches here
                            ' before any row is raised. One from PrintStrukPPOB comes after the
                            ' row was passed on. In both cases only ex.Message is shown, and the
                            ' handler then returns normally.
                            MsgBox(ex.Message)
                        End Try
                    ' Code 25 is a top-up success. It updates the balance, and for electricity
                    ' tokens it offers a receipt.
                    Case 25
                        ' Code 25 reads every field a top-up reply can carry. Doubles default to 0
                        ' and most text fields to "". Only SaldoAkhir changes state while the
                        ' fields are read, and only TglWkt can end the handler early.
                        Dim NoTrx As String = ""
                        Dim Counter As Integer
                        Dim IDReseller As String = ""
                        Dim NamaReseller As String = ""
                        Dim NoReseller As String = ""
                        ' TglWkt and Nominal have no initial value, so they stay Nothing when the
                        ' reply lacks them. The row then shows an empty date. The token prompt
                        ' reads "Rp" directly followed by " untuk", because string concatenation
                        ' treats Nothing as an empty string.
                        Dim TglWkt As String
                        Dim KodeProduk As String = ""
                        Dim NoPonsel As String = ""
                        Dim SaldoAwal As Double
                        Dim NilaiTrx As Double
                        Dim SaldoAkhir As Double
                        Dim NamaPemilikRekening As String = ""
                        Dim Volume As String = ""
                        Dim Tarif As String = ""
                        Dim Nominal As String
                        Dim VSN As String = ""
                        Dim Rebat As Double
                        Dim Provider As String = ""
                        Dim Status As String = ""
                        Dim KodeVoucherFisik As String = ""
                        Dim UserNameVoucherFisik As String = ""
                        Dim PasswordVoucherFisik As String = ""
                        Dim Notifikasi As String = ""
                        For Each BarisPesan As String In TampungPesanYMSG
                            Dim Parameter() As String = Split(BarisPesan, Chr(3))
                            Dim NamaParameter As String = Parameter(0)
                            Select Case NamaParameter
                                Case "NoTrx"
                                    NoTrx = Parameter(1)
                                Case "Counter"
                                    Counter = CInt(Val(Parameter(1)))
                                Case "IDReseller"
                                    IDReseller = Parameter(1)
                                Case "NamaReseller"
                                    NamaReseller = Parameter(1)
                                Case "NoReseller"
                                    NoReseller = Parameter(1)
                                Case "TglWkt"
                                    TglWkt = Parameter(1)
                                    ' ParseExact needs exactly two digits for day, month, year,
                                    ' hour, minute and second, with one space between date and
                                    ' time. A day written as "5" rather than "05" throws
                                    ' FormatException. The two-digit year is placed in a century
                                    ' by the current culture's calendar.
                                    Dim WaktuTrx As DateTime = DateTime.ParseExact(TglWkt, "dd/MM/yy HH:mm:ss", Nothing)
                                    ' The bounds come from BatasBawahTanggalGridTransaksi and
                                    ' BatasAtasTanggalGridTransaksi; the lower one is inclusive
                                    ' and the upper one exclusive. This case has no Try, so a
                                    ' TglWkt of another shape throws out of the handler.
                                    If DateTime.Compare(WaktuTrx, BatasBawahTanggalGridTransaksi) < 0 Or DateTime.Compare(WaktuTrx, BatasAtasTanggalGridTransaksi) >= 0 Then
                                        Exit Sub
                                    End If
                                Case "KodeProduk"
                                    KodeProduk = Parameter(1)
                                Case "NoPonsel"
                                    NoPonsel = Parameter(1)
                                Case "SaldoAwal"
                                    SaldoAwal = Val(Parameter(1))
                                Case "NilaiTrx"
                                    NilaiTrx = Val(Parameter(1))
                                Case "SaldoAkhir"
                                    SaldoAkhir = Val(Parameter(1))
                                    ' As in code 17, the balance is set before the date check only
                                    ' when SaldoAkhir precedes TglWkt in the reply.
                                    SetSaldo(SaldoAkhir)
                                Case "VSN"
                                    VSN = Parameter(1)
                                Case "NamaPemilikRekening"
                                    NamaPemilikRekening = Parameter(1)
                                Case "Volume"
                                    Volume = Parameter(1)
                                Case "Tarif"
                                    Tarif = Parameter(1)
                                Case "Nominal"
                                    Nominal = Parameter(1)
                                Case "Rebat"
                                    Rebat = Val(Parameter(1))
                                Case "Provider"
                                    Provider = Parameter(1)
                                Case "KodeVoucherFisik"
                                    KodeVoucherFisik = Parameter(1)
                                Case "UserNameVoucherFisik"
                                    UserNameVoucherFisik = Parameter(1)
                                Case "PasswordVoucherFisik"
                                    PasswordVoucherFisik = Parameter(1)
                                Case "Status"
                                    Status = Parameter(1)
                                Case "Notifikasi"
                                    Notifikasi = Parameter(1)
                            End Select
                        Next
                        ' The row always shows Sukses; any Status field in the reply is
                        ' overwritten here.
                        Status = "Sukses"
                        Dim ItemTrx As New ListViewItem(NoTrx)
                        ItemTrx.SubItems.Add(TglWkt)
                        ItemTrx.SubItems.Add("Topup")
                        ItemTrx.SubItems.Add(KodeProduk)
                        ItemTrx.SubItems.Add(NoPonsel)
                        ItemTrx.SubItems.Add(Status)
                        ' Every product branch fills the eight columns between Status and
                        ' NilaiTrx. This keeps NilaiTrx, SaldoAkhir and the note in the same
                        ' columns for each product type.
                        If KodeProdukTerdaftarDalamProdukPulsaElektrik(KodeProduk) Then
                            ' VSN is shown as sent for pulse products; only the token branch below
                            ' splits it.
                            ItemTrx.SubItems.Add(VSN)
                            ' The name is the entry's text before "(": for an entry "N (K) [M/J]"
                            ' it is "N ", with its trailing space.
                            ItemTrx.SubItems.Add(ListProdukPulsaReguler(GetIndeksKodeProdukTerdaftarDalamPulsaElektrik(KodeProduk)).Split("("c)(0))
                            ' Five dashes fill the product columns between the name and the
                            ' selling price. This keeps the price in the eighth product column,
                            ' where the token branch puts its own selling price.
                            ItemTrx.SubItems.Add("-")
                            ItemTrx.SubItems.Add("-")
                            ItemTrx.SubItems.Add("-")
                            ItemTrx.SubItems.Add("-")
                            ItemTrx.SubItems.Add("-")
                            ' This is the selling price from the product entry. In "N (K) [M/J]",
                            ' the part after "[" is "M/J]", the part after "/" is "J]", and
                            ' removing "]" leaves "J". The entry layout is the one built under
                            ' code 90.
                            ItemTrx.SubItems.Add(ListProdukPulsaReguler(GetIndeksKodeProdukTerdaftarDalamPulsaElektrik(KodeProduk)).Split("["c)(1).Split("/"c)(1).Replace("]", ""))
                            ' NilaiTrx and SaldoAkhir are written with CStr, without grouping,
                            ' while the transfer rows of codes 67 and 95 group their amounts
                            ' through Format.
                            ItemTrx.SubItems.Add(CStr(NilaiTrx))
                            ItemTrx.SubItems.Add(CStr(SaldoAkhir))
                            ItemTrx.SubItems.Add("")
                            ItemTrx.ForeColor = Color.Green
                            ' Code 25 raises the row inside each product branch. A KodeProduk in
                            ' none of the pulse, data or token lists therefore adds no row and
                            ' shows nothing, even though a SaldoAkhir field will already have
                            ' changed the balance.
                            RaiseEvent AddTransactionListItem(Me, ItemTrx, True)
                        ElseIf KodeProdukTerdaftarDalamProdukPaketDataDanBlackBerry(KodeProduk) Then
                            ItemTrx.SubItems.Add(VSN)
                            ' The name and price are cut the same way as in the pulse branch, but
                            ' from the data package list through its own index lookup. The entry
                            ' must keep the "N (K) [M/J]" layout; without a "[" the split has no
                            ' index 1 and throws.
                            ItemTrx.SubItems.Add(ListProdukPaketInternetBlackBerry(GetIndeksKodeProdukTerdaftarDalamPaketDataDanBlackBerry(KodeProduk)).Split("("c)(0))
                            ItemTrx.SubItems.Add("-")
                            ItemTrx.SubItems.Add("-")
                            ItemTrx.SubItems.Add("-")
                            ItemTrx.SubItems.Add("-")
                            ItemTrx.SubItems.Add("-")
                            ItemTrx.SubItems.Add(ListProdukPaketInternetBlackBerry(GetIndeksKodeProdukTerdaftarDalamPaketDataDanBlackBerry(KodeProduk)).Split("["c)(1).Split("/"c)(1).Replace("]", ""))
                            ItemTrx.SubItems.Add(CStr(NilaiTrx))
                            ItemTrx.SubItems.Add(CStr(SaldoAkhir))
                            ItemTrx.SubItems.Add("")
                            ItemTrx.ForeColor = Color.Green
                            RaiseEvent AddTransactionListItem(Me, ItemTrx, True)
                        ElseIf KodeProdukTerdaftarDalamProdukTokenListrik(KodeProduk) Then
                            ' This layout applies only when VSN has exactly five slash-separated
                            ' parts and the server sent no separate name, volume or tariff. For
                            ' example, "T/N-M/A/B/9-5" gives VSN "T", name "N M", tariff "A/B" and
                            ' volume "9.5". If VSN fits neither layout, or any of those three
                            ' fields was sent, no product columns are added and the following
                            ' columns move left.
                            If Split(VSN, "/").Length = 5 And NamaPemilikRekening = "" And Volume = "" And Tarif = "" Then
                                Dim DataVSN() As String = Split(VSN, "/")
                                VSN = DataVSN(0)
                                Tarif = DataVSN(2) + "/" + DataVSN(3)
                                Volume = Replace(DataVSN(4), "-", ".")
                                NamaPemilikRekening = DataVSN(1).Replace("-", " ")
                                ' For tokens, the eight product columns are token number, owner
                                ' name, a dash, volume, tariff, nominal as sent, the difference
                                ' and the selling price.
                                ItemTrx.SubItems.Add(VSN)
                                ItemTrx.SubItems.Add(NamaPemilikRekening)
                                ItemTrx.SubItems.Add("-")
                                ItemTrx.SubItems.Add(Volume)
                                ItemTrx.SubItems.Add(Tarif)
                                ' Nominal is added as the raw reply text, not through Val, so the
                                ' column keeps the server's spelling even where the difference
                                ' below reads it differently.
                                ItemTrx.SubItems.Add(Nominal)
                                ' Selisih is the selling price in the token entry minus the
                                ' nominal. With J = 20500 and Nominal "20000", Selisih is 500 and
                                ' the last product column shows 20500. A nominal sent as "20.000"
                                ' counts as 20, because Val stops at the second dot.
                                Dim Selisih As Double = Val(ListProdukTokenPLN(GetIndeksKodeProdukTerdaftarDalamTokenPLN(KodeProduk)).Split("["c)(1).Split("/"c)(1).Replace("]", "")) - Val(Nominal)
                                ItemTrx.SubItems.Add(CStr(Selisih))
                                ' Val(Nominal) plus Selisih always equals the selling price in the
                                ' token entry, whatever Nominal holds. With Nominal missing, Val
                                ' gives 0, Selisih becomes the whole price, and both of the last
                                ' two product columns show that price.
                                ItemTrx.SubItems.Add(CStr(Val(Nominal) + Selisih))
                            ElseIf Split(VSN, "/").Length >= 6 And NamaPemilikRekening = "" And Volume = "" And Tarif = "" Then
                                ' Each "/1600/" in VSN becomes a single "/", which removes one
                                ' part before the split. For example, "T/N/1600/A/B/9-5" becomes
                                ' "T/N/A/B/9-5", giving token "T", name "N", tariff "A/B" and
                                ' volume "9.5". Parts past index 4 are never read, and in this
                                ' branch of code 25 the name keeps any dashes.
                                VSN = VSN.Replace("/1600/", "/")
                                Dim DataVSN() As String = Split(VSN, "/")
                                VSN = DataVSN(0)
                                Tarif = DataVSN(2) + "/" + DataVSN(3)
                                Volume = Replace(DataVSN(4), "-", ".")
                                NamaPemilikRekening = DataVSN(1)
                                ItemTrx.SubItems.Add(VSN)
                                ItemTrx.SubItems.Add(NamaPemilikRekening)
                                ItemTrx.SubItems.Add("-")
                                ItemTrx.SubItems.Add(Volume)
                                ItemTrx.SubItems.Add(Tarif)
                                ItemTrx.SubItems.Add(Nominal)
                                ' The difference is computed as in the five-part branch, from the
                                ' token entry's selling price and the raw Nominal.
                                Dim Selisih As Double = Val(ListProdukTokenPLN(GetIndeksKodeProdukTerdaftarDalamTokenPLN(KodeProduk)).Split("["c)(1).Split("/"c)(1).Replace("]", "")) - Val(Nominal)
                                ItemTrx.SubItems.Add(CStr(Selisih))
                                ItemTrx.SubItems.Add(CStr(Val(Nominal) + Selisih))
                            End If
                            ' These three columns follow every token layout. When VSN fits neither
                            ' layout, they come straight after the status instead.
                            ItemTrx.SubItems.Add(CStr(NilaiTrx))
                            ItemTrx.SubItems.Add(CStr(SaldoAkhir))
                            ItemTrx.SubItems.Add("")
                            ItemTrx.ForeColor = Color.Green
                            RaiseEvent AddTransactionListItem(Me, ItemTrx, True)
                            ' The prompt shows Nominal as sent, KodeProduk after the meter label
                            ' and NoPonsel on the next line. Only token purchases reach it; pulse
                            ' and data successes in code 25 end without any message.
                            If MsgBox("SUKSES: PEMBELIAN TOKEN PLN Rp" + Nominal + " untuk NOMOR METER " + KodeProduk + ": " + vbCrLf + NoPonsel + ". CETAK STRUK?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "SUKSES") = MsgBoxResult.Yes Then
                                PrintStrukPPOB(NoTrx)
                            End If
                        End If
                    ' Code 27 is a duplicate transaction. The message tells the user to change the
                    ' counter to repeat the same product for the same number.
                    Case 27
                        ' Code 27 adds no row and leaves the balance alone. Product, number, time
                        ' and VSN go into one warning, and absent fields leave gaps, as in
                        ' "Transaksi  untuk  SUDAH PERNAH TERJADI PADA  dengan nomor serial .".
                        Dim TglWkt As String = ""
                        Dim KodeProduk As String = ""
                        Dim NoPonsel As String = ""
                        Dim Counter As Integer
                        Dim VSN As String = ""
                        For Each BarisPesan As String In TampungPesanYMSG
                            Dim Parameter() As String = Split(BarisPesan, Chr(3))
                            Dim NamaParameter As String = Parameter(0)
                            Select Case NamaParameter
                                Case "TglWkt"
                                    TglWkt = Parameter(1)
                                Case "KodeProduk"
                                    KodeProduk = Parameter(1)
                                Case "NoPonsel"
                                    NoPonsel = Parameter(1)
                                Case "Counter"
                                    Counter = CInt(Val(Parameter(1)))
                                Case "VSN"
                                    VSN = Parameter(1)
                            End Select
                        Next
                        MsgBox("Transaksi " + KodeProduk + " untuk " + NoPonsel + " SUDAH PERNAH TERJADI PADA " + TglWkt + " dengan nomor serial " + VSN +
                               ". Bedakan Counter untuk mengulangi transaksi yang sama.", MsgBoxStyle.Exclamation, "Transaksi Ganda")
                    ' Code 28 shows a provider outage warning built from KodeProduk, NoPonsel and
                    ' Provider. The Try turns an IndexOutOfRangeException from a named field
                    ' without Chr(3) into a message box with the exception text, so no error
                    ' leaves the handler from this case.
                    Case 28
                        Try
                            Dim TglWkt As String = ""
                            Dim KodeProduk As String = ""
                            Dim NoPonsel As String = ""
                            Dim Provider As String = ""
                            For Each BarisPesan As String In TampungPesanYMSG
                                Dim Parameter() As String = Split(BarisPesan, Chr(3))
                                Dim NamaParameter As String = Parameter(0)
                                Select Case NamaParameter
                                    Case "TglWkt"
                                        TglWkt = Parameter(1)
                                    Case "KodeProduk"
                                        KodeProduk = Parameter(1)
                                    Case "NoPonsel"
                                        NoPonsel = Parameter(1)
                                    Case "Provider"
                                        Provider = Parameter(1)
                                End Select
                            Next
                            MsgBox("Transaksi " + KodeProduk + " untuk " + NoPonsel + " GAGAL. " + Provider + " sedang mengalami gangguan. Cobalah beberapa saat lagi.",
                                   MsgBoxStyle.Exclamation, "Transaksi Menunggu")
                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try
                    ' Code 29 reports a transaction whose outcome is still unknown. Like code 28,
                    ' it adds no row, sets no balance and turns parse errors into a message box.
                    Case 29
                        Try
                            Dim TglWkt As String = ""
                            Dim KodeProduk As String = ""
                            Dim NoPonsel As String = ""
                            Dim Counter As Integer
                            For Each BarisPesan As String In TampungPesanYMSG
                                Dim Parameter() As String = Split(BarisPesan, Chr(3))
                                Dim NamaParameter As String = Parameter(0)
                                Select Case NamaParameter
                                    Case "TglWkt"
                                        TglWkt = Parameter(1)
                                    Case "KodeProduk"
                                        KodeProduk = Parameter(1)
                                    Case "NoPonsel"
                                        NoPonsel = Parameter(1)
                                    Case "Counter"
                                        Counter = CInt(Val(Parameter(1)))
                                End Select
                            Next
                            MsgBox("Transaksi " + KodeProduk + " untuk " + NoPonsel + " masih berstatus TIDAK DIKETAHUI. Mohon menunggu notifikasi dari sistem",
                                   MsgBoxStyle.Exclamation, "Transaksi Menunggu")
                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try
                    ' Code 30 tells the user the transaction is still being processed. It adds no
                    ' row and sets no balance, and both the positional and the named reads sit
                    ' inside the Try.
                    Case 30
                        Try
                            ' These positional reads expect TglWkt, KodeProduk, NoPonsel and
                            ' Counter as fields 1 to 4. Fewer fields throw
                            ' IndexOutOfRangeException, which is caught below. The named loop then
                            ' overwrites each with a matching field, so named values win when both
                            ' exist.
                            Dim TglWkt As String = Split(TampungPesanYMSG(1), Chr(3))(1)
                            Dim KodeProduk As String = Split(TampungPesanYMSG(2), Chr(3))(1)
                            Dim NoPonsel As String = Split(TampungPesanYMSG(3), Chr(3))(1)
                            ' Val then CInt turns field 4's value into an Integer, so "12" gives
                            ' 12 and text that is not a number gives 0. A value past the Integer
                            ' range throws OverflowException, which the Catch below shows.
                            Dim Counter As Integer = CInt(Val(Split(TampungPesanYMSG(4), Chr(3))(1)))
                            For Each BarisPesan As String In TampungPesanYMSG
                                Dim Parameter() As String = Split(BarisPesan, Chr(3))
                                Dim NamaParameter As String = Parameter(0)
                                Select Case NamaParameter
                                    Case "TglWkt"
                                        TglWkt = Parameter(1)
                                    Case "KodeProduk"
                                        KodeProduk = Parameter(1)
                                    Case "NoPonsel"
                                        NoPonsel = Parameter(1)
                                    Case "Counter"
                                        Counter = CInt(Val(Parameter(1)))
                                End Select
                            Next
                            MsgBox("Transaksi " + KodeProduk + " untuk " + NoPonsel + " masih dalam proses. Mohon menunggu notifikasi dari sistem",
                                   MsgBoxStyle.Exclamation, "Transaksi dalam Proses")
                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try
                    ' Codes 34 and 66 read no fields; their message text is fixed.
                    Case 34
                        MsgBox("PIN transaksi yang Anda masukkan salah.", MsgBoxStyle.Exclamation, "Kesalahan")
                    ' Codes 36 and 37 show the same closure message, and 38 and 39 share another,
                    ' so only the case number decides which text appears.
                    Case 36
                        ' Codes 36 to 42 read the value of field 2 by position and ignore its
                        ' name. With fewer than three fields, or no Chr(3) in that field,
                        ' IndexOutOfRangeException leaves the handler, since these cases have no
                        ' Try.
                        MsgBox("Produk " + Split(TampungPesanYMSG(2), Chr(3))(1) + " ditutup sementara karena sedang ada gangguan.", MsgBoxStyle.Exclamation, "Kesalahan")
                    Case 37
                        MsgBox("Produk " + Split(TampungPesanYMSG(2), Chr(3))(1) + " ditutup sementara karena sedang ada gangguan.", MsgBoxStyle.Exclamation, "Kesalahan")
                    Case 38
                        MsgBox("Produk " + Split(TampungPesanYMSG(2), Chr(3))(1) + " tidak dikenal/telah tidak dihapuskan.", MsgBoxStyle.Exclamation, "Kesalahan")
                    Case 39
                        MsgBox("Produk " + Split(TampungPesanYMSG(2), Chr(3))(1) + " tidak dikenal/telah tidak dihapuskan.", MsgBoxStyle.Exclamation, "Kesalahan")
                    Case 42
                        ' The balance is shown exactly as the server sent it, without Val or
                        ' grouping.
                        MsgBox("Saldo Anda tidak mencukupi untuk melakukan transaksi ini. Saldo Anda: " + Split(TampungPesanYMSG(2), Chr(3))(1) + ".", MsgBoxStyle.Exclamation, "Kesalahan")
                    ' Code 61 finds KodeProduk by name, unlike codes 36 to 42, so the product may
                    ' sit in any field position. An absent product leaves a double space in the
                    ' text.
                    Case 61
                        Dim KodeProduk As String = ""
                        For Each BarisPesan As String In TampungPesanYMSG
                            Dim Parameter() As String = Split(BarisPesan, Chr(3))
                            Dim NamaParameter As String = Parameter(0)
                            Select Case NamaParameter
                                Case "KodeProduk"
                                    KodeProduk = Parameter(1)
                            End Select
                        Next
                        MsgBox("Maaf, saat ini produk " + KodeProduk + " sedang tidak tersedia. Cobalah beberapa saat lagi.", MsgBoxStyle.Information, "Gagal")
                    ' Codes 62, 63 and 68 read KodeProduk, IDPelanggan and TglWkt by name. Each
                    ' message shows the first two, and codes 62 and 68 differ only in the box
                    ' title.
                    Case 62
                        Dim KodeProduk As String = ""
                        Dim IDPelanggan As String = ""
                        Dim TglWkt As String = ""
                        For Each BarisPesan As String In TampungPesanYMSG
                            Dim Parameter() As String = Split(BarisPesan, Chr(3))
                            Dim NamaParameter As String = Parameter(0)
                            Select Case NamaParameter
                                Case "TglWkt"
                                    TglWkt = Parameter(1)
                                Case "KodeProduk"
                                    KodeProduk = Parameter(1)
                                Case "IDPelanggan"
                                    IDPelanggan = Parameter(1)
                            End Select
                        Next
                        MsgBox("Saat ini belum ada data tagihan " + KodeProduk + " untuk pelanggan " + IDPelanggan + ".", MsgBoxStyle.Information, "Tagihan Tidak Ada")
                    Case 63
                        Dim KodeProduk As String = ""
                        Dim IDPelanggan As String = ""
                        Dim TglWkt As String = ""
                        For Each BarisPesan As String In TampungPesanYMSG
                            Dim Parameter() As String = Split(BarisPesan, Chr(3))
                            Dim NamaParameter As String = Parameter(0)
                            Select Case NamaParameter
                                Case "TglWkt"
                                    TglWkt = Parameter(1)
                                Case "KodeProduk"
                                    KodeProduk = Parameter(1)
                                Case "IDPelanggan"
                                    IDPelanggan = Parameter(1)
                            End Select
                        Next
                        MsgBox("Produk " + KodeProduk + " untuk pelanggan " + IDPelanggan + " atau tidak sesuai dengan region yang benar.", MsgBoxStyle.Information, "Tagihan Tidak Ada")
                    Case 66
                        MsgBox("Maaf, transaksi ini tidak diizinkan.", MsgBoxStyle.Information, "Transaksi Tidak Dizinkan")
                    ' Code 67 is a balance transfer. Rows outside the window are dropped when
                    ' TglWkt is read, using the transfer grid's bounds, not the transaction
                    ' grid's.
                    Case 67
                        ' Code 67 keeps every transfer value as text. Only the two receiver
                        ' balances pass through Val here. The amount and the sender's final
                        ' balance are parsed only when they are formatted for the row, and they
                        ' stay "" until then if absent.
                        Dim NoTrx As String = ""
                        Dim TglWkt As String = ""
                        Dim Counter As String = ""
                        Dim Nominal As String = ""
                        Dim IDSender As String = ""
                        Dim NoSender As String = ""
                        Dim Sender As String = ""
                        Dim SAwalSender As String = ""
                        Dim SAkhirSender As String = ""
                        Dim IDReceiver As String = ""
                        Dim NoReceiver As String = ""
                        Dim Receiver As String = ""
                        Dim SAwalReceiver As String = ""
                        Dim SAkhirReceiver As String = ""
                        For Each BarisPesan As String In TampungPesanYMSG
                            Dim Parameter() As String = Split(BarisPesan, Chr(3))
                            Dim NamaParameter As String = Parameter(0)
                            Select Case NamaParameter
                                Case "NoTrx"
                                    NoTrx = Parameter(1)
                                Case "TglWkt"
                                    TglWkt = Parameter(1)
                                    ' As in code 25, no Try surrounds this ParseExact, so a TglWkt
                                    ' of another shape throws out of the handler.
                                    Dim WaktuTrx As DateTime = DateTime.ParseExact(TglWkt, "dd/MM/yy HH:mm:ss", Nothing)
                                    If DateTime.Compare(WaktuTrx, BatasBawahTanggalGridTransfer) < 0 Or DateTime.Compare(WaktuTrx, BatasAtasTanggalGridTransfer) >= 0 Then
                                        Exit Sub
                                    End If
                                Case "Counter"
                                    ' Counter is kept as the raw text, so "007" shows as "007".
                                    ' Codes 12, 25, 27, 29, 30, 69 and 83 turn it into an Integer,
                                    ' and code 89 into normalised text.
                                    Counter = Parameter(1)
                                Case "Nominal"
                                    Nominal = Parameter(1)
                                Case "IDSender"
                                    IDSender = Parameter(1)
                                Case "NoSender"
                                    NoSender = Parameter(1)
                                Case "Sender"
                                    Sender = Parameter(1)
                                Case "SAwalSender"
                                    SAwalSender = Parameter(1)
                                Case "SAkhirSender"
                                    SAkhirSender = Parameter(1)
                                Case "IDReceiver"
                                    IDReceiver = Parameter(1)
                                Case "NoReceiver"
                                    NoReceiver = Parameter(1)
                                Case "Receiver"
                                    Receiver = Parameter(1)
                                Case "SAwalReceiver"
                                    SAwalReceiver = CStr(Val(Parameter(1)))
                                Case "SAkhirReceiver"
                                    SAkhirReceiver = CStr(Val(Parameter(1)))
                            End Select
                        Next
                        ' Transfer rows have six subitems after NoTrx: time, counter, grouped
                        ' amount, receiver number, receiver name and the sender's final balance.
                        Dim ItemTransfer As New ListViewItem(NoTrx)
                        ItemTransfer.SubItems.Add(TglWkt)
                        ItemTransfer.SubItems.Add(Counter)
                        ' Format rounds to whole units and groups by the culture, so 1500000.6
                        ' shows as "1,500,001" under an English culture. A missing Nominal shows
                        ' "0" because the pattern ends in a 0 placeholder.
                        ItemTransfer.SubItems.Add(Format(Val(Nominal), "###,##0"))
                        ItemTransfer.SubItems.Add(NoReceiver)
                        ItemTransfer.SubItems.Add(Receiver)
                        ' The balance column shows the sender's final balance, formatted with the
                        ' culture's grouping.
                        ItemTransfer.SubItems.Add(Format(Val(SAkhirSender), "###,##0"))
                        ItemTransfer.ForeColor = Color.Green
                        ' The row goes to the AddTransferListItem handlers rather than the
                        ' transaction list event, and nothing here sets the balance, not even from
                        ' SAkhirSender.
                        RaiseEvent AddTransferListItem(Me, ItemTransfer)
                    Case 68
                        Dim KodeProduk As String = ""
                        Dim IDPelanggan As String = ""
                        Dim TglWkt As String = ""
                        For Each BarisPesan As String In TampungPesanYMSG
                            Dim Parameter() As String = Split(BarisPesan, Chr(3))
                            Dim NamaParameter As String = Parameter(0)
                            Select Case NamaParameter
                                Case "TglWkt"
                                    TglWkt = Parameter(1)
                                Case "KodeProduk"
                                    KodeProduk = Parameter(1)
                                Case "IDPelanggan"
                                    IDPelanggan = Parameter(1)
                            End Select
                        Next
                        MsgBox("Saat ini belum ada data tagihan " + KodeProduk + " untuk pelanggan " + IDPelanggan + ".", MsgBoxStyle.Information, "Tagihan Belum Tersedia")
                    ' Code 69 is one top-up row with any status. Unlike code 25, it does not call
                    ' SetSaldo, it keeps the Status the server sent, and it also handles game
                    ' vouchers. It offers no receipt.
                    Case 69
                        ' Code 69 reads the same field set as code 25, but TglWkt starts as ""
                        ' here. Nominal still has no initial value and stays Nothing when absent,
                        ' which leaves the nominal column of a token row empty.
                        Dim NoTrx As String = ""
                        Dim Counter As Integer
                        Dim IDReseller As String = ""
                        Dim NamaReseller As String = ""
                        Dim NoReseller As String = ""
                        Dim TglWkt As String = ""
                        Dim KodeProduk As String = ""
                        Dim NoPonsel As String = ""
                        Dim SaldoAwal As Double
                        Dim NilaiTrx As Double
                        Dim SaldoAkhir As Double
                        Dim NamaPemilikRekening As String = ""
                        Dim Volume As String = ""
                        Dim Tarif As String = ""
                        Dim Nominal As String
                        Dim VSN As String = ""
                        Dim Rebat As Double
                        Dim Provider As String = ""
                        Dim Status As String = ""
                        Dim KodeVoucherFisik As String = ""
                        Dim UserNameVoucherFisik As String = ""
                        Dim PasswordVoucherFisik As String = ""
                        Dim Notifikasi As String = ""
                        For Each BarisPesan As String In TampungPesanYMSG
                            Dim Parameter() As String = Split(BarisPesan, Chr(3))
                            Dim NamaParameter As String = Parameter(0)
                            Select Case NamaParameter
                                Case "NoTrx"
                                    NoTrx = Parameter(1)
                                Case "Counter"
                                    Counter = CInt(Val(Parameter(1)))
                                Case "IDReseller"
                                    IDReseller = Parameter(1)
                                Case "NamaReseller"
                                    NamaReseller = Parameter(1)
                                Case "NoReseller"
                                    NoReseller = Parameter(1)
                                Case "TglWkt"
                                    TglWkt = Parameter(1)
                                    ' As in code 25, a TglWkt of another shape throws out of the
                                    ' handler here, because code 69 has no Try.
                                    Dim WaktuTrx As DateTime = DateTime.ParseExact(TglWkt, "dd/MM/yy HH:mm:ss", Nothing)
                                    If DateTime.Compare(WaktuTrx, BatasBawahTanggalGridTransaksi) < 0 Or DateTime.Compare(WaktuTrx, BatasAtasTanggalGridTransaksi) >= 0 Then
                                        Exit Sub
                                    End If
                                Case "KodeProduk"
                                    KodeProduk = Parameter(1)
                                Case "NoPonsel"
                                    NoPonsel = Parameter(1)
                                Case "SaldoAwal"
                                    SaldoAwal = Val(Parameter(1))
                                Case "NilaiTrx"
                                    NilaiTrx = Val(Parameter(1))
                                Case "SaldoAkhir"
                                    SaldoAkhir = Val(Parameter(1))
                                Case "VSN"
                                    VSN = Parameter(1)
                                Case "NamaPemilikRekening"
                                    NamaPemilikRekening = Parameter(1)
                                Case "Volume"
                                    Volume = Parameter(1)
                                Case "Tarif"
                                    Tarif = Parameter(1)
                                Case "Nominal"
                                    Nominal = Parameter(1)
                                Case "Rebat"
                                    Rebat = Val(Parameter(1))
                                Case "Provider"
                                    Provider = Parameter(1)
                                Case "KodeVoucherFisik"
                                    KodeVoucherFisik = Parameter(1)
                                Case "UserNameVoucherFisik"
                                    UserNameVoucherFisik = Parameter(1)
                                Case "PasswordVoucherFisik"
                                    PasswordVoucherFisik = Parameter(1)
                                Case "Status"
                                    Status = Parameter(1)
                                Case "Notifikasi"
                                    Notifikasi = Parameter(1)
                            End Select
                        Next
                        Dim ItemTrx As New ListViewItem(NoTrx)
                        ItemTrx.SubItems.Add(TglWkt)
                        ItemTrx.SubItems.Add("Topup")
                        ItemTrx.SubItems.Add(KodeProduk)
                        ItemTrx.SubItems.Add(NoPonsel)
                        ItemTrx.SubItems.Add(Status)
                        ' Code 69 tries four product lists in this order. A code in none of them
                        ' still gets a row, since the event below is raised after the branches,
                        ' but the row has no product columns. Its value, balance and note then sit
                        ' eight columns left of where the other rows keep them.
                        If KodeProdukTerdaftarDalamProdukPulsaElektrik(KodeProduk) Then
                            ItemTrx.SubItems.Add(VSN)
                            ItemTrx.SubItems.Add(ListProdukPulsaReguler(GetIndeksKodeProdukTerdaftarDalamPulsaElektrik(KodeProduk)).Split("("c)(0))
                            ItemTrx.SubItems.Add("-")
                            ItemTrx.SubItems.Add("-")
                            ItemTrx.SubItems.Add("-")
                            ItemTrx.SubItems.Add("-")
                            ItemTrx.SubItems.Add("-")
                            ' The pulse selling price is cut from the same entry as the name, so
                            ' both depend on the entry layout built by code 90.
                            ItemTrx.SubItems.Add(ListProdukPulsaReguler(GetIndeksKodeProdukTerdaftarDalamPulsaElektrik(KodeProduk)).Split("["c)(1).Split("/"c)(1).Replace("]", ""))
                        ElseIf KodeProdukTerdaftarDalamProdukPaketDataDanBlackBerry(KodeProduk) Then
                            ItemTrx.SubItems.Add(VSN)
                            ItemTrx.SubItems.Add(ListProdukPaketInternetBlackBerry(GetIndeksKodeProdukTerdaftarDalamPaketDataDanBlackBerry(KodeProduk)).Split("("c)(0))
                            ItemTrx.SubItems.Add("-")
                            ItemTrx.SubItems.Add("-")
                            ItemTrx.SubItems.Add("-")
                            ItemTrx.SubItems.Add("-")
                            ItemTrx.SubItems.Add("-")
                            ItemTrx.SubItems.Add(ListProdukPaketInternetBlackBerry(GetIndeksKodeProdukTerdaftarDalamPaketDataDanBlackBerry(KodeProduk)).Split("["c)(1).Split("/"c)(1).Replace("]", ""))
                        ElseIf KodeProdukTerdaftarDalamProdukTokenListrik(KodeProduk) Then
                            ' The token layouts are the same as under code 25, except the
                            ' dash-to-space swap in the name is applied in the six-part branch
                            ' here.
                            If Split(VSN, "/").Length = 5 And NamaPemilikRekening = "" And Volume = "" And Tarif = "" Then
                                Dim DataVSN() As String = Split(VSN, "/")
                                VSN = DataVSN(0)
                                Tarif = DataVSN(2) + "/" + DataVSN(3)
                                Volume = Replace(DataVSN(4), "-", ".")
                                ' In the five-part layout of this case the name keeps its dashes,
                                ' so "T/N-M/A/B/9-5" gives the name "N-M", not "N M" as in code
                                ' 25.
                                NamaPemilikRekening = DataVSN(1)
                                ItemTrx.SubItems.Add(VSN)
                                ItemTrx.SubItems.Add(NamaPemilikRekening)
                                ItemTrx.SubItems.Add("-")
                                ItemTrx.SubItems.Add(Volume)
                                ItemTrx.SubItems.Add(Tarif)
                                ItemTrx.SubItems.Add(Nominal)
                                Dim Selisih As Double = Val(ListProdukTokenPLN(GetIndeksKodeProdukTerdaftarDalamTokenPLN(KodeProduk)).Split("["c)(1).Split("/"c)(1).Replace("]", "")) - Val(Nominal)
                                ItemTrx.SubItems.Add(CStr(Selisih))
                                ItemTrx.SubItems.Add(CStr(Val(Nominal) + Selisih))
                            ElseIf Split(VSN, "/").Length >= 6 And NamaPemilikRekening = "" And Volume = "" And Tarif = "" Then
                                ' Here the "/1600/" removal is followed by the dash-to-space swap
                                ' on the name, so "T/N-M/1600/A/B/9-5" gives token "T", name "N
                                ' M", tariff "A/B" and volume "9.5".
                                VSN = VSN.Replace("/1600/", "/")
                                Dim DataVSN() As String = Split(VSN, "/")
                                VSN = DataVSN(0)
                                Tarif = DataVSN(2) + "/" + DataVSN(3)
                                Volume = Replace(DataVSN(4), "-", ".")
                                NamaPemilikRekening = DataVSN(1).Replace("-", " ")
                                ItemTrx.SubItems.Add(VSN)
                                ItemTrx.SubItems.Add(NamaPemilikRekening)
                                ItemTrx.SubItems.Add("-")
                                ItemTrx.SubItems.Add(Volume)
                                ItemTrx.SubItems.Add(Tarif)
                                ItemTrx.SubItems.Add(Nominal)
                                Dim Selisih As Double = Val(ListProdukTokenPLN(GetIndeksKodeProdukTerdaftarDalamTokenPLN(KodeProduk)).Split("["c)(1).Split("/"c)(1).Replace("]", "")) - Val(Nominal)
                                ItemTrx.SubItems.Add(CStr(Selisih))
                                ItemTrx.SubItems.Add(CStr(Val(Nominal) + Selisih))
                            End If
                        ElseIf KodeProdukTerdaftarDalamProdukVoucherGame(KodeProduk) Then
                            ItemTrx.SubItems.Add(VSN)
                            ' The game voucher name is cut at the first "(" of its entry and keeps
                            ' the trailing space, as for pulse and data products.
                            ItemTrx.SubItems.Add(ListProdukVoucherGame(GetIndeksKodeProdukTerdaftarDalamVoucherGame(KodeProduk)).Split("("c)(0))
                            ' An empty code, user name or password shows "-", so each voucher
                            ' column holds a value.
                            If KodeVoucherFisik <> "" Then
                                ItemTrx.SubItems.Add(KodeVoucherFisik)
                            Else
                                ItemTrx.SubItems.Add("-")
                            End If
                            If UserNameVoucherFisik <> "" Then
                                ItemTrx.SubItems.Add(UserNameVoucherFisik)
                            Else
                                ItemTrx.SubItems.Add("-")
                            End If
                            If PasswordVoucherFisik <> "" Then
                                ItemTrx.SubItems.Add(PasswordVoucherFisik)
                            Else
                                ItemTrx.SubItems.Add("-")
                            End If
                            ' Two dashes after the three voucher columns keep the selling price in
                            ' the eighth product column, as in the other branches.
                            ItemTrx.SubItems.Add("-")
                            ItemTrx.SubItems.Add("-")
                            ItemTrx.SubItems.Add(ListProdukVoucherGame(GetIndeksKodeProdukTerdaftarDalamVoucherGame(KodeProduk)).Split("["c)(1).Split("/"c)(1).Replace("]", ""))
                        End If
                        ItemTrx.SubItems.Add(CStr(NilaiTrx))
                        ItemTrx.SubItems.Add(CStr(SaldoAkhir))
                        ' Status sets both the note and the colour, ignoring case. SUKSES gives
                        ' green with no note. GAGAL or GAGAL_NOMORSALAH gives red with "Nomor
                        ' pelanggan salah". Any other status gives YellowGreen with no note.
                        If UCase(Status) = "SUKSES" Then
                            ItemTrx.SubItems.Add("")
                            ItemTrx.ForeColor = Color.Green
                        ElseIf UCase(Status) = "GAGAL" Or UCase(Status) = "GAGAL_NOMORSALAH" Then
                            ItemTrx.SubItems.Add("Nomor pelanggan salah")
                            ItemTrx.ForeColor = Color.Red
                        Else
                            ItemTrx.SubItems.Add("")
                            ItemTrx.ForeColor = Color.YellowGreen
                        End If
                        ' This case and code 74 pass False here; codes 12, 17, 25, 83 and 89 pass
                        ' True.
                        RaiseEvent AddTransactionListItem(Me, ItemTrx, False)
                    ' Code 70 shows one message that names KodeProduk twice, once as the product
                    ' and once after "Kantor", and adds no row.
                    Case 70
                        Dim KodeProduk As String = ""
                        Dim IDPelanggan As String = ""
                        Dim TglWkt As String = ""
                        For Each BarisPesan As String In TampungPesanYMSG
                            Dim Parameter() As String = Split(BarisPesan, Chr(3))
                            Dim NamaParameter As String = Parameter(0)
                            Select Case NamaParameter
                                Case "KodeProduk"
                                    KodeProduk = Parameter(1)
                                Case "IDPelanggan"
                                    IDPelanggan = Parameter(1)
                                Case "TglWkt"
                                    TglWkt = Parameter(1)
                            End Select
                        Next
                        MsgBox("Pembayaran " + KodeProduk + " untuk ID Pelanggan " + IDPelanggan + " hanya bisa dilakukan di Kantor " + KodeProduk + ".", MsgBoxStyle.Information, "Gagal")
                    ' Code 74 is one bill payment from the history. Its rows use the same columns
                    ' as code 17 but show no message and offer no receipt.
                    Case 74
                        ' The Catch ends in Throw ex, which passes the error on but restarts its
                        ' stack trace at that line. The trace therefore shows this handler rather
                        ' than the call that first failed.
                        Try
                            Dim NoTrx As String = ""
                            Dim NoTagihan As String = ""
                            Dim KodeProduk As String = ""
                            Dim IDPelanggan As String = ""
                            Dim Status As String = ""
                            Dim NamaRek As String = ""
                            Dim Periode As String = ""
                            Dim Volume As String = ""
                            Dim Tarif As String = ""
                            ' Unlike code 17, Tagihan and Administrasi are Doubles here. The total
                            ' is added from numbers with no text round trip, and a missing part
                            ' counts as 0.
                            Dim Tagihan As Double
                            Dim Administrasi As Double
                            Dim VSN As String = ""
                            Dim SaldoAwal As Double
                            Dim NilaiTrx As String = ""
                            Dim SaldoAkhir As String = ""
                            Dim TglWkt As String = ""
                            ' Fields are read in message order, so the duplicate test on NoTrx and
                            ' the window test on TglWkt each run only when their field is reached.
                            ' Values read before either test ends the handler are simply dropped
                            ' with it.
                            For Each BarisPesan As String In TampungPesanYMSG
                                Dim Parameter() As String = Split(BarisPesan, Chr(3))
                                Dim NamaParameter As String = Parameter(0)
                                Select Case NamaParameter
                                    Case "NoTrx"
                                        NoTrx = Parameter(1)
                                        ' If the list already holds a row whose text begins with
                                        ' this NoTrx, the reply is dropped before any later field
                                        ' is read. FindItemWithText matches by prefix, so an
                                        ' existing "1234" also stops an incoming "123".
                                        If Not My.Forms.FrmTrxPulsaElektrik.LVTrxPulsaElektrik.FindItemWithText(NoTrx) Is Nothing Then
                                            Exit Sub
                                        End If
                                    Case "NoTagihan"
                                        NoTagihan = Parameter(1)
                                    Case "KodeProduk"
                                        KodeProduk = Parameter(1)
                                    Case "IDPelanggan"
                                        IDPelanggan = Parameter(1)
                                    Case "Status"
                                        Status = Parameter(1)
                                    Case "NamaRek"
                                        NamaRek = Parameter(1)
                                    Case "Periode"
                                        Periode = Parameter(1)
                                    Case "Volume"
                                        Volume = Parameter(1)
                                    Case "Tarif"
                                        Tarif = Parameter(1)
                                    Case "Tagihan"
                                        ' Val reads "150.000" as 150, so such a bill makes the
                                        ' total below 150 plus the fee.
                                        Tagihan = Val(Parameter(1))
                                    Case "Administrasi"
                                        Administrasi = Val(Parameter(1))
                                    Case "VSN"
                                        VSN = Parameter(1)
                                    Case "SaldoAwal"
                                        SaldoAwal = Val(Parameter(1))
                                    Case "NilaiTrx"
                                        NilaiTrx = CStr(Val(Parameter(1)))
                                    Case "SaldoAkhir"
                                        SaldoAkhir = CStr(Val(Parameter(1)))
                                    Case "TglWkt"
                                        TglWkt = Parameter(1)
                                        ' This window uses the transaction grid bounds, while code
                                        ' 17 uses the day picked on FrmTrxPulsaElektrik. The two
                                        ' codes can therefore keep or drop different rows for the
                                        ' same time.
                                        Dim WaktuTrx As DateTime = DateTime.ParseExact(TglWkt, "dd/MM/yy HH:mm:ss", Nothing)
                                        If DateTime.Compare(WaktuTrx, BatasBawahTanggalGridTransaksi) < 0 Or DateTime.Compare(WaktuTrx, BatasAtasTanggalGridTransaksi) >= 0 Then
                                            Exit Sub
                                        End If
                                End Select
                            Next
                            ' Both parts are Doubles here; 150000 + 2500 gives 152500.
                            Dim TotalTagihan As Double = Tagihan + Administrasi
                            ' The second argument is the image key, not a subitem.
                            Dim ItemTrx As New ListViewItem(NoTrx, NoTrx)
                            ItemTrx.SubItems.Add(TglWkt)
                            ItemTrx.SubItems.Add("PPOB-Pay")
                            ItemTrx.SubItems.Add(KodeProduk)
                            ItemTrx.SubItems.Add(IDPelanggan)
                            ItemTrx.SubItems.Add(Status)
                            ItemTrx.SubItems.Add(VSN)
                            ItemTrx.SubItems.Add(NamaRek)
                            ItemTrx.SubItems.Add(Periode)
                            ItemTrx.SubItems.Add(Volume)
                            ItemTrx.SubItems.Add(Tarif)
                            ' CStr writes each Double without grouping, so 150000 shows as
                            ' "150000", the same form code 17 gets through Val and CStr.
                            ItemTrx.SubItems.Add(CStr(Tagihan))
                            ItemTrx.SubItems.Add(CStr(Administrasi))
                            ItemTrx.SubItems.Add(CStr(TotalTagihan))
                            ItemTrx.SubItems.Add(NilaiTrx)
                            ItemTrx.SubItems.Add(SaldoAkhir)
                            ItemTrx.SubItems.Add("-")
                            ItemTrx.SubItems.Add("")
                            ' The status colours match code 17: green for SUKSES, red for GAGAL
                            ' and YellowGreen for anything else, ignoring case.
                            If UCase(Status) = "SUKSES" Then
                                ItemTrx.ForeColor = Color.Green
                            ElseIf UCase(Status) = "GAGAL" Then
                                ItemTrx.ForeColor = Color.Red
                            Else
                                ItemTrx.ForeColor = Color.YellowGreen
                            End If
                            RaiseEvent AddTransactionListItem(Me, ItemTrx, False)
                        Catch ex As Exception
                            ' Errors in this case go back to whatever raised the event, instead of
                            ' ending in a message box as in code 17.
                            Throw ex
                        End Try
                    ' Code 83 is a game voucher success. KodeVoucher goes in the first voucher
                    ' column and the rest are dashes. The balance is not changed.
                    Case 83
                        ' Code 83 always shows "Sukses" in green and never reads a Status field.
                        ' The other fields are parsed as in code 12, plus KodeVoucher.
                        Dim NoTrx As String = ""
                        Dim Counter As Integer
                        Dim IDReseller As String = ""
                        Dim NamaReseller As String = ""
                        Dim NoReseller As String = ""
                        ' TglWkt has no initial value, so without the field the date column is
                        ' empty.
                        Dim TglWkt As String
                        Dim KodeProduk As String = ""
                        Dim KodeVoucher As String = ""
                        Dim NoPonsel As String = ""
                        Dim SaldoAwal As Double
                        Dim NilaiTrx As Double
                        Dim SaldoAkhir As Double
                        Dim VSN As String = ""
                        Dim Rebat As Double
                        Dim Provider As String = ""
                        For Each BarisPesan As String In TampungPesanYMSG
                            Dim Parameter() As String = Split(BarisPesan, Chr(3))
                            Dim NamaParameter As String = Parameter(0)
                            Select Case NamaParameter
                                Case "NoTrx"
                                    NoTrx = Parameter(1)
                                Case "Counter"
                                    Counter = CInt(Val(Parameter(1)))
                                Case "IDReseller"
                                    IDReseller = Parameter(1)
                                Case "NamaReseller"
                                    NamaReseller = Parameter(1)
                                Case "NoReseller"
                                    NoReseller = Parameter(1)
                                Case "TglWkt"
                                    TglWkt = Parameter(1)
                                Case "KodeProduk"
                                    KodeProduk = Parameter(1)
                                Case "KodeVoucher"
                                    KodeVoucher = Parameter(1)
                                Case "NoPonsel"
                                    NoPonsel = Parameter(1)
                                Case "SaldoAwal"
                                    SaldoAwal = Val(Parameter(1))
                                Case "NilaiTrx"
                                    NilaiTrx = Val(Parameter(1))
                                Case "SaldoAkhir"
                                    SaldoAkhir = Val(Parameter(1))
                                Case "VSN"
                                    VSN = Parameter(1)
                                Case "Rebat"
                                    Rebat = Val(Parameter(1))
                                Case "Provider"
                                    Provider = Parameter(1)
                            End Select
                        Next
                        Dim ItemTrx As New ListViewItem(NoTrx)
                        ItemTrx.SubItems.Add(TglWkt)
                        ItemTrx.SubItems.Add("Topup")
                        ItemTrx.SubItems.Add(KodeProduk)
                        ItemTrx.SubItems.Add(NoPonsel)
                        ItemTrx.SubItems.Add("Sukses")
                        ItemTrx.SubItems.Add(VSN)
                        ' KodeProduk is looked up directly in the game voucher list, with no type
                        ' test before it, unlike the branch tests in codes 25 and 69.
                        ItemTrx.SubItems.Add(ListProdukVoucherGame(GetIndeksKodeProdukTerdaftarDalamVoucherGame(KodeProduk)).Split("("c)(0))
                        ' KodeVoucher is added as sent, so a missing one gives an empty column,
                        ' where code 69 would show a dash.
                        ItemTrx.SubItems.Add(KodeVoucher)
                        ItemTrx.SubItems.Add("-")
                        ItemTrx.SubItems.Add("-")
                        ItemTrx.SubItems.Add("-")
                        ItemTrx.SubItems.Add("-")
                        ItemTrx.SubItems.Add(ListProdukVoucherGame(GetIndeksKodeProdukTerdaftarDalamVoucherGame(KodeProduk)).Split("["c)(1).Split("/"c)(1).Replace("]", ""))
                        ItemTrx.SubItems.Add(CStr(NilaiTrx))
                        ItemTrx.SubItems.Add(CStr(SaldoAkhir))
                        ItemTrx.SubItems.Add("")
                        ItemTrx.ForeColor = Color.Green
                        RaiseEvent AddTransactionListItem(Me, ItemTrx, True)
                    ' Code 89 is an electricity token success. It leaves the balance alone and
                    ' offers a receipt.
                    Case 89
                        ' Nominal is a Double here, and NilaiTrx and SaldoAkhir are Val-normalised
                        ' text, so the prompt and the columns show plain numbers without grouping.
                        Dim NoTrx As String = ""
                        Dim Counter As String = ""
                        Dim IDReseller As String = ""
                        Dim NamaReseller As String = ""
                        Dim NoReseller As String = ""
                        Dim TglWkt As String = ""
                        Dim KodeProduk As String = ""
                        Dim NoPonsel As String = ""
                        Dim NamaPemilikRekening As String = ""
                        Dim Volume As String = ""
                        Dim Tarif As String = ""
                        Dim Nominal As Double
                        Dim SaldoAwal As Double
                        Dim NilaiTrx As String = ""
                        Dim SaldoAkhir As String = ""
                        Dim VSN As String = ""
                        Dim Rebat As Double
                        Dim Provider As String = ""
                        For Each BarisPesan As String In TampungPesanYMSG
                            Dim Parameter() As String = Split(BarisPesan, Chr(3))
                            Dim NamaParameter As String = Parameter(0)
                            Select Case NamaParameter
                                Case "NoTrx"
                                    NoTrx = Parameter(1)
                                Case "Counter"
                                    ' Counter is kept as normalised text, so "007" becomes "7"; it
                                    ' is not an Integer as in codes 12 and 25.
                                    Counter = CStr(Val(Parameter(1)))
                                Case "IDReseller"
                                    IDReseller = Parameter(1)
                                Case "NamaReseller"
                                    NamaReseller = Parameter(1)
                                Case "NoReseller"
                                    NoReseller = Parameter(1)
                                Case "TglWkt"
                                    TglWkt = Parameter(1)
                                Case "KodeProduk"
                                    KodeProduk = Parameter(1)
                                Case "NoPonsel"
                                    NoPonsel = Parameter(1)
                                Case "NamaPemilikRekening"
                                    NamaPemilikRekening = Parameter(1)
                                Case "Volume"
                                    Volume = Parameter(1)
                                Case "Tarif"
                                    Tarif = Parameter(1)
                                Case "Nominal"
                                    Nominal = Val(Parameter(1))
                                Case "SaldoAwal"
                                    SaldoAwal = Val(Parameter(1))
                                Case "NilaiTrx"
                                    NilaiTrx = CStr(Val(Parameter(1)))
                                Case "SaldoAkhir"
                                    SaldoAkhir = CStr(Val(Parameter(1)))
                                Case "VSN"
                                    VSN = Parameter(1)
                                Case "Rebat"
                                    Rebat = Val(Parameter(1))
                                Case "Provider"
                                    Provider = Parameter(1)
                            End Select
                        Next
                        Dim ItemTrx As New ListViewItem(NoTrx)
                        ItemTrx.SubItems.Add(TglWkt)
                        ItemTrx.SubItems.Add("Topup")
                        ItemTrx.SubItems.Add(KodeProduk)
                        ItemTrx.SubItems.Add(NoPonsel)
                        ItemTrx.SubItems.Add("Sukses")
                        ' The token layouts are read as under code 25, but the product type is not
                        ' checked first. KodeProduk is looked up directly in ListProdukTokenPLN.
                        If Split(VSN, "/").Length = 5 And NamaPemilikRekening = "" And Volume = "" And Tarif = "" Then
                            Dim DataVSN() As String = Split(VSN, "/")
                            VSN = DataVSN(0)
                            Tarif = DataVSN(2) + "/" + DataVSN(3)
                            Volume = Replace(DataVSN(4), "-", ".")
                            ' In the five-part layout here the name keeps its dashes. The six-part
                            ' branch below swaps them for spaces, the same split as code 69.
                            NamaPemilikRekening = DataVSN(1)
                            ItemTrx.SubItems.Add(VSN)
                            ItemTrx.SubItems.Add(NamaPemilikRekening)
                            ItemTrx.SubItems.Add("-")
                            ItemTrx.SubItems.Add(Volume)
                            ItemTrx.SubItems.Add(Tarif)
                            ' CStr writes the Double without grouping; 20000 becomes "20000".
                            ItemTrx.SubItems.Add(CStr(Nominal))
                            ' With Nominal 20000 and an entry selling price of 20500, Selisih is
                            ' 500, and the next two columns show 500 and 20500, as in code 25.
                            Dim Selisih As Double = Val(ListProdukTokenPLN(GetIndeksKodeProdukTerdaftarDalamTokenPLN(KodeProduk)).Split("["c)(1).Split("/"c)(1).Replace("]", "")) - Val(Nominal)
                            ItemTrx.SubItems.Add(CStr(Selisih))
                            ItemTrx.SubItems.Add(CStr(Val(Nominal) + Selisih))
                        ElseIf Split(VSN, "/").Length >= 6 And NamaPemilikRekening = "" And Volume = "" And Tarif = "" Then
                            VSN = VSN.Replace("/1600/", "/")
                            Dim DataVSN() As String = Split(VSN, "/")
                            VSN = DataVSN(0)
                            Tarif = DataVSN(2) + "/" + DataVSN(3)
                            Volume = Replace(DataVSN(4), "-", ".")
                            NamaPemilikRekening = DataVSN(1).Replace("-", " ")
                            ItemTrx.SubItems.Add(VSN)
                            ItemTrx.SubItems.Add(NamaPemilikRekening)
                            ItemTrx.SubItems.Add("-")
                            ItemTrx.SubItems.Add(Volume)
                            ItemTrx.SubItems.Add(Tarif)
                            ItemTrx.SubItems.Add(CStr(Nominal))
                            Dim Selisih As Double = Val(ListProdukTokenPLN(GetIndeksKodeProdukTerdaftarDalamTokenPLN(KodeProduk)).Split("["c)(1).Split("/"c)(1).Replace("]", "")) - Val(Nominal)
                            ItemTrx.SubItems.Add(CStr(Selisih))
                            ItemTrx.SubItems.Add(CStr(Val(Nominal) + Selisih))
                        End If
                        ' NilaiTrx and SaldoAkhir are already text here, so they are added without
                        ' CStr.
                        ItemTrx.SubItems.Add(NilaiTrx)
                        ItemTrx.SubItems.Add(SaldoAkhir)
                        ItemTrx.SubItems.Add("")
                        ItemTrx.ForeColor = Color.Green
                        RaiseEvent AddTransactionListItem(Me, ItemTrx, True)
                        ' The prompt shows Nominal through CStr, so 20000 appears as "Rp20000".
                        ' Unlike code 25, it names only NoPonsel after the meter label, not
                        ' KodeProduk.
                        If MsgBox("SUKSES: PEMBELIAN TOKEN PLN Rp" + CStr(Nominal) + " untuk NOMOR METER " + vbCrLf + NoPonsel + ". CETAK STRUK?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "SUKSES") = MsgBoxResult.Yes Then
                            PrintStrukPPOB(NoTrx)
                        End If
                    ' Code 90 is the product list. Each field after field 0 is one product, with
                    ' name, code, type, cost price and selling price separated by Chr(3), in that
                    ' order.
                    Case 90
                        ' These are declared outside the loop. A product field with fewer than
                        ' five parts keeps the previous product's values for the missing ones.
                        Dim HargaModal As String
                        Dim HargaJual As String
                        Dim JenisProduk As String
                        Dim KodeProduk As String
                        Dim NamaProduk As String
                        ' Starting at 1 skips field 0, which carries the reply code.
                        For IndeksBaris As Integer = 1 To TampungPesanYMSG.Length - 1
                            If Not TampungPesanYMSG(IndeksBaris) Is Nothing Then
                                Dim DataProduk() As String = Split(TampungPesanYMSG(IndeksBaris), Chr(3))
                                ' Parts past index 4 are ignored. The field "A 5" Chr(3) "A5"
                                ' Chr(3) "0" Chr(3) "5100" Chr(3) "5500" gives name "A 5", code
                                ' "A5", type "0", cost "5100" and selling price "5500". The loop
                                ' goes by index, so the order of parts inside a product field is
                                ' fixed.
                                For IndeksKolom As Integer = 0 To DataProduk.Length - 1
                                    If Not DataProduk(IndeksKolom) Is Nothing Then
                                        Select Case IndeksKolom
                                            ' The part index alone decides the meaning; Case 1 is
                                            ' listed before Case 0, but only the index matters.
                                            Case 1
                                                KodeProduk = DataProduk(IndeksKolom)
                                            Case 0
                                                NamaProduk = DataProduk(IndeksKolom)
                                            Case 2
                                                JenisProduk = DataProduk(IndeksKolom)
                                            Case 3
                                                HargaModal = DataProduk(IndeksKolom)
                                            Case 4
                                                HargaJual = DataProduk(IndeksKolom)
                                        End Select
                                    End If
                                Next
                                ' Single quotes are doubled for the DataTable filter syntax. Code
                                ' O'K becomes KODEPRODUK='O''K'.
                                If TableProduk.Select("KODEPRODUK='" + Replace(KodeProduk, "'", "''") + "'").Length = 0 Then
                                    ' A code not yet in TableProduk gets a new row with all five
                                    ' values. Only this first sighting stores the server's
                                    ' HargaJual, because the branch for a known code never writes
                                    ' HARGAJUAL.
                                    Dim BarisProduk As DataRow = TableProduk.NewRow()
                                    BarisProduk("KODEPRODUK") = KodeProduk
                                    BarisProduk("NAMAPRODUK") = NamaProduk
                                    ' Numbers are stored through Val, so a missing or non-numeric
                                    ' part is stored as 0.
                                    BarisProduk("JENIS") = Val(JenisProduk)
                                    ' The prices are stored through Val as numbers, but the list
                                    ' entry below uses the raw text. "5.100" is stored as 5.1
                                    ' while the entry still shows "5.100".
                                    BarisProduk("HARGAMODAL") = Val(HargaModal)
                                    BarisProduk("HARGAJUAL") = Val(HargaJual)
                                    ' Rows.Add puts the row in TableProduk at once, so a second
                                    ' product field with the same code later in this reply takes
                                    ' the known-code branch.
                                    TableProduk.Rows.Add(BarisProduk)
                                Else
                                    ' For a known code, the name, cost price and type are replaced
                                    ' when they differ from the server's values. Each test and
                                    ' each assignment runs the same filter query again.
                                    If TableProduk.Select("KODEPRODUK='" + Replace(KodeProduk, "'", "''") + "'")(0)("NAMAPRODUK") <> NamaProduk Then TableProduk.Select("KODEPRODUK='" + Replace(KodeProduk, "'", "''") + "'")(0)("NAMAPRODUK") = NamaProduk
                                    If TableProduk.Select("KODEPRODUK='" + Replace(KodeProduk, "'", "''") + "'")(0)("HARGAMODAL") <> Val(HargaModal) Then TableProduk.Select("KODEPRODUK='" + Replace(KodeProduk, "'", "''") + "'")(0)("HARGAMODAL") = Val(HargaModal)
                                    If TableProduk.Select("KODEPRODUK='" + Replace(KodeProduk, "'", "''") + "'")(0)("JENIS") <> Val(JenisProduk) Then TableProduk.Select("KODEPRODUK='" + Replace(KodeProduk, "'", "''") + "'")(0)("JENIS") = Val(JenisProduk)
                                    ' The stored selling price wins. When it differs from the
                                    ' server's, HargaJual takes the table's value and the table is
                                    ' left as it is, so the list entry built below shows the local
                                    ' price.
                                    If TableProduk.Select("KODEPRODUK='" + Replace(KodeProduk, "'", "''") + "'")(0)("HARGAJUAL") <> Val(HargaJual) Then HargaJual = CStr(TableProduk.Select("KODEPRODUK='" + Replace(KodeProduk, "'", "''") + "'")(0)("HARGAJUAL"))
                                End If
                                ' The type is compared as text. "0" matches, but "00" or " 0" does
                                ' not, even though Val stores all of them as 0. Types other than
                                ' 0, 1, 2, 4, 5, 6 and 8 stay in TableProduk without entering any
                                ' list.
                                If JenisProduk = "0" Then
                                    ' Name and price lookups elsewhere split this exact "N (K)
                                    ' [M/J]" layout, so they depend on it staying as it is.
                                    Dim ItemProduk As String = NamaProduk + " (" + KodeProduk + ") [" + HargaModal + "/" + HargaJual + "]"
                                    ' Contains compares the whole text. A product whose price
                                    ' changed is added as a second entry instead of replacing the
                                    ' first. The update event is raised once for each new entry.
                                    If Not ListProdukPulsaReguler.Contains(ItemProduk) Then
                                        ' With the example fields the entry reads "A 5 (A5)
                                        ' [5100/5500]". Codes 25 and 69 later cut it at "(" for
                                        ' the name "A 5 " and read "5500" after the "/" as the
                                        ' selling price. Those lookups give the right parts only
                                        ' while names and prices hold no "(", "[" or "/" of their
                                        ' own.
                                        ListProdukPulsaReguler.Add(ItemProduk)
                                        ' The event fires once for each new entry, so a reply that
                                        ' adds ten pulse products raises it ten times.
                                        RaiseEvent UpdateProdukPulsaElektrik(Me)
                                    End If
                                ElseIf JenisProduk = "1" Then
                                    ' Token entries use the same layout, and codes 25, 69 and 89
                                    ' read their selling price from this list to compute Selisih.
                                    Dim ItemProduk As String = NamaProduk + " (" + KodeProduk + ") [" + HargaModal + "/" + HargaJual + "]"
                                    If Not ListProdukTokenPLN.Contains(ItemProduk) Then
                                        ListProdukTokenPLN.Add(ItemProduk)
                                        RaiseEvent UpdateProdukTokenPLN(Me)
                                    End If
                                ElseIf JenisProduk = "2" Then
                                    ' Game voucher entries feed the name and price columns of
                                    ' codes 69 and 83.
                                    Dim ItemProduk As String = NamaProduk + " (" + KodeProduk + ") [" + HargaModal + "/" + HargaJual + "]"
                                    If Not ListProdukVoucherGame.Contains(ItemProduk) Then
                                        ListProdukVoucherGame.Add(ItemProduk)
                                        RaiseEvent UpdateProdukVoucherGame(Me)
                                    End If
                                ElseIf JenisProduk = "4" Or JenisProduk = "5" Or JenisProduk = "6" Or JenisProduk = "8" Then
                                    Dim ItemProduk As String = NamaProduk + " (" + KodeProduk + ") [" + HargaModal + "/" + HargaJual + "]"
                                    If Not ListProdukPaketInternetBlackBerry.Contains(ItemProduk) Then
                                        ListProdukPaketInternetBlackBerry.Add(ItemProduk)
                                        RaiseEvent UpdateProdukPaketData(Me)
                                    End If
                                End If
                            End If
                        Next
                    ' Code 95 uses the same fields, window and columns as code 67.
                    Case 95
                        Dim NoTrx As String = ""
                        Dim TglWkt As String = ""
                        Dim Counter As String = ""
                        Dim Nominal As String = ""
                        Dim IDSender As String = ""
                        Dim NoSender As String = ""
                        Dim Sender As String = ""
                        Dim SAwalSender As String = ""
                        Dim SAkhirSender As String = ""
                        Dim IDReceiver As String = ""
                        Dim NoReceiver As String = ""
                        Dim Receiver As String = ""
                        Dim SAwalReceiver As String = ""
                        Dim SAkhirReceiver As String = ""
                        For Each BarisPesan As String In TampungPesanYMSG
                            Dim Parameter() As String = Split(BarisPesan, Chr(3))
                            Dim NamaParameter As String = Parameter(0)
                            Select Case NamaParameter
                                Case "NoTrx"
                                    NoTrx = Parameter(1)
                                Case "TglWkt"
                                    TglWkt = Parameter(1)
                                    Dim WaktuTrx As DateTime = DateTime.ParseExact(TglWkt, "dd/MM/yy HH:mm:ss", Nothing)
                                    If DateTime.Compare(WaktuTrx, BatasBawahTanggalGridTransfer) < 0 Or DateTime.Compare(WaktuTrx, BatasAtasTanggalGridTransfer) >= 0 Then
                                        Exit Sub
                                    End If
                                Case "Counter"
                                    Counter = Parameter(1)
                                Case "Nominal"
                                    Nominal = Parameter(1)
                                Case "IDSender"
                                    IDSender = Parameter(1)
                                Case "NoSender"
                                    NoSender = Parameter(1)
                                Case "Sender"
                                    Sender = Parameter(1)
                                Case "SAwalSender"
                                    SAwalSender = Parameter(1)
                                Case "SAkhirSender"
                                    SAkhirSender = Parameter(1)
                                Case "IDReceiver"
                                    IDReceiver = Parameter(1)
                                Case "NoReceiver"
                                    NoReceiver = Parameter(1)
                                Case "Receiver"
                                    Receiver = Parameter(1)
                                Case "SAwalReceiver"
                                    SAwalReceiver = CStr(Val(Parameter(1)))
                                Case "SAkhirReceiver"
                                    SAkhirReceiver = CStr(Val(Parameter(1)))
                            End Select
                        Next
                        Dim ItemTransfer As New ListViewItem(NoTrx)
                        ItemTransfer.SubItems.Add(TglWkt)
                        ItemTransfer.SubItems.Add(Counter)
                        ItemTransfer.SubItems.Add(Format(Val(Nominal), "###,##0"))
                        ItemTransfer.SubItems.Add(NoReceiver)
                        ItemTransfer.SubItems.Add(Receiver)
                        ItemTransfer.SubItems.Add(Format(Val(SAkhirSender), "###,##0"))
                        ItemTransfer.ForeColor = Color.Green
                        RaiseEvent AddTransferListItem(Me, ItemTransfer)
                    ' Code 96 is a bill inquiry priced for the end user. The description is one
                    ' line, and the amount column is HargaEndUser instead of a total.
                    Case 96
                        ' Code 96 reads the same names as code 2 plus HargaEndUser, and builds its
                        ' row from product, customer ID, volume and that price.
                        Dim KodeProduk As String = ""
                        Dim IDPelanggan As String = ""
                        Dim NamaRek As String = ""
                        Dim SpecInfo As String = ""
                        Dim Periode As String = ""
                        Dim Tarif As String = ""
                        Dim Volume As String = ""
                        Dim NoTagihan As String = ""
                        Dim Tagihan As String = ""
                        Dim Administrasi As String = ""
                        Dim HargaEndUser As String = ""
                        Dim PotongSaldo As String = ""
                        Dim Saldo As String = ""
                        Dim KodeBayar As String = ""
                        Dim TglWkt As String = ""
                        For Each BarisPesan As String In TampungPesanYMSG
                            Dim Parameter() As String = Split(BarisPesan, Chr(3))
                            Dim NamaParameter As String = Parameter(0)
                            Select Case NamaParameter
                                Case "KodeProduk"
                                    KodeProduk = Parameter(1)
                                Case "IDPelanggan"
                                    IDPelanggan = Parameter(1)
                                Case "NamaRek"
                                    NamaRek = Parameter(1)
                                Case "Periode"
                                    Periode = Parameter(1)
                                Case "Volume"
                                    Volume = Parameter(1)
                                Case "Tarif"
                                    Tarif = Parameter(1)
                                Case "SpecInfo"
                                    SpecInfo = Parameter(1)
                                Case "NoTagihan"
                                    NoTagihan = Parameter(1)
                                Case "Tagihan"
                                    Tagihan = CStr(Val(Parameter(1)))
                                Case "Administrasi"
                                    Administrasi = CStr(Val(Parameter(1)))
                                Case "HargaEndUser"
                                    HargaEndUser = CStr(Val(Parameter(1)))
                                Case "PotongSaldo"
                                    PotongSaldo = CStr(Val(Parameter(1)))
                                Case "Saldo"
                                    Saldo = CStr(Val(Parameter(1)))
                                Case "KodeBayar"
                                    KodeBayar = Parameter(1)
                                Case "TglWkt"
                                    TglWkt = Parameter(1)
                            End Select
                        Next
                        Dim ItemTagihan As New ListViewItem(NoTagihan)
                        ' The description is the four values joined by single spaces, for example
                        ' "AB10 123456 15 52500". An absent field leaves a double space.
                        ItemTagihan.SubItems.Add(KodeProduk + " " + IDPelanggan + " " + Volume + " " + HargaEndUser)
                        ' HargaEndUser is already normalised text. Format parses it again and
                        ' groups it, so 52500 shows as "52,500" under an English culture, and an
                        ' absent price shows "0".
                        ItemTagihan.SubItems.Add(Format(Val(HargaEndUser), "###,##0"))
                        ' This row goes to the same AddPaymentListItem event as code 2, with a
                        ' shorter description and the end-user price in place of the total.
                        RaiseEvent AddPaymentListItem(Me, ItemTagihan)
                End Select
            End If
        End If
    End Sub
#End Region
#End Region
#End Region

End Class
