Imports System.Collections.Generic
Imports System.Windows.Forms
Imports StyledForms
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports IxreTra.Managers


Namespace Forms
	Public Partial Class FormWizard
		Inherits StyledForms.BaseForm
		''' <summary>
		''' Builds the four steps over one shared WizardData, so every step reads and writes the
		''' same object that the Data property later returns to the caller. Each step's panel1 is
		''' hosted on this form, one at a time.
		''' </summary>
		Public Sub New()
			InitializeComponent()


			Dim Page1 As New Step1Form(m_Data)
			Dim Page2 As New Step2Form(m_Data)
			Dim Page3 As New Step3Form(m_Data)
			Dim Page4 As New Step4Form(m_Data)

			' m_Panels and m_Steps are filled in the same order, so the single index m_PanelIndex
			' selects both a panel and its step.
			m_Panels.Add(Page1.panel1)
			m_Panels.Add(Page2.panel1)
			m_Panels.Add(Page3.panel1)
			m_Panels.Add(Page4.panel1)

			m_CurrentPanel = m_Panels(0)

			m_Steps.Add(Page1)
			m_Steps.Add(Page2)
			m_Steps.Add(Page3)
			m_Steps.Add(Page4)


			' m_PanelIndex starts at 0, so the first step's panel is mounted and its OnShow runs
			' before the form is first displayed.
			Me.Controls.Add(m_Panels(0))
			m_Steps(m_PanelIndex).OnShow()

			OnStepChnage()
		End Sub

		Private Sub buttonNext_Click(ByVal sender As Object, ByVal e As System.EventArgs)
			' The current step can veto leaving by returning False from OnNext. On the last step
			' (index 3), a True result finishes the wizard instead of advancing.
			Dim [step] As IWizardStep = m_Steps(m_PanelIndex)
			If Not [step].OnNext() Then
				Return
			End If

			If m_PanelIndex = 3 Then
				OnFinish()
				Return
			End If
			' The old panel is removed before the new one is added, so only the current step's
			' panel is hosted. OnShow then lets the new step refresh from the shared data.
			Me.Controls.Remove(m_CurrentPanel)
			m_PanelIndex = m_PanelIndex + 1
			m_CurrentPanel = m_Panels(m_PanelIndex)
			Me.Controls.Add(m_CurrentPanel)
			m_Steps(m_PanelIndex).OnShow()

			OnStepChnage()
		End Sub
		Private Sub buttonBack_Click(ByVal sender As Object, ByVal e As System.EventArgs)
			' Back is hidden on step 0 by OnStepChnage, which keeps the index from dropping below
			' zero. Unlike Next, no step check runs before leaving.
			Me.Controls.Remove(m_CurrentPanel)
			m_PanelIndex = m_PanelIndex - 1
			m_CurrentPanel = m_Panels(m_PanelIndex)
			Me.Controls.Add(m_CurrentPanel)
			m_Steps(m_PanelIndex).OnShow()


			OnStepChnage()
		End Sub
		Private Sub OnStepChnage()
			'update the buttons according to the current wizard step
			If m_PanelIndex = 0 Then
				buttonBack.Visible = False
				buttonNext.Text = "Next >>"
				buttonNext.Visible = True
			ElseIf m_PanelIndex >= 1 AndAlso m_PanelIndex <= 2 Then
				buttonBack.Visible = True
				buttonNext.Text = "Next >>"
				buttonNext.Visible = True
			ElseIf m_PanelIndex = 3 Then
				buttonBack.Visible = True
				' Index 3 is the last of the four steps, matching the index at which
				' buttonNext_Click calls OnFinish.
				buttonNext.Text = "Finish"
				buttonNext.Visible = True
			End If
		End Sub
		Private Sub OnFinish()
			' Setting DialogResult to OK tells a ShowDialog caller that the wizard completed,
			' after which it reads the collected values through Data.
			Me.DialogResult = DialogResult.OK
			Me.Close()
		End Sub

		'the currently shown step's panel
		Private m_CurrentPanel As System.Windows.Forms.Panel

		'list of all wizard's panels
		Private m_Panels As New List(Of Panel)()

		'list of all wizard's step class
		Private m_Steps As New List(Of IWizardStep)()

		'the wizard step
		Private m_PanelIndex As Integer

		Private m_Data As New WizardData()
		Public ReadOnly Property Data() As WizardData
			Get
				Return m_Data
			End Get
		End Property

		Private Sub buttonCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
			'if we are in the main wizard form dialog, the result of cancel should be Cancel
			Me.DialogResult = DialogResult.Cancel
			Me.Close()
		End Sub

	End Class
End Namespace
