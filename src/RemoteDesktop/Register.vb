Namespace RemoteDesktop
Public Class Register
    ''' <summary>
    ''' True once the form has closed; LicenseChecker.ShowRegister then makes a new one.
    ''' </summary>
    Public Property IsClose As Boolean
    ''' <summary>
    ''' The window that asked for registration, and its title without the licence notice.
    ''' </summary>
    Public Property PForm As Form
    Public Property Ptext As String

    Private Sub Register_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        txtMachineCode.Text = b.LicenseChecker.MachineCode
    End Sub

    ''' <summary>
    ''' Stores the licence code where CheckLicense reads it, then checks again.
    ''' </summary>
    Private Sub btnRegister_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRegister.Click
        Microsoft.Win32.Registry.CurrentUser.OpenSubKey(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(6836), True).CreateSubKey(b.LicenseChecker.MachineCode).SetValue(b.LicenseChecker.MachineCode, txtLicenseCode.Text)
        b.LicenseChecker.CheckLicense(Nothing, btnRegister)
        If b.LicenseChecker.IsRegistered Then
            If PForm IsNot Nothing Then
                PForm.Text = Ptext
            End If
            Close()
        End If
    End Sub

    Private Sub Register_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        IsClose = True
    End Sub
End Class
End Namespace
