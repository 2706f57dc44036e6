Namespace Forms.Login
Partial Class RequestForLoginForm
    Inherits StyledForms.BaseForm

#Region "Windows Form Designer generated code"

    Private Sub InitializeComponent()
        Me.label1 = New System.Windows.Forms.Label()
        Me.buttonLogin = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'label1
        '
        Me.label1.Location = New System.Drawing.Point(12, 20)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(330, 36)
        Me.label1.Text = "This page has a login form." & vbCrLf & "Do you want to login to IxreTra Toolbar now ?"
        '
        'buttonLogin
        '
        Me.buttonLogin.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.buttonLogin.Location = New System.Drawing.Point(90, 70)
        Me.buttonLogin.Name = "buttonLogin"
        Me.buttonLogin.Size = New System.Drawing.Size(75, 25)
        Me.buttonLogin.Text = "Login"
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.Location = New System.Drawing.Point(185, 70)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(75, 25)
        Me.buttonCancel.Text = "No"
        '
        'RequestForLoginForm
        '
        Me.AcceptButton = Me.buttonLogin
        Me.CancelButton = Me.buttonCancel
        Me.ClientSize = New System.Drawing.Size(354, 110)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.buttonLogin)
        Me.Controls.Add(Me.buttonCancel)
        Me.MinimizeBox = False
        Me.Name = "RequestForLoginForm"
        Me.Opacity = 0R
        Me.Text = "Login to IxreTra"
        Me.ResumeLayout(False)
    End Sub

#End Region

    Private label1 As System.Windows.Forms.Label
    Private buttonLogin As System.Windows.Forms.Button
    Private buttonCancel As System.Windows.Forms.Button
End Class
End Namespace
