''' <summary>
''' Checks what the main window's startup leaves behind: the product table's five columns in order,
''' the purchase form as MDI child with one control in Panel3, a clock label that advances and shows
''' today's date as d-M-yyyy, and a running text that keeps changing.
''' </summary>
<Collection("Aplikasi")>
Public Class UjiMulai
    <Fact>
    Public Sub FEP_Load_MenyiapkanTabelProdukDanFormulirPembelian()
        Dim kolom As String() = Ui(Function() Aplikasi.FEP.TableProduk.Columns.Cast(Of System.Data.DataColumn)().Select(Function(k) k.ColumnName).ToArray())
        Assert.Equal({"KODEPRODUK", "JENIS", "NAMAPRODUK", "HARGAMODAL", "HARGAJUAL"}, kolom)
        Assert.True(Ui(Function() Forms.FrmTrxPulsaElektrik.Panel3.Controls.Count = 1 AndAlso Forms.FrmTrxPulsaElektrik.MdiParent Is Aplikasi.FEP))
        Dim jam As String = Ui(Function() Aplikasi.FEP.TSTimeLbl.Text)
        Tunggu(Function() Aplikasi.FEP.TSTimeLbl.Text <> jam AndAlso Aplikasi.FEP.TSTimeLbl.Text.Contains(Format(Now, "d-M-yyyy")), "the clock")
        Dim teks As String = Ui(Function() Aplikasi.FEP.tbRunningText.Text)
        Tunggu(Function() Aplikasi.FEP.tbRunningText.Text <> teks, "the running text")
    End Sub
End Class
