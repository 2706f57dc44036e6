Imports System.Collections.Generic
Imports IxreTra.Managers
Imports IxreTra.Profile
Imports IxreTra.Forms
Imports IxreTra.Forms.Login
Imports IxreTra.Forms.LoginInfoForms
Imports SHDocVw
Imports mshtml
Imports System.Windows.Forms
Imports System.Threading
Namespace AutomaticLogin
''' <summary>
''' Background detector for one browser window. A worker thread sleeps until a signal arrives, then
''' reads the document and runs form detection on the parent control's thread through Invoke. It
''' fills stored logins, hooks form submits and turns those submits into save, update or
''' password-change prompts. The form lists (m_LoginForms, m_FormsList and the rest) are
''' LoginBase's.
''' </summary>
Class LoginThread
    Inherits LoginBase

#Region "Variables"

    ''' <summary>
    ''' Loop flag for Work. Start sets it under the lock and Stop clears it, so the loop ends at its
    ''' next iteration, after the current 500 ms sleep or check.
    ''' </summary>
    Private m_Work As Boolean
    ''' <summary>
    ''' One-shot request flag. RecheckSite and OnDucomentComplete set it, and IsSignaled reads and
    ''' clears it, so several signals within one 500 ms tick produce a single check.
    ''' </summary>
    Private m_Signaled As Boolean
    ''' <summary>
    ''' Query-less URL last seen by IsSiteChanged. RecheckSite resets it to empty.
    ''' </summary>
    Private m_LastSite As String

    Private m_Explorer As WebBrowserClass
    ''' <summary>
    ''' Stored entry that was last filled into the page or chosen for a password change. Submit
    ''' handling compares the form against it, and ChangePassword edits its password input.
    ''' </summary>
    Private m_LastDetectedLoginInfo As LoginInfo
    ''' <summary>
    ''' Caption hint passed to GetLoginInfo together with the URL when looking up stored entries.
    ''' </summary>
    Private m_ExpectedCaption As String

    ''' <summary>
    ''' Shared by all instances. Once PromptForLogin gets a non-OK answer, no instance asks again.
    ''' Work then skips every check while the user is logged out.
    ''' </summary>
    Private Shared s_AskForLogin As Boolean = True
    ''' <summary>
    ''' Starts at construction time, so a submit within 3 seconds of creation is also ignored by the
    ''' debounce in OnFormSubmit.
    ''' </summary>
    Private m_LastFormSubmit As DateTime = DateTime.Now
#End Region

#Region "Construction, Thread Control"

    ''' <summary>
    ''' The parent control is the Invoke target for DOM and dialog work. Later code also casts it to
    ''' IxreTraToolbar, so it must be one.
    ''' </summary>
    Public Sub New(ByVal parent As Control, ByVal explorer As WebBrowserClass)
        MyBase.New(parent)
        m_Explorer = explorer
    End Sub

    ''' <summary>
    ''' The lock and the m_Work test ensure that repeated calls start at most one thread while the
    ''' flag stays set.
    ''' </summary>
    Public Sub Start()
        Dim workThread As Thread

        SyncLock Me
            If Not m_Work Then
                m_Work = True
                workThread = New Thread(New ThreadStart(AddressOf Work))
                workThread.Start()
            End If
        End SyncLock
    End Sub

    Public Sub [Stop]()
        m_Work = False
    End Sub

    ''' <summary>
    ''' Discards every detected form and the last-site record so that the next tick detects the page
    ''' from scratch.
    ''' </summary>
    Public Sub RecheckSite()
        SyncLock Me
            m_LoginForms = New List(Of InputsForm)()
            m_RegistrationForms = New List(Of InputsForm)()
            m_ChangePasswordForms = New List(Of InputsForm)()
            m_FormsList = New List(Of InputsForm)()
            m_LastSite = String.Empty
            m_Signaled = True
        End SyncLock
    End Sub

    ''' <summary>
    ''' Only raises the flag. The worker thread starts the detection at its next 500 ms tick.
    ''' </summary>
    Public Sub OnDucomentComplete()
        SyncLock Me
            m_Signaled = True
        End SyncLock
    End Sub

    Public Sub SetExpectedCaption(ByVal caption As String)
        m_ExpectedCaption = caption
    End Sub

    ''' <summary>
    ''' Test-and-clear under the lock, so a signal set from another thread is consumed exactly once.
    ''' </summary>
    Private ReadOnly Property IsSignaled() As Boolean
        Get
            SyncLock Me
                If m_Signaled Then
                    m_Signaled = False
                    Return True
                End If

                Return False
            End SyncLock
        End Get
    End Property

    ''' <summary>
    ''' Polls every 500 ms and refreshes m_Document only when signaled. An exception adds another
    ''' 500 ms pause, and the loop keeps running.
    ''' </summary>
    Private Sub Work()
        While m_Work
            Try
                Thread.Sleep(500)

                If IsSignaled Then
                    m_Document = m_Parent.Invoke(New Func(Of Object)(Function() m_Explorer.Document))

                    ' The signal is already consumed here. A page loaded while the user is logged
                    ' out and has declined the prompt is therefore never checked, even after a
                    ' later login, until a new signal arrives.
                    If Not IxreTraToolbar.LoggedIn AndAlso Not s_AskForLogin Then
                        Continue While
                    End If

                    ' Can block this thread for 5 seconds or more while it waits for forms to
                    ' appear.
                    CheckForPasswordInput()
                End If
            Catch
                Thread.Sleep(500)
            End Try
        End While
    End Sub

#End Region

#Region "Form Submit"

    ''' <summary>
    ''' Picks the submitted form by looking for a filled password field. Login forms are checked
    ''' first, then registration forms, then change-password forms, and within each group the last
    ''' filled form wins. For example, if the login form's password is empty but a registration
    ''' form's is filled, the registration form is passed on. The HTMLFormElement argument resolves
    ''' to the Object overload.
    ''' </summary>
    Public Sub OnFormSubmit(ByVal postData As Byte())
        Dim submittedForm As InputsForm = Nothing

        For Each loginForm As InputsForm In m_LoginForms
            If Not String.IsNullOrEmpty(loginForm.GetPasswordValue()) Then
                submittedForm = loginForm
            End If
        Next

        If submittedForm IsNot Nothing Then
            OnFormSubmit(submittedForm.Form)
            Return
        End If

        For Each registrationForm As InputsForm In m_RegistrationForms
            If Not String.IsNullOrEmpty(registrationForm.GetPasswordValue()) Then
                submittedForm = registrationForm
            End If
        Next

        If submittedForm IsNot Nothing Then
            OnFormSubmit(submittedForm.Form)
            Return
        End If

        For Each changePasswordForm As InputsForm In m_ChangePasswordForms
            If Not String.IsNullOrEmpty(changePasswordForm.GetPasswordValue()) Then
                submittedForm = changePasswordForm
            End If
        Next

        If submittedForm IsNot Nothing Then
            OnFormSubmit(submittedForm.Form)
            Return
        End If

        ' Reaching this line means no form had a password value. The message appears only when
        ' there is also no post data.
        If submittedForm Is Nothing AndAlso postData Is Nothing Then
            BaseMessageBox.Show("No Login information to record !", "Login Information not found")
        End If
    End Sub

    ''' <summary>
    ''' onsubmit handler attached through HtmlEventProxy by ListenToFormSubmit. The proxy is
    ''' detached after it fires, so each attachment handles one submit. A sender that is not a proxy
    ''' is ignored.
    ''' </summary>
    Protected Sub OnFormSubmit(ByVal sender As Object, ByVal e As EventArgs)
        Dim proxy As HtmlEventProxy = TryCast(sender, HtmlEventProxy)
        If proxy Is Nothing Then
            Return
        End If

        Dim htmlForm As HTMLFormElement = TryCast(proxy.HTMLElement, HTMLFormElement)
        If htmlForm IsNot Nothing Then
            OnFormSubmit(htmlForm)
        End If

        proxy.Detach()
    End Sub

    ''' <summary>
    ''' Marshals the Object overload onto the parent's UI thread. Invoke blocks until it finishes.
    ''' </summary>
    Private Sub OnFormSubmitThread(ByVal form As Object)
        m_Parent.Invoke(New ParameterizedThreadStart(AddressOf OnFormSubmit), New Object() {form})
    End Sub

    ''' <summary>
    ''' Classifies the submit by its filled password fields. Calls that come within 3 seconds of the
    ''' previous accepted call are dropped. Every call that passes this check resets the timestamp,
    ''' even when no branch matches.
    ''' </summary>
    Protected Sub OnFormSubmit(ByVal formObject As Object)
        Dim htmlForm As HTMLFormElement = CType(formObject, HTMLFormElement)

        If (DateTime.Now - m_LastFormSubmit).TotalSeconds < 3 Then
            Return
        End If

        If htmlForm IsNot Nothing Then
            Dim iForm As InputsForm = GetInputsForm(htmlForm)
            Dim passwords As List(Of String) = New List(Of String)()
            ' Runs parallel to passwords: entry i counts how many filled password inputs hold the
            ' value passwords(i). It has slots 0 to 99.
            Dim passwordCounts(99) As Integer
            Dim textCount As Integer = 0
            Dim inputElement As HTMLInputElement
            Dim selectForm As SelectFormTypeForm

            ' Only inputs with non-empty values are counted. Text inputs are counted only to tell
            ' change-password forms from registration forms.
            For Each element As IHTMLElement In htmlForm.getElementsByTagName("input")
                inputElement = TryCast(element, HTMLInputElement)

                If inputElement IsNot Nothing AndAlso Not String.IsNullOrEmpty(inputElement.value) Then
                    If inputElement.type = "password" Then
                        If Not passwords.Contains(inputElement.value) Then
                            passwords.Add(inputElement.value)
                            passwordCounts(passwords.IndexOf(inputElement.value)) = 1
                        Else
                            passwordCounts(passwords.IndexOf(inputElement.value)) += 1
                        End If
                    ElseIf inputElement.type = "text" Then
                        textCount += 1
                    End If
                End If
            Next

            ' Decision table. One password filled once means login. The same value twice with no
            ' filled text inputs means change password. The same value twice next to filled text
            ' means the user decides. Two distinct values, such as old "a" with new "b" and
            ' confirm "b", mean change password. Three or more distinct values, or one value
            ' filled three times, do nothing.
            If passwords.Count = 1 Then
                If passwordCounts(0) = 1 Then
                    OnLoginFormSubmit(iForm)
                ElseIf passwordCounts(0) = 2 Then
                    If textCount = 0 Then
                        OnChangePasswordFormSubmit(iForm)
                    Else
                        ' The dialog preselects Register. A type other than the three handled ones
                        ' does nothing.
                        selectForm = New SelectFormTypeForm(Nothing, InputFormType.Register, False)
                        selectForm.ShowDialog()

                        If selectForm.Type = InputFormType.Register Then
                            OnRegisterFormSubmit(iForm)
                        ElseIf selectForm.Type = InputFormType.ChangePassword Then
                            OnChangePasswordFormSubmit(iForm)
                        ElseIf selectForm.Type = InputFormType.Login Then
                            OnLoginFormSubmit(iForm)
                        End If
                    End If
                End If
            ElseIf passwords.Count = 2 Then
                OnChangePasswordFormSubmit(iForm)
            End If
        End If

        m_LastFormSubmit = DateTime.Now
    End Sub

    ''' <summary>
    ''' Matches by reference against the detected forms. It returns Nothing for an unknown form, and
    ''' callers handle that case: CompareLastDetectedInputs is skipped and BuildValuesMap reads every
    ''' login form instead.
    ''' </summary>
    Private Function GetInputsForm(ByVal htmlForm As HTMLFormElement) As InputsForm
        For Each candidate As InputsForm In m_FormsList
            If candidate.Form Is htmlForm Then
                Return candidate
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Status starts as New. It is compared with the saved values only when an entry was filled
    ''' earlier and the form is known. For Changed, the dialog's Yes updates the existing entry and
    ''' No creates a new one. For New, the user is asked whether to remember the login. Unchanged
    ''' does nothing.
    ''' </summary>
    Private Sub OnLoginFormSubmit(ByVal iForm As InputsForm)
        Try
            Dim valuesMap As Dictionary(Of String, String) = BuildValuesMap(iForm)
            Dim status As InputStatus = InputStatus.[New]

            If m_LastDetectedLoginInfo IsNot Nothing AndAlso iForm IsNot Nothing Then
                status = CompareLastDetectedInputs(iForm)
            End If

            Dim createNew As Boolean = False
            Dim modifyExisting As Boolean = False

            If m_LastDetectedLoginInfo IsNot Nothing AndAlso status = InputStatus.Changed Then
                Dim suggestForm As SuggestNewLoginInfo = New SuggestNewLoginInfo(m_LastDetectedLoginInfo.Caption)
                suggestForm.ShowDialog()

                If suggestForm.DialogResult = DialogResult.Yes Then
                    modifyExisting = True
                End If

                If suggestForm.DialogResult = DialogResult.No Then
                    createNew = True
                End If
            ElseIf status = InputStatus.[New] AndAlso BaseMessageBox.Show("Do you want IxreTra Toolbar to remember this" & vbLf & "login information for you for next times ?", "New Login Detected !", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                createNew = True
            End If

            If createNew Then
                BuildNewLogin(iForm, False)
            ElseIf modifyExisting Then
                ModifyInputs(m_LastDetectedLoginInfo, valuesMap)

                CopyCloneToStoredEntry()

                ' The toolbar links are refreshed before the entries are persisted.
                CType(m_Parent, IxreTraToolbar).SetAllLogLinks()
                AutoLoginManager.Instance.SaveLoginInfo()
                BaseMessageBox.Show("Login values Changed !", "IxreTra Toolbar")
            End If
        Catch ex As Exception
            Logger.[Error]("Failure in onLoginFormSubmit", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Any exception here is logged, as in OnLoginFormSubmit.
    ''' </summary>
    Private Sub OnRegisterFormSubmit(ByVal iForm As InputsForm)
        Try
            If BaseMessageBox.Show("Do you want IxreTra Toolbar to remember this" & vbLf & "login information for you for next times ?", "Registration Detected !", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                BuildNewLogin(iForm, True)
            End If
        Catch ex As Exception
            Logger.[Error]("Failure in OnRegisterFormSubmit", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Acts only when an entry was detected earlier. The stored password is persisted only when
    ''' ChangePassword reports success; a remapped clone is copied into its stored entry first, as
    ''' OnLoginFormSubmit does.
    ''' </summary>
    Private Sub OnChangePasswordFormSubmit(ByVal iForm As InputsForm)
        Try
            If m_LastDetectedLoginInfo IsNot Nothing Then
                Dim answer As DialogResult = BaseMessageBox.Show("Do you want to change the password for : " & m_LastDetectedLoginInfo.Caption & " ?", "Password Change", MessageBoxButtons.YesNo)

                If answer = DialogResult.Yes Then
                    If ChangePassword(iForm) Then
                        CopyCloneToStoredEntry()
                        AutoLoginManager.Instance.SaveLoginInfo()
                    Else
                        BaseMessageBox.Show("Failed to change password of '" & m_LastDetectedLoginInfo.Caption & "' !")
                    End If
                End If
            End If
        Catch ex As Exception
            Logger.[Error]("Failure in OnChangePasswordFormSubmit", ex)
            BaseMessageBox.Show("Failed to change password of '" & m_LastDetectedLoginInfo.Caption & "' !")
        End Try
    End Sub

    ''' <summary>
    ''' Reads the distinct filled password values, in document order, from the submitted form. The
    ''' last input whose id starts with "password" is the one edited. Whichever of the first two values
    ''' equals the stored one is the old password, and the other becomes the new one. For example,
    ''' stored "a" with a form holding "a", "b", "b" gives values [a, b] and stores "b". The order
    ''' [b, a] also gives "b".
    ''' </summary>
    Private Function ChangePassword(ByVal iForm As InputsForm) As Boolean
        Dim values As List(Of String) = New List(Of String)()
        Dim htmlForm As HTMLFormElement = iForm.Form
        Dim inputElement As HTMLInputElement
        Dim passwordInput As LoginInput

        For Each element As IHTMLElement In htmlForm.getElementsByTagName("input")
            inputElement = TryCast(element, HTMLInputElement)

            If inputElement IsNot Nothing AndAlso inputElement.type = "password" AndAlso Not String.IsNullOrEmpty(inputElement.value) AndAlso Not values.Contains(inputElement.value) Then
                values.Add(inputElement.value)
            End If
        Next

        If values.Count < 2 Then
            BaseMessageBox.Show("Did not detect new password values !")
            Return False
        End If

        passwordInput = Nothing
        For Each li As LoginInput In m_LastDetectedLoginInfo.LoginInputs
            If li.inputId.StartsWith("password") Then
                passwordInput = li
            End If
        Next

        If passwordInput Is Nothing Then
            BaseMessageBox.Show("Could not find password to change in '" & m_LastDetectedLoginInfo.Caption & "' !")
            Return False
        End If

        If passwordInput.val = values(0) Then
            passwordInput.val = values(1)
        ElseIf passwordInput.val = values(1) Then
            passwordInput.val = values(0)
        Else
            BaseMessageBox.Show("Old password value do not match the one of '" & m_LastDetectedLoginInfo.Caption & "' !")
            Return False
        End If

        Return True
    End Function

#End Region

#Region "Form Additions to Site, Changes Form"

    ''' <summary>
    ''' Reports true once per new query-less URL and records it. In VB a Nothing URL equals the
    ''' empty string, so a missing document right after RecheckSite does not count as a change.
    ''' </summary>
    Private ReadOnly Property IsSiteChanged() As Boolean
        Get
            Dim currentUrl As String

            SyncLock Me
                currentUrl = Me.URL

                If currentUrl = m_LastSite Then
                    Return False
                Else
                    m_LastSite = currentUrl
                    Return True
                End If
            End SyncLock
        End Get
    End Property

    ''' <summary>
    ''' Snapshots the input keys of the previously detected login forms before detection replaces
    ''' the lists. It sets Nothing when there were none.
    ''' </summary>
    Private Sub SetPrevRecognizedInputs()
        If m_LoginForms.Count = 0 Then
            m_PrevRecognizedInputs = Nothing
            Return
        End If

        m_PrevRecognizedInputs = New List(Of String)

        For Each loginForm As InputsForm In m_LoginForms
            For Each key As String In loginForm.Inputs.Keys
                m_PrevRecognizedInputs.Add(key)
            Next
        Next

    End Sub

    ''' <summary>
    ''' Tries detection up to 10 times, waiting 500 ms before each try (1 s more after a failure),
    ''' and stops at the first try that finds any form. ListenToFormSubmit and the two detection
    ''' handlers then run on the parent's thread through Invoke too, as they touch MSHTML objects
    ''' and open dialogs.
    ''' </summary>
    Public Sub CheckForPasswordInput()
        SetPrevRecognizedInputs()

        Dim cntr As Integer = 10

        While cntr > 0
            cntr -= 1
            Try
                Thread.Sleep(500)
                ' Detection touches MSHTML objects, so it runs on the parent's thread and blocks
                ' until it finishes.
                m_Parent.Invoke(New ThreadStart(AddressOf DetectInputElements))

                If m_FormsList.Count > 0 Then

                    ' Prompts, then ends this check. No filling or submit hooking happens for this
                    ' signal, even if the user logs in from the prompt.
                    If Not IxreTraToolbar.LoggedIn AndAlso s_AskForLogin Then
                        m_Parent.Invoke(New ThreadStart(AddressOf PromptForLogin))
                        Return
                    End If

                    If IxreTraToolbar.LoggedIn Then
                        m_Parent.Invoke(New ThreadStart(AddressOf ListenToFormSubmit))

                        If (m_LoginForms.Count > 0) Then
                            m_Parent.Invoke(New ThreadStart(AddressOf OnLoginFormDetection))
                        End If

                        If m_ChangePasswordForms.Count > 0 Then
                            m_Parent.Invoke(New ThreadStart(AddressOf OnChangePasswordDetection))
                        End If
                    End If

                    Return
                End If
            Catch
                Thread.Sleep(1000)
            End Try

        End While

    End Sub

#End Region

#Region "Login Form actions"

    ''' <summary>
    ''' Looks up stored entries for the query-less URL and the expected caption. The out flag is not
    ''' read here. With no matches, the last detected entry is cleared so that a later submit counts
    ''' as a new login.
    ''' </summary>
    Private Sub OnLoginFormDetection()
        'retrieve login info from information profiles
        Dim haveSiteSpecificCaptions As Boolean

        Dim initalMatches As List(Of LoginInfo) = AutoLoginManager.Instance.LoginInfos.GetLoginInfo(Me.URL, Me.m_ExpectedCaption, haveSiteSpecificCaptions)
        If initalMatches.Count > 0 Then

            OnInfoExists(initalMatches)
            Return
        End If

        m_LastDetectedLoginInfo = Nothing
    End Sub

    ''' <summary>
    ''' Suppressed when the registry setting is 0 or when RequestForLoginForm.SpanFromLastCreation
    ''' is under 300. OK starts the toolbar's login. Any other answer turns off prompting for every
    ''' instance.
    ''' </summary>
    Private Sub PromptForLogin()
        If LocalConfiguration.Current.RegistrySuggestLogin = 0 Then
            Return
        End If

        If RequestForLoginForm.SpanFromLastCreation < 300 Then
            Return
        End If

        Dim requestForm As RequestForLoginForm = New RequestForLoginForm()
        If requestForm.ShowDialog() = DialogResult.OK Then
            CType(m_Parent, IxreTraToolbar).Login_Click(Nothing, Nothing)
            Return
        End If

        s_AskForLogin = False
    End Sub

    ''' <summary>
    ''' First looks for an entry whose inputs all exist on the form. With none, it guesses from all
    ''' matches. With a registration entry whose inputs differ, it guesses from that one entry. The
    ''' guessed flag marks a remapped clone. After a successful fill, a guessed non-registration
    ''' clone is handed to the site guess form.
    ''' </summary>
    Private Sub OnInfoExists(ByVal matchingLogins As List(Of LoginInfo))
        Dim info As LoginInfo = CheckInputs(matchingLogins)
        Dim guessed As Boolean = False

        If matchingLogins.Count > 0 Then
            If info Is Nothing OrElse Not info.InputsMatch Then
                If info Is Nothing Then
                    info = GetHuristicInputs(matchingLogins)
                ElseIf Not info.InputsMatch Then
                    Dim selectedLogins As List(Of LoginInfo) = New List(Of LoginInfo)()
                    selectedLogins.Add(info)
                    info = GetHuristicInputs(selectedLogins)
                End If

                If info IsNot Nothing Then
                    guessed = True
                End If
            End If
        End If

        If info IsNot Nothing Then
            Dim doc As IHTMLDocument2
            Dim existing As LoginInfo

            ' IsRegister is a string flag. A matching registration entry becomes a normal login:
            ' the stored copy takes the document URL, including any query string, is set to
            ' "false" and is saved.
            If info.IsRegister = "true" Then
                doc = TryCast(m_Document, IHTMLDocument2)
                existing = AutoLoginManager.Instance.LoginInfos.GetExactLoginInfo(info.URL, info.Caption)
                If existing IsNot Nothing Then
                    existing.DeSerializeXml(info.SerializeXml())
                    existing.URL = doc.url
                    existing.IsRegister = "false"
                    AutoLoginManager.Instance.SaveLoginInfo()
                End If
            End If

            Dim tries As Integer = 3

            ' The password dialog is shown only when its Span exceeds 5. Otherwise the result of
            ' its earlier showing decides whether filling goes ahead.
            If info.[Protected] Then
                If PasswordForm.Instance.Span > 5 Then
                    PasswordForm.Instance.ShowDialog()
                End If

                If PasswordForm.Instance.DialogResult <> DialogResult.OK Then
                    Return
                End If
            End If

            ' Up to 3 fill attempts, each followed by a 1 s wait and a check that the values held.
            ' The entry becomes the last detected one even when every attempt fails.
            While tries > 0
                tries -= 1

                m_LastDetectedLoginInfo = info
                EmbedValues(info)
                Thread.Sleep(1000)

                If Verify(info) Then
                    tries = 0
                    If guessed AndAlso Not (info.IsRegister = "true") Then
                        m_SiteGuessForm.[Set](info.Caption, info)
                    End If
                End If
            End While
        End If
    End Sub

#End Region

#Region "Register, Change Password"

    Private Sub OnRegistrationFormDetection()
        MessageBox.Show("registration form detected")
    End Sub


    ''' <summary>
    ''' Resolves which stored entry the page changes. It keeps the last detected one, otherwise
    ''' looks up by URL. With one match that entry is taken; with several the user picks, but only
    ''' when the chooser's Span exceeds 1 and the answer is OK. With no entry, or an empty stored
    ''' password, nothing is pre-filled.
    ''' </summary>
    Private Sub OnChangePasswordDetection()

        Dim password As String = Nothing, loginInfos As List(Of LoginInfo)
        If m_LastDetectedLoginInfo Is Nothing Then
            'there is no last recorded info
            'find the login info, if there are two or more login infos,
            '	make the user choose
            Dim hasSiteSpecificCaption As Boolean

            loginInfos = AutoLoginManager.Instance.LoginInfos.GetLoginInfo(URL, m_ExpectedCaption, hasSiteSpecificCaption)
            If loginInfos.Count > 1 Then
                m_LinkSelectionForm.[Set](loginInfos)
                If m_LinkSelectionForm.Span > 1 AndAlso m_LinkSelectionForm.ShowDialog() = DialogResult.OK Then
                    m_LastDetectedLoginInfo = loginInfos(m_LinkSelectionForm.LinkIndex)
                Else
                    'there is no last detected info nor menu to chose link from
                    'dont inform user of new password, return
                End If
            ElseIf loginInfos.Count = 1 Then
                m_LastDetectedLoginInfo = loginInfos(0)
            End If
        End If

        'set the password value to the current (old) one
        If Not m_LastDetectedLoginInfo Is Nothing Then
            ' The last input whose id starts with "password" supplies the old value, the same
            ' input that ChangePassword edits.
            For Each li As LoginInput In m_LastDetectedLoginInfo.LoginInputs
                If li.inputId.StartsWith("password") Then
                    password = li.val
                End If
            Next
        End If

        If Not String.IsNullOrEmpty(password) Then
            EmbedOldPassword(password)
        End If

    End Sub

#End Region

    ''' <summary>
    ''' The page URL without its query string, so "a/login?next=1" becomes "a/login". Returns
    ''' Nothing when m_Document is not an IHTMLDocument2.
    ''' </summary>
    Private ReadOnly Property URL() As String
        Get
            Dim doc As IHTMLDocument2 = TryCast(m_Document, IHTMLDocument2)
            If doc IsNot Nothing Then
                Dim pageUrl As String = doc.url
                If pageUrl.Contains("?") Then
                    Dim index As Integer = pageUrl.IndexOf("?"c)
                    pageUrl = pageUrl.Substring(0, index)
                End If

                Return pageUrl
            End If

            Return Nothing
        End Get
    End Property

#Region "Splitter - Local LoginInfos and XML-Saved"

    ''' <summary>
    ''' A single instance is kept, so LastSelected survives between detections.
    ''' </summary>
    Private m_LinkSelectionForm As LinkSelectionForm = New LinkSelectionForm()

    ''' <summary>
    ''' An entry fits when every one of its saved input ids exists in the first detected login form.
    ''' Registration entries are kept even when they fit only partly, with InputsMatch False. The
    ''' flag is written onto the stored LoginInfo objects themselves.
    ''' </summary>
    Private Function CheckInputs(ByVal matchingLogins As List(Of LoginInfo)) As LoginInfo
        If matchingLogins.Count = 0 Then
            Return Nothing
        End If

        Dim fitInputs As List(Of LoginInfo) = New List(Of LoginInfo)()
        For Each logI As LoginInfo In matchingLogins
            Dim cntr As Integer = 0
            For Each lInput As LoginInput In logI.LoginInputs
                If m_LoginForms(0).Inputs.ContainsKey(lInput.inputId) Then
                    cntr += 1
                End If

            Next

            If cntr = logI.LoginInputs.Count Then
                logI.InputsMatch = True
                fitInputs.Add(logI)
            ElseIf logI.IsRegister = "true" Then
                'control registration in seperate methods(inputs dont always match)
                logI.InputsMatch = False
                fitInputs.Add(logI)
            End If
        Next

        ' With several fits, the user's previous choice wins if it is among them. Otherwise the
        ' chooser decides. A cancel, or Span not over 1, returns Nothing, and the caller then
        ' guesses from all matches.
        If fitInputs.Count > 1 Then
            'otherwise, let user choose which login info i
            If (m_LinkSelectionForm.LastSelected IsNot Nothing) AndAlso fitInputs.Contains(m_LinkSelectionForm.LastSelected) Then
                Return m_LinkSelectionForm.LastSelected
            End If

            m_LinkSelectionForm.[Set](fitInputs)

            If (m_LinkSelectionForm.Span > 1) AndAlso (m_LinkSelectionForm.ShowDialog() = DialogResult.OK) Then
                Return fitInputs(m_LinkSelectionForm.LinkIndex)
            End If

            Return Nothing
        ElseIf fitInputs.Count > 0 Then
            Return fitInputs(0)
        Else
            Return Nothing
        End If
    End Function

#End Region

#Region "Matching Inputs Count Huristic"

    ''' <summary>
    ''' Builds a clone of the chosen stored entry and renames its input ids to fit the first login
    ''' form on this page. With several entries the user's previous choice wins if it is among them,
    ''' else the chooser must return OK, otherwise the result is Nothing. A form with no password
    ''' field also gives Nothing.
    ''' </summary>
    Private Function GetHuristicInputs(ByVal matchingLogins As List(Of LoginInfo)) As LoginInfo
        Dim xml As String = Nothing
        If matchingLogins.Count > 1 Then
            If (m_LinkSelectionForm.LastSelected IsNot Nothing) AndAlso matchingLogins.Contains(m_LinkSelectionForm.LastSelected) Then
                xml = m_LinkSelectionForm.LastSelected.SerializeXml()
            Else
                m_LinkSelectionForm.[Set](matchingLogins)
                If m_LinkSelectionForm.Span > 1 AndAlso m_LinkSelectionForm.ShowDialog() = DialogResult.OK Then
                    xml = matchingLogins(m_LinkSelectionForm.LinkIndex).SerializeXml()
                Else
                    Return Nothing
                End If
            End If
        Else
            xml = matchingLogins(0).SerializeXml()
        End If

        'clone from existing
        Dim clone As LoginInfo = New LoginInfo()
        ' The clone flag makes OnLoginFormSubmit copy later edits back to the stored entry.
        clone.IsClone = True
        clone.DeSerializeXml(xml)

        Dim foundPasswords As List(Of String) = Me.m_LoginForms(0).PasswordKeys

        If foundPasswords.Count = 0 Then
            Return Nothing
        End If

        Dim existingPasswordInputs As List(Of LoginInput) = New List(Of LoginInput)()
        For Each lInput As LoginInput In clone.LoginInputs
            If lInput.inputId.StartsWith("password") Then
                existingPasswordInputs.Add(lInput)
            End If
        Next

        ' Matches by position: the i-th saved password input takes the i-th found password key.
        ' With 2 saved and 1 found, only the first is renamed.
        Dim cntr As Integer = 0, cntrLimit As Integer = Math.Min(foundPasswords.Count, existingPasswordInputs.Count)
        While cntr < cntrLimit
            existingPasswordInputs(cntr).inputId = foundPasswords(cntr)
            cntr += 1
        End While

        Dim foundTextBoxes As List(Of String) = Me.m_LoginForms(0).TextKeys

        Dim existingTextInputs As List(Of LoginInput) = New List(Of LoginInput)()
        For Each lInput As LoginInput In clone.LoginInputs
            ' Ids are matched by a "text" prefix, ignoring case. Each takes the nearest found text
            ' key, so two saved inputs can map to the same key. With no text boxes found, an id
            ' keeps its saved value.
            If lInput.inputId.ToLower().StartsWith("text") Then
                existingTextInputs.Add(lInput)
            End If
        Next

        Dim bestMatch As String
        For Each lInput As LoginInput In existingTextInputs
            bestMatch = Me.FindBestMatch(lInput, foundTextBoxes)
            If bestMatch IsNot Nothing Then
                lInput.inputId = bestMatch
            End If
        Next

        Return clone
    End Function

    ''' <summary>
    ''' Returns the key with the smallest Levenshtein distance, and the earlier key wins a tie. For
    ''' example, "text_username" against "text_user" (distance 4) and "text_email" (at least 6)
    ''' gives "text_user". An empty list gives Nothing.
    ''' </summary>
    Private Function FindBestMatch(ByVal textInput As LoginInput, ByVal inputs As List(Of String)) As String
        Dim bestMatch As String = Nothing
        Dim dist As Integer = Integer.MaxValue

        For Each tInput As String In inputs
            Dim newDist As Integer = IxreTra.Tools.LevenshteinDistance.Compute(textInput.inputId, tInput)
            If newDist < dist Then
                bestMatch = tInput
                dist = newDist
            End If
        Next

        Return bestMatch
    End Function

#End Region

#Region "Helpers"

    ''' <summary>
    ''' Maps each input id to its current value. Without a form, all login forms are merged, and
    ''' later forms overwrite earlier ones on shared ids.
    ''' </summary>
    Private Function BuildValuesMap(ByVal iForm As InputsForm) As Dictionary(Of String, String)
        ' might be the impostor, but should be the only one

        Dim result As Dictionary(Of String, String) = New Dictionary(Of String, String)()

        If iForm IsNot Nothing Then
            For Each kvPair As KeyValuePair(Of String, HTMLInputElement) In iForm.Inputs
                result(kvPair.Key) = kvPair.Value.value
            Next
        Else
            ' Get the current data on the form
            For Each ifrm As InputsForm In m_LoginForms
                For Each kvPair As KeyValuePair(Of String, HTMLInputElement) In ifrm.Inputs
                    result(kvPair.Key) = kvPair.Value.value
                Next
            Next
        End If

        Return result
    End Function

    ''' <summary>
    ''' A clone from GetHuristicInputs carries input ids remapped to this page. Its XML is copied
    ''' into the stored entry found by URL and caption, so the remapped ids are saved too.
    ''' </summary>
    Private Sub CopyCloneToStoredEntry()
        If m_LastDetectedLoginInfo.IsClone Then
            Dim existing As LoginInfo = AutoLoginManager.Instance.LoginInfos.GetExactLoginInfo(m_LastDetectedLoginInfo.URL, m_LastDetectedLoginInfo.Caption)
            If existing IsNot Nothing Then
                existing.DeSerializeXml(m_LastDetectedLoginInfo.SerializeXml())
            End If
        End If
    End Sub

    ''' <summary>
    ''' True when every key of the first map is in the second, checked in one direction only. An
    ''' empty first map gives True.
    ''' </summary>
    Private Function CompareKeys(ByVal valueMap1 As Dictionary(Of String, String), ByVal valueMap2 As Dictionary(Of String, String)) As Boolean
        For Each key As String In valueMap1.Keys
            If Not valueMap2.ContainsKey(key) Then
                Return False
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Writes each saved value into every detected login form that has that input id. Ids missing
    ''' from a form are skipped. A failure on one input is logged and the loop continues.
    ''' </summary>
    Private Sub EmbedValues(ByVal info As LoginInfo)
        Dim formInputs As Dictionary(Of String, HTMLInputElement)

        For Each loginForm As InputsForm In m_LoginForms
            formInputs = loginForm.Inputs

            For Each li As LoginInput In info.LoginInputs
                Try
                    If formInputs.ContainsKey(li.inputId) Then
                        formInputs(li.inputId).value = li.val
                    End If
                Catch ex As Exception
                    Logger.[Error]("Failed to embed value ", ex)
                End Try
            Next
        Next
    End Sub

    ''' <summary>
    ''' Picks the field in the first change-password form. It starts with the first password input,
    ''' and any later password input whose name plus id contains "old" (in any case), or that
    ''' already holds a value, replaces it. With empty "newPass", "oldPass" and "confirm", "oldPass"
    ''' is picked. The value is written only into an empty field, with a tooltip naming the entry.
    ''' </summary>
    Private Sub EmbedOldPassword(ByVal oldPassword As String)
        Dim htmlForm As HTMLFormElement = m_ChangePasswordForms(0).Form
        Dim target As HTMLInputElement = Nothing
        Dim inputElement As HTMLInputElement
        Dim nameAndId As String

        For Each element As IHTMLElement In htmlForm.getElementsByTagName("input")
            inputElement = TryCast(element, HTMLInputElement)

            If inputElement IsNot Nothing AndAlso inputElement.type = "password" Then
                If target Is Nothing Then
                    target = inputElement
                End If

                nameAndId = inputElement.name & inputElement.id
                If nameAndId.ToLower().Contains("old") Then
                    target = inputElement
                ElseIf Not String.IsNullOrEmpty(inputElement.value) Then
                    target = inputElement
                End If
            End If
        Next

        If String.IsNullOrEmpty(target.value) Then
            target.value = oldPassword
            If m_LastDetectedLoginInfo IsNot Nothing Then
                target.title = "old password of '" & m_LastDetectedLoginInfo.Caption & "'"
            End If
        End If
    End Sub

    ''' <summary>
    ''' True only when every saved id present in every login form shows the saved value. Ids missing
    ''' from a form are not counted, and any exception gives False.
    ''' </summary>
    Private Function Verify(ByVal info As LoginInfo) As Boolean
        Dim formInputs As Dictionary(Of String, HTMLInputElement)

        For Each loginForm As InputsForm In m_LoginForms
            formInputs = loginForm.Inputs

            For Each li As LoginInput In info.LoginInputs
                Try
                    If formInputs.ContainsKey(li.inputId) AndAlso formInputs(li.inputId).value <> li.val Then
                        Return False
                    End If
                Catch ex As Exception
                    Return False
                End Try
            Next
        Next

        Return True
    End Function

    ''' <summary>
    ''' Hooks onsubmit on every detected form type. This runs on each detection that finds forms.
    ''' </summary>
    Private Sub ListenToFormSubmit()
        For Each listenedForm As InputsForm In m_FormsList
            HtmlEventProxy.Create("onsubmit", listenedForm.Form, New EventHandler(AddressOf OnFormSubmit))
        Next
    End Sub

    ''' <summary>
    ''' Returns New if a current key is missing from the previous map. Otherwise it returns Changed
    ''' if any previous value differs, except an empty one that got filled; New if only empty fields
    ''' were filled; and Unchanged otherwise. Error is never returned. For example, previous {u:"",
    ''' p:"x"} and current {u:"bob", p:"x"} give New.
    ''' </summary>
    Private Function CompareInputs(ByVal currentValuesMap As Dictionary(Of String, String), ByVal prevValuesMap As Dictionary(Of String, String)) As InputStatus
        Dim status As InputStatus = InputStatus.[Error]
        Dim commonKeys As List(Of String) = New List(Of String)()

        For Each key As String In currentValuesMap.Keys
            If Not prevValuesMap.ContainsKey(key) Then
                status = InputStatus.[New]
                Return status
            End If

            commonKeys.Add(key)
        Next

        Dim filledCount As Integer = 0
        Dim changedCount As Integer = 0

        For Each key As String In commonKeys
            Dim prevValue As String = prevValuesMap(key)
            Dim currentValue As String = currentValuesMap(key)

            If String.IsNullOrEmpty(prevValue) AndAlso Not String.IsNullOrEmpty(currentValue) Then
                filledCount += 1
            ElseIf prevValue <> currentValue Then
                changedCount += 1
            End If
        Next

        If changedCount > 0 Then
            status = InputStatus.Changed
        ElseIf filledCount > 0 Then
            status = InputStatus.[New]
        Else
            status = InputStatus.Unchanged
        End If

        Return status
    End Function

    ''' <summary>
    ''' Walks the saved inputs in order, and the first one missing from the form (New) or holding a
    ''' different value (Changed) decides. Saved user "bob" with typed "bob2" gives Changed.
    ''' </summary>
    Private Function CompareLastDetectedInputs(ByVal loginForm As InputsForm) As InputStatus
        Dim savedValue As String
        Dim currentValue As String

        For Each li As LoginInput In m_LastDetectedLoginInfo.LoginInputs
            savedValue = li.val

            If Not loginForm.Inputs.ContainsKey(li.inputId) Then
                Return InputStatus.[New]
            End If

            currentValue = loginForm.Inputs(li.inputId).value
            If savedValue <> currentValue Then
                Return InputStatus.Changed
            End If
        Next

        Return InputStatus.Unchanged
    End Function

#End Region

#Region "Suggest Website Mode"

    ''' <summary>
    ''' A single instance is reused and receives each guessed match with its caption.
    ''' </summary>
    Private m_SiteGuessForm As SiteGuessForm = New SiteGuessForm()

#End Region

End Class
End Namespace
