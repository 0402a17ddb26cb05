''' <summary>
''' Start, licence check and register: the main window's Load runs the licence check, which opens
''' the register form; a code entered there is stored where the check reads it, and refused on this
''' machine.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub MainWindowChecksTheLicenceAndTheRegisterFormStoresTheCode()
        ' Every other open form is one of the licence check's message boxes.
        Dim boxes = 0
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each f In Application.OpenForms.Cast(Of Form)().ToList()
                                       If Not TypeOf f Is RemoteDesktop.MainForm AndAlso Not TypeOf f Is RemoteDesktop.Register Then
                                           boxes += 1
                                           f.Close()
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Dim main As New RemoteDesktop.MainForm()
        main.Show()
        Dim reg = Application.OpenForms.OfType(Of RemoteDesktop.Register)().Single()
        Dim code = reg.Controls.Find("txtMachineCode", True)(0).Text
        Try
            Assert.Equal(1, boxes)
            Assert.NotEmpty(code)
            Assert.True(main.Controls.Find("btnRegister", True)(0).Visible)
            For Each licence In {"", "QUJD"}
                reg.Controls.Find("txtLicenseCode", True)(0).Text = licence
                CType(reg.Controls.Find("btnRegister", True)(0), Button).PerformClick()
                Assert.Equal(licence, Microsoft.Win32.Registry.CurrentUser.OpenSubKey(code).GetValue(code))
                Assert.Equal(If(licence = "", 2, 3), boxes)
                Assert.False(reg.IsClose)
                Assert.Same(reg, Application.OpenForms.OfType(Of RemoteDesktop.Register)().Single())
            Next
        Finally
            timer.Dispose()
            reg.Close()
            main.Close()
            Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(code, False)
        End Try
    End Sub
End Class
