Namespace Forms
	Partial Class BaseMessageBox
		''' <summary>
		''' Required designer variable.
		''' </summary>
		Private components As System.ComponentModel.IContainer = Nothing

		''' <summary>
		''' Clean up any resources being used.
		''' </summary>
		''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
		Protected Overrides Sub Dispose(ByVal disposing As Boolean)
			If disposing AndAlso (Not components Is Nothing) Then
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BaseMessageBox))
		Me.buttonNo = New System.Windows.Forms.Button
		Me.buttonYes = New System.Windows.Forms.Button
		Me.buttonOK = New System.Windows.Forms.Button
		Me.labelTxt = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'buttonNo
		'
		Me.buttonNo.BackColor = System.Drawing.Color.Transparent
		Me.buttonNo.Location = New System.Drawing.Point(115, 147)
		Me.buttonNo.Name = "buttonNo"
		Me.buttonNo.Size = New System.Drawing.Size(80, 28)
		Me.buttonNo.TabIndex = 3
		Me.buttonNo.Text = "No"
		Me.buttonNo.UseVisualStyleBackColor = False
		AddHandler Me.buttonNo.Click, AddressOf Me.buttonNo_Click
		'
		'buttonYes
		'
		Me.buttonYes.BackColor = System.Drawing.Color.Transparent
		Me.buttonYes.Location = New System.Drawing.Point(16, 147)
		Me.buttonYes.Name = "buttonYes"
		Me.buttonYes.Size = New System.Drawing.Size(80, 28)
		Me.buttonYes.TabIndex = 2
		Me.buttonYes.Text = "Yes"
		Me.buttonYes.UseVisualStyleBackColor = False
		AddHandler Me.buttonYes.Click, AddressOf Me.buttonYes_Click
		'
		'buttonOK
		'
		Me.buttonOK.BackColor = System.Drawing.Color.Transparent
		Me.buttonOK.Location = New System.Drawing.Point(184, 97)
		Me.buttonOK.Name = "buttonOK"
		Me.buttonOK.Size = New System.Drawing.Size(80, 28)
		Me.buttonOK.TabIndex = 2
		Me.buttonOK.Text = "OK"
		Me.buttonOK.UseVisualStyleBackColor = False
		AddHandler Me.buttonOK.Click, AddressOf Me.buttonOK_Click
		'
		'labelTxt
		'
		Me.labelTxt.AutoSize = True
		Me.labelTxt.BackColor = System.Drawing.Color.Transparent
		Me.labelTxt.Location = New System.Drawing.Point(13, 37)
		Me.labelTxt.Name = "labelTxt"
		Me.labelTxt.Size = New System.Drawing.Size(35, 14)
		Me.labelTxt.TabIndex = 3
		Me.labelTxt.Text = "label1"
		'
		'BaseMessageBox
		'
		Me.AutoSize = True
		Me.ClientSize = New System.Drawing.Size(274, 256)
		Me.Controls.Add(Me.buttonOK)
		Me.Controls.Add(Me.buttonYes)
		Me.Controls.Add(Me.buttonNo)
		Me.Controls.Add(Me.labelTxt)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MinimizeBox = False
		Me.Name = "BaseMessageBox"
		Me.Opacity = 0
		Me.ShowInTaskbar = False
		Me.Text = "BaseMessageBox"
		Me.ResumeLayout(False)
		Me.PerformLayout()

		End Sub
		Private buttonNo As System.Windows.Forms.Button
		Private buttonOK As System.Windows.Forms.Button
		Private buttonYes As System.Windows.Forms.Button
		Private labelTxt As System.Windows.Forms.Label
		#End Region
	End Class
End Namespace
