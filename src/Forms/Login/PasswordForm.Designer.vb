Namespace Forms.Login
Partial Class PasswordForm
    Inherits WorkerDialog

#Region "Windows Form Designer generated code"

    Private Sub InitializeComponent()
        Me.label1 = New System.Windows.Forms.Label()
        Me.textPassword = New System.Windows.Forms.TextBox()
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(12, 24)
        Me.label1.Name = "label1"
        Me.label1.Text = "IxreTra Password:"
        '
        'textPassword
        '
        Me.textPassword.Location = New System.Drawing.Point(120, 20)
        Me.textPassword.Name = "textPassword"
        Me.textPassword.PasswordChar = "*"c
        Me.textPassword.Size = New System.Drawing.Size(150, 20)
        '
        'buttonOK
        '
        Me.buttonOK.Location = New System.Drawing.Point(60, 60)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(75, 25)
        Me.buttonOK.Text = "OK"
        AddHandler Me.buttonOK.Click, AddressOf Me.buttonOK_Click
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.Location = New System.Drawing.Point(155, 60)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(75, 25)
        Me.buttonCancel.Text = "Cancel"
        '
        'PasswordForm
        '
        Me.AcceptButton = Me.buttonOK
        Me.CancelButton = Me.buttonCancel
        Me.ClientSize = New System.Drawing.Size(290, 100)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.textPassword)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.buttonCancel)
        Me.MinimizeBox = False
        Me.Name = "PasswordForm"
        Me.Opacity = 0R
        Me.Text = "IxreTra Password"
        AddHandler Me.Shown, AddressOf Me.PasswordForm_Shown
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

#End Region

    Private label1 As System.Windows.Forms.Label
    Private textPassword As System.Windows.Forms.TextBox
    Private buttonOK As System.Windows.Forms.Button
    Private buttonCancel As System.Windows.Forms.Button
End Class
End Namespace
