Imports IxreTra.Profile

Namespace Forms.LoginInfoForms
''' <summary>
''' Lets the user pick one of several logins that fit a page. LinkIndex is the index of the pick
''' in the list given to Set, and LastSelected the login picked last.
''' </summary>
Partial Public Class LinkSelectionForm
    Inherits StyledForms.BaseForm

    Private m_Infos As New List(Of LoginInfo)
    Private m_LinkIndex As Integer = -1
    Private m_LastSelected As LoginInfo
    ''' <summary>
    ''' When the form last closed; MinValue before it was first shown.
    ''' </summary>
    Private m_LastClosed As DateTime = DateTime.MinValue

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

    ''' <summary>
    ''' Seconds since the form last closed.
    ''' </summary>
    ''' <summary>
    ''' LoginThread asks from its worker thread: the dialog runs on the thread of the program's
    ''' first window, when there is one.
    ''' </summary>
    Public Shadows Function ShowDialog() As DialogResult
        If Application.OpenForms.Count > 0 AndAlso Application.OpenForms(0).InvokeRequired Then
            Return CType(Application.OpenForms(0).Invoke(New Func(Of DialogResult)(AddressOf MyBase.ShowDialog)), DialogResult)
        End If
        Return MyBase.ShowDialog()
    End Function

    Public ReadOnly Property Span() As Double
        Get
            Return (DateTime.Now - m_LastClosed).TotalSeconds
        End Get
    End Property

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

    Private Sub LinkSelectionForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
        m_LastClosed = DateTime.Now
    End Sub
End Class
End Namespace
