Namespace Forms.Settings
Partial Class SetIconForm
    Inherits StyledForms.BaseForm

#Region "Windows Form Designer generated code"

    Private Sub InitializeComponent()
        Me.labelCaption = New System.Windows.Forms.Label()
        Me.buttonClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'labelCaption
        '
        Me.labelCaption.AutoSize = True
        Me.labelCaption.Location = New System.Drawing.Point(12, 20)
        Me.labelCaption.Name = "labelCaption"
        '
        'buttonClose
        '
        Me.buttonClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonClose.Location = New System.Drawing.Point(100, 55)
        Me.buttonClose.Name = "buttonClose"
        Me.buttonClose.Size = New System.Drawing.Size(75, 25)
        Me.buttonClose.Text = "Close"
        '
        'SetIconForm
        '
        Me.CancelButton = Me.buttonClose
        Me.ClientSize = New System.Drawing.Size(275, 95)
        Me.Controls.Add(Me.labelCaption)
        Me.Controls.Add(Me.buttonClose)
        Me.Name = "SetIconForm"
        Me.Opacity = 0R
        Me.Text = "LogLink Icon"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

#End Region

    Private labelCaption As System.Windows.Forms.Label
    Private buttonClose As System.Windows.Forms.Button
End Class
End Namespace
