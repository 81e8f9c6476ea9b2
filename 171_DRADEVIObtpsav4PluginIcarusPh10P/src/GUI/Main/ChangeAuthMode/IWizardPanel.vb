Namespace GUI.Main.ChangeAuthMode
    ''' <summary>
    ''' A page of the change-auth-mode wizard (FWizardMain): its captions, the state of its Next,
    ''' Back and Cancel buttons, the wizard's setting it reads and fills, and the check before Next.
    ''' </summary>
    Public Interface IWizardPanel
        Event OnNextEvent()
        Event OnButtonEnableChanged()
        Property WizardSetting() As CWizardSetting
        Function DoNext(ByVal strMessageBoxTitle As String) As Boolean
        ReadOnly Property CaptionNext() As String
        ReadOnly Property CaptionCancel() As String
        ReadOnly Property EnableNext() As Boolean
        ReadOnly Property EnableBack() As Boolean
        ReadOnly Property EnableCancel() As Boolean
    End Interface
End Namespace
