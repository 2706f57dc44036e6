Namespace Forms
''' <summary>
''' A page of FormWizard. OnNext returns False to keep the wizard on the page; OnShow refreshes the
''' page from the shared WizardData when it is shown.
''' </summary>
Public Interface IWizardStep
    Function OnNext() As Boolean
    Sub OnShow()
End Interface
End Namespace
