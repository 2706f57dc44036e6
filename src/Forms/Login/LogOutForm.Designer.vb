Namespace Forms.Login
Partial Class LogOutForm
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
        Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(LogOutForm))
        Me.buttonYes = New System.Windows.Forms.Button()
        Me.buttonNo = New System.Windows.Forms.Button()
        Me.label1 = New System.Windows.Forms.Label()
        Me.checkNoConfirm = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'buttonYes
        '
        Me.buttonYes.BackColor = System.Drawing.Color.Transparent
        Me.buttonYes.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.buttonYes.Location = New System.Drawing.Point(117, 76)
        Me.buttonYes.Name = "buttonYes"
        Me.buttonYes.Size = New System.Drawing.Size(75, 25)
        Me.buttonYes.TabIndex = 1
        Me.buttonYes.Text = "Yes"
        Me.buttonYes.UseVisualStyleBackColor = False
        AddHandler Me.buttonYes.Click, AddressOf Me.buttonYes_Click
        '
        'buttonNo
        '
        Me.buttonNo.BackColor = System.Drawing.Color.Transparent
        Me.buttonNo.DialogResult = System.Windows.Forms.DialogResult.No
        Me.buttonNo.Location = New System.Drawing.Point(198, 76)
        Me.buttonNo.Name = "buttonNo"
        Me.buttonNo.Size = New System.Drawing.Size(75, 25)
        Me.buttonNo.TabIndex = 0
        Me.buttonNo.Text = "No"
        Me.buttonNo.UseVisualStyleBackColor = False
        AddHandler Me.buttonNo.Click, AddressOf Me.buttonNo_Click
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.BackColor = System.Drawing.Color.Transparent
        Me.label1.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.label1.Location = New System.Drawing.Point(12, 42)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(367, 16)
        Me.label1.TabIndex = 2
        Me.label1.Text = "Are you sure you want to logout from IxreTra Toolbar ?"
        '
        'checkNoConfirm
        '
        Me.checkNoConfirm.AutoSize = True
        Me.checkNoConfirm.BackColor = System.Drawing.Color.Transparent
        Me.checkNoConfirm.Location = New System.Drawing.Point(15, 118)
        Me.checkNoConfirm.Name = "checkNoConfirm"
        Me.checkNoConfirm.Size = New System.Drawing.Size(205, 18)
        Me.checkNoConfirm.TabIndex = 3
        Me.checkNoConfirm.Text = "Don't show this again (always 'yes' )"
        Me.checkNoConfirm.UseVisualStyleBackColor = False
        '
        'LogOutForm
        '
        Me.AcceptButton = Me.buttonNo
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(385, 148)
        Me.ControlBox = False
        Me.Controls.Add(Me.checkNoConfirm)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.buttonNo)
        Me.Controls.Add(Me.buttonYes)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "LogOutForm"
        Me.Opacity = 0R
        Me.Text = "Logout from IxreTra Toolbar"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

    Private buttonYes As System.Windows.Forms.Button
    Private buttonNo As System.Windows.Forms.Button
    Private label1 As System.Windows.Forms.Label
    Private checkNoConfirm As System.Windows.Forms.CheckBox

End Class
End Namespace
