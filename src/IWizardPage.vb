''' <summary>
''' Wizard page contract: Begin on entering, Finish approves leaving, Close requests advancing.
''' </summary>
Interface IWizardPage

    Event Close(ByVal sender As IWizardPage)

    Sub Begin()

    Function Finish() As Boolean

End Interface
