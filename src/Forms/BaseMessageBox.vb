Namespace Forms
	''' <summary>
	''' A self sizing Message Box
	''' </summary>
	Public Partial Class BaseMessageBox
		Inherits StyledForms.BaseForm
		Private Sub New(ByVal message As String, ByVal caption As String, ByVal buttons As MessageBoxButtons)
			' Starting with Cancel means closing from the title bar without pressing a button
			' reports Cancel.
			Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
			InitializeComponent()

			Me.Text = caption + " "
			labelTxt.Text = message

			Me.SuspendLayout()

			' The label auto-sizes to the message, and its left margin is mirrored on both sides.
			' For example, a 300-pixel label at X 13 gives 13*2+300 = 326. Anything narrower than
			' 250 is raised to 250.
			Me.Width = labelTxt.Location.X * 2 + labelTxt.Width
			If Me.Width < 250 Then
				Me.Width = 250
			End If

			' Client height is the label's top plus its height plus the button height plus 30,
			' leaving 15 above and 15 below the button row. For example, Y 37, label 14 and button
			' 28 give 109.
			Me.ClientSize = New Size(Me.Width, labelTxt.Height + buttonOK.Height + 30 + labelTxt.Location.Y)

			Dim y As Integer = labelTxt.Height + labelTxt.Location.Y + 15
			' mid is the horizontal centre of the client area, which every button position is
			' computed from.
			Dim mid As Integer = Me.ClientSize.Width \ 2
			If buttons = MessageBoxButtons.YesNo Then
				Me.buttonOK.Visible = False
				Me.buttonNo.Visible = True
				Me.buttonYes.Visible = True

				' Yes and No sit symmetrically around mid with a 20-pixel gap. With 80-wide
				' buttons and mid 125, Yes lands at X 35 and No at X 135.
				buttonYes.Location = New Point(mid - buttonYes.Width - 10, y)
				buttonNo.Location = New Point(mid + 10, y)
			Else
				' Every value other than YesNo, including OKCancel or YesNoCancel, falls back to a
				' single centred OK button.
				Me.buttonOK.Visible = True
				Me.buttonNo.Visible = False
				Me.buttonYes.Visible = False

				buttonOK.Location = New Point(mid - buttonOK.Width \ 2, y)
			End If

			Me.ResumeLayout(True)

		End Sub

		#Region "Event handlers"
		Private Sub buttonNo_Click(ByVal sender As Object, ByVal e As EventArgs)
			Me.DialogResult = DialogResult.No
			Me.Close()
		End Sub

		Private Sub buttonOK_Click(ByVal sender As Object, ByVal e As EventArgs)
			Me.DialogResult = DialogResult.OK
			Me.Close()
		End Sub

		Private Sub buttonYes_Click(ByVal sender As Object, ByVal e As EventArgs)
			Me.DialogResult = DialogResult.Yes
			Me.Close()
		End Sub
		#End Region

		#Region "static functions"
		''' <summary>
		''' Display a notification message on the middle of the screen and returns the dialog result
		''' </summary>
		''' <param name="message"></param>
		''' <returns></returns>
		Public Shared Overloads Function Show(ByVal message As String) As DialogResult
			' Defaults to a modal, top-most box with an empty caption.
			Return Show(message, True, True)
		End Function

		''' <summary>
		''' Display a notification message on the middle of the screen at the foreground
		''' </summary>
		''' <param name="message"></param>
		''' <param name="modal"></param>
		''' <param name="topMost"></param>
		Public Shared Overloads Function Show(ByVal message As String, ByVal modal As Boolean, ByVal topMost As Boolean) As DialogResult
			Dim d As New BaseMessageBox(message, "", MessageBoxButtons.OK)

			d.TopMost = topMost
			If modal Then
				Using d
					Return d.ShowDialog()
				End Using
			Else
				' A non-modal box returns OK at once without waiting, so that result says nothing
				' about what the user pressed.
				d.Show()
				Return DialogResult.OK
			End If
		End Function
		''' <summary>
		''' Returns the dialog result
		''' </summary>
		''' <param name="message"></param>
		''' <param name="caption"></param>
		Public Shared Overloads Function Show(ByVal message As String, ByVal caption As String) As DialogResult
			Using d As New BaseMessageBox(message, caption, MessageBoxButtons.OK)
				Return d.ShowDialog()
			End Using
		End Function
		''' <summary>
		''' Returns the dialog result
		''' </summary>
		''' <param name="message"></param>
		''' <param name="caption"></param>
		Public Shared Overloads Function Show(ByVal message As String, ByVal caption As String, ByVal buttons As MessageBoxButtons) As DialogResult
			Using d As New BaseMessageBox(message, caption, buttons)
				Return d.ShowDialog()
			End Using
		End Function

		#End Region
	End Class
End Namespace
