Imports System.Threading
Imports LanneMex

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The program, started once for every test the way its own start does it: My.Application runs
''' FEP on a thread of its own. The tests act on the forms through Invoke, as a user would with
''' clicks, against the hosts of stubs/start-hosts.sh.
''' </summary>
Public Class Aplikasi
    Public Shared FEP As FEP
    ' An exception that escaped a handler on the program's thread; the next wait reports it.
    Public Shared Galat As Exception

    Public Sub New()
        Dim pengaturan As LanneMex.My.MySettings = LanneMex.My.MySettings.Default
        pengaturan.Reset()
        pengaturan.JID = "outlet@localhost"
        pengaturan.JPassword = "rahasia"
        pengaturan.yahooid = "outlet1"
        pengaturan.ypassword = "rahasia"
        pengaturan.namaoutlet = "Outlet Satu"
        pengaturan.pintrx = "1234"
        pengaturan.Save()
        AddHandler Application.ThreadException, Sub(s, e) Galat = e.Exception
        Dim utas As New Thread(Sub() LanneMex.My.MyProject.Application.Run(New String() {}))
        utas.SetApartmentState(ApartmentState.STA)
        utas.IsBackground = True
        utas.Start()
        Dim batas As DateTime = Now.AddSeconds(60)
        Do
            Thread.Sleep(200)
            FEP = Application.OpenForms.OfType(Of FEP)().FirstOrDefault()
            If FEP IsNot Nothing AndAlso FEP.IsHandleCreated Then Exit Do
            If Now > batas Then Throw New TimeoutException("FEP did not start")
        Loop
        Bantu.Tunggu(Function() FEP.Visible AndAlso LanneMex.My.MyProject.Forms.FrmTrxPulsaElektrik.Visible, "FEP_Load")
    End Sub
End Class

<CollectionDefinition("Aplikasi")>
Public Class KoleksiAplikasi
    Implements ICollectionFixture(Of Aplikasi)
End Class

''' <summary>
''' The steps a user takes: click (which may open a modal box, so it does not wait), answer a
''' message box, wait for what the screen shows.
''' </summary>
Friend Module Bantu
    Public ReadOnly Property Forms As LanneMex.My.MyProject.MyForms
        Get
            Return LanneMex.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>
    ''' Runs on the program's thread and returns its result; a thread that does not answer
    ''' within a minute fails the test instead of holding up the whole run.
    ''' </summary>
    Public Function Ui(Of T)(ByVal f As Func(Of T)) As T
        If Not Aplikasi.FEP.InvokeRequired Then Return f()
        Dim hasil As IAsyncResult = Aplikasi.FEP.BeginInvoke(f)
        If Not hasil.AsyncWaitHandle.WaitOne(60000) Then Throw New TimeoutException("the program's thread did not answer")
        Return CType(Aplikasi.FEP.EndInvoke(hasil), T)
    End Function

    Public Sub Ui(ByVal a As Action)
        Ui(Function()
               a()
               Return True
           End Function)
    End Sub

    Public Sub Klik(ByVal a As Action)
        Aplikasi.FEP.BeginInvoke(Sub()
                                     Try
                                         a()
                                     Catch ex As Exception
                                         Aplikasi.Galat = ex
                                     End Try
                                 End Sub)
    End Sub

    Public Sub Tunggu(ByVal syarat As Func(Of Boolean), ByVal apa As String, Optional ByVal detik As Integer = 20)
        Dim batas As DateTime = Now.AddSeconds(detik)
        Do Until Ui(syarat)
            If Aplikasi.Galat IsNot Nothing Then
                Dim galat As Exception = Aplikasi.Galat
                Aplikasi.Galat = Nothing
                Throw New InvalidOperationException("the program failed", galat)
            End If
            If Now > batas Then Throw New TimeoutException("waited in vain for " & apa)
            Thread.Sleep(100)
        Loop
    End Sub

    Private Function KotakPesan() As Form
        Return Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso f.Visible)
    End Function

    ''' <summary>
    ''' Waits for the message box, presses the button with the given text and returns the
    ''' message it showed.
    ''' </summary>
    Public Function Jawab(ByVal tombol As String, Optional ByVal detik As Integer = 20) As String
        Tunggu(Function() KotakPesan() IsNot Nothing, "a message box", detik)
        Return Ui(Function()
                      Dim kotak As Form = KotakPesan()
                      Dim teks As String = CStr(kotak.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(kotak))
                      kotak.Controls.OfType(Of Button)().First(Function(b) b.Text = tombol).PerformClick()
                      Return teks
                  End Function)
    End Function

    ''' <summary>
    ''' Raises the form's FormClosing as an application exit does and tells whether the form
    ''' cancelled it.
    ''' </summary>
    Public Function BatalSaatAplikasiKeluar(ByVal form As Func(Of Form)) As Boolean
        Dim keluar As New FormClosingEventArgs(CloseReason.ApplicationExitCall, False)
        Ui(Sub() GetType(Form).GetMethod("OnFormClosing", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form(), {keluar}))
        Return keluar.Cancel
    End Function

    Public Function AdaKotakPesan() As Boolean
        Thread.Sleep(500)
        Return Ui(Function() KotakPesan() IsNot Nothing)
    End Function
End Module
