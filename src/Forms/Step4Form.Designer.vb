Namespace Forms
Partial Class Step4Form
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponent()
        Me.panel1 = New System.Windows.Forms.Panel
        Me.labelSummary = New System.Windows.Forms.Label
        Me.panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'panel1
        '
        Me.panel1.BackColor = System.Drawing.Color.Transparent
        Me.panel1.Controls.Add(Me.labelSummary)
        Me.panel1.Location = New System.Drawing.Point(37, 30)
        Me.panel1.Name = "panel1"
        Me.panel1.Size = New System.Drawing.Size(443, 286)
        '
        'labelSummary
        '
        Me.labelSummary.Location = New System.Drawing.Point(20, 40)
        Me.labelSummary.Name = "labelSummary"
        Me.labelSummary.Size = New System.Drawing.Size(400, 80)
        '
        'Step4Form
        '
        Me.ClientSize = New System.Drawing.Size(517, 346)
        Me.Controls.Add(Me.panel1)
        Me.Name = "Step4Form"
        Me.panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Public panel1 As System.Windows.Forms.Panel
    Private labelSummary As System.Windows.Forms.Label
End Class
End Namespace
