Namespace Forms.LoginInfoForms
Partial Class LinkSelectionForm
    Inherits WorkerDialog

#Region "Windows Form Designer generated code"

    Private Sub InitializeComponent()
        Me.label1 = New System.Windows.Forms.Label()
        Me.listLinks = New System.Windows.Forms.ListBox()
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(12, 12)
        Me.label1.Name = "label1"
        Me.label1.Text = "Choose the LogLink to login with:"
        '
        'listLinks
        '
        Me.listLinks.Location = New System.Drawing.Point(15, 35)
        Me.listLinks.Name = "listLinks"
        Me.listLinks.Size = New System.Drawing.Size(260, 95)
        AddHandler Me.listLinks.DoubleClick, AddressOf Me.buttonOK_Click
        '
        'buttonOK
        '
        Me.buttonOK.Location = New System.Drawing.Point(60, 140)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(75, 25)
        Me.buttonOK.Text = "OK"
        AddHandler Me.buttonOK.Click, AddressOf Me.buttonOK_Click
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.Location = New System.Drawing.Point(155, 140)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(75, 25)
        Me.buttonCancel.Text = "Cancel"
        '
        'LinkSelectionForm
        '
        Me.AcceptButton = Me.buttonOK
        Me.CancelButton = Me.buttonCancel
        Me.ClientSize = New System.Drawing.Size(290, 178)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.listLinks)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.buttonCancel)
        Me.MinimizeBox = False
        Me.Name = "LinkSelectionForm"
        Me.Opacity = 0R
        Me.Text = "Select LogLink"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

#End Region

    Private label1 As System.Windows.Forms.Label
    Private listLinks As System.Windows.Forms.ListBox
    Private buttonOK As System.Windows.Forms.Button
    Private buttonCancel As System.Windows.Forms.Button
End Class
End Namespace
