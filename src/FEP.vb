' Holds the main window's declared state: the menu items, buttons, tab page, timers and toolbar
' that the form's designer code builds, plus shared data that other code reads and writes through
' public members. An XMPP identity is created from application settings when the form is
' constructed. Date ranges for the transaction and transfer grids start at the current day, and
' the per-category product lists start empty. Several events let the form announce product-list
' updates and new transaction, transfer and payment entries to subscribers. Disposal releases the
' designer's component container before the base form cleans up.
Imports System.Drawing.Printing
Imports System.Collections.Generic
Imports System.ComponentModel
Imports Winsock_Control



<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FEP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Field initializers such as JID_ and the date bounds run before InitializeComponent, so those
    ''' values already exist when the controls are built.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally ensures the base form is disposed even if disposing the component container
        ' throws.
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents VoucherPulsaFisikToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VoucherGameOnlineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PLNPrabayarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PembayaranToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSFormulir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckForToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents TabTransaksi As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents btnPaketData As System.Windows.Forms.Button
    Friend WithEvents btnTagihanRekening As System.Windows.Forms.Button
    Friend WithEvents btnVoucherGame As System.Windows.Forms.Button
    Friend WithEvents btnListrikPrabayar As System.Windows.Forms.Button
    Friend WithEvents btnPulsaElektrik As System.Windows.Forms.Button
    Friend WithEvents SaldoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSSaldo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents XMPPJabberToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents YahooMessangerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnTranfer As System.Windows.Forms.Button
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents TimerRunningText As System.Windows.Forms.Timer
    Friend WithEvents tbRunningText As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents PrintDialog As System.Windows.Forms.PrintDialog

    Public strJid As String = ""

    ''' <summary>
    ''' The address is parsed once from the saved JID setting when the form is created; later
    ''' changes to that setting do not reach this instance.
    ''' </summary>
    Public JID_ As New agsXMPP.Jid(My.Settings.JID)

    Public JPassword As String = ""

    Public TableProduk As System.Data.DataTable

    Public Center As agsXMPP.Jid

    ''' <summary>
    ''' DateSerial drops the time of day, so at 14:30 the lower bound is that day's midnight and the
    ''' upper bound, 24 hours later, is the next midnight. Both bounds are fixed when the form is
    ''' created.
    ''' </summary>
    Public Property BatasBawahTanggalGridTransaksi As Date = DateSerial(Now.Year, Now.Month, Now.Day)

    Public Property BatasAtasTanggalGridTransaksi As Date = DateSerial(Now.Year, Now.Month, Now.Day).AddHours(24)

    Public Property BatasBawahTanggalGridTransfer As Date = DateSerial(Now.Year, Now.Month, Now.Day)

    Public Property BatasAtasTanggalGridTransfer As Date = DateSerial(Now.Year, Now.Month, Now.Day).AddHours(24)

    Public WithEvents YMSG_ As New YMSG2

    Public Event UpdateProdukPulsaElektrik As UpdateProdukPulsaElektrikEventHandler

    Public Event UpdateProdukTokenPLN As UpdateProdukTokenPLNEventHandler

    Public Event UpdateProdukPaketData As UpdateProdukPaketDataEventHandler

    Public Event UpdateProdukVoucherGame As UpdateProdukVoucherGameEventHandler

    Public Event AddTransactionListItem As AddTransactionListItemEventHandler

    Public Event AddTransferListItem As AddTransferListItemEventHandler

    Public Event AddPaymentListItem As AddPaymentListItemEventHandler

    ''' <summary>
    ''' Each product list is created empty at construction, so callers can add to it without a null
    ''' check.
    ''' </summary>
    Public ListProdukPulsaReguler As New List(Of String)

    Public ListProdukTokenPLN As New List(Of String)

    Public ListProdukVoucherGame As New List(Of String)

    Public ListProdukPaketInternetBlackBerry As New List(Of String)

    Protected Friend ProtoTeksRunning As String = "ZENROVIO E-POINT - APLIKASI BILLING PEMBAYARAN ONLINE, VOUCHER GAME ONLINE, PULSA ELEKTRIK, PAKET DATA DARI TOKOKITA.EXAMPLE ** "

    ''' <summary>
    ''' Initializers run in declaration order, so ProtoTeksRunning is already set here. Strings are
    ''' immutable, so later changes to teksRunning leave ProtoTeksRunning unchanged.
    ''' </summary>
    Protected Friend teksRunning As String = ProtoTeksRunning

End Class
