Option Strict On
Imports System.IO

Namespace Forms.Wizard
''' <summary>
''' Returns OK only after every check in buttonCreate_Click passes, Yes from the have-account link,
''' and Cancel otherwise; the caller then reads User, Password and IsRemote.
''' </summary>
Public Class Wizard2
  Const LocalMessage As String = "Choose 'Local Storage' option if you want to store the" & vbCrLf & _
                "information locally on your computer or DiskOnKey"
  Const RemoteMessage As String = "Choose 'Remote Storage' option if you want to store the" & vbCrLf & _
                "information on a remote server ( this will allow you to access" & vbCrLf & _
                "IxreTra easily from any computer)"

  ''' <summary>
  ''' Runs after InitializeComponent so the labels and placeholder text match radioRemote, which the
  ''' designer checks, replacing the designer's own text in textEmail.
  ''' </summary>
  Public Sub New()
    InitializeComponent()
    OnRadioChange()
  End Sub


  ''' <summary>
  ''' Both radios call OnRadioChange when they change, so a switch runs it once for each radio;
  ''' because it only reads the current Checked state, repeated calls end in the same result.
  ''' </summary>
  Private Sub radioRemote_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    OnRadioChange()
  End Sub


  Private Sub radioLocal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    OnRadioChange()
  End Sub

  ''' <summary>
  ''' Overwrites textEmail on every switch, so anything already typed is lost; in local mode the
  ''' same box holds the file path.
  ''' </summary>
  Private Sub OnRadioChange()
    buttonSelectFile.Visible = radioLocal.Checked

    If (radioLocal.Checked) Then
      textEmail.Text = "Select a file to store the data"
      labelDecription.Text = LocalMessage
      labelUser.Text = "File:"
    Else
      textEmail.Text = "Enter Your Email"
      labelDecription.Text = RemoteMessage
      labelUser.Text = "EMAIL:"
    End If
  End Sub

#Region "User Created Member"
  ''' <summary>
  ''' Holds an e-mail address in remote mode and a file path in local mode.
  ''' </summary>
  Public ReadOnly Property User() As String
    Get
      Return textEmail.Text
    End Get
  End Property

  ''' <summary>
  ''' buttonCreate_Click has already required this to equal textPass2 before the dialog returns OK.
  ''' </summary>
  Public ReadOnly Property Password() As String
    Get
      Return textPass1.Text
    End Get
  End Property

  Public ReadOnly Property IsRemote() As Boolean
    Get
      Return radioRemote.Checked
    End Get
  End Property
#End Region

#Region "ButtonCancel_Click"
  Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Close()
  End Sub
#End Region

#Region "ButtonCreate_Click"
  ''' <summary>
  ''' Checks run in order and stop at the first failure, leaving the dialog open with the message
  ''' shown; the network lookup in EmailInUse runs only after the format check passes. For example,
  ''' a 5-character password fails before any path or e-mail is looked at.
  ''' </summary>
  Private Sub buttonCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    If (Not IsValisPassword(textPass1.Text)) Then
      ShowError("Password is not valid, must be at least 6 characters long.")
      Return
    End If

    If (textPass1.Text <> textPass2.Text) Then
      ShowError("Passwords mismatch !")
      Return
    End If

    If (radioLocal.Checked) Then
      If (Not CheckPath()) Then
        Return
      End If
    Else
      If (Not IsValidEmail()) Then
        ShowError("Not a valid e-mail address")
        Return
      End If

      If (EmailInUse()) Then
        Return
      End If
    End If

    DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub
#End Region

#Region "Select Local DB File"
  ''' <summary>
  ''' CheckFileExists is False so a new file name can be typed; CheckPath later rejects a file that
  ''' already exists.
  ''' </summary>
  Private Sub buttonSelectFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    openFileDialog1.Title = "Please choose the folder and new login file of IxreTra"
    openFileDialog1.CheckFileExists = False
    If (openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
      textEmail.Text = openFileDialog1.FileName
    End If
  End Sub
#End Region

#Region "Validation Check"
  ''' <summary>
  ''' labelMsg starts hidden; once shown it stays visible and each new error replaces the previous
  ''' text.
  ''' </summary>
  Private Sub ShowError(ByVal err As String)
    labelMsg.Visible = True
    labelMsg.Text = err
  End Sub

  ''' <summary>
  ''' A bare name such as data.lo has an empty directory part, which Directory.Exists treats as
  ''' missing, so it is rejected. A path with invalid characters throws and lands in the Catch.
  ''' </summary>
  Private Function CheckPath() As Boolean
    Try
      Dim dir As String = System.IO.Path.GetDirectoryName(textEmail.Text)
      If Not System.IO.Directory.Exists(dir) Then
        ShowError("Directory does not exist !")
        Return False
      End If
      If System.IO.File.Exists(textEmail.Text) Then
        ShowError("File already exist !")
        Return False
      End If
      Return True
    Catch
      ShowError("Not a valid file or path !")
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Only requires a non-empty value containing an at sign, so a@ passes while the placeholder
  ''' Enter Your Email fails.
  ''' </summary>
  Private Function IsValidEmail() As Boolean
    If String.IsNullOrEmpty(textEmail.Text) Then
      Return False
    End If

    Return textEmail.Text.Contains("@")
  End Function

  ''' <summary>
  ''' The address is escaped with Uri.EscapeDataString before it goes into the query, and only a
  ''' reply body of exactly exist counts as taken. Any exception shows a communication error and
  ''' returns True, so creation is blocked rather than allowed when the server cannot be reached.
  ''' </summary>
  Private Function EmailInUse() As Boolean
    Dim sr As StreamReader = Nothing
    Try
      Dim webRequest As System.Net.WebRequest = System.Net.WebRequest.Create("http://www.ixretra.example/WS/CheckUser.php?user=" & Uri.EscapeDataString(textEmail.Text))
      sr = New StreamReader(webRequest.GetResponse().GetResponseStream())
      Dim response As String = sr.ReadToEnd()
      If (response = "exist") Then ShowError("Email already in use !")
      Return response = "exist"
    Catch
      ShowError("Communication Error !")
      Return True
    Finally
      If (Not sr Is Nothing) Then
        sr.Close()
      End If
    End Try
  End Function

  ''' <summary>
  ''' Length alone decides: abcdef passes, abcde fails, and spaces count as characters.
  ''' </summary>
  Private Function IsValisPassword(ByVal password As String) As Boolean
    If (String.IsNullOrEmpty(password)) Then
      Return False
    End If
    If password.Length < 6 Then
      Return False
    End If
    Return True
  End Function

#End Region

#Region "Have Account Link Label"
  Private Sub lableHaveAccount_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
    DialogResult = System.Windows.Forms.DialogResult.Yes
    Close()
  End Sub
#End Region

End Class
End Namespace
