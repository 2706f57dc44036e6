Namespace Forms
Partial Class LogOutForm
  Inherits StyledForms.BaseForm

  ''' <summary>
  ''' Required designer variable.
  ''' </summary>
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
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LogOutForm))
    Me.checkSave = New System.Windows.Forms.CheckBox()
    Me.checkClearCookies = New System.Windows.Forms.CheckBox()
    Me.buttonLogout = New System.Windows.Forms.Button()
    Me.buttonCancel = New System.Windows.Forms.Button()
    Me.toolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.SuspendLayout()
    '
    'checkSave
    '
    Me.checkSave.AutoSize = True
    Me.checkSave.BackColor = System.Drawing.Color.Transparent
    Me.checkSave.Checked = True
    Me.checkSave.CheckState = System.Windows.Forms.CheckState.Checked
    Me.checkSave.Location = New System.Drawing.Point(40, 39)
    Me.checkSave.Name = "checkSave"
    Me.checkSave.Size = New System.Drawing.Size(97, 18)
    Me.checkSave.TabIndex = 0
    Me.checkSave.Text = "Save Changes"
    Me.toolTip1.SetToolTip(Me.checkSave, "Save the changes in" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Automatic login informat" &
            "ion")
    Me.checkSave.UseVisualStyleBackColor = False
    AddHandler Me.checkSave.CheckedChanged, AddressOf Me.checkSave_CheckedChanged
    '
    'checkClearCookies
    '
    Me.checkClearCookies.AutoSize = True
    Me.checkClearCookies.BackColor = System.Drawing.Color.Transparent
    Me.checkClearCookies.Checked = True
    Me.checkClearCookies.CheckState = System.Windows.Forms.CheckState.Checked
    Me.checkClearCookies.Location = New System.Drawing.Point(40, 64)
    Me.checkClearCookies.Name = "checkClearCookies"
    Me.checkClearCookies.Size = New System.Drawing.Size(121, 18)
    Me.checkClearCookies.TabIndex = 1
    Me.checkClearCookies.Text = "Clear Login Cookies"
    Me.toolTip1.SetToolTip(Me.checkClearCookies, "Clear automatic login cookies," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "so other users cannot logi" &
            "n" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to your account on this computer")
    Me.checkClearCookies.UseVisualStyleBackColor = False
    AddHandler Me.checkClearCookies.CheckedChanged, AddressOf Me.checkClearCookies_CheckedChanged
    '
    'buttonLogout
    '
    Me.buttonLogout.BackColor = System.Drawing.Color.Transparent
    Me.buttonLogout.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.buttonLogout.Location = New System.Drawing.Point(30, 98)
    Me.buttonLogout.Name = "buttonLogout"
    Me.buttonLogout.Size = New System.Drawing.Size(75, 25)
    Me.buttonLogout.TabIndex = 2
    Me.buttonLogout.Text = "Logout"
    Me.buttonLogout.UseVisualStyleBackColor = False
    '
    'buttonCancel
    '
    Me.buttonCancel.BackColor = System.Drawing.Color.Transparent
    Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.buttonCancel.Location = New System.Drawing.Point(121, 98)
    Me.buttonCancel.Name = "buttonCancel"
    Me.buttonCancel.Size = New System.Drawing.Size(75, 25)
    Me.buttonCancel.TabIndex = 3
    Me.buttonCancel.Text = "Cancel"
    Me.buttonCancel.UseVisualStyleBackColor = False
    '
    'LogOutForm
    '
    Me.AcceptButton = Me.buttonLogout
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.CancelButton = Me.buttonCancel
    Me.ClientSize = New System.Drawing.Size(226, 140)
    Me.Controls.Add(Me.buttonCancel)
    Me.Controls.Add(Me.buttonLogout)
    Me.Controls.Add(Me.checkClearCookies)
    Me.Controls.Add(Me.checkSave)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MinimizeBox = False
    Me.Name = "LogOutForm"
    Me.Opacity = 0
    Me.Text = "Logout"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

  Private checkSave As CheckBox
  Private checkClearCookies As CheckBox
  Private buttonLogout As Button
  Private buttonCancel As Button
  Private toolTip1 As ToolTip
End Class
End Namespace
