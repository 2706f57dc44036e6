Imports IxreTra.Profile
Imports IxreTra.Managers
Imports IxreTra.Forms.Settings

Namespace Forms
''' <summary>
''' Shows a login taken from a submitted form: a name proposed from the page, a group and the
''' filled inputs with their values and editable captions. OK adds it to the saved logins.
''' </summary>
Partial Public Class RecordLoginInfoForm
    Inherits StyledForms.BaseForm

    Private m_Infos As LoginInfos
    Private m_LoginInfo As New LoginInfo()
    ''' <summary>
    ''' Rows the user deleted; their inputs are left out on OK.
    ''' </summary>
    Private m_InputsToRemove As New List(Of LoginInput)

    ''' <summary>
    ''' url is saved without its query; the name is proposed from pageUrl's host.
    ''' </summary>
    Public Sub New(ByVal url As String, ByVal infos As LoginInfos, ByVal pageUrl As String, ByVal iForm As InputsForm)
        InitializeComponent()

        m_Infos = infos
        m_LoginInfo.URL = url.Split("?"c)(0)
        textLoginName.Text = New Uri(pageUrl).Host.Replace("www.", "")

        Dim inputPanel As EditLoginInfoForm.Input
        For Each kvp As KeyValuePair(Of String, mshtml.HTMLInputElement) In iForm.Inputs
            If String.IsNullOrEmpty(kvp.Value.value) Then
                Continue For
            End If
            Dim li As New LoginInput(kvp.Key, kvp.Value.value)
            m_LoginInfo.LoginInputs.Add(li)
            inputPanel = New EditLoginInfoForm.Input(li)
            inputPanel.Dock = DockStyle.Top
            inputPanel.Visibility(Not kvp.Key.StartsWith("password"))
            AddHandler inputPanel.DeleteClick, AddressOf InputDeleteClick
            panelInputs.Controls.Add(inputPanel)
        Next

        For Each group As String In LoginLinksManager.Groups
            textGroup.AutoCompleteCustomSource.Add(group)
        Next
    End Sub

    ''' <summary>
    ''' The recorded login; it is in the saved list once the dialog gave OK.
    ''' </summary>
    Public ReadOnly Property LoginInfo() As LoginInfo
        Get
            Return m_LoginInfo
        End Get
    End Property

    Private Sub InputDeleteClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim inputPanel As EditLoginInfoForm.Input = TryCast(sender, EditLoginInfoForm.Input)
        If inputPanel Is Nothing Then Exit Sub
        inputPanel.Parent.Controls.Remove(inputPanel)
        m_InputsToRemove.Add(CType(inputPanel.Tag, LoginInput))
    End Sub

    ''' <summary>
    ''' Refuses an empty name, and a name that another login has, as EditLoginInfoForm does.
    ''' </summary>
    Private Sub buttonOK_Click(ByVal sender As Object, ByVal e As EventArgs)
        If textLoginName.Text.Trim() = "" Then
            BaseMessageBox.Show("Please enter a name for the login !")
            Return
        End If
        For Each info As LoginInfo In m_Infos
            If info.Caption = textLoginName.Text Then
                BaseMessageBox.Show("This Name Already exist!" + _
                    Environment.NewLine + "Please choose another name")
                Return
            End If
        Next

        For Each c As Control In panelInputs.Controls
            CType(c, EditLoginInfoForm.Input).Set()
        Next
        For Each li As LoginInput In m_InputsToRemove
            m_LoginInfo.LoginInputs.Remove(li)
        Next
        m_LoginInfo.Caption = textLoginName.Text
        m_LoginInfo.Group = textGroup.Text
        m_Infos.Add(m_LoginInfo)

        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
End Namespace
