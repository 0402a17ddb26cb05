Namespace RemoteDesktop
Public Class MainForm
    ''' <summary>
    ''' The remote desktop control. It is made on the first connect, not in InitializeComponent,
    ''' so the window opens where no ActiveX host can be created.
    ''' </summary>
    Private rdp As AxMSTSCLib.AxMsRdpClient2

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        b.LicenseChecker.CheckLicense(Me, btnRegister)
    End Sub

    Private Sub btnRegister_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRegister.Click
        b.LicenseChecker.ShowRegister(Me)
    End Sub

    Private Sub btnConnect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnConnect.Click
        If rdp Is Nothing Then
            rdp = New AxMSTSCLib.AxMsRdpClient2()
            rdp.Dock = DockStyle.Fill
            Controls.Add(rdp)
            rdp.BringToFront()
        End If
        rdp.Server = txtServer.Text
        rdp.Connect()
    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        If rdp IsNot Nothing AndAlso rdp.Connected <> 0 Then
            rdp.Disconnect()
        End If
    End Sub
End Class
End Namespace
