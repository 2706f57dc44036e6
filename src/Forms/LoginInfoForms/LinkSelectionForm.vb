Imports IxreTra.Profile

Namespace Forms.LoginInfoForms
''' <summary>
''' Lets the user pick one of several logins that fit a page. LinkIndex is the index of the pick
''' in the list given to Set, and LastSelected the login picked last.
''' </summary>
Partial Public Class LinkSelectionForm
    Inherits WorkerDialog

    Private m_Infos As New List(Of LoginInfo)
    Private m_LinkIndex As Integer = -1
    Private m_LastSelected As LoginInfo

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub [Set](ByVal infos As List(Of LoginInfo))
        m_Infos = infos
        listLinks.Items.Clear()
        For Each info As LoginInfo In infos
            listLinks.Items.Add(info.Caption)
        Next
        listLinks.SelectedIndex = 0
    End Sub

    Public ReadOnly Property LinkIndex() As Integer
        Get
            Return m_LinkIndex
        End Get
    End Property

    Public ReadOnly Property LastSelected() As LoginInfo
        Get
            Return m_LastSelected
        End Get
    End Property

    Private Sub buttonOK_Click(ByVal sender As Object, ByVal e As EventArgs)
        If listLinks.SelectedIndex < 0 Then
            Return
        End If
        m_LinkIndex = listLinks.SelectedIndex
        m_LastSelected = m_Infos(m_LinkIndex)
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
End Namespace
