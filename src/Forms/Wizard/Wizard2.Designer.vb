Namespace Forms.Wizard
Partial Class Wizard2
  Inherits StyledForms.BaseForm
  Private components As System.ComponentModel.IContainer

  ''' <summary>
  ''' Clean up any resources being used.
  ''' </summary>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing AndAlso (components IsNot Nothing) Then
      components.Dispose()
    End If
    MyBase.Dispose(disposing)
  End Sub

  Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Wizard2))
    Me.radioRemote = New System.Windows.Forms.RadioButton
    Me.radioLocal = New System.Windows.Forms.RadioButton
    Me.labelUser = New System.Windows.Forms.Label
    Me.textEmail = New System.Windows.Forms.TextBox
    Me.buttonSelectFile = New System.Windows.Forms.Button
    Me.textPass1 = New System.Windows.Forms.TextBox
    Me.textPass2 = New System.Windows.Forms.TextBox
    Me.label3 = New System.Windows.Forms.Label
    Me.label2 = New System.Windows.Forms.Label
    Me.buttonCreate = New System.Windows.Forms.Button
    Me.labelMsg = New System.Windows.Forms.Label
    Me.buttonCancel = New System.Windows.Forms.Button
    Me.labelDecription = New System.Windows.Forms.Label
    Me.openFileDialog1 = New System.Windows.Forms.OpenFileDialog
    Me.lableHaveAccount = New System.Windows.Forms.LinkLabel
    Me.SuspendLayout()
    '
    'radioRemote
    '
    Me.radioRemote.AutoSize = True
    Me.radioRemote.BackColor = System.Drawing.Color.Transparent
    Me.radioRemote.Checked = True
    Me.radioRemote.Location = New System.Drawing.Point(52, 45)
    Me.radioRemote.Name = "radioRemote"
    Me.radioRemote.Size = New System.Drawing.Size(146, 18)
    Me.radioRemote.TabIndex = 0
    Me.radioRemote.TabStop = True
    Me.radioRemote.Text = "Remote Storage Account"
    Me.radioRemote.UseVisualStyleBackColor = False
    AddHandler Me.radioRemote.CheckedChanged, AddressOf Me.radioRemote_CheckedChanged
    '
    'radioLocal
    '
    Me.radioLocal.AutoSize = True
    Me.radioLocal.BackColor = System.Drawing.Color.Transparent
    Me.radioLocal.Location = New System.Drawing.Point(240, 45)
    Me.radioLocal.Name = "radioLocal"
    Me.radioLocal.Size = New System.Drawing.Size(136, 18)
    Me.radioLocal.TabIndex = 1
    Me.radioLocal.Text = "Local Storage Account"
    Me.radioLocal.UseVisualStyleBackColor = False
    AddHandler Me.radioLocal.CheckedChanged, AddressOf Me.radioLocal_CheckedChanged
    '
    'labelUser
    '
    Me.labelUser.AutoSize = True
    Me.labelUser.BackColor = System.Drawing.Color.Transparent
    Me.labelUser.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
    Me.labelUser.Location = New System.Drawing.Point(49, 111)
    Me.labelUser.Name = "labelUser"
    Me.labelUser.Size = New System.Drawing.Size(44, 14)
    Me.labelUser.TabIndex = 11
    Me.labelUser.Text = "EMAIL:"
    '
    'textEmail
    '
    Me.textEmail.Location = New System.Drawing.Point(99, 107)
    Me.textEmail.MaxLength = 200
    Me.textEmail.Name = "textEmail"
    Me.textEmail.Size = New System.Drawing.Size(236, 20)
    Me.textEmail.TabIndex = 12
    Me.textEmail.Text = "your email"
    '
    'buttonSelectFile
    '
    Me.buttonSelectFile.BackColor = System.Drawing.Color.WhiteSmoke
    Me.buttonSelectFile.Location = New System.Drawing.Point(341, 107)
    Me.buttonSelectFile.Name = "buttonSelectFile"
    Me.buttonSelectFile.Size = New System.Drawing.Size(35, 20)
    Me.buttonSelectFile.TabIndex = 13
    Me.buttonSelectFile.Text = "..."
    Me.buttonSelectFile.UseVisualStyleBackColor = False
    Me.buttonSelectFile.Visible = False
    AddHandler Me.buttonSelectFile.Click, AddressOf Me.buttonSelectFile_Click
    '
    'textPass1
    '
    Me.textPass1.Location = New System.Drawing.Point(148, 145)
    Me.textPass1.MaxLength = 100
    Me.textPass1.Name = "textPass1"
    Me.textPass1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
    Me.textPass1.Size = New System.Drawing.Size(187, 20)
    Me.textPass1.TabIndex = 14
    '
    'textPass2
    '
    Me.textPass2.Location = New System.Drawing.Point(148, 188)
    Me.textPass2.MaxLength = 100
    Me.textPass2.Name = "textPass2"
    Me.textPass2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
    Me.textPass2.Size = New System.Drawing.Size(187, 20)
    Me.textPass2.TabIndex = 16
    '
    'label3
    '
    Me.label3.AutoSize = True
    Me.label3.BackColor = System.Drawing.Color.Transparent
    Me.label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
    Me.label3.Location = New System.Drawing.Point(49, 191)
    Me.label3.Name = "label3"
    Me.label3.Size = New System.Drawing.Size(97, 14)
    Me.label3.TabIndex = 17
    Me.label3.Text = "Retype Password:"
    '
    'label2
    '
    Me.label2.AutoSize = True
    Me.label2.BackColor = System.Drawing.Color.Transparent
    Me.label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
    Me.label2.Location = New System.Drawing.Point(49, 149)
    Me.label2.Name = "label2"
    Me.label2.Size = New System.Drawing.Size(60, 14)
    Me.label2.TabIndex = 15
    Me.label2.Text = "Password:"
    '
    'buttonCreate
    '
    Me.buttonCreate.BackColor = System.Drawing.Color.WhiteSmoke
    Me.buttonCreate.Location = New System.Drawing.Point(148, 288)
    Me.buttonCreate.Name = "buttonCreate"
    Me.buttonCreate.Size = New System.Drawing.Size(111, 25)
    Me.buttonCreate.TabIndex = 18
    Me.buttonCreate.Text = "Create Account"
    Me.buttonCreate.UseVisualStyleBackColor = False
    AddHandler Me.buttonCreate.Click, AddressOf Me.buttonCreate_Click
    '
    'labelMsg
    '
    Me.labelMsg.AutoSize = True
    Me.labelMsg.BackColor = System.Drawing.Color.Transparent
    Me.labelMsg.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
    Me.labelMsg.ForeColor = System.Drawing.Color.Red
    Me.labelMsg.Location = New System.Drawing.Point(49, 81)
    Me.labelMsg.Name = "labelMsg"
    Me.labelMsg.Size = New System.Drawing.Size(39, 14)
    Me.labelMsg.TabIndex = 19
    Me.labelMsg.Text = "label1"
    Me.labelMsg.Visible = False
    '
    'buttonCancel
    '
    Me.buttonCancel.BackColor = System.Drawing.Color.WhiteSmoke
    Me.buttonCancel.Location = New System.Drawing.Point(301, 288)
    Me.buttonCancel.Name = "buttonCancel"
    Me.buttonCancel.Size = New System.Drawing.Size(75, 25)
    Me.buttonCancel.TabIndex = 20
    Me.buttonCancel.Text = "Cancel"
    Me.buttonCancel.UseVisualStyleBackColor = False
    AddHandler Me.buttonCancel.Click, AddressOf Me.buttonCancel_Click
    '
    'labelDecription
    '
    Me.labelDecription.AutoSize = True
    Me.labelDecription.BackColor = System.Drawing.Color.Transparent
    Me.labelDecription.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
    Me.labelDecription.Location = New System.Drawing.Point(49, 226)
    Me.labelDecription.Name = "labelDecription"
    Me.labelDecription.Size = New System.Drawing.Size(293, 42)
    Me.labelDecription.TabIndex = 21
    Me.labelDecription.Text = "Choose this option if you want to store the information" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "on a remote" & _
        " server ( this will allow you to access IxreTra" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "easily from any compu" & _
        "ter)"
    '
    'openFileDialog1
    '
    Me.openFileDialog1.FileName = "logininfo"
    Me.openFileDialog1.Filter = "Login Information|*.lo|Text Files|*.txt|All Files|*.*"
    '
    'lableHaveAccount
    '
    Me.lableHaveAccount.AutoSize = True
    Me.lableHaveAccount.BackColor = System.Drawing.Color.Transparent
    Me.lableHaveAccount.Location = New System.Drawing.Point(247, 329)
    Me.lableHaveAccount.Name = "lableHaveAccount"
    Me.lableHaveAccount.Size = New System.Drawing.Size(129, 14)
    Me.lableHaveAccount.TabIndex = 22
    Me.lableHaveAccount.TabStop = True
    Me.lableHaveAccount.Text = "I already have account ..."
    AddHandler Me.lableHaveAccount.LinkClicked, AddressOf Me.lableHaveAccount_LinkClicked
    '
    'Wizard2
    '
    Me.AcceptButton = Me.buttonCreate
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(415, 354)
    Me.Controls.Add(Me.lableHaveAccount)
    Me.Controls.Add(Me.labelDecription)
    Me.Controls.Add(Me.buttonCancel)
    Me.Controls.Add(Me.labelMsg)
    Me.Controls.Add(Me.buttonCreate)
    Me.Controls.Add(Me.textPass1)
    Me.Controls.Add(Me.textPass2)
    Me.Controls.Add(Me.label3)
    Me.Controls.Add(Me.label2)
    Me.Controls.Add(Me.buttonSelectFile)
    Me.Controls.Add(Me.textEmail)
    Me.Controls.Add(Me.labelUser)
    Me.Controls.Add(Me.radioLocal)
    Me.Controls.Add(Me.radioRemote)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MinimizeBox = False
    Me.Name = "Wizard2"
    Me.Opacity = 0
    Me.Text = "IxreTra New Account Creation"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

  Private radioRemote As RadioButton
  Private radioLocal As RadioButton
  Private labelUser As Label
  Private textEmail As TextBox
  Private buttonSelectFile As Button
  Private textPass1 As TextBox
  Private textPass2 As TextBox
  Private label3 As Label
  Private label2 As Label
  Private buttonCreate As Button
  Private labelMsg As Label
  Private buttonCancel As Button
  Private labelDecription As Label
  Private openFileDialog1 As OpenFileDialog
  Private lableHaveAccount As LinkLabel
End Class
End Namespace
