Namespace RemoteDesktop
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Register
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblMachineCode = New System.Windows.Forms.Label()
        Me.txtMachineCode = New System.Windows.Forms.TextBox()
        Me.lblLicenseCode = New System.Windows.Forms.Label()
        Me.txtLicenseCode = New System.Windows.Forms.TextBox()
        Me.btnRegister = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblMachineCode
        '
        Me.lblMachineCode.AutoSize = True
        Me.lblMachineCode.Location = New System.Drawing.Point(12, 15)
        Me.lblMachineCode.Name = "lblMachineCode"
        Me.lblMachineCode.Text = "Machine code:"
        '
        'txtMachineCode
        '
        Me.txtMachineCode.Location = New System.Drawing.Point(110, 12)
        Me.txtMachineCode.Name = "txtMachineCode"
        Me.txtMachineCode.ReadOnly = True
        Me.txtMachineCode.Size = New System.Drawing.Size(300, 20)
        Me.txtMachineCode.TabIndex = 0
        '
        'lblLicenseCode
        '
        Me.lblLicenseCode.AutoSize = True
        Me.lblLicenseCode.Location = New System.Drawing.Point(12, 45)
        Me.lblLicenseCode.Name = "lblLicenseCode"
        Me.lblLicenseCode.Text = "Licence code:"
        '
        'txtLicenseCode
        '
        Me.txtLicenseCode.Location = New System.Drawing.Point(110, 42)
        Me.txtLicenseCode.Multiline = True
        Me.txtLicenseCode.Name = "txtLicenseCode"
        Me.txtLicenseCode.Size = New System.Drawing.Size(300, 80)
        Me.txtLicenseCode.TabIndex = 1
        '
        'btnRegister
        '
        Me.btnRegister.Location = New System.Drawing.Point(320, 130)
        Me.btnRegister.Name = "btnRegister"
        Me.btnRegister.Size = New System.Drawing.Size(90, 24)
        Me.btnRegister.TabIndex = 2
        Me.btnRegister.Text = "Register"
        '
        'Register
        '
        Me.ClientSize = New System.Drawing.Size(424, 166)
        Me.Controls.Add(Me.lblMachineCode)
        Me.Controls.Add(Me.txtMachineCode)
        Me.Controls.Add(Me.lblLicenseCode)
        Me.Controls.Add(Me.txtLicenseCode)
        Me.Controls.Add(Me.btnRegister)
        Me.Name = "Register"
        Me.Text = "Register"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblMachineCode As System.Windows.Forms.Label
    Friend WithEvents txtMachineCode As System.Windows.Forms.TextBox
    Friend WithEvents lblLicenseCode As System.Windows.Forms.Label
    Friend WithEvents txtLicenseCode As System.Windows.Forms.TextBox
    Friend WithEvents btnRegister As System.Windows.Forms.Button
End Class
End Namespace
