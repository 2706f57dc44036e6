Namespace Forms.Settings
Partial Class EditLoginInfoForm
    Inherits StyledForms.BaseForm

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Clean up any resources being used.
    ''' </summary>
    ''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso (components IsNot Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region "Windows Form Designer generated code"

    ''' <summary>
    ''' Required method for Designer support - do not modify
    ''' the contents of this method with the code editor.
    ''' </summary>
    Private Sub InitializeComponent()
        Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(EditLoginInfoForm))
        Me.panelInputs = New System.Windows.Forms.Panel()
        Me.label1 = New System.Windows.Forms.Label()
        Me.textLoginName = New System.Windows.Forms.TextBox()
        Me.buttonShowHide = New System.Windows.Forms.Button()
        Me.buttonApply = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.label3 = New System.Windows.Forms.Label()
        Me.label2 = New System.Windows.Forms.Label()
        Me.label4 = New System.Windows.Forms.Label()
        Me.textKey = New System.Windows.Forms.TextBox()
        Me.textGroup = New System.Windows.Forms.TextBox()
        Me.label5 = New System.Windows.Forms.Label()
        Me.buttonSetIcon = New System.Windows.Forms.Button()
        Me.label6 = New System.Windows.Forms.Label()
        Me.checkPrompt = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'panelInputs
        '
        Me.panelInputs.AutoScroll = True
        Me.panelInputs.BackColor = System.Drawing.Color.Transparent
        Me.panelInputs.Location = New System.Drawing.Point(40, 164)
        Me.panelInputs.Name = "panelInputs"
        Me.panelInputs.Size = New System.Drawing.Size(396, 119)
        Me.panelInputs.TabIndex = 0
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.BackColor = System.Drawing.Color.Transparent
        Me.label1.Location = New System.Drawing.Point(26, 39)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(66, 14)
        Me.label1.TabIndex = 1
        Me.label1.Text = "Login Name:"
        '
        'textLoginName
        '
        Me.textLoginName.Location = New System.Drawing.Point(99, 36)
        Me.textLoginName.MaxLength = 200
        Me.textLoginName.Name = "textLoginName"
        Me.textLoginName.Size = New System.Drawing.Size(337, 20)
        Me.textLoginName.TabIndex = 0
        '
        'buttonShowHide
        '
        Me.buttonShowHide.BackColor = System.Drawing.Color.Transparent
        Me.buttonShowHide.Location = New System.Drawing.Point(288, 289)
        Me.buttonShowHide.Name = "buttonShowHide"
        Me.buttonShowHide.Size = New System.Drawing.Size(148, 30)
        Me.buttonShowHide.TabIndex = 3
        Me.buttonShowHide.Text = "Show Information"
        Me.buttonShowHide.UseVisualStyleBackColor = False
        AddHandler Me.buttonShowHide.Click, AddressOf Me.buttonShowHide_Click
        '
        'buttonApply
        '
        Me.buttonApply.BackColor = System.Drawing.Color.Transparent
        Me.buttonApply.Location = New System.Drawing.Point(192, 320)
        Me.buttonApply.Name = "buttonApply"
        Me.buttonApply.Size = New System.Drawing.Size(75, 31)
        Me.buttonApply.TabIndex = 4
        Me.buttonApply.Text = "Apply"
        Me.buttonApply.UseVisualStyleBackColor = False
        AddHandler Me.buttonApply.Click, AddressOf Me.buttonApply_Click
        '
        'buttonCancel
        '
        Me.buttonCancel.BackColor = System.Drawing.Color.Transparent
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.Location = New System.Drawing.Point(315, 320)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(75, 31)
        Me.buttonCancel.TabIndex = 5
        Me.buttonCancel.Text = "Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = False
        Me.buttonCancel.Visible = False
        AddHandler Me.buttonCancel.Click, AddressOf Me.buttonCancel_Click
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Location = New System.Drawing.Point(8, 183)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(66, 13)
        Me.label3.TabIndex = 2
        Me.label3.Text = "Target URL:"
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(3, 4)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(54, 13)
        Me.label2.TabIndex = 1
        Me.label2.Text = "Post Data"
        '
        'label4
        '
        Me.label4.AutoSize = True
        Me.label4.BackColor = System.Drawing.Color.Transparent
        Me.label4.Location = New System.Drawing.Point(26, 106)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(26, 14)
        Me.label4.TabIndex = 8
        Me.label4.Text = "Url :"
        '
        'textKey
        '
        Me.textKey.BackColor = System.Drawing.Color.White
        Me.textKey.Location = New System.Drawing.Point(99, 103)
        Me.textKey.MaxLength = 1000
        Me.textKey.Name = "textKey"
        Me.textKey.Size = New System.Drawing.Size(337, 20)
        Me.textKey.TabIndex = 2
        '
        'textGroup
        '
        Me.textGroup.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.textGroup.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.textGroup.Location = New System.Drawing.Point(99, 72)
        Me.textGroup.MaxLength = 200
        Me.textGroup.Name = "textGroup"
        Me.textGroup.Size = New System.Drawing.Size(123, 20)
        Me.textGroup.TabIndex = 1
        '
        'label5
        '
        Me.label5.BackColor = System.Drawing.Color.Transparent
        Me.label5.Location = New System.Drawing.Point(26, 75)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(61, 13)
        Me.label5.TabIndex = 12
        Me.label5.Text = "Group:"
        '
        'buttonSetIcon
        '
        Me.buttonSetIcon.BackColor = System.Drawing.Color.Transparent
        Me.buttonSetIcon.Location = New System.Drawing.Point(361, 70)
        Me.buttonSetIcon.Name = "buttonSetIcon"
        Me.buttonSetIcon.Size = New System.Drawing.Size(75, 23)
        Me.buttonSetIcon.TabIndex = 13
        Me.buttonSetIcon.Text = "Set Icon"
        Me.buttonSetIcon.UseVisualStyleBackColor = False
        Me.buttonSetIcon.Visible = False
        AddHandler Me.buttonSetIcon.Click, AddressOf Me.buttonSetIcon_Click
        '
        'label6
        '
        Me.label6.AutoSize = True
        Me.label6.BackColor = System.Drawing.Color.Transparent
        Me.label6.Location = New System.Drawing.Point(228, 75)
        Me.label6.Name = "label6"
        Me.label6.Size = New System.Drawing.Size(130, 14)
        Me.label6.TabIndex = 14
        Me.label6.Text = "for multiple groups use ' ,'"
        '
        'checkPrompt
        '
        Me.checkPrompt.AutoSize = True
        Me.checkPrompt.BackColor = System.Drawing.Color.Transparent
        Me.checkPrompt.Location = New System.Drawing.Point(29, 129)
        Me.checkPrompt.Name = "checkPrompt"
        Me.checkPrompt.Size = New System.Drawing.Size(267, 18)
        Me.checkPrompt.TabIndex = 15
        Me.checkPrompt.Text = "Prompt for main password before auto completion"
        Me.checkPrompt.UseVisualStyleBackColor = False
        '
        'EditLoginInfoForm
        '
        Me.AcceptButton = Me.buttonApply
        Me.ClientSize = New System.Drawing.Size(465, 369)
        Me.Controls.Add(Me.checkPrompt)
        Me.Controls.Add(Me.label6)
        Me.Controls.Add(Me.buttonSetIcon)
        Me.Controls.Add(Me.label5)
        Me.Controls.Add(Me.textGroup)
        Me.Controls.Add(Me.textKey)
        Me.Controls.Add(Me.label4)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.textLoginName)
        Me.Controls.Add(Me.buttonApply)
        Me.Controls.Add(Me.buttonCancel)
        Me.Controls.Add(Me.buttonShowHide)
        Me.Controls.Add(Me.panelInputs)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "EditLoginInfoForm"
        Me.Opacity = 0R
        Me.ShowInTaskbar = False
        Me.Text = "Login Information"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

    Private panelInputs As System.Windows.Forms.Panel
    Private label1 As System.Windows.Forms.Label
    Private textLoginName As System.Windows.Forms.TextBox
    Private buttonShowHide As System.Windows.Forms.Button
    Private buttonApply As System.Windows.Forms.Button
    Private buttonCancel As System.Windows.Forms.Button
    Private label3 As System.Windows.Forms.Label
    Private label2 As System.Windows.Forms.Label
    Private label4 As System.Windows.Forms.Label
    Private textKey As System.Windows.Forms.TextBox
    Private textGroup As System.Windows.Forms.TextBox
    Private label5 As System.Windows.Forms.Label
    Private buttonSetIcon As System.Windows.Forms.Button
    Private label6 As System.Windows.Forms.Label
    Private checkPrompt As System.Windows.Forms.CheckBox

End Class
End Namespace
