''' <summary>
''' Edits the selling prices held in the shared product table FEP.TableProduk, showing the products
''' of the kind chosen in cbJenisProduk in the list view LVHarga. Each row is coloured green when
''' its cost price is at most its selling price and red otherwise. Load and the combo's change
''' handler fill the list the same way. For Token PLN they also add a nominal column and an admin
''' fee column, and for every other kind they remove those columns. The context menu writes a new
''' selling price, or for Token PLN a new admin fee from which the price is derived, back into the
''' table row, then rebuilds the matching FEP product list and the product combo on the form that
''' sells that kind. Saving stores the whole table as XML in My.Settings.xmlProduk, and the server
''' option empties everything before asking FEP for a fresh list.
''' </summary>
Public Class FrmHargaJualFee


    ''' <summary>
    ''' The members take the values 0 to 4 and are compared with cbJenisProduk.SelectedIndex, so
    ''' their order must match the order of the combo's items.
    ''' </summary>
    Public Enum ProdukType
        PulsaElektrik
        PaketDataDanBlackBerry
        PLNPrabayar
        Pembayaran
        VoucherGame
    End Enum
    Public Produk As ProdukType
    


    ''' <summary>
    ''' Fills the list for whatever kind is already selected, the same way the change handler does,
    ''' but it leaves the column 3 header as it is. If SelectedIndex is -1, no case matches and the
    ''' list keeps its current items.
    ''' </summary>
    Private Sub FrmHargaJualFee_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ''tampilkan daftar harga berdasarkan jenis produk
        Select Case Me.cbJenisProduk.SelectedIndex

            Case ProdukType.PulsaElektrik
                Me.LVHarga.Items.Clear()
                HapusTabelToken()
                ' Rows with JENIS 0 form this kind; the other cases use 4, 5 or 6, then 1, then 2.
                Dim rows As DataRow() = FEP.TableProduk.Select("JENIS=0")
                Dim index As Integer = 0
                ' Items(index) addresses the item just added only because the list was cleared
                ' first, so index and the item count move together.
                For Each row As DataRow In rows
                    'tabel harga jual
                    Me.LVHarga.Items.Add(row("KODEPRODUK"))
                    Me.LVHarga.Items(index).SubItems.Add(row("NAMAPRODUK"))
                    Me.LVHarga.Items(index).SubItems.Add(row("HARGAMODAL"))
                    Me.LVHarga.Items(index).SubItems.Add(row("HARGAJUAL"))
                    ' The comparison is made on the raw column values. Equal cost and selling
                    ' prices count as green.
                    If row("HARGAMODAL") <= row("HARGAJUAL") Then
                        Me.LVHarga.Items(index).ForeColor = Color.Green
                    Else
                        Me.LVHarga.Items(index).ForeColor = Color.Red
                    End If
                    index += 1
                Next


            Case ProdukType.PaketDataDanBlackBerry
                Me.LVHarga.Items.Clear()
                HapusTabelToken()
                Dim rows As DataRow() = FEP.TableProduk.Select("JENIS=4 OR JENIS=5 OR JENIS=6")
                Dim index As Integer = 0
                For Each row As DataRow In rows
                    'tabel harga jual
                    Me.LVHarga.Items.Add(row("KODEPRODUK"))
                    Me.LVHarga.Items(index).SubItems.Add(row("NAMAPRODUK"))
                    Me.LVHarga.Items(index).SubItems.Add(row("HARGAMODAL"))
                    Me.LVHarga.Items(index).SubItems.Add(row("HARGAJUAL"))
                    If row("HARGAMODAL") <= row("HARGAJUAL") Then
                        Me.LVHarga.Items(index).ForeColor = Color.Green
                    Else
                        Me.LVHarga.Items(index).ForeColor = Color.Red
                    End If
                    index += 1
                Next

            Case ProdukType.PLNPrabayar
                Me.LVHarga.Items.Clear()
                ' The menu that opens the form selects Token PLN before Show, so
                ' cbJenisProduk_SelectedIndexChanged has added the token columns already.
                If LVHarga.Columns("Nominal") Is Nothing Then TambahTabelToken()
                ' The rows carry the nominal (sub item 4) and the admin fee (sub item 5) as
                ' cbJenisProduk_SelectedIndexChanged gives them.
                Dim rows As DataRow() = FEP.TableProduk.Select("JENIS=1")
                Dim index As Integer = 0
                For Each row As DataRow In rows
                    'tabel harga jual
                    Me.LVHarga.Items.Add(row("KODEPRODUK"))
                    Me.LVHarga.Items(index).SubItems.Add(row("NAMAPRODUK"))
                    Me.LVHarga.Items(index).SubItems.Add(row("HARGAMODAL"))
                    Me.LVHarga.Items(index).SubItems.Add(row("HARGAJUAL"))
                    ' Sub item 4 holds the nominal: the text before the first "(" of the
                    ' ProdukTokenPLN entry at the index FEP finds for this product code.
                    Me.LVHarga.Items(index).SubItems.Add(ProdukTokenPLN(FEP.GetIndeksKodeProdukTerdaftarDalamTokenPLN(row("KODEPRODUK"))).Split("(")(0))
                    ' Sub item 5 holds the admin fee, the selling price minus the nominal. For
                    ' example, a price of 21500 with a nominal text of "20000 " gives 1500, since
                    ' Val ignores the trailing space.
                    Me.LVHarga.Items(index).SubItems.Add(row("HARGAJUAL") - Val(ProdukTokenPLN(FEP.GetIndeksKodeProdukTerdaftarDalamTokenPLN(row("KODEPRODUK"))).Split("(")(0)))
                    If row("HARGAMODAL") <= row("HARGAJUAL") Then
                        Me.LVHarga.Items(index).ForeColor = Color.Green
                    Else
                        Me.LVHarga.Items(index).ForeColor = Color.Red
                    End If
                    index += 1
                Next


            ' No rows are loaded for this kind, so the list stays empty.
            Case ProdukType.Pembayaran
                Me.LVHarga.Items.Clear()
                HapusTabelToken()


            Case ProdukType.VoucherGame
                Me.LVHarga.Items.Clear()
                HapusTabelToken()
                Dim rows As DataRow() = FEP.TableProduk.Select("JENIS=2")
                Dim index As Integer = 0
                For Each row As DataRow In rows
                    'tabel harga jual
                    Me.LVHarga.Items.Add(row("KODEPRODUK"))
                    Me.LVHarga.Items(index).SubItems.Add(row("NAMAPRODUK"))
                    Me.LVHarga.Items(index).SubItems.Add(row("HARGAMODAL"))
                    Me.LVHarga.Items(index).SubItems.Add(row("HARGAJUAL"))
                    If row("HARGAMODAL") <= row("HARGAJUAL") Then
                        Me.LVHarga.Items(index).ForeColor = Color.Green
                    Else
                        Me.LVHarga.Items(index).ForeColor = Color.Red
                    End If
                    index += 1
                Next

        End Select

    End Sub


    ''' <summary>
    ''' The two columns are keyed "Nominal" and "Biaya Admin" and placed at display positions 3 and
    ''' 4. Their data still lives in sub items 4 and 5, which the fill code and the edit handler
    ''' index directly. Load checks for the "Nominal" key before calling this.
    ''' </summary>
    Private Sub TambahTabelToken()
        LVHarga.Columns.Add("Nominal", "Nominal", 100, HorizontalAlignment.Left, "Nominal").DisplayIndex = 3
        ' The nominal and fee columns hold numbers, so their text is aligned right.
        LVHarga.Columns("Nominal").TextAlign = HorizontalAlignment.Right
        LVHarga.Columns.Add("Biaya Admin", "Biaya Admin", 100, HorizontalAlignment.Left, "Biaya Admin").DisplayIndex = 4
        LVHarga.Columns("Biaya Admin").TextAlign = HorizontalAlignment.Right
    End Sub


    ''' <summary>
    ''' Puts the list view back to the column set used by non-token kinds. Each column is checked
    ''' and removed on its own.
    ''' </summary>
    Private Sub HapusTabelToken()
        If Not LVHarga.Columns("Nominal") Is Nothing Then
            ' RemoveByKey takes the column out of the ListView; under Mono, disposing a
            ' ColumnHeader leaves it there. The Nothing checks let this run when the token columns
            ' were never added.
            LVHarga.Columns.RemoveByKey("Nominal")
        End If


        If Not LVHarga.Columns("Biaya Admin") Is Nothing Then
            LVHarga.Columns.RemoveByKey("Biaya Admin")
        End If
    End Sub


    ''' <summary>
    ''' Serialises every row of FEP.TableProduk, of all kinds and not only the ones on screen, to
    ''' XML text. The text is read before the Using block disposes the writer.
    ''' </summary>
    Private Function WriteTableProduktoXML() As String
        Dim result As String = String.Empty
        Using writer As System.IO.TextWriter = New System.IO.StringWriter
            FEP.TableProduk.WriteXml(writer)
            result = writer.ToString
        End Using
        Return result
    End Function


    ''' <summary>
    ''' Only FEP.TableProduk is saved. Price edits reach it through the context menu handler, not
    ''' through the list view.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        'Simpan harga
        My.Settings.xmlProduk = WriteTableProduktoXML()
        My.Settings.Save()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub CMSHargaPulsaElektrik_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles CMSHargaPulsaElektrik.Opening
        ' The menu opens only when a row is selected, and the edit handler depends on that when it
        ' reads SelectedItems(0).
        If Me.LVHarga.SelectedItems.Count > 0 Then
        Else
            e.Cancel = True 'batalkan popup context menu
        End If
    End Sub

    ''' <summary>
    ''' Chooses the branch by the combo's text rather than its index. Token PLN edits the admin fee,
    ''' and every other kind edits the selling price directly.
    ''' </summary>
    Private Sub SetHargaPulsaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetHargaPulsaToolStripMenuItem.Click


        If Me.cbJenisProduk.Text = "Token PLN" Then

            ' The prompt is filled with the current admin fee from sub item 5.
            Dim biaya_admin As String = InputBox("Masukkan biaya administrasi " & Me.LVHarga.SelectedItems.Item(0).Text & ": ", "", Me.LVHarga.SelectedItems(0).SubItems(5).Text)
            ' A cancelled prompt returns an empty string, which is not numeric, so nothing
            ' changes. The same holds for any non-numeric entry.
            If IsNumeric(biaya_admin) Then
                Me.LVHarga.SelectedItems(0).SubItems(5).Text = biaya_admin

                ' The new selling price is the admin fee plus the nominal. For example, a fee of
                ' "2000" with a nominal of "20000 " gives 22000, which is shown in sub item 3.
                Dim hargajual As String = Val(biaya_admin) + Val(Me.LVHarga.SelectedItems(0).SubItems(4).Text)
                Me.LVHarga.SelectedItems(0).SubItems(3).Text = hargajual
                ' The table row is found by matching KODEPRODUK to the selected item's text, and
                ' its HARGAJUAL receives the numeric value.
                FEP.TableProduk.Select("KODEPRODUK='" & Me.LVHarga.SelectedItems(0).Text & "'")(0)("HARGAJUAL") = Val(hargajual)

                ' The row is looked up again after the write, so the text built below carries the
                ' updated HARGAJUAL.
                Dim row As DataRow = FEP.TableProduk.Select("KODEPRODUK='" & Me.LVHarga.SelectedItems(0).Text & "'")(0)
                ' Builds the product text as name, code in parentheses, then cost/price in
                ' brackets. For example, name "Token 20", code "P20", cost 20500 and price 22000
                ' give "Token 20 (P20) [20500/22000]".
                Dim ProdukToken As String = row.Item("NAMAPRODUK") & " (" & row.Item("KODEPRODUK") & ") [" & row.Item("HARGAMODAL") & "/" & row.Item("HARGAJUAL") & "]"


                ''update produk token dan daftar harga di fitur token pln
                For i As Integer = 0 To FEP.ListProdukTokenPLN.Count - 1
                    ' Entries are matched by the "(code)" substring, and every entry that contains
                    ' it is replaced.
                    If FEP.ListProdukTokenPLN(i).Contains("(" & row.Item("KODEPRODUK") & ")") Then
                        FEP.ListProdukTokenPLN(i) = ProdukToken
                    End If
                Next
                ' The product combo on the ListrikPrabayar form is rebuilt from the updated list
                ' so that it shows the new price.
                ListrikPrabayar.cbProduk.Items.Clear()
                ListrikPrabayar.cbProduk.Items.AddRange(FEP.ListProdukTokenPLN.ToArray)


                row = Nothing
            End If

        Else

            ' The prompt is filled with the current selling price from sub item 3. As in the token
            ' branch, non-numeric or cancelled input changes nothing.
            Dim InputHargaJual As String = InputBox("Masukkan harga jual " & Me.LVHarga.SelectedItems.Item(0).Text & ": ", "", Me.LVHarga.SelectedItems(0).SubItems(3).Text)
            If IsNumeric(InputHargaJual) Then
                Me.LVHarga.SelectedItems(0).SubItems(3).Text = InputHargaJual
                ' Only HARGAJUAL changes, and the figure typed in is stored through Val.
                FEP.TableProduk.Select("KODEPRODUK='" & Me.LVHarga.SelectedItems(0).Text & "'")(0)("HARGAJUAL") = Val(InputHargaJual)


                Dim row As DataRow = FEP.TableProduk.Select("KODEPRODUK='" & Me.LVHarga.SelectedItems(0).Text & "'")(0)
                Dim ProdukToken As String = row.Item("NAMAPRODUK") & " (" & row.Item("KODEPRODUK") & ") [" & row.Item("HARGAMODAL") & "/" & row.Item("HARGAJUAL") & "]"

                ' The combo text decides which FEP list and which product combo to refresh.
                ' Pembayaran has no case here, and its list view is empty anyway.
                Select Case Me.cbJenisProduk.Text
                    Case "Pulsa Elektrik"

                        ''update produk token dan daftar harga pulsa di fitur pulsa elektrik berdasarkan kode produk
                        For i As Integer = 0 To FEP.ListProdukPulsaReguler.Count - 1
                            If FEP.ListProdukPulsaReguler(i).Contains("(" & row.Item("KODEPRODUK") & ")") Then
                                FEP.ListProdukPulsaReguler(i) = ProdukToken
                            End If
                        Next
                        PulsaElektrik.cbProduk.Items.Clear()
                        PulsaElektrik.cbProduk.Items.AddRange(FEP.ListProdukPulsaReguler.ToArray)
                    Case "Paket Data dan BlackBerry"
                        ''update produk token dan daftar harga pulsa di fitur paket data dan bb berdasarkan kode produk
                        For i As Integer = 0 To FEP.ListProdukPaketInternetBlackBerry.Count - 1
                            If FEP.ListProdukPaketInternetBlackBerry(i).Contains("(" & row.Item("KODEPRODUK") & ")") Then
                                FEP.ListProdukPaketInternetBlackBerry(i) = ProdukToken
                            End If
                        Next
                        PaketData.cbProduk.Items.Clear()
                        PaketData.cbProduk.Items.AddRange(FEP.ListProdukPaketInternetBlackBerry.ToArray)
                    Case "Voucher Game"
                        ''update produk token dan daftar harga pulsa di fitur voucher game berdasarkan kode produk
                        For i As Integer = 0 To FEP.ListProdukVoucherGame.Count - 1
                            If FEP.ListProdukVoucherGame(i).Contains("(" & row.Item("KODEPRODUK") & ")") Then
                                FEP.ListProdukVoucherGame(i) = ProdukToken
                            End If
                        Next
                        VoucherGame.cbProduk.Items.Clear()
                        VoucherGame.cbProduk.Items.AddRange(FEP.ListProdukVoucherGame.ToArray)
                End Select

                row = Nothing
            Else

            End If

        End If


    End Sub

    ''' <summary>
    ''' Reloads the list whenever the kind changes. It also sets the column 3 header, which reads
    ''' "Biaya Admin" for Pembayaran and "Harga Jual" for every other kind.
    ''' </summary>
    Private Sub cbJenisProduk_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbJenisProduk.SelectedIndexChanged

        ''tampilkan daftar harga berdasarkan jenis produk
        Select Case Me.cbJenisProduk.SelectedIndex

            Case ProdukType.PulsaElektrik
                Me.LVHarga.Columns(3).Text = "Harga Jual"
                Me.LVHarga.Items.Clear()
                HapusTabelToken()
                Dim rows As DataRow() = FEP.TableProduk.Select("JENIS=0")
                Dim index As Integer = 0
                For Each row As DataRow In rows
                    'tabel harga jual
                    Me.LVHarga.Items.Add(row("KODEPRODUK"))
                    Me.LVHarga.Items(index).SubItems.Add(row("NAMAPRODUK"))
                    Me.LVHarga.Items(index).SubItems.Add(row("HARGAMODAL"))
                    Me.LVHarga.Items(index).SubItems.Add(row("HARGAJUAL"))
                    If row("HARGAMODAL") <= row("HARGAJUAL") Then
                        Me.LVHarga.Items(index).ForeColor = Color.Green
                    Else
                        Me.LVHarga.Items(index).ForeColor = Color.Red
                    End If
                    index += 1
                Next


            Case ProdukType.PaketDataDanBlackBerry
                Me.LVHarga.Columns(3).Text = "Harga Jual"
                Me.LVHarga.Items.Clear()
                HapusTabelToken()
                Dim rows As DataRow() = FEP.TableProduk.Select("JENIS=4 OR JENIS=5 OR JENIS=6")
                Dim index As Integer = 0
                For Each row As DataRow In rows
                    'tabel harga jual
                    Me.LVHarga.Items.Add(row("KODEPRODUK"))
                    Me.LVHarga.Items(index).SubItems.Add(row("NAMAPRODUK"))
                    Me.LVHarga.Items(index).SubItems.Add(row("HARGAMODAL"))
                    Me.LVHarga.Items(index).SubItems.Add(row("HARGAJUAL"))
                    If row("HARGAMODAL") <= row("HARGAJUAL") Then
                        Me.LVHarga.Items(index).ForeColor = Color.Green
                    Else
                        Me.LVHarga.Items(index).ForeColor = Color.Red
                    End If
                    index += 1
                Next

            Case ProdukType.PLNPrabayar
                Me.LVHarga.Columns(3).Text = "Harga Jual"
                Me.LVHarga.Items.Clear()
                ' The columns are added here without the key check Load uses. Every other case
                ' removes them, and picking the same index again does not raise this event.
                TambahTabelToken()
                Dim rows As DataRow() = FEP.TableProduk.Select("JENIS=1")
                Dim index As Integer = 0
                For Each row As DataRow In rows
                    'tabel harga jual
                    Me.LVHarga.Items.Add(row("KODEPRODUK"))
                    Me.LVHarga.Items(index).SubItems.Add(row("NAMAPRODUK"))
                    Me.LVHarga.Items(index).SubItems.Add(row("HARGAMODAL"))
                    Me.LVHarga.Items(index).SubItems.Add(row("HARGAJUAL"))
                    Me.LVHarga.Items(index).SubItems.Add(ProdukTokenPLN(FEP.GetIndeksKodeProdukTerdaftarDalamTokenPLN(row("KODEPRODUK"))).Split("(")(0)) 'sub item nominal (indeks 4)
                    ' Sub item 5 is the admin fee, derived as in Load: the selling price minus the
                    ' nominal.
                    Me.LVHarga.Items(index).SubItems.Add(row("HARGAJUAL") - Val(ProdukTokenPLN(FEP.GetIndeksKodeProdukTerdaftarDalamTokenPLN(row("KODEPRODUK"))).Split("(")(0)))
                    If row("HARGAMODAL") <= row("HARGAJUAL") Then
                        Me.LVHarga.Items(index).ForeColor = Color.Green
                    Else
                        Me.LVHarga.Items(index).ForeColor = Color.Red
                    End If
                    index += 1
                Next


            Case ProdukType.Pembayaran
                ' Column 3 is relabelled for payments, and no rows are loaded for this kind.
                Me.LVHarga.Columns(3).Text = "Biaya Admin"
                Me.LVHarga.Items.Clear()
                HapusTabelToken()

            Case ProdukType.VoucherGame
                Me.LVHarga.Columns(3).Text = "Harga Jual"
                Me.LVHarga.Items.Clear()
                HapusTabelToken()


                Dim rows As DataRow() = FEP.TableProduk.Select("JENIS=2")
                Dim index As Integer = 0
                For Each row As DataRow In rows
                    'tabel harga jual
                    Me.LVHarga.Items.Add(row("KODEPRODUK"))
                    Me.LVHarga.Items(index).SubItems.Add(row("NAMAPRODUK"))
                    Me.LVHarga.Items(index).SubItems.Add(row("HARGAMODAL"))
                    Me.LVHarga.Items(index).SubItems.Add(row("HARGAJUAL"))
                    If row("HARGAMODAL") <= row("HARGAJUAL") Then
                        Me.LVHarga.Items(index).ForeColor = Color.Green
                    Else
                        Me.LVHarga.Items(index).ForeColor = Color.Red
                    End If
                    index += 1
                Next

        End Select


    End Sub

    Private Sub DGHarga_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)


    End Sub

    Private Sub AmbilDaftarHargaMenurutServerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AmbilDaftarHargaMenurutServerToolStripMenuItem.Click
        ' Nothing is touched unless the user answers Yes.
        Dim confirmaction As MsgBoxResult = MsgBox("Action ini akan menghapus daftar harga Anda kemudian menggantikannya dengan daftar harga menurut server (harga modal dan harga jual rekomendasi). Apakah Anda akan melanjutkan?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo)
        If confirmaction = MsgBoxResult.Yes Then
            ''reset datatable
            My.Settings.xmlProduk = ""
            My.Settings.Save()

            ' The table, the list view, every product list and every product combo are emptied
            ' before the request, so the server's answer (code 90) fills them anew.
            FEP.TableProduk.Rows.Clear()
            Me.LVHarga.Items.Clear()
            FEP.ListProdukPulsaReguler.Clear()
            FEP.ListProdukTokenPLN.Clear()
            FEP.ListProdukVoucherGame.Clear()
            FEP.ListProdukPaketInternetBlackBerry.Clear()

            PulsaElektrik.cbProduk.Items.Clear()
            ListrikPrabayar.cbProduk.Items.Clear()
            VoucherGame.cbProduk.Items.Clear()
            PaketData.cbProduk.Items.Clear()

            FEP.SendRequestForInfoProduk()
        Else
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Does the same as the Save button: it writes the current FEP.TableProduk as XML into the
    ''' settings and saves them.
    ''' </summary>
    Private Sub SimpanDaftarHargaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpanDaftarHargaToolStripMenuItem.Click
        My.Settings.xmlProduk = WriteTableProduktoXML()
        My.Settings.Save()
    End Sub
End Class
