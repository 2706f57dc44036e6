Namespace Forms.LoginInfoForms
Partial Class SiteGuessForm
    Inherits StyledForms.BaseForm

#Region "Windows Form Designer generated code"

    Private Sub InitializeComponent()
        Me.labelText = New System.Windows.Forms.Label()
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'labelText
        '
        Me.labelText.Location = New System.Drawing.Point(12, 15)
        Me.labelText.Name = "labelText"
        Me.labelText.Size = New System.Drawing.Size(330, 40)
        '
        'buttonOK
        '
        Me.buttonOK.Location = New System.Drawing.Point(140, 62)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(75, 25)
        Me.buttonOK.Text = "OK"
        AddHandler Me.buttonOK.Click, AddressOf Me.buttonOK_Click
        '
        'SiteGuessForm
        '
        Me.ClientSize = New System.Drawing.Size(354, 100)
        Me.Controls.Add(Me.labelText)
        Me.Controls.Add(Me.buttonOK)
        Me.MinimizeBox = False
        Me.Name = "SiteGuessForm"
        Me.Opacity = 0R
        Me.Text = "IxreTra Site Guess"
        Me.TopMost = True
        AddHandler Me.FormClosing, AddressOf Me.SiteGuessForm_FormClosing
        Me.ResumeLayout(False)
    End Sub

#End Region

    Private labelText As System.Windows.Forms.Label
    Private buttonOK As System.Windows.Forms.Button
End Class
End Namespace
