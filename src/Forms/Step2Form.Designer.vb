Namespace Forms
Partial Class Step2Form
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.panel1 = New System.Windows.Forms.Panel
        Me.labelMsg = New System.Windows.Forms.Label
        Me.buttonSelectFile = New System.Windows.Forms.Button
        Me.textFile = New System.Windows.Forms.TextBox
        Me.label5 = New System.Windows.Forms.Label
        Me.label4 = New System.Windows.Forms.Label
        Me.textEmail = New System.Windows.Forms.TextBox
        Me.radioRemote = New System.Windows.Forms.RadioButton
        Me.label3 = New System.Windows.Forms.Label
        Me.labelRemote = New System.Windows.Forms.Label
        Me.radioLocal = New System.Windows.Forms.RadioButton
        Me.labelLocal = New System.Windows.Forms.Label
        Me.openFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'panel1
        '
        Me.panel1.BackColor = System.Drawing.Color.Transparent
        Me.panel1.Controls.Add(Me.labelMsg)
        Me.panel1.Controls.Add(Me.buttonSelectFile)
        Me.panel1.Controls.Add(Me.textFile)
        Me.panel1.Controls.Add(Me.label5)
        Me.panel1.Controls.Add(Me.label4)
        Me.panel1.Controls.Add(Me.textEmail)
        Me.panel1.Controls.Add(Me.radioRemote)
        Me.panel1.Controls.Add(Me.label3)
        Me.panel1.Controls.Add(Me.labelRemote)
        Me.panel1.Controls.Add(Me.radioLocal)
        Me.panel1.Controls.Add(Me.labelLocal)
        Me.panel1.Location = New System.Drawing.Point(37, 30)
        Me.panel1.Name = "panel1"
        Me.panel1.Size = New System.Drawing.Size(443, 286)
        Me.panel1.TabIndex = 7
        '
        'labelMsg
        '
        Me.labelMsg.AutoSize = True
        Me.labelMsg.BackColor = System.Drawing.Color.Transparent
        Me.labelMsg.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.labelMsg.ForeColor = System.Drawing.Color.Red
        Me.labelMsg.Location = New System.Drawing.Point(35, 188)
        Me.labelMsg.Name = "labelMsg"
        Me.labelMsg.Size = New System.Drawing.Size(39, 14)
        Me.labelMsg.TabIndex = 11
        Me.labelMsg.Text = "label1"
        Me.labelMsg.Visible = False
        '
        'buttonSelectFile
        '
        Me.buttonSelectFile.Location = New System.Drawing.Point(397, 146)
        Me.buttonSelectFile.Name = "buttonSelectFile"
        Me.buttonSelectFile.Size = New System.Drawing.Size(35, 20)
        Me.buttonSelectFile.TabIndex = 5
        Me.buttonSelectFile.Text = "..."
        Me.buttonSelectFile.UseVisualStyleBackColor = True
        AddHandler Me.buttonSelectFile.Click, AddressOf Me.buttonSelectFile_Click
        '
        'textFile
        '
        Me.textFile.Location = New System.Drawing.Point(99, 146)
        Me.textFile.MaxLength = 1000
        Me.textFile.Name = "textFile"
        Me.textFile.Size = New System.Drawing.Size(292, 20)
        Me.textFile.TabIndex = 4
        '
        'label5
        '
        Me.label5.AutoSize = True
        Me.label5.BackColor = System.Drawing.Color.Transparent
        Me.label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.label5.Location = New System.Drawing.Point(49, 149)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(29, 14)
        Me.label5.TabIndex = 8
        Me.label5.Text = "File:"
        '
        'label4
        '
        Me.label4.AutoSize = True
        Me.label4.BackColor = System.Drawing.Color.Transparent
        Me.label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.label4.Location = New System.Drawing.Point(49, 84)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(44, 14)
        Me.label4.TabIndex = 10
        Me.label4.Text = "EMAIL:"
        '
        'textEmail
        '
        Me.textEmail.Location = New System.Drawing.Point(99, 81)
        Me.textEmail.MaxLength = 200
        Me.textEmail.Name = "textEmail"
        Me.textEmail.Size = New System.Drawing.Size(216, 20)
        Me.textEmail.TabIndex = 2
        Me.textEmail.Text = "your email"
        '
        'radioRemote
        '
        Me.radioRemote.AutoSize = True
        Me.radioRemote.BackColor = System.Drawing.Color.Transparent
        Me.radioRemote.Checked = True
        Me.radioRemote.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radioRemote.Location = New System.Drawing.Point(19, 57)
        Me.radioRemote.Name = "radioRemote"
        Me.radioRemote.Size = New System.Drawing.Size(114, 18)
        Me.radioRemote.TabIndex = 1
        Me.radioRemote.TabStop = True
        Me.radioRemote.Text = "Remote Storage"
        Me.radioRemote.UseVisualStyleBackColor = False
        AddHandler Me.radioRemote.CheckedChanged, AddressOf Me.radioRemote_CheckedChanged
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.BackColor = System.Drawing.Color.Transparent
        Me.label3.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.label3.Location = New System.Drawing.Point(16, 27)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(280, 15)
        Me.label3.TabIndex = 5
        Me.label3.Text = "Please choose between local and remote storage"
        '
        'labelRemote
        '
        Me.labelRemote.AutoSize = True
        Me.labelRemote.BackColor = System.Drawing.Color.Transparent
        Me.labelRemote.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.labelRemote.Location = New System.Drawing.Point(35, 220)
        Me.labelRemote.Name = "labelRemote"
        Me.labelRemote.Size = New System.Drawing.Size(293, 42)
        Me.labelRemote.TabIndex = 3
        Me.labelRemote.Text = "Choose this option if you want to store the information" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "on a remote server ( this will allow you to access IxreTra" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "easily from any computer)"
        '
        'radioLocal
        '
        Me.radioLocal.AutoSize = True
        Me.radioLocal.BackColor = System.Drawing.Color.Transparent
        Me.radioLocal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radioLocal.Location = New System.Drawing.Point(19, 116)
        Me.radioLocal.Name = "radioLocal"
        Me.radioLocal.Size = New System.Drawing.Size(100, 18)
        Me.radioLocal.TabIndex = 3
        Me.radioLocal.Text = "Local Storage"
        Me.radioLocal.UseVisualStyleBackColor = False
        AddHandler Me.radioLocal.CheckedChanged, AddressOf Me.radioLocal_CheckedChanged
        '
        'labelLocal
        '
        Me.labelLocal.AutoSize = True
        Me.labelLocal.BackColor = System.Drawing.Color.Transparent
        Me.labelLocal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.labelLocal.Location = New System.Drawing.Point(35, 220)
        Me.labelLocal.Name = "labelLocal"
        Me.labelLocal.Size = New System.Drawing.Size(271, 28)
        Me.labelLocal.TabIndex = 2
        Me.labelLocal.Text = "Choose this option if you want to store the information " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "locally on your computer or DiskOnKey"
        '
        'openFileDialog1
        '
        Me.openFileDialog1.FileName = "logininfo"
        Me.openFileDialog1.Filter = "Login Information|*.lo|Text Files|*.txt|All Files|*.*"
        '
        'Step2Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(543, 319)
        Me.Controls.Add(Me.panel1)
        Me.Name = "Step2Form"
        Me.Text = "Step2Form"
        Me.panel1.ResumeLayout(False)
        Me.panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public panel1 As System.Windows.Forms.Panel
    Private buttonSelectFile As System.Windows.Forms.Button
    Private label5 As System.Windows.Forms.Label
    Private label4 As System.Windows.Forms.Label
    Private textEmail As System.Windows.Forms.TextBox
    Private radioRemote As System.Windows.Forms.RadioButton
    Private label3 As System.Windows.Forms.Label
    Private labelRemote As System.Windows.Forms.Label
    Private radioLocal As System.Windows.Forms.RadioButton
    Private labelLocal As System.Windows.Forms.Label
    Private textFile As System.Windows.Forms.TextBox
    Private labelMsg As System.Windows.Forms.Label
    Private openFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
End Namespace
