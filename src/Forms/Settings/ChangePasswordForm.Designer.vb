Namespace Forms.Settings
Partial Class ChangePasswordForm
    Inherits StyledForms.BaseForm

#Region "Windows Form Designer generated code"

    Private Sub InitializeComponent()
        Me.label1 = New System.Windows.Forms.Label()
        Me.label2 = New System.Windows.Forms.Label()
        Me.label3 = New System.Windows.Forms.Label()
        Me.textCurrent = New System.Windows.Forms.TextBox()
        Me.textNew = New System.Windows.Forms.TextBox()
        Me.textRetype = New System.Windows.Forms.TextBox()
        Me.labelMsg = New System.Windows.Forms.Label()
        Me.buttonChange = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(12, 18)
        Me.label1.Name = "label1"
        Me.label1.Text = "Current Password:"
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(12, 48)
        Me.label2.Name = "label2"
        Me.label2.Text = "New Password:"
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Location = New System.Drawing.Point(12, 78)
        Me.label3.Name = "label3"
        Me.label3.Text = "Retype Password:"
        '
        'textCurrent
        '
        Me.textCurrent.Location = New System.Drawing.Point(130, 15)
        Me.textCurrent.Name = "textCurrent"
        Me.textCurrent.PasswordChar = "*"c
        Me.textCurrent.Size = New System.Drawing.Size(150, 20)
        '
        'textNew
        '
        Me.textNew.Location = New System.Drawing.Point(130, 45)
        Me.textNew.Name = "textNew"
        Me.textNew.PasswordChar = "*"c
        Me.textNew.Size = New System.Drawing.Size(150, 20)
        '
        'textRetype
        '
        Me.textRetype.Location = New System.Drawing.Point(130, 75)
        Me.textRetype.Name = "textRetype"
        Me.textRetype.PasswordChar = "*"c
        Me.textRetype.Size = New System.Drawing.Size(150, 20)
        '
        'labelMsg
        '
        Me.labelMsg.AutoSize = True
        Me.labelMsg.ForeColor = System.Drawing.Color.Red
        Me.labelMsg.Location = New System.Drawing.Point(12, 105)
        Me.labelMsg.Name = "labelMsg"
        Me.labelMsg.Visible = False
        '
        'buttonChange
        '
        Me.buttonChange.Location = New System.Drawing.Point(60, 130)
        Me.buttonChange.Name = "buttonChange"
        Me.buttonChange.Size = New System.Drawing.Size(100, 25)
        Me.buttonChange.Text = "Change"
        AddHandler Me.buttonChange.Click, AddressOf Me.buttonChange_Click
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.Location = New System.Drawing.Point(175, 130)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(75, 25)
        Me.buttonCancel.Text = "Cancel"
        '
        'ChangePasswordForm
        '
        Me.AcceptButton = Me.buttonChange
        Me.CancelButton = Me.buttonCancel
        Me.ClientSize = New System.Drawing.Size(310, 168)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.label3)
        Me.Controls.Add(Me.textCurrent)
        Me.Controls.Add(Me.textNew)
        Me.Controls.Add(Me.textRetype)
        Me.Controls.Add(Me.labelMsg)
        Me.Controls.Add(Me.buttonChange)
        Me.Controls.Add(Me.buttonCancel)
        Me.MinimizeBox = False
        Me.Name = "ChangePasswordForm"
        Me.Opacity = 0R
        Me.Text = "Change IxreTra Password"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

#End Region

    Private label1 As System.Windows.Forms.Label
    Private label2 As System.Windows.Forms.Label
    Private label3 As System.Windows.Forms.Label
    Private textCurrent As System.Windows.Forms.TextBox
    Private textNew As System.Windows.Forms.TextBox
    Private textRetype As System.Windows.Forms.TextBox
    Private labelMsg As System.Windows.Forms.Label
    Private buttonChange As System.Windows.Forms.Button
    Private buttonCancel As System.Windows.Forms.Button
End Class
End Namespace
