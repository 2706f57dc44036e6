Namespace Forms
Partial Public Class LoginForm
    Inherits StyledForms.BaseForm

        ''' <summary>
        ''' Holds the source to sign in with, either an e-mail or a file path. The constructor sets
        ''' it, each Login click replaces it with the text box contents, and FileName returns it.
        ''' </summary>
        Private m_File As String
        ''' <summary>
        ''' True when the source is an e-mail. On each click it is set by whether the source
        ''' contains "@".
        ''' </summary>
        Private m_IsRemote As Boolean
        ''' <summary>
        ''' "undefined" means no result yet. The worker thread stores the result from LoadInfo here,
        ''' and the timer treats any other value as finished. "OK" means success.
        ''' </summary>
        Private m_LoginRes As String = "undefined"
        Private m_IsNewFile As Boolean
        ''' <summary>
        ''' Prefills the text box and its tooltip with the given source, then loads the remembered
        ''' sources as auto-complete suggestions. Any exception while reading them is swallowed, so
        ''' the dialog still opens, just without suggestions.
        ''' </summary>
        Public Sub New(ByVal [file] As String, ByVal isRemote As Boolean)
            InitializeComponent()

            m_File = [file]
            m_IsRemote = isRemote
            textEmail.Text = m_File
            If Not String.IsNullOrEmpty(m_File) Then
                toolTip1.SetToolTip(textEmail, m_File)
            End If

            Try
                Dim files As String() = Managers.LocalConfiguration.Current.RegistryLastFiles

                For Each f As String In files
                    textEmail.AutoCompleteCustomSource.Add(f)
                Next
            Catch
            End Try
        End Sub

        Private Sub buttonLogin_Click(ByVal sender As Object, ByVal e As EventArgs)
            m_File = textEmail.Text
            m_IsRemote = m_File.Contains("@")

            ShowLogin(True)
            Dim myThread As New System.Threading.Thread(AddressOf LoginStart)
            myThread.Start(textPassword.Text)
            timer1.Enabled = True
        End Sub

        Private Sub ShowLogin(ByVal show As Boolean)
            If show Then
                buttonLogin.Enabled = False
                labelLogin1.Visible = True
                labelProgress.Visible = True
            Else
                buttonLogin.Enabled = True
                labelLogin1.Visible = False
                labelProgress.Visible = False
            End If
        End Sub

        ''' <summary>
        ''' Runs on the worker thread started by the Login click, with the password that the click
        ''' read from its text box.
        ''' </summary>
        Private Sub LoginStart(ByVal password As Object)
            m_LoginRes = Managers.AutoLoginManager.Instance.LoadInfo(CStr(password), m_File, m_IsRemote)
        End Sub

        ''' <summary>
        ''' Runs on the UI thread from the timer tick. On success it saves the current source first,
        ''' then the first three suggestions that differ from it. Example: source "x.lo" with
        ''' suggestions ["a", "x.lo", "c", "d"] saves ["x.lo", "a", "c"].
        ''' </summary>
        Private Sub LoginEnd()
            ShowLogin(False)

            If m_LoginRes = "OK" Then
                Dim result As New List(Of String)()
                result.Add(m_File)

                For i As Integer = 0 To 2
                    If i < textEmail.AutoCompleteCustomSource.Count Then
                        Dim s As String = textEmail.AutoCompleteCustomSource(i).ToString()
                        If Not result.Contains(s) Then
                            result.Add(s)
                        End If
                    End If
                Next

                Managers.LocalConfiguration.Current.RegistryLastFiles = result.ToArray()

                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                ' Resetting to "undefined" lets the next attempt be polled afresh.
                BaseMessageBox.Show("Failed to load login information !" + vbCrLf + m_LoginRes)
                m_LoginRes = "undefined"
            End If
        End Sub

        Private Sub buttonChangeSource_Click(ByVal sender As Object, ByVal e As EventArgs)
            openFileDialog1.CheckFileExists = True
            openFileDialog1.Title = "Please choose the login file of IxreTra"
            If openFileDialog1.ShowDialog = DialogResult.OK Then
                textEmail.Text = openFileDialog1.FileName
            End If
        End Sub

        ''' <summary>
        ''' The caller tells the exits apart by DialogResult: OK means signed in, Yes means Help,
        ''' Ignore means new account.
        ''' </summary>
        Private Sub linkHelp_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
            Me.DialogResult = DialogResult.Yes
            Me.Close()
        End Sub

        Public ReadOnly Property IsNewFile() As Boolean
            Get
                Return m_IsNewFile
            End Get
        End Property
        Public ReadOnly Property FileName() As String
            Get
                Return m_File
            End Get
        End Property
        Public ReadOnly Property IsRemote() As Boolean
            Get
                Return m_IsRemote
            End Get
        End Property

        ''' <summary>
        ''' Shows the last submitted or given source, which may differ from the current text, for
        ''' 3000 ms.
        ''' </summary>
        Private Sub buttonChangeSource_MouseHover(ByVal sender As Object, ByVal e As EventArgs)
            toolTip1.SetToolTip(textEmail, m_File)
            toolTip1.Show(m_File, Me, 3000)
        End Sub

        Private Sub textEmail_MouseHover(ByVal sender As Object, ByVal e As EventArgs)
            toolTip1.SetToolTip(textEmail, m_File)
            toolTip1.Show(m_File, Me, 3000)
        End Sub

        ''' <summary>
        ''' Ticks every 200 ms. The dots grow from 1 to 13 and clear at 14. The timer is stopped
        ''' before LoginEnd so that it runs only once per result.
        ''' </summary>
        Private Sub timer1_Tick(ByVal sender As Object, ByVal e As EventArgs)
            labelProgress.Text = labelProgress.Text + "."
            If labelProgress.Text.Length = 14 Then
                labelProgress.Text = ""
            End If

            If m_LoginRes <> "undefined" Then
                timer1.Enabled = False
                LoginEnd()
            End If
        End Sub

        Private Sub linkNew_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
            Me.DialogResult = DialogResult.Ignore
            Me.Close()
        End Sub

End Class
End Namespace
