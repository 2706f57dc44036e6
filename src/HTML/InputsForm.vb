Imports mshtml

Namespace HTML
''' <summary>
''' What a form on a page is for.
''' </summary>
Public Enum InputFormType
    None
    Login
    Register
    ChangePassword
End Enum

''' <summary>
''' How the values of a form compare with a saved login.
''' </summary>
Public Enum InputStatus
    [New]
    Changed
    Unchanged
    [Error]
End Enum

''' <summary>
''' A form of the page with its text and password inputs, keyed by type and name, such as
''' text_username or password_pass (the id where the input has no name).
''' </summary>
Public Class InputsForm
    Private m_Form As HTMLFormElement
    Private m_Inputs As New Dictionary(Of String, HTMLInputElement)()
    Private m_PasswordKeys As New List(Of String)()
    Private m_TextKeys As New List(Of String)()

    Public Sub New(ByVal form As HTMLFormElement)
        m_Form = form
        For Each element As Object In form.getElementsByTagName("input")
            Dim input As HTMLInputElement = TryCast(element, HTMLInputElement)
            If input Is Nothing OrElse (input.type <> "password" AndAlso input.type <> "text") Then
                Continue For
            End If

            Dim key As String = input.type & "_" & If(String.IsNullOrEmpty(input.name), input.id, input.name)
            If m_Inputs.ContainsKey(key) Then
                Continue For
            End If
            m_Inputs.Add(key, input)
            If input.type = "password" Then
                m_PasswordKeys.Add(key)
            Else
                m_TextKeys.Add(key)
            End If
        Next
    End Sub

    Public ReadOnly Property Form() As HTMLFormElement
        Get
            Return m_Form
        End Get
    End Property

    Public ReadOnly Property Inputs() As Dictionary(Of String, HTMLInputElement)
        Get
            Return m_Inputs
        End Get
    End Property

    Public ReadOnly Property PasswordKeys() As List(Of String)
        Get
            Return m_PasswordKeys
        End Get
    End Property

    Public ReadOnly Property TextKeys() As List(Of String)
        Get
            Return m_TextKeys
        End Get
    End Property

    ''' <summary>
    ''' Classifies the form by its counts of password and text inputs:
    ''' no password is None; three or more passwords are ChangePassword (old, new, retype); two
    ''' passwords are Register beside text inputs and ChangePassword without any; one password is
    ''' Login, except that, when the page has a login form elsewhere (hasLoginForm) and
    ''' detectRegister is set, a form with one password and two or more text inputs is Register.
    ''' </summary>
    Public Function GetFormType(ByVal hasLoginForm As Boolean, Optional ByVal detectRegister As Boolean = True) As InputFormType
        Select Case m_PasswordKeys.Count
            Case 0
                Return InputFormType.None
            Case 1
                If hasLoginForm AndAlso detectRegister AndAlso m_TextKeys.Count >= 2 Then
                    Return InputFormType.Register
                End If
                Return InputFormType.Login
            Case 2
                Return If(m_TextKeys.Count > 0, InputFormType.Register, InputFormType.ChangePassword)
            Case Else
                Return InputFormType.ChangePassword
        End Select
    End Function

    ''' <summary>
    ''' The value of the form's first filled password input, else an empty string.
    ''' </summary>
    Public Function GetPasswordValue() As String
        For Each key As String In m_PasswordKeys
            If Not String.IsNullOrEmpty(m_Inputs(key).value) Then
                Return m_Inputs(key).value
            End If
        Next
        Return ""
    End Function
End Class
End Namespace
