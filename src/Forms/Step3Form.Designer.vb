Namespace Forms
Partial Class Step3Form
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponent()
        Me.panel1 = New System.Windows.Forms.Panel
        Me.label2 = New System.Windows.Forms.Label
        Me.label3 = New System.Windows.Forms.Label
        Me.textPass1 = New System.Windows.Forms.TextBox
        Me.textPass2 = New System.Windows.Forms.TextBox
        Me.labelMsg = New System.Windows.Forms.Label
        Me.panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'panel1
        '
        Me.panel1.BackColor = System.Drawing.Color.Transparent
        Me.panel1.Controls.Add(Me.label2)
        Me.panel1.Controls.Add(Me.label3)
        Me.panel1.Controls.Add(Me.textPass1)
        Me.panel1.Controls.Add(Me.textPass2)
        Me.panel1.Controls.Add(Me.labelMsg)
        Me.panel1.Location = New System.Drawing.Point(37, 30)
        Me.panel1.Name = "panel1"
        Me.panel1.Size = New System.Drawing.Size(443, 286)
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(20, 60)
        Me.label2.Name = "label2"
        Me.label2.Text = "Password:"
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Location = New System.Drawing.Point(20, 95)
        Me.label3.Name = "label3"
        Me.label3.Text = "Retype Password:"
        '
        'textPass1
        '
        Me.textPass1.Location = New System.Drawing.Point(140, 57)
        Me.textPass1.Name = "textPass1"
        Me.textPass1.PasswordChar = "*"c
        Me.textPass1.Size = New System.Drawing.Size(180, 20)
        '
        'textPass2
        '
        Me.textPass2.Location = New System.Drawing.Point(140, 92)
        Me.textPass2.Name = "textPass2"
        Me.textPass2.PasswordChar = "*"c
        Me.textPass2.Size = New System.Drawing.Size(180, 20)
        '
        'labelMsg
        '
        Me.labelMsg.AutoSize = True
        Me.labelMsg.ForeColor = System.Drawing.Color.Red
        Me.labelMsg.Location = New System.Drawing.Point(20, 130)
        Me.labelMsg.Name = "labelMsg"
        Me.labelMsg.Visible = False
        '
        'Step3Form
        '
        Me.ClientSize = New System.Drawing.Size(517, 346)
        Me.Controls.Add(Me.panel1)
        Me.Name = "Step3Form"
        Me.panel1.ResumeLayout(False)
        Me.panel1.PerformLayout()
        Me.ResumeLayout(False)
    End Sub

    Public panel1 As System.Windows.Forms.Panel
    Private label2 As System.Windows.Forms.Label
    Private label3 As System.Windows.Forms.Label
    Private textPass1 As System.Windows.Forms.TextBox
    Private textPass2 As System.Windows.Forms.TextBox
    Private labelMsg As System.Windows.Forms.Label
End Class
End Namespace
