Namespace Forms
Public Class LogOutForm
  Inherits StyledForms.BaseForm

  Public Sub New()
    MyBase.New()
    InitializeComponent()
  End Sub

  Private Sub checkSave_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    m_SaveChanges = checkSave.Checked
  End Sub

  Private Sub checkClearCookies_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    m_ClearCookies = checkClearCookies.Checked
  End Sub

#Region "User Fields"
  ''' <summary>
  ''' Starts True to match checkSave, which the designer checks. CheckedChanged fires only on a
  ''' change, so if the user never touches the box, this initial value is what SaveChanges returns.
  ''' </summary>
  Private m_SaveChanges As Boolean = True
  Public ReadOnly Property SaveChanges() As Boolean
    Get
      Return m_SaveChanges
    End Get
  End Property

  ''' <summary>
  ''' Mirrors checkClearCookies the same way, also defaulting to True.
  ''' </summary>
  Private m_ClearCookies As Boolean = True
  Public ReadOnly Property ClearCookies() As Boolean
    Get
      Return m_ClearCookies
    End Get
  End Property
#End Region

End Class
End Namespace
