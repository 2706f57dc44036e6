Namespace Forms
	Partial Class FormWizard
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
			Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormWizard))
			Me.buttonCancel = New System.Windows.Forms.Button
			Me.buttonNext = New System.Windows.Forms.Button
			Me.buttonBack = New System.Windows.Forms.Button
			Me.SuspendLayout()
			'
			'buttonCancel
			'
			Me.buttonCancel.BackColor = System.Drawing.Color.WhiteSmoke
			Me.buttonCancel.Location = New System.Drawing.Point(381, 322)
			Me.buttonCancel.Name = "buttonCancel"
			Me.buttonCancel.Size = New System.Drawing.Size(75, 25)
			Me.buttonCancel.TabIndex = 3
			Me.buttonCancel.TabStop = False
			Me.buttonCancel.Text = "Cancel"
			Me.buttonCancel.UseVisualStyleBackColor = False
			AddHandler Me.buttonCancel.Click, AddressOf Me.buttonCancel_Click
			'
			'buttonNext
			'
			Me.buttonNext.BackColor = System.Drawing.Color.WhiteSmoke
			Me.buttonNext.Location = New System.Drawing.Point(284, 322)
			Me.buttonNext.Name = "buttonNext"
			Me.buttonNext.Size = New System.Drawing.Size(75, 25)
			Me.buttonNext.TabIndex = 0
			Me.buttonNext.Text = "Next >>"
			Me.buttonNext.UseVisualStyleBackColor = False
			AddHandler Me.buttonNext.Click, AddressOf Me.buttonNext_Click
			'
			'buttonBack
			'
			Me.buttonBack.BackColor = System.Drawing.Color.WhiteSmoke
			Me.buttonBack.Location = New System.Drawing.Point(186, 322)
			Me.buttonBack.Name = "buttonBack"
			Me.buttonBack.Size = New System.Drawing.Size(75, 25)
			Me.buttonBack.TabIndex = 2
			Me.buttonBack.TabStop = False
			Me.buttonBack.Text = "<< Back"
			Me.buttonBack.UseVisualStyleBackColor = False
			AddHandler Me.buttonBack.Click, AddressOf Me.buttonBack_Click
			'
			'FormWizard
			'
			Me.AcceptButton = Me.buttonNext
			Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
			Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
			Me.BackColor = System.Drawing.Color.Pink
			Me.ClientSize = New System.Drawing.Size(509, 371)
			Me.Controls.Add(Me.buttonBack)
			Me.Controls.Add(Me.buttonNext)
			Me.Controls.Add(Me.buttonCancel)
			Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
			Me.Name = "FormWizard"
			Me.Opacity = 0
			Me.Text = "IxreTra Account Creation Wizard"
			Me.ResumeLayout(False)

		End Sub
		Private buttonCancel As System.Windows.Forms.Button
		Private buttonNext As System.Windows.Forms.Button
		Private buttonBack As System.Windows.Forms.Button
		#End Region


	End Class
End Namespace
