Namespace Forms
Partial Class RecordLoginInfoForm
    Inherits StyledForms.BaseForm

#Region "Windows Form Designer generated code"

    Private Sub InitializeComponent()
        Me.label1 = New System.Windows.Forms.Label()
        Me.textLoginName = New System.Windows.Forms.TextBox()
        Me.label2 = New System.Windows.Forms.Label()
        Me.textGroup = New System.Windows.Forms.TextBox()
        Me.panelInputs = New System.Windows.Forms.Panel()
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(12, 16)
        Me.label1.Name = "label1"
        Me.label1.Text = "Login Name:"
        '
        'textLoginName
        '
        Me.textLoginName.Location = New System.Drawing.Point(110, 12)
        Me.textLoginName.Name = "textLoginName"
        Me.textLoginName.Size = New System.Drawing.Size(280, 20)
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(12, 44)
        Me.label2.Name = "label2"
        Me.label2.Text = "Group:"
        '
        'textGroup
        '
        Me.textGroup.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.textGroup.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.textGroup.Location = New System.Drawing.Point(110, 40)
        Me.textGroup.Name = "textGroup"
        Me.textGroup.Size = New System.Drawing.Size(280, 20)
        '
        'panelInputs
        '
        Me.panelInputs.AutoScroll = True
        Me.panelInputs.Location = New System.Drawing.Point(10, 72)
        Me.panelInputs.Name = "panelInputs"
        Me.panelInputs.Size = New System.Drawing.Size(420, 110)
        '
        'buttonOK
        '
        Me.buttonOK.Location = New System.Drawing.Point(130, 192)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(75, 25)
        Me.buttonOK.Text = "Save"
        AddHandler Me.buttonOK.Click, AddressOf Me.buttonOK_Click
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.Location = New System.Drawing.Point(230, 192)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(75, 25)
        Me.buttonCancel.Text = "Cancel"
        '
        'RecordLoginInfoForm
        '
        Me.AcceptButton = Me.buttonOK
        Me.CancelButton = Me.buttonCancel
        Me.ClientSize = New System.Drawing.Size(440, 230)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.textLoginName)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.textGroup)
        Me.Controls.Add(Me.panelInputs)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.buttonCancel)
        Me.MinimizeBox = False
        Me.Name = "RecordLoginInfoForm"
        Me.Opacity = 0R
        Me.Text = "Record Login Information"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

#End Region

    Private label1 As System.Windows.Forms.Label
    Private textLoginName As System.Windows.Forms.TextBox
    Private label2 As System.Windows.Forms.Label
    Private textGroup As System.Windows.Forms.TextBox
    Private panelInputs As System.Windows.Forms.Panel
    Private buttonOK As System.Windows.Forms.Button
    Private buttonCancel As System.Windows.Forms.Button
End Class
End Namespace
