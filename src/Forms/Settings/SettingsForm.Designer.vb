Namespace Forms.Settings
Partial Public Class SettingsForm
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
        Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(SettingsForm))
        Me.checkPostLogin = New System.Windows.Forms.CheckBox()
        Me.checkSuggestLogin = New System.Windows.Forms.CheckBox()
        Me.checkConfirmLogout = New System.Windows.Forms.CheckBox()
        Me.buttonChangePassword = New System.Windows.Forms.Button()
        Me.buttonImportExport = New System.Windows.Forms.Button()
        Me.buttonManage = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'checkPostLogin
        '
        Me.checkPostLogin.AutoSize = True
        Me.checkPostLogin.BackColor = System.Drawing.Color.Transparent
        Me.checkPostLogin.Location = New System.Drawing.Point(33, 59)
        Me.checkPostLogin.Name = "checkPostLogin"
        Me.checkPostLogin.Size = New System.Drawing.Size(159, 18)
        Me.checkPostLogin.TabIndex = 0
        Me.checkPostLogin.Text = "Show 'Post Login' Message"
        Me.checkPostLogin.UseVisualStyleBackColor = False
        AddHandler Me.checkPostLogin.CheckedChanged, AddressOf Me.checkPostLogin_CheckedChanged
        '
        'checkSuggestLogin
        '
        Me.checkSuggestLogin.AutoSize = True
        Me.checkSuggestLogin.BackColor = System.Drawing.Color.Transparent
        Me.checkSuggestLogin.Location = New System.Drawing.Point(33, 107)
        Me.checkSuggestLogin.Name = "checkSuggestLogin"
        Me.checkSuggestLogin.Size = New System.Drawing.Size(154, 18)
        Me.checkSuggestLogin.TabIndex = 2
        Me.checkSuggestLogin.Text = "Suggest Login to IxreTra"
        Me.checkSuggestLogin.UseVisualStyleBackColor = False
        AddHandler Me.checkSuggestLogin.CheckedChanged, AddressOf Me.checkSuggestLogin_CheckedChanged
        '
        'checkConfirmLogout
        '
        Me.checkConfirmLogout.AutoSize = True
        Me.checkConfirmLogout.BackColor = System.Drawing.Color.Transparent
        Me.checkConfirmLogout.Location = New System.Drawing.Point(33, 83)
        Me.checkConfirmLogout.Name = "checkConfirmLogout"
        Me.checkConfirmLogout.Size = New System.Drawing.Size(101, 18)
        Me.checkConfirmLogout.TabIndex = 1
        Me.checkConfirmLogout.Text = "Confirm LogOut"
        Me.checkConfirmLogout.UseVisualStyleBackColor = False
        AddHandler Me.checkConfirmLogout.CheckedChanged, AddressOf Me.checkConfirmLogout_CheckedChanged
        '
        'buttonChangePassword
        '
        Me.buttonChangePassword.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buttonChangePassword.Image = ImageResources.Keys
        Me.buttonChangePassword.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.buttonChangePassword.Location = New System.Drawing.Point(33, 146)
        Me.buttonChangePassword.Name = "buttonChangePassword"
        Me.buttonChangePassword.Size = New System.Drawing.Size(228, 43)
        Me.buttonChangePassword.TabIndex = 3
        Me.buttonChangePassword.Text = "Change IxreTra Password"
        Me.buttonChangePassword.UseVisualStyleBackColor = False
        AddHandler Me.buttonChangePassword.Click, AddressOf Me.buttonChangePassword_Click
        '
        'buttonImportExport
        '
        Me.buttonImportExport.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buttonImportExport.Image = ImageResources.imp_exp
        Me.buttonImportExport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.buttonImportExport.Location = New System.Drawing.Point(33, 195)
        Me.buttonImportExport.Name = "buttonImportExport"
        Me.buttonImportExport.Size = New System.Drawing.Size(228, 42)
        Me.buttonImportExport.TabIndex = 4
        Me.buttonImportExport.Text = "Import/Export Login Info"
        Me.buttonImportExport.UseVisualStyleBackColor = False
        AddHandler Me.buttonImportExport.Click, AddressOf Me.buttonImportExport_Click
        '
        'buttonManage
        '
        Me.buttonManage.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buttonManage.Location = New System.Drawing.Point(33, 243)
        Me.buttonManage.Name = "buttonManage"
        Me.buttonManage.Size = New System.Drawing.Size(228, 42)
        Me.buttonManage.TabIndex = 5
        Me.buttonManage.Text = "Manage Login Information"
        Me.buttonManage.UseVisualStyleBackColor = False
        AddHandler Me.buttonManage.Click, AddressOf Me.buttonManage_Click
        '
        'SettingsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 311)
        Me.Controls.Add(Me.checkConfirmLogout)
        Me.Controls.Add(Me.checkPostLogin)
        Me.Controls.Add(Me.checkSuggestLogin)
        Me.Controls.Add(Me.buttonManage)
        Me.Controls.Add(Me.buttonImportExport)
        Me.Controls.Add(Me.buttonChangePassword)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "SettingsForm"
        Me.Opacity = 0R
        Me.Text = "IxreTra Settings"
        AddHandler Me.Load, AddressOf Me.SettingsForm_Load
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

    Private checkPostLogin As System.Windows.Forms.CheckBox
    Private checkSuggestLogin As System.Windows.Forms.CheckBox
    Private checkConfirmLogout As System.Windows.Forms.CheckBox
    Private buttonChangePassword As System.Windows.Forms.Button
    Private buttonImportExport As System.Windows.Forms.Button
    Private buttonManage As System.Windows.Forms.Button
End Class
End Namespace
