Namespace Forms.LoginInfoForms
	Partial Class SuggestNewLoginInfo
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
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SuggestNewLoginInfo))
		Me.label1 = New System.Windows.Forms.Label
		Me.buttonSave = New System.Windows.Forms.Button
		Me.buttonNew = New System.Windows.Forms.Button
		Me.labelLoginCaption = New System.Windows.Forms.Label
		Me.label2 = New System.Windows.Forms.Label
		Me.buttonIgnore = New System.Windows.Forms.Button
		Me.toolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.SuspendLayout()
		'
		'label1
		'
		Me.label1.AutoSize = True
		Me.label1.BackColor = System.Drawing.Color.Transparent
		Me.label1.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
		Me.label1.Location = New System.Drawing.Point(32, 50)
		Me.label1.Name = "label1"
		Me.label1.Size = New System.Drawing.Size(310, 15)
		Me.label1.TabIndex = 0
		Me.label1.Text = "IxreTra noticed that you have changed the values for : "
		'
		'buttonSave
		'
		Me.buttonSave.BackColor = System.Drawing.Color.WhiteSmoke
		Me.buttonSave.DialogResult = System.Windows.Forms.DialogResult.Yes
		Me.buttonSave.Location = New System.Drawing.Point(35, 150)
		Me.buttonSave.Name = "buttonSave"
		Me.buttonSave.Size = New System.Drawing.Size(114, 25)
		Me.buttonSave.TabIndex = 2
		Me.buttonSave.Text = "Save My Changes"
		Me.toolTip1.SetToolTip(Me.buttonSave, "Change the user and password in the existing LogLink")
		Me.buttonSave.UseVisualStyleBackColor = False
		AddHandler Me.buttonSave.Click, AddressOf Me.buttonYes_Click
		'
		'buttonNew
		'
		Me.buttonNew.BackColor = System.Drawing.Color.WhiteSmoke
		Me.buttonNew.DialogResult = System.Windows.Forms.DialogResult.No
		Me.buttonNew.Location = New System.Drawing.Point(169, 150)
		Me.buttonNew.Name = "buttonNew"
		Me.buttonNew.Size = New System.Drawing.Size(124, 25)
		Me.buttonNew.TabIndex = 1
		Me.buttonNew.Text = "Create New LogLink"
		Me.buttonNew.UseVisualStyleBackColor = False
		AddHandler Me.buttonNew.Click, AddressOf Me.buttonNo_Click
		'
		'labelLoginCaption
		'
		Me.labelLoginCaption.AutoSize = True
		Me.labelLoginCaption.BackColor = System.Drawing.Color.Transparent
		Me.labelLoginCaption.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
		Me.labelLoginCaption.Location = New System.Drawing.Point(52, 78)
		Me.labelLoginCaption.Name = "labelLoginCaption"
		Me.labelLoginCaption.Size = New System.Drawing.Size(41, 15)
		Me.labelLoginCaption.TabIndex = 3
		Me.labelLoginCaption.Text = "label2"
		'
		'label2
		'
		Me.label2.AutoSize = True
		Me.label2.BackColor = System.Drawing.Color.Transparent
		Me.label2.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
		Me.label2.Location = New System.Drawing.Point(32, 104)
		Me.label2.Name = "label2"
		Me.label2.Size = New System.Drawing.Size(155, 15)
		Me.label2.TabIndex = 4
		Me.label2.Text = "What would you like to do ?"
		'
		'buttonIgnore
		'
		Me.buttonIgnore.BackColor = System.Drawing.Color.WhiteSmoke
		Me.buttonIgnore.DialogResult = System.Windows.Forms.DialogResult.Ignore
		Me.buttonIgnore.Location = New System.Drawing.Point(310, 150)
		Me.buttonIgnore.Name = "buttonIgnore"
		Me.buttonIgnore.Size = New System.Drawing.Size(78, 25)
		Me.buttonIgnore.TabIndex = 0
		Me.buttonIgnore.Text = "Ignore"
		Me.toolTip1.SetToolTip(Me.buttonIgnore, "Don't change the existing LogLink" & Microsoft.VisualBasic.ChrW(13) & Microsoft.VisualBasic.ChrW(10) & "and don't create new one.")
		Me.buttonIgnore.UseVisualStyleBackColor = False
		AddHandler Me.buttonIgnore.Click, AddressOf Me.buttonIgnore_Click
		'
		'SuggestNewLoginInfo
		'
		Me.AcceptButton = Me.buttonIgnore
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(404, 205)
		Me.Controls.Add(Me.buttonIgnore)
		Me.Controls.Add(Me.label2)
		Me.Controls.Add(Me.labelLoginCaption)
		Me.Controls.Add(Me.buttonNew)
		Me.Controls.Add(Me.buttonSave)
		Me.Controls.Add(Me.label1)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MinimizeBox = False
		Me.Name = "SuggestNewLoginInfo"
		Me.Opacity = 0
		Me.Text = "New Login Values Detected !"
		AddHandler Me.Load, AddressOf Me.SuggestNewLoginInfo_Load
		Me.ResumeLayout(False)
		Me.PerformLayout()

		End Sub
		Private label1 As System.Windows.Forms.Label
		Private buttonSave As System.Windows.Forms.Button
		Private buttonNew As System.Windows.Forms.Button
		Private labelLoginCaption As System.Windows.Forms.Label
		Private label2 As System.Windows.Forms.Label
		Private buttonIgnore As System.Windows.Forms.Button
		Private toolTip1 As System.Windows.Forms.ToolTip
		#End Region
	End Class
End Namespace
