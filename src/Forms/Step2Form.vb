Imports System.IO

Namespace Forms
Public Class Step2Form
    Implements IWizardStep

    ''' <summary>
    ''' Shared wizard data object passed in by the caller. OnNext writes User and IsLocal into this
    ''' same instance, so the caller sees the user's choice without any return value.
    ''' </summary>
    Private m_Data As WizardData

#Region "Constructor"
    Public Sub New(ByVal data As WizardData)
        m_Data = data
        InitializeComponent()
        ' This runs after InitializeComponent so the controls exist. The designer checks
        ' radioRemote, so the form opens with the email box enabled and the file box and button
        ' disabled.
        Me.OnSelectionChanged()
    End Sub
#End Region

#Region "Event Handlers"
    Private Sub radioRemote_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.OnSelectionChanged()
    End Sub
    Private Sub radioLocal_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.OnSelectionChanged()
    End Sub
    ''' <summary>
    ''' Both radio handlers call this, so one toggle runs it twice: once for the button being
    ''' unchecked and once for the one being checked. That is harmless because it reads only the
    ''' current Checked states. labelLocal and labelRemote share one location, so only the matching
    ''' description shows.
    ''' </summary>
    Private Sub OnSelectionChanged()
        Me.textEmail.Enabled = Me.radioRemote.Checked
        Me.textFile.Enabled = Me.radioLocal.Checked
        Me.buttonSelectFile.Enabled = Me.radioLocal.Checked

        Me.labelLocal.Visible = Me.radioLocal.Checked
        Me.labelRemote.Visible = Me.radioRemote.Checked

    End Sub

#End Region

#Region "IWizardStep Implementation"
    ''' <summary>
    ''' Returning True lets the wizard advance. In local mode the file must not exist but its folder
    ''' must. For example, "C:\data\logininfo.lo" passes only if C:\data exists and the file does
    ''' not. Every failure shows labelMsg and clears User.
    ''' </summary>
    Private Function OnNext() As Boolean Implements IWizardStep.OnNext
        If Me.radioLocal.Checked Then
            Dim bValid As Boolean = False
            Dim msg As String = Nothing
            Try
                ' For a bare name such as "abc", GetDirectoryName gives an empty string, so
                ' Directory.Exists is False and the folder message appears. Path text that makes
                ' these calls throw ends in the Catch.
                Dim dir As String = Path.GetDirectoryName(Me.textFile.Text)
                If Not Directory.Exists(dir) Then
                    msg = "Directory does not exist !"
                ElseIf File.Exists(Me.textFile.Text) Then
                    msg = "File already exist !"
                Else
                    bValid = True
                End If
            Catch
                msg = "Not a valid file or path !"
            End Try

            If (bValid) Then
                Me.labelMsg.Visible = False
                m_Data.User = Me.textFile.Text
                m_Data.IsLocal = True
                Return True
            Else
                Me.labelMsg.Text = msg
                Me.labelMsg.Visible = True
                m_Data.User = Nothing
                Return False
            End If
        Else
            ' The format is checked first, so the network call in EmailInUse runs only for text
            ' that contains "@".
            If (Not Me.IsValidEmail()) Then
                Me.labelMsg.Text = "Not a valid email address !"
                Me.labelMsg.Visible = True
                m_Data.User = Nothing
                Return False
            End If
            ' EmailInUse also returns True when the server cannot be reached, so a communication
            ' failure blocks this step just as a taken email does; it sets labelMsg's text to the reason.
            If (Me.EmailInUse()) Then
                Me.labelMsg.Visible = True
                m_Data.User = Nothing
                Return False
            End If

            ' ok
            m_Data.User = Me.textEmail.Text
            m_Data.IsLocal = False
            Me.labelMsg.Visible = False
            Return True
        End If
    End Function
    Private Sub OnShow() Implements IWizardStep.OnShow

    End Sub
    ''' <summary>
    ''' With this check, "a@" passes and "abc" fails.
    ''' </summary>
    Private Function IsValidEmail() As Boolean
        ' tests that the email is not empty and contains @ sign...
        If (String.IsNullOrEmpty(Me.textEmail.Text)) Then Return False
        Return Me.textEmail.Text.Contains("@")
    End Function
    Private Function EmailInUse() As Boolean
        Dim reader As StreamReader = Nothing
        Try
            ' EscapeDataString makes characters such as "&" or "+" in the email reach the server
            ' as part of the value instead of splitting the query.
            Dim request = System.Net.WebRequest.Create("http://www.toolbar-service.example/WS/CheckUser.php?user=" & Uri.EscapeDataString(Me.textEmail.Text))
            reader = New StreamReader(request.GetResponse().GetResponseStream())

            Dim ret As String = reader.ReadToEnd()

            ' The whole response body must equal "exist" exactly and case-sensitively. Any other
            ' reply counts as not in use.
            If (ret = "exist") Then Me.labelMsg.Text = "Email already in use by IxreTra !"
            Return (ret = "exist")
        Catch
            Me.labelMsg.Text = "Communication Error !"
            Return True
        Finally
            ' Closing the reader here also closes the response stream, on success and on error
            ' alike.
            If reader IsNot Nothing Then reader.Close()
        End Try
    End Function

    Private Sub buttonSelectFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.openFileDialog1.Title = "Please choose the folder and new login file of IxreTra"
        ' Turning off CheckFileExists lets the user type a new name, which OnNext in fact requires
        ' not to exist yet.
        Me.openFileDialog1.CheckFileExists = False
        If (Me.openFileDialog1.ShowDialog() = DialogResult.OK) Then
            Me.textFile.Text = Me.openFileDialog1.FileName
        End If
    End Sub
#End Region


End Class
End Namespace
