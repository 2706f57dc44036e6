Namespace Forms
Partial Class Step1Form
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponent()
        Me.panel1 = New System.Windows.Forms.Panel
        Me.label1 = New System.Windows.Forms.Label
        Me.panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'panel1
        '
        Me.panel1.BackColor = System.Drawing.Color.Transparent
        Me.panel1.Controls.Add(Me.label1)
        Me.panel1.Location = New System.Drawing.Point(37, 30)
        Me.panel1.Name = "panel1"
        Me.panel1.Size = New System.Drawing.Size(443, 286)
        '
        'label1
        '
        Me.label1.Location = New System.Drawing.Point(20, 40)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(400, 80)
        Me.label1.Text = "Welcome to IxreTra Toolbar !" & vbCrLf & vbCrLf & "This wizard creates your IxreTra account, where your" & vbCrLf & "login information is kept."
        '
        'Step1Form
        '
        Me.ClientSize = New System.Drawing.Size(517, 346)
        Me.Controls.Add(Me.panel1)
        Me.Name = "Step1Form"
        Me.panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Public panel1 As System.Windows.Forms.Panel
    Private label1 As System.Windows.Forms.Label
End Class
End Namespace
