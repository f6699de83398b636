''' <summary>
''' Drives the selling-price screen FrmHargaJualFee of the running application through its menus. It
''' checks what the list view shows for each product type. It follows how setting one price reaches
''' the product combos of the purchase forms and the saved xmlProduk setting. It also checks how
''' fetching prices from the server replaces local ones. Kolom and Baris read the list view's
''' headers and cells as strings, and IsiInput answers the input box that a price change opens.
''' Tests that use the session call PastikanXMPP first and close the price form at their end.
''' </summary>
<Collection("Aplikasi")>
Public Class UjiHarga
    ' The column headers in the order the screen shows them.
    Private Function Kolom() As String()
        ' Sorting by DisplayIndex gives the left-to-right order on screen rather than the
        ' collection order. The result is compared as a whole array, so an extra or missing column
        ' fails the assert.
        Return Ui(Function() Forms.FrmHargaJualFee.LVHarga.Columns.Cast(Of ColumnHeader)().OrderBy(Function(c) c.DisplayIndex).Select(Function(c) c.Text).ToArray())
    End Function

    ''' <summary>
    ''' Each row becomes an array whose element 0 is the item text (the product code) followed by
    ''' the other cells, so b(3) in the tests is the fourth visible cell. With no items the outer
    ''' array is empty.
    ''' </summary>
    Private Function Baris() As String()()
        Return Ui(Function() Forms.FrmHargaJualFee.LVHarga.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text).ToArray()).ToArray())
    End Function

    ''' <summary>
    ''' Answers the input box of Interaction.InputBox with the given text.
    ''' </summary>
    Private Sub IsiInput(ByVal teks As String)
        ' The input box is taken to be the first visible form whose type is exactly Form, which
        ' rules out the application's own derived forms, and which holds a TextBox.
        Dim kotak As Func(Of Form) = Function() Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.GetType() Is GetType(Form) AndAlso f.Controls.OfType(Of TextBox)().Any())
        ' kotak is a function, so each check searches OpenForms again and finds the box once it
        ' has opened.
        Tunggu(Function() kotak() IsNot Nothing, "the input box")
        Ui(Sub()
               Dim f As Form = kotak()
               f.Controls.OfType(Of TextBox)().First().Text = teks
               ' The '&' is stripped because a mnemonic ampersand may sit in the caption. First
               ' throws if the box has no OK button.
               f.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "OK").PerformClick()
           End Sub)
    End Sub

    <Fact>
    Public Sub MenuHargaJual_MembukaDaftarJenisProduknya()
        PastikanXMPP()
        ' The PLN prepaid menu opens the form on the 'Token PLN' type, whose six token codes and
        ' six-column layout (with Nominal and Biaya Admin) differ from other types.
        Ui(Sub() Aplikasi.FEP.PLNPrabayarToolStripMenuItem.PerformClick())
        Assert.Equal("Token PLN", Ui(Function() Forms.FrmHargaJualFee.cbJenisProduk.Text))
        Assert.Equal({"PLN20", "PLN50", "PLN100", "PLN200", "PLN500", "PLN1000"}, Baris().Select(Function(b) b(0)).ToArray())
        Assert.Equal({"Kode Produk", "Keterangan", "Modal", "Nominal", "Biaya Admin", "Harga Jual"}, Kolom())
        ' Switching the type combo to index 0 rebuilds the columns without Nominal and Biaya
        ' Admin. SA10 then shows Modal 10450 in cell 2 and Harga Jual 11500 in cell 3.
        Ui(Sub() Forms.FrmHargaJualFee.cbJenisProduk.SelectedIndex = 0)
        Assert.Equal({"Kode Produk", "Keterangan", "Modal", "Harga Jual"}, Kolom())
        Assert.Contains(Baris(), Function(b) b(0) = "SA10" AndAlso b(2) = "10450" AndAlso b(3) = "11500")
        Ui(Sub() Aplikasi.FEP.VoucherGameOnlineToolStripMenuItem.PerformClick())
        Assert.Equal({"GR10", "GG10"}, Baris().Select(Function(b) b(0)).ToArray())
        Ui(Sub() Aplikasi.FEP.PembayaranToolStripMenuItem.PerformClick())
        ' For the payment type the fourth column is Biaya Admin and the list is empty. The count
        ' is made a string so the three values compare as one array.
        Assert.Equal({"Pembayaran Online", "Biaya Admin", "0"}, Ui(Function() {Forms.FrmHargaJualFee.cbJenisProduk.Text, Forms.FrmHargaJualFee.LVHarga.Columns(3).Text, CStr(Forms.FrmHargaJualFee.LVHarga.Items.Count)}))
        Ui(Sub() Forms.FrmHargaJualFee.Close())
    End Sub

    <Fact>
    Public Sub SetHarga_MengubahDaftarProdukDanDisimpan()
        PastikanXMPP()
        Ui(Sub() Aplikasi.FEP.PulsaElektrikToolStripMenuItem.PerformClick())
        ' Selection and click go through Klik because the click opens an input box, which IsiInput
        ' answers next.
        Klik(Sub()
                 Forms.FrmHargaJualFee.LVHarga.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "T10").Selected = True
                 Forms.FrmHargaJualFee.SetHargaPulsaToolStripMenuItem.PerformClick()
             End Sub)
        IsiInput("13000")
        ' Combo entries read 'name (code) [cost/price]', so the new 13000 price appears next to
        ' the unchanged 10300 cost.
        Tunggu(Function() Forms.PulsaElektrik.cbProduk.Items.Contains("Tri 10000 (T10) [10300/13000]"), "the new price in the product list")
        Assert.Contains(Baris(), Function(b) b(0) = "T10" AndAlso b(3) = "13000")
        Ui(Sub() Forms.FrmHargaJualFee.btnSave.PerformClick())
        ' Reload rereads the stored settings, so the check below sees what Save wrote.
        Ui(Sub() LanneMex.My.MySettings.Default.Reload())
        ' Columns added by name only are of type String, so HARGAJUAL is compared as the string
        ' "13000". The table name PRODUK and the two columns give ReadXml a shape to fill from the
        ' saved xmlProduk text.
        Dim tabel As New System.Data.DataTable("PRODUK")
        tabel.Columns.Add("KODEPRODUK")
        tabel.Columns.Add("HARGAJUAL")
        tabel.ReadXml(New IO.StringReader(Ui(Function() LanneMex.My.MySettings.Default.xmlProduk)))
        Assert.Equal("13000", tabel.Select("KODEPRODUK='T10'")(0)("HARGAJUAL"))
        ' Save leaves the form open; Cancel closes it.
        Dim formHarga As FrmHargaJualFee = Ui(Function() Forms.FrmHargaJualFee)
        ' The form is held in formHarga so that Visible is read from this same instance after
        ' Cancel.
        Ui(Sub() formHarga.btnCancel.PerformClick())
        Assert.False(Ui(Function() formHarga.Visible))
    End Sub

    <Fact>
    Public Sub SetBiayaAdminToken_HargaJualNominalDitambahBiaya()
        PastikanXMPP()
        Ui(Sub() Aplikasi.FEP.PLNPrabayarToolStripMenuItem.PerformClick())
        Klik(Sub()
                 Forms.FrmHargaJualFee.LVHarga.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "PLN200").Selected = True
                 Forms.FrmHargaJualFee.SetHargaPulsaToolStripMenuItem.PerformClick()
             End Sub)
        IsiInput("3000")
        ' PLN200 has nominal 200000 and cost 200500. An admin fee of 3000 gives a selling price of
        ' 200000 + 3000 = 203000, shown as [200500/203000] in the combo.
        Tunggu(Function() Forms.ListrikPrabayar.cbProduk.Items.Contains("Token PLN 200.000 (PLN200) [200500/203000]"), "the new token price")
        ' Cell 3 is the selling price, cell 4 the nominal and cell 5 the fee.
        Assert.Contains(Baris(), Function(b) b(0) = "PLN200" AndAlso b(3) = "203000" AndAlso b(4) = "200000" AndAlso b(5) = "3000")
        Ui(Sub() Forms.FrmHargaJualFee.Close())
    End Sub

    <Fact>
    Public Sub AmbilDaftarHargaServer_MengisiUlangTabelProduk()
        PastikanXMPP()
        Ui(Sub()
               Aplikasi.FEP.PulsaElektrikToolStripMenuItem.PerformClick()
               ' XR10's price is set to 99999 in the in-memory table so that the server fetch can
               ' be seen replacing it with 12000.
               Aplikasi.FEP.TableProduk.Select("KODEPRODUK='XR10'")(0)("HARGAJUAL") = 99999
           End Sub)
        ' Klik is used because the menu item raises a confirmation box, which Jawab answers with
        ' Yes and returns its text.
        Klik(Sub() Forms.FrmHargaJualFee.AmbilDaftarHargaMenurutServerToolStripMenuItem.PerformClick())
        Assert.StartsWith("Action ini akan menghapus daftar harga Anda", Jawab("Yes"))
        Tunggu(Function() Aplikasi.FEP.TableProduk.Select("KODEPRODUK='XR10' AND HARGAJUAL=12000").Length = 1, "the server's price")
        ' After the server fetch the saved xmlProduk setting is empty.
        Assert.Equal("", Ui(Function() LanneMex.My.MySettings.Default.xmlProduk))
        ' Both purchase combos are rebuilt: XR10 carries the server's 12000, and the PLN prepaid
        ' combo holds its six tokens.
        Tunggu(Function() Forms.PulsaElektrik.cbProduk.Items.Contains("XL 10000 (XR10) [10800/12000]") AndAlso Forms.ListrikPrabayar.cbProduk.Items.Count = 6, "the product combos filled anew")
        Ui(Sub() Forms.FrmHargaJualFee.Close())
    End Sub
End Class
