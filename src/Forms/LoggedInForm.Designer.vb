Namespace Forms
Partial Class LoggedInForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LoggedInForm))
        Me.label1 = New System.Windows.Forms.Label
        Me.label2 = New System.Windows.Forms.Label
        Me.linkTutorial = New System.Windows.Forms.LinkLabel
        Me.timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.checkDoNotShow = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.BackColor = System.Drawing.Color.Transparent
        Me.label1.Font = New System.Drawing.Font("Arial", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label1.ForeColor = System.Drawing.Color.Black
        Me.label1.Location = New System.Drawing.Point(64, 49)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(209, 23)
        Me.label1.TabIndex = 5
        Me.label1.Text = "Wecome to IxreTra !"
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.BackColor = System.Drawing.Color.Transparent
        Me.label2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label2.Location = New System.Drawing.Point(36, 97)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(210, 18)
        Me.label2.TabIndex = 1
        Me.label2.Text = "To learn how to use IxreTra"
        '
        'linkTutorial
        '
        Me.linkTutorial.AutoSize = True
        Me.linkTutorial.BackColor = System.Drawing.Color.Transparent
        Me.linkTutorial.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.linkTutorial.Location = New System.Drawing.Point(247, 97)
        Me.linkTutorial.Name = "linkTutorial"
        Me.linkTutorial.Size = New System.Drawing.Size(74, 18)
        Me.linkTutorial.TabIndex = 2
        Me.linkTutorial.TabStop = True
        Me.linkTutorial.Text = "click here"
        AddHandler Me.linkTutorial.LinkClicked, New System.Windows.Forms.LinkLabelLinkClickedEventHandler(AddressOf Me.linkTutorial_LinkClicked)
        '
        'timer1
        '
        Me.timer1.Enabled = True
        Me.timer1.Interval = 2000
        AddHandler Me.timer1.Tick, New System.EventHandler(AddressOf Me.timer1_Tick)
        '
        'checkDoNotShow
        '
        Me.checkDoNotShow.AutoSize = True
        Me.checkDoNotShow.BackColor = System.Drawing.Color.Transparent
        Me.checkDoNotShow.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.checkDoNotShow.Location = New System.Drawing.Point(191, 137)
        Me.checkDoNotShow.Name = "checkDoNotShow"
        Me.checkDoNotShow.Size = New System.Drawing.Size(125, 17)
        Me.checkDoNotShow.TabIndex = 6
        Me.checkDoNotShow.Text = "Don't show this again"
        Me.checkDoNotShow.UseVisualStyleBackColor = False
        '
        'LoggedInForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 14!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(349, 172)
        Me.ControlBox = False
        Me.Controls.Add(Me.checkDoNotShow)
        Me.Controls.Add(Me.linkTutorial)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LoggedInForm"
        Me.Opacity = 0
        Me.Text = "IxreTra Toolbar"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    #End Region

    Private label1 As System.Windows.Forms.Label
    Private label2 As System.Windows.Forms.Label
    Private linkTutorial As System.Windows.Forms.LinkLabel
    Private timer1 As System.Windows.Forms.Timer
    Private checkDoNotShow As System.Windows.Forms.CheckBox
End Class
End Namespace
