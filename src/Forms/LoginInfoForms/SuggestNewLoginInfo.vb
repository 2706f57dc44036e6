Namespace Forms.LoginInfoForms
	Public Partial Class SuggestNewLoginInfo
		Inherits StyledForms.BaseForm
		Public Sub New(ByVal logLink As String)
			InitializeComponent()

			labelLoginCaption.Text = logLink
		End Sub

		Private Sub SuggestNewLoginInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs)

		End Sub

		''' <summary>
		''' The designer gives each button its own DialogResult (Yes to save, No to create new,
		''' Ignore), so these handlers only close the form and the caller reads the choice from
		''' ShowDialog.
		''' </summary>
		Private Sub buttonYes_Click(ByVal sender As Object, ByVal e As System.EventArgs)
			Me.Close()
		End Sub

		Private Sub buttonNo_Click(ByVal sender As Object, ByVal e As System.EventArgs)
			Me.Close()
		End Sub

		Private Sub buttonIgnore_Click(ByVal sender As Object, ByVal e As System.EventArgs)
			Me.Close()
		End Sub
	End Class
End Namespace
