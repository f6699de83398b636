Imports WinHttp

Public Class DCheckForUpdate
    ''' <summary>
    ''' ClickOnce is not to be had, so the newest version is read from the program's own news
    ''' site with the same kind of request that fetches the running text.
    ''' </summary>
    Private WithEvents WhttpVersi As WinHttpRequest = New WinHttpRequestClass
    Private VersiServer As String = ""

    Private Sub DCheckForUpdate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblVersiTerpasang.Text = My.Application.Info.Version.ToString
    End Sub

    ''' <summary>
    ''' Public, because FEP_Load runs the check at every start without showing this dialog.
    ''' </summary>
    Public Sub btnCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheck.Click
        VersiServer = ""
        lblHasil.Text = "Memeriksa pembaruan..."
        WhttpVersi.Open("GET", "http://news.example/version.php", True)
        WhttpVersi.Send()
    End Sub

    Private Sub WhttpVersi_OnResponseDataAvailable(ByRef data As System.Array) Handles WhttpVersi.OnResponseDataAvailable
        VersiServer &= System.Text.Encoding.UTF8.GetString(data)
    End Sub

    ''' <summary>
    ''' The dialog shows the comparison when it is open. The check at start, with the dialog
    ''' hidden, brings it up only when a newer version exists.
    ''' </summary>
    Private Sub WhttpVersi_OnResponseFinished() Handles WhttpVersi.OnResponseFinished
        Dim Terbaru As Version = Nothing
        If Not Version.TryParse(VersiServer.Trim, Terbaru) Then
            lblHasil.Text = "Situs pembaruan tidak memberi versi yang dikenal."
        ElseIf Terbaru > My.Application.Info.Version Then
            lblHasil.Text = "Versi baru " & Terbaru.ToString & " tersedia."
            If Not Visible Then Show()
        Else
            lblHasil.Text = "Versi " & My.Application.Info.Version.ToString & " adalah versi terbaru."
        End If
    End Sub

    Private Sub WhttpVersi_OnError(ByVal ErrorNum As Integer, ByVal Desc As String) Handles WhttpVersi.OnError
        lblHasil.Text = "Situs pembaruan tidak dapat dihubungi."
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.Close()
    End Sub
End Class
