Namespace Forms.LoginInfoForms
Partial Class SelectFormTypeForm
    Inherits StyledForms.BaseForm

#Region "Windows Form Designer generated code"

    Private Sub InitializeComponent()
        Me.label1 = New System.Windows.Forms.Label()
        Me.radioLogin = New System.Windows.Forms.RadioButton()
        Me.radioRegister = New System.Windows.Forms.RadioButton()
        Me.radioChangePassword = New System.Windows.Forms.RadioButton()
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(12, 12)
        Me.label1.Name = "label1"
        Me.label1.Text = "What did you just submit ?"
        '
        'radioLogin
        '
        Me.radioLogin.AutoSize = True
        Me.radioLogin.Location = New System.Drawing.Point(20, 36)
        Me.radioLogin.Name = "radioLogin"
        Me.radioLogin.Text = "A Login"
        '
        'radioRegister
        '
        Me.radioRegister.AutoSize = True
        Me.radioRegister.Location = New System.Drawing.Point(20, 60)
        Me.radioRegister.Name = "radioRegister"
        Me.radioRegister.Text = "A Registration"
        '
        'radioChangePassword
        '
        Me.radioChangePassword.AutoSize = True
        Me.radioChangePassword.Location = New System.Drawing.Point(20, 84)
        Me.radioChangePassword.Name = "radioChangePassword"
        Me.radioChangePassword.Text = "A Change of Password"
        '
        'buttonOK
        '
        Me.buttonOK.Location = New System.Drawing.Point(95, 115)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(75, 25)
        Me.buttonOK.Text = "OK"
        AddHandler Me.buttonOK.Click, AddressOf Me.buttonOK_Click
        '
        'SelectFormTypeForm
        '
        Me.AcceptButton = Me.buttonOK
        Me.ClientSize = New System.Drawing.Size(270, 152)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.radioLogin)
        Me.Controls.Add(Me.radioRegister)
        Me.Controls.Add(Me.radioChangePassword)
        Me.Controls.Add(Me.buttonOK)
        Me.MinimizeBox = False
        Me.Name = "SelectFormTypeForm"
        Me.Opacity = 0R
        Me.Text = "Form Type"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

#End Region

    Private label1 As System.Windows.Forms.Label
    Private radioLogin As System.Windows.Forms.RadioButton
    Private radioRegister As System.Windows.Forms.RadioButton
    Private radioChangePassword As System.Windows.Forms.RadioButton
    Private buttonOK As System.Windows.Forms.Button
End Class
End Namespace
