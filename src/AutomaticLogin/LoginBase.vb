Imports mshtml
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports IxreTra.Profile
Imports IxreTra.HTML
Imports IxreTra.Managers
Imports IxreTra.Forms

Namespace AutomaticLogin
	''' <summary>
	''' Login class which can be called to login to a LoginInfo, by its given username and password.
	''' </summary>
	Class LoginBase

		''' <summary>
		''' BuildNewLogin casts m_Parent to IxreTraToolbar, so it must be that type whenever a
		''' recorded login is saved.
		''' </summary>
		Protected m_Parent As Control

		Public Sub New(ByVal parent As Control)
			'The base Logon ctor
			m_Parent = parent
		End Sub

		''' <summary>
		''' Finds the password, new inputs value.
		''' </summary>
		Protected Sub DetectInputElements()
			' All four lists are rebuilt on every call, so forms from a previous page don't carry
			' over. If m_Document is not an IHTMLDocument3 they stay empty, and any exception is
			' caught here.
			Try
				'Initialize the forms list
				m_LoginForms = New List(Of InputsForm)()
				m_ChangePasswordForms = New List(Of InputsForm)()
				m_RegistrationForms = New List(Of InputsForm)()
				m_FormsList = New List(Of InputsForm)()

				Dim doc As IHTMLDocument3 = TryCast(m_Document, IHTMLDocument3)
				If doc IsNot Nothing Then
					DetectInputElements(doc)
				End If
			Catch
			End Try
		End Sub

		Private Sub DetectInputElements(ByVal doc As IHTMLDocument3)
			' Classification runs only for documents that contain at least one password input, but
			' frames are searched either way. Results from every frame accumulate in the same
			' member lists.
			If doc Is Nothing Then
				Return
			End If

			'detect input and forms

			'Add them to the password inputs list
			Dim inputs As New List(Of HTMLInputElement)()
			For Each ie As Object In doc.getElementsByTagName("input")
				'Get only the input elements
				Dim input As HTMLInputElement = TryCast(ie, HTMLInputElement)
				If input IsNot Nothing AndAlso input.type = "password" Then
					inputs.Add(input)
				End If
			Next ie

			'Don't look for forms if there is no password element found
			If inputs.Count <> 0 Then
				'Add forms to the forms list
				' Only this document's forms are classified below; m_FormsList also holds those of
				' the documents searched before it.
				Dim docForms As New List(Of InputsForm)()
				For Each fe As Object In doc.getElementsByTagName("form")
					' Every form in the document is wrapped and classified, not just the forms
					' that hold the password input.
					Dim form As HTMLFormElement = TryCast(fe, HTMLFormElement)
					If form IsNot Nothing Then
						Dim iForm As New InputsForm(form)
						m_FormsList.Add(iForm)
						docForms.Add(iForm)
					End If
				Next fe

				'Determine the login form
				'Go over the forms, and detect the form which is for login, meaning there should be no confirm
				'password in the inputs
				Dim loginForms As New List(Of InputsForm)()
				' This first pass runs only when there are two or more forms. Its result only
				' decides the hasLoginForm flag passed to the second pass.
				If docForms.Count > 1 Then
					For Each iForm As InputsForm In docForms
						If iForm.GetFormType(False, False) = InputFormType.Login Then
							loginForms.Add(iForm)
						End If
					Next iForm
				End If

				'In order to find the form which is for registration, if its more then one form we can eliminate
				'iForm.GetFormType(), by passing the value of loginForms.Count>0
				If docForms.Count <> 0 Then
					' The second pass classifies every form, knowing whether a login form exists.
					' A form found in the first pass and classed Login again is added a second
					' time, which does not change the fewest-inputs pick below.
					Dim hasLoginForm As Boolean = loginForms.Count > 0
					For Each iForm As InputsForm In docForms
						If iForm.GetFormType(hasLoginForm) = InputFormType.Register Then
							m_RegistrationForms.Add(iForm)
						ElseIf iForm.GetFormType(hasLoginForm) = InputFormType.ChangePassword Then
							m_ChangePasswordForms.Add(iForm)
						ElseIf iForm.GetFormType(hasLoginForm) = InputFormType.Login Then
							loginForms.Add(iForm)
						End If
					Next iForm

					'Set the form
					If loginForms.Count > 0 Then
						' With several candidates, the one with the fewest inputs wins and ties
						' keep the earliest. For example, input counts 4, 2, 2 pick index 1. At
						' most one login form per document is added to m_LoginForms.
						If loginForms.Count = 1 Then
							' the only one
							m_LoginForms.Add(loginForms(0))
						Else
							'loginForms.Count > 1
							Dim min As Integer = Int32.MaxValue
							Dim index As Integer = 0, i As Integer = 0
							For Each tForm As InputsForm In loginForms
								If tForm.Inputs.Count < min Then
									min = tForm.Inputs.Count
									index = i
								End If
								i += 1
							Next tForm
							'return the minimum inputs logon form
							m_LoginForms.Add(loginForms(index))
						End If
					End If
				End If
			End If

			'recursively search in the frames of the page

			Dim hdoc As IHTMLDocument2 = DirectCast(doc, IHTMLDocument2)
			' Frame documents are gathered first and searched afterwards. A frame whose window
			' can't be read is skipped silently.
			Dim frameDocs As New List(Of IHTMLDocument3)()
			For i As Integer = 0 To hdoc.frames.length - 1
				'Get the html window of the current frame, and if we get null (corrupt document), don't add it to the list
				Try
					' item takes its index as an Object, so i is boxed first.
					Dim index As Object = i
					Dim win As IHTMLWindow2 = TryCast(hdoc.frames.item(index), IHTMLWindow2)
					If win IsNot Nothing Then
						frameDocs.Add(DirectCast(win.document, IHTMLDocument3))
					End If
				Catch
					'ignore
				End Try
			Next i

			'Go recursively into the frames
			For Each fdoc As IHTMLDocument3 In frameDocs
				Try
					DetectInputElements(fdoc)
				Catch ex As Exception
					' Access-denied errors from a frame are skipped without logging. Other errors
					' are logged, and the remaining frames are still searched.
					If Not (TypeOf ex Is UnauthorizedAccessException) Then
						Logger.[Error]("Failed to detect inputs in frame ", ex)
					End If
				End Try
			Next fdoc
		End Sub
		Protected Function IsPasswordExist() As Boolean
			Return False
		End Function
		''' <summary>
		''' Determines if the new inputs are given by checking the input values
		''' </summary>

		Protected Function IsNewInputs() As Boolean
			Return False
		End Function

		Protected Sub BuildNewLogin(ByVal iForm As InputsForm, ByVal isRegister As Boolean)
			' Recording is refused when every input in the form is empty. Otherwise the user
			' confirms the values in RecordLoginInfoForm, and only an OK result continues to
			' saving.
			Dim countFilled As Integer = 0

			For Each kvp As KeyValuePair(Of String, HTMLInputElement) In iForm.Inputs
				If Not String.IsNullOrEmpty(kvp.Value.value) Then
					countFilled += 1
				End If
			Next kvp

			If countFilled = 0 Then
				IxreTra.Forms.BaseMessageBox.Show("No values in the Login fields !")
				Return
			End If

			Dim doc As IHTMLDocument2 = TryCast(m_Document, IHTMLDocument2)

			Dim d As New RecordLoginInfoForm(doc.url, AutoLoginManager.Instance.LoginInfos, doc.url, iForm)
			If d.ShowDialog() <> DialogResult.OK Then
				Return
			End If
			If isRegister Then
				Dim uri As New Uri(doc.url)
				Dim split As String() = uri.Authority.Split("."c)

				'Add the prefix WWW if it hasn't been added
				Dim url As String = uri.Authority
				url = "http://" & url
				If split.Length > 1 AndAlso (Not IsSuffix(split(1))) AndAlso (Not url.ToLower().StartsWith("http://www.")) Then
					url = url.Replace("http://" & split(0), "http://www")
				End If
				d.LoginInfo.URL = url

				' IsRegister holds the string "true", not a Boolean.
				d.LoginInfo.IsRegister = "true"
			End If
			' The toolbar's LogLinks are refreshed before the manager writes the login infos out,
			' and the confirmation names the saved entry's caption.
			DirectCast(m_Parent, IxreTraToolbar).SetAllLogLinks()
			IxreTra.Managers.AutoLoginManager.Instance.SaveLoginInfo()

			IxreTra.Forms.BaseMessageBox.Show("The login infomation of '" & d.LoginInfo.Caption & "' had been recorded and saved !", "Login Information Saved !")
		End Sub

		Public Shared Function IsSuffix(ByVal part As String) As Boolean
			' The shared suffix list is filled once, on first use, from the Suffixes resource, one
			' entry per CRLF-separated line. The lookup is an exact, case-sensitive match against
			' those entries.
			If s_Suffixes.Count = 0 Then
				Dim suffixList As String = ImageResources.Suffixes.Replace(vbCrLf, "|")
				For Each suffix As String In suffixList.Split("|"c)
					s_Suffixes.Add(suffix)
				Next suffix
			End If

			Return s_Suffixes.Contains(part)
		End Function

		Protected Sub ModifyInputs(ByVal info As LoginInfo, ByVal newValuesList As Dictionary(Of String, String))
			' Only keys present in newValuesList are touched, each one passed to SetKey with its
			' new value.
			For Each kvp As KeyValuePair(Of String, String) In newValuesList
				info.LoginInputs.SetKey(kvp.Key, kvp.Value)
			Next kvp

		End Sub

		Private Shared s_Suffixes As New List(Of String)()

		''' <summary>
		''' m_Document is cast to IHTMLDocument3 for form detection and to IHTMLDocument2 to read
		''' its url.
		''' </summary>
		Protected m_Document As Object
		Protected m_PrevRecognizedInputs As List(Of String)
		Protected m_LoginForms As New List(Of InputsForm)()
		Protected m_RegistrationForms As New List(Of InputsForm)()
		Protected m_ChangePasswordForms As New List(Of InputsForm)()
		Protected m_FormsList As List(Of InputsForm) = New List(Of InputsForm)()
	End Class
End Namespace
