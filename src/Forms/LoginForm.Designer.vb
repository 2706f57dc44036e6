Namespace Forms
Partial Class LoginForm
    Inherits StyledForms.BaseForm

    '''<summary>
    '''Required designer variable.
    '''</summary>
    Private components As System.ComponentModel.IContainer = Nothing

    '''<summary>
    '''Clean up any resources being used.
    '''</summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso (components IsNot Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    #Region "Windows Form Designer generated code"

    '''<summary>
    '''Required method for Designer support - do not modify
    '''the contents of this method with the code editor.
    '''</summary>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LoginForm))
        Me.buttonLogin = New System.Windows.Forms.Button
        Me.textPassword = New System.Windows.Forms.TextBox
        Me.label1 = New System.Windows.Forms.Label
        Me.buttonChangeSource = New System.Windows.Forms.Button
        Me.toolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.linkHelp = New System.Windows.Forms.LinkLabel
        Me.label2 = New System.Windows.Forms.Label
        Me.textEmail = New System.Windows.Forms.TextBox
        Me.timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.labelProgress = New System.Windows.Forms.Label
        Me.labelLogin1 = New System.Windows.Forms.Label
        Me.linkNew = New System.Windows.Forms.LinkLabel
        Me.openFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SuspendLayout()
        '
        'buttonLogin
        '
        Me.buttonLogin.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buttonLogin.Location = New System.Drawing.Point(154, 116)
        Me.buttonLogin.Name = "buttonLogin"
        Me.buttonLogin.Size = New System.Drawing.Size(75, 25)
        Me.buttonLogin.TabIndex = 2
        Me.buttonLogin.Text = "Login"
        Me.buttonLogin.UseVisualStyleBackColor = False
        AddHandler Me.buttonLogin.Click, New System.EventHandler(AddressOf Me.buttonLogin_Click)
        '
        'textPassword
        '
        Me.textPassword.Location = New System.Drawing.Point(92, 75)
        Me.textPassword.MaxLength = 100
        Me.textPassword.Name = "textPassword"
        Me.textPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.textPassword.Size = New System.Drawing.Size(114, 20)
        Me.textPassword.TabIndex = 0
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.BackColor = System.Drawing.Color.Transparent
        Me.label1.Location = New System.Drawing.Point(30, 79)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(60, 14)
        Me.label1.TabIndex = 2
        Me.label1.Text = "Password:"
        '
        'buttonChangeSource
        '
        Me.buttonChangeSource.BackColor = System.Drawing.Color.WhiteSmoke
        Me.buttonChangeSource.Location = New System.Drawing.Point(307, 43)
        Me.buttonChangeSource.Name = "buttonChangeSource"
        Me.buttonChangeSource.Size = New System.Drawing.Size(31, 22)
        Me.buttonChangeSource.TabIndex = 4
        Me.buttonChangeSource.TabStop = False
        Me.buttonChangeSource.Text = "..."
        Me.buttonChangeSource.UseVisualStyleBackColor = False
        AddHandler Me.buttonChangeSource.Click, New System.EventHandler(AddressOf Me.buttonChangeSource_Click)
        AddHandler Me.buttonChangeSource.MouseHover, New System.EventHandler(AddressOf Me.buttonChangeSource_MouseHover)
        '
        'toolTip1
        '
        Me.toolTip1.AutoPopDelay = 500
        Me.toolTip1.InitialDelay = 500
        Me.toolTip1.ReshowDelay = 100
        Me.toolTip1.ShowAlways = True
        '
        'linkHelp
        '
        Me.linkHelp.AutoSize = True
        Me.linkHelp.BackColor = System.Drawing.Color.Transparent
        Me.linkHelp.Location = New System.Drawing.Point(330, 121)
        Me.linkHelp.Name = "linkHelp"
        Me.linkHelp.Size = New System.Drawing.Size(28, 14)
        Me.linkHelp.TabIndex = 6
        Me.linkHelp.TabStop = True
        Me.linkHelp.Text = "Help"
        AddHandler Me.linkHelp.LinkClicked, New System.Windows.Forms.LinkLabelLinkClickedEventHandler(AddressOf Me.linkHelp_LinkClicked)
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.BackColor = System.Drawing.Color.Transparent
        Me.label2.Location = New System.Drawing.Point(30, 48)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(53, 14)
        Me.label2.TabIndex = 7
        Me.label2.Text = "Email/File:"
        '
        'textEmail
        '
        Me.textEmail.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.textEmail.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.textEmail.Location = New System.Drawing.Point(93, 43)
        Me.textEmail.MaxLength = 200
        Me.textEmail.Name = "textEmail"
        Me.textEmail.Size = New System.Drawing.Size(208, 20)
        Me.textEmail.TabIndex = 1
        AddHandler Me.textEmail.MouseHover, New System.EventHandler(AddressOf Me.textEmail_MouseHover)
        '
        'timer1
        '
        Me.timer1.Interval = 200
        AddHandler Me.timer1.Tick, New System.EventHandler(AddressOf Me.timer1_Tick)
        '
        'labelProgress
        '
        Me.labelProgress.AutoSize = True
        Me.labelProgress.BackColor = System.Drawing.Color.Transparent
        Me.labelProgress.Location = New System.Drawing.Point(278, 83)
        Me.labelProgress.Name = "labelProgress"
        Me.labelProgress.Size = New System.Drawing.Size(0, 14)
        Me.labelProgress.TabIndex = 9
        '
        'labelLogin1
        '
        Me.labelLogin1.AutoSize = True
        Me.labelLogin1.BackColor = System.Drawing.Color.Transparent
        Me.labelLogin1.Location = New System.Drawing.Point(217, 83)
        Me.labelLogin1.Name = "labelLogin1"
        Me.labelLogin1.Size = New System.Drawing.Size(61, 14)
        Me.labelLogin1.TabIndex = 10
        Me.labelLogin1.Text = "Connecting"
        Me.labelLogin1.Visible = False
        '
        'linkNew
        '
        Me.linkNew.AutoSize = True
        Me.linkNew.BackColor = System.Drawing.Color.Transparent
        Me.linkNew.Location = New System.Drawing.Point(33, 121)
        Me.linkNew.Name = "linkNew"
        Me.linkNew.Size = New System.Drawing.Size(109, 14)
        Me.linkNew.TabIndex = 5
        Me.linkNew.TabStop = True
        Me.linkNew.Text = "Create New Account"
        AddHandler Me.linkNew.LinkClicked, New System.Windows.Forms.LinkLabelLinkClickedEventHandler(AddressOf Me.linkNew_LinkClicked)
        '
        'openFileDialog1
        '
        Me.openFileDialog1.FileName = "logininfo"
        Me.openFileDialog1.Filter = "Login Information|*.lo|Text Files|*.txt|All Files|*.*"
        '
        'LoginForm
        '
        Me.AcceptButton = Me.buttonLogin
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 14!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Pink
        Me.ClientSize = New System.Drawing.Size(371, 169)
        Me.Controls.Add(Me.linkNew)
        Me.Controls.Add(Me.labelLogin1)
        Me.Controls.Add(Me.labelProgress)
        Me.Controls.Add(Me.textEmail)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.linkHelp)
        Me.Controls.Add(Me.buttonChangeSource)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.textPassword)
        Me.Controls.Add(Me.buttonLogin)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "LoginForm"
        Me.Opacity = 0
        Me.Text = "IxreTra Login"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    #End Region

    Private buttonLogin As System.Windows.Forms.Button
    Private textPassword As System.Windows.Forms.TextBox
    Private label1 As System.Windows.Forms.Label
    Private buttonChangeSource As System.Windows.Forms.Button
    Private toolTip1 As System.Windows.Forms.ToolTip
    Private linkHelp As System.Windows.Forms.LinkLabel
    Private label2 As System.Windows.Forms.Label
    Private textEmail As System.Windows.Forms.TextBox
    Private timer1 As System.Windows.Forms.Timer
    Private labelProgress As System.Windows.Forms.Label
    Private labelLogin1 As System.Windows.Forms.Label
    Private linkNew As System.Windows.Forms.LinkLabel
    Private openFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
End Namespace
