''' <summary>
''' A settings dialog for receipt printing that lets the user pick the paper layout, font family,
''' font colour, number of copies, printer and whether to show a print preview, and stores the
''' choices in My.Settings. Load fills the controls from the saved settings and lists the installed
''' fonts. OK builds the shared CustomFont and saves the font, paper and preview settings. The
''' guide-line button sets CurrFormulir from the chosen paper and previews PrintDocument1, whose
''' PrintPage handler draws horizontal cut lines at whole multiples of CurrFormulir.Tinggi.
''' </summary>
Public Class Kertas_Formulir

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Dim strFontFamily As String
        Dim fntSize As Single
        ' Holds Nothing when no installed font was matched or chosen in the list, and that value
        ' goes straight into the FontFamily constructor below.
        strFontFamily = cbFontFamily.SelectedItem

        ' Forms at most 6 cm wide always get 6-point text; wider ones follow the size of TextBox1
        ' on FrmTrxPulsaElektrik.
        If CurrFormulir.Lebar <= CMtoHundrethOfInch(6) Then
            fntSize = 6
        Else
            fntSize = FrmTrxPulsaElektrik.TextBox1.Font.Size
        End If
        CustomFont = New Font(New FontFamily(strFontFamily), fntSize)
        ' CShort rounds the size for storage, so 8.25 is saved as 8 while CustomFont keeps 8.25.
        My.Settings.CurrFontSize = CShort(fntSize)
        My.Settings.CustFont = strFontFamily
        ' The saved index is compared with UkuranKertas members in PrintPage and cast to
        ' UkuranKertas before GetFormulirStruk, so the combo's item order has to follow the enum's
        ' values.
        My.Settings.KertasStruk = cbKertasStruk.SelectedIndex
        My.Settings.ShowPrintPreview = chkShowPrintPreview.Checked
        My.Settings.Save()

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing by the user only hides the form and cancels the close, so this one instance and its
    ''' control values live on until it is shown again. Application exit and shutdown still close it.
    ''' </summary>
    Private Sub Kertas_Formulir_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'Tukar event menjadi hide, bukan close
        Me.Hide()
        e.Cancel = (e.CloseReason = CloseReason.UserClosing)
    End Sub

    ''' <summary>
    ''' Reads CustomFont.Name, so CustomFont must be set before the form loads.
    ''' </summary>
    Private Sub ListingFontFamily()
        'List all available fonts
        cbFontFamily.Items.Clear()

        Dim fonts() As FontFamily
        Dim fnts As New System.Drawing.Text.InstalledFontCollection()
        fonts = fnts.Families

        Dim ff As FontFamily
        For Each ff In fonts
            cbFontFamily.Items.Add(ff.Name)
            ' Only an exact, case-sensitive name match selects an item; with no match the list
            ' keeps no selection.
            If ff.Name = CustomFont.Name Then
                cbFontFamily.SelectedItem = ff.Name
            End If
        Next

    End Sub


    ''' <summary>
    ''' Load runs only the first time this instance is shown, and closing only hides the form, so
    ''' later showings keep the control values as they were left instead of rereading the settings.
    ''' </summary>
    Private Sub Kertas_Formulir_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cbKertasStruk.SelectedIndex = My.Settings.KertasStruk
        ' FontColor is stored as an ARGB integer, which is what btnPilihWarna_Click writes.
        btnPilihWarna.BackColor = Color.FromArgb(My.Settings.FontColor)
        chkShowPrintPreview.Checked = My.Settings.ShowPrintPreview
        ListingFontFamily()
    End Sub

    ''' <summary>
    ''' Draws only the cut lines, each running from x 0 to 21 cm at multiples of
    ''' CurrFormulir.Tinggi; with height T, A4_Dibagi_3 gives lines at T and 2T, which makes three
    ''' slips.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim myPen As System.Drawing.Pen = New System.Drawing.Pen(System.Drawing.Color.Black)
        Dim y2 As Single
        Dim x1, x2 As Single

        ' A paper value with no matching Case draws no lines, and the page prints blank.
        Select Case My.Settings.KertasStruk
            Case UkuranKertas.A4_Dibagi_2
                x1 = CMtoHundrethOfInch(0)
                x2 = CMtoHundrethOfInch(21)
                y2 = CurrFormulir.Tinggi
                e.Graphics.DrawLine(myPen, x1, y2, x2, y2)
            Case UkuranKertas.A4_Dibagi_3
                Dim y1Third As Single
                Dim y2Third As Single
                x1 = CMtoHundrethOfInch(0)
                x2 = CMtoHundrethOfInch(21)
                y1Third = CurrFormulir.Tinggi
                e.Graphics.DrawLine(myPen, x1, y1Third, x2, y1Third)
                x1 = CMtoHundrethOfInch(0)
                x2 = CMtoHundrethOfInch(21)
                y2Third = CurrFormulir.Tinggi * 2
                e.Graphics.DrawLine(myPen, x1, y2Third, x2, y2Third)
            Case UkuranKertas.A4_Dibagi_4
                Dim y1Fourth As Single
                Dim y2Fourth As Single
                Dim y3Fourth As Single
                x1 = CMtoHundrethOfInch(0)
                x2 = CMtoHundrethOfInch(21)
                y1Fourth = CurrFormulir.Tinggi
                e.Graphics.DrawLine(myPen, x1, y1Fourth, x2, y1Fourth)
                x1 = CMtoHundrethOfInch(0)
                x2 = CMtoHundrethOfInch(21)
                y2Fourth = CurrFormulir.Tinggi * 2
                e.Graphics.DrawLine(myPen, x1, y2Fourth, x2, y2Fourth)
                x1 = CMtoHundrethOfInch(0)
                x2 = CMtoHundrethOfInch(21)
                y3Fourth = CurrFormulir.Tinggi * 3
                e.Graphics.DrawLine(myPen, x1, y3Fourth, x2, y3Fourth)

            Case UkuranKertas.Thermal_58mm
                Dim y1Fourth As Single
                Dim y2Fourth As Single
                Dim y3Fourth As Single


                x1 = CMtoHundrethOfInch(0)
                x2 = CMtoHundrethOfInch(21)
                y1Fourth = CurrFormulir.Tinggi
                e.Graphics.DrawLine(myPen, x1, y1Fourth, x2, y1Fourth)

                x1 = CMtoHundrethOfInch(0)
                x2 = CMtoHundrethOfInch(21)
                y2Fourth = CurrFormulir.Tinggi * 2
                e.Graphics.DrawLine(myPen, x1, y2Fourth, x2, y2Fourth)

                x1 = CMtoHundrethOfInch(0)
                x2 = CMtoHundrethOfInch(21)
                y3Fourth = CurrFormulir.Tinggi * 3
                e.Graphics.DrawLine(myPen, x1, y3Fourth, x2, y3Fourth)

        End Select
        ' A new pen is made on every PrintPage call, so it is disposed at the end of each page.
        myPen.Dispose()
    End Sub

    Private Sub tbRangkap_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbRangkap.TextChanged
        ' Runs on every keystroke, so clearing the box to retype also shows the message. Only a
        ' whole number of copies that fits a Short passes.
        If Short.TryParse(tbRangkap.Text, Globalization.NumberStyles.None, Nothing, Nothing) Then
        Else
            MsgBox("Harus bilangan bulat")
        End If
    End Sub

    Private Sub btnPilihWarna_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPilihWarna.Click
        Dim rslt As DialogResult
        rslt = DlgWarna.ShowDialog()
        If rslt = Windows.Forms.DialogResult.OK Then
            btnPilihWarna.BackColor = DlgWarna.Color
            My.Settings.FontColor = DlgWarna.Color.ToArgb()
            My.Settings.Save()
            ' The old brush is disposed before it is replaced, and anything drawing with myBrush
            ' afterwards uses the new colour; this is saved whether the dialog ends with OK or
            ' Cancel.
            FrmTrxPulsaElektrik.myBrush.Dispose()
            FrmTrxPulsaElektrik.myBrush = New SolidBrush(Color.FromArgb(My.Settings.FontColor))
        End If
    End Sub

    Private Sub btnGariBantu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGariBantu.Click
        ' Saved before previewing because PrintPage reads the paper from My.Settings, not from the
        ' combo; the save holds even if the dialog is later cancelled.
        My.Settings.KertasStruk = cbKertasStruk.SelectedIndex
        My.Settings.Save()
        Dim myPageSetupDialog As PrintPreviewDialog
        Dim myPageSize As Printing.PaperSize
        Dim myPageSettings As New Printing.PageSettings

        ' PrintPage reads CurrFormulir.Tinggi, so CurrFormulir has to be set before the preview
        ' starts.
        CurrFormulir = GetFormulirStruk(CType(My.Settings.KertasStruk, UkuranKertas))

        FindFont()

        myPageSize = CurrFormulir.PAsli
        ' Thrown for any paper whose PAsli is Nothing, whichever paper was chosen, and nothing in
        ' this handler catches it.
        If myPageSize Is Nothing Then
            Throw New Exception("Oops! Can’t find Legal paper for this printer.")
        End If
        myPageSettings.PaperSize = myPageSize
        myPageSettings.Landscape = False

        myPageSetupDialog = New PrintPreviewDialog
        PrintDocument1.DefaultPageSettings = myPageSettings
        ' Val reads only the leading digits, so "3x" gives 3 and an empty box gives 0; a count
        ' above the Short range makes CShort throw.
        PrintDocument1.PrinterSettings.Copies = CShort(Val(tbRangkap.Text))

        myPageSetupDialog.BringToFront()
        ' The previous preview's controller is still on the document; it would get the pages.
        PrintDocument1.PrintController = New Printing.StandardPrintController
        myPageSetupDialog.Document = PrintDocument1
        ' The preview builds its pages by raising PrintPage on PrintDocument1.
        myPageSetupDialog.ShowDialog()
        myPageSetupDialog.Dispose()

    End Sub

    Private Sub btnPrinterSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrinterSettings.Click
        Dim rslt As DialogResult

        rslt = FEP.PrintDialog.ShowDialog()
        If rslt = Windows.Forms.DialogResult.OK Then
            ' Saved at once, whether the dialog later ends with OK or Cancel. Mono reports Duplex 0
            ' for a printer without duplex, a value the settings file cannot store.
            If Not [Enum].IsDefined(GetType(Printing.Duplex), FEP.PrintDialog.PrinterSettings.Duplex) Then FEP.PrintDialog.PrinterSettings.Duplex = Printing.Duplex.Default
            My.Settings.myPrinterSettings = FEP.PrintDialog.PrinterSettings
            My.Settings.Save()
        End If
    End Sub

    ''' <summary>
    ''' The checkbox value is saved only by OK_Button_Click; this handler does nothing.
    ''' </summary>
    Private Sub chkShowPrintPreview_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowPrintPreview.CheckedChanged

    End Sub

End Class
