Imports IxreTra.Profile
Imports IxreTra.Managers
Imports System.ComponentModel
Namespace Forms.Settings
Partial Public Class EditLoginInfoForm
    Inherits StyledForms.BaseForm

    ''' <summary>
    ''' Edited in place: Apply writes the text boxes straight into this object, so anyone holding
    ''' the same LoginInfo sees the changes without reloading.
    ''' </summary>
    Private m_Info As LoginInfo
    Private m_InfoList As LoginInfos
    ''' <summary>
    ''' Starts False, so every value box is masked until the Show/Hide button is pressed.
    ''' </summary>
    Private m_InfoShown As Boolean
    Private m_Toolbar As IxreTraToolbar

    Public Event InfoUpdated As EventHandler

    ''' <summary>
    ''' Rows the user deleted. They leave the panel at once, but their LoginInput objects are only
    ''' taken out of m_Info.LoginInputs on Apply, so closing without Apply keeps them.
    ''' </summary>
    Private m_InputsToRemove As New List(Of LoginInput)

    ''' <summary>
    ''' The fields are assigned before InitializeComponent, while the controls are filled after it,
    ''' because the text boxes and panel only exist once it has run.
    ''' </summary>
    Public Sub New(ByVal info As LoginInfo, ByVal infoList As LoginInfos, ByVal toolbar As IxreTraToolbar)

        m_Info = info
        m_InfoList = infoList

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        textLoginName.Text = m_Info.Caption
        textGroup.Text = m_Info.Group
        textKey.Text = info.URL
        checkPrompt.Checked = m_Info.Protected

        m_Toolbar = toolbar

        ' Create Inputs
        Dim inputPanel As Input
        ' One Input row per stored field; the row keeps its LoginInput in Tag so Apply and delete
        ' can reach it.
        For Each linput As LoginInput In m_Info.LoginInputs
            inputPanel = New Input(linput)
            inputPanel.Dock = DockStyle.Top
            AddHandler inputPanel.DeleteClick, AddressOf InputDeleteClick
            panelInputs.Controls.Add(inputPanel)
        Next

        ' Existing group names feed the group box's suggestion list.
        For Each group As String In LoginLinksManager.Groups
            textGroup.AutoCompleteCustomSource.Add(group)
        Next

    End Sub

    ''' <summary>
    ''' The sender is the Input row itself, because Input raises DeleteClick with Me.
    ''' </summary>
    Private Sub InputDeleteClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim inputPanel As Input = TryCast(sender, Input)
        If inputPanel Is Nothing Then Exit Sub
        inputPanel.Parent.Controls.Remove(inputPanel)
        m_InputsToRemove.Add(CType(inputPanel.Tag, LoginInput))
    End Sub

    ''' <summary>
    ''' The name check only runs when the name changed, so saving under the same name never
    ''' conflicts with itself. Renaming "Mail" to "Bank" while another login is already called
    ''' "Bank" shows the message and returns before anything is written.
    ''' </summary>
    Private Sub buttonApply_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Search if Caption is unique
        If m_Info.Caption <> textLoginName.Text Then
            For Each info As LoginInfo In m_InfoList
                If info.Caption = textLoginName.Text Then
                    BaseMessageBox.Show("This Name Already exist!" + _
                        Environment.NewLine + "Please choose another name")
                    Return
                End If
            Next
        End If

        ' The group text is stored exactly as typed, including any comma-separated list of groups.
        m_Info.Caption = textLoginName.Text
        m_Info.Group = textGroup.Text
        m_Info.URL = textKey.Text
        m_Info.Protected = checkPrompt.Checked

        ' Set visible inputs
        If panelInputs.Visible Then
            ' Every child of panelInputs is cast to Input, so the panel must hold only Input rows.
            ' Deleted rows are no longer children, so their edits are not copied.
            For Each c As Control In panelInputs.Controls
                CType(c, Input).Set()
            Next
        End If
        ' Removals run after the remaining rows are written back.
        For Each li As LoginInput In m_InputsToRemove
            m_Info.LoginInputs.Remove(li)
        Next

        ' Saving comes before the toolbar refresh and the InfoUpdated event, so both see the
        ' stored state.
        AutoLoginManager.Instance.SaveLoginInfo()

        m_Toolbar.SetAllLogLinks()
        RaiseEvent InfoUpdated(Nothing, Nothing)
        Close()
    End Sub

    ''' <summary>
    ''' Flips m_InfoShown and the button text together, then masks or unmasks every row to match.
    ''' </summary>
    Private Sub buttonShowHide_Click(ByVal sender As Object, ByVal e As EventArgs)

        If Not m_InfoShown Then
            buttonShowHide.Text = "Hide Information"
            m_InfoShown = True
        Else
            buttonShowHide.Text = "Show Information"
            m_InfoShown = False
        End If

        For Each c As Control In panelInputs.Controls
            CType(c, Input).Visibility(m_InfoShown)
        Next

    End Sub

    Private Sub buttonSetIcon_Click(ByVal sender As Object, ByVal e As EventArgs)

        Dim form As New SetIconForm(m_Info)
        form.ShowDialog()

    End Sub

    Private Sub buttonCancel_Click(ByVal sender As Object, ByVal e As EventArgs)
        Close()
    End Sub

    ''' <summary>
    ''' One editable row: a delete button, a box for the field caption and a masked box for its
    ''' value.
    ''' </summary>
    Public Class Input
        Inherits Panel

        Private deleteButton As Button
        Private label As TextBox
        Private textBox As TextBox
        Public Event DeleteClick As EventHandler

        Public Sub New(ByVal input As LoginInput)

            Tag = input

            InitializeComponent()

            label.Text = input.Caption
            textBox.Text = input.val
        End Sub

        Private Sub InitializeComponent()
            deleteButton = New Button()
            textBox = New TextBox()
            label = New TextBox()

            deleteButton.Location = New System.Drawing.Point(10, 3)
            deleteButton.Size = New System.Drawing.Size(15, 15)
            deleteButton.Text = "x"
            AddHandler deleteButton.Click, AddressOf Input_Click


            label.Location = New System.Drawing.Point(30, 3)
            label.Size = New System.Drawing.Size(189, 20)

            textBox.PasswordChar = "*"c
            textBox.Location = New System.Drawing.Point(230, 3)
            textBox.Size = New System.Drawing.Size(180, 20)

            Controls.Add(deleteButton)
            Controls.Add(label)
            Controls.Add(textBox)
            Size = New System.Drawing.Size(380, 27)
        End Sub

        Private Sub Input_Click(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent DeleteClick(Me, Nothing)
        End Sub

        ''' <summary>
        ''' Copies both the caption and the value back into the LoginInput held in Tag.
        ''' </summary>
        Public Sub [Set]()
            Dim info As LoginInput = CType(Tag, LoginInput)
            info.val = textBox.Text
            info.Caption = label.Text
        End Sub

        Public Sub Visibility(ByVal visible As Boolean)
            If visible Then
                ' New Char is the null character, which turns masking off.
                textBox.PasswordChar = New Char
            Else
                textBox.PasswordChar = "*"c
            End If
        End Sub
    End Class

End Class
End Namespace
