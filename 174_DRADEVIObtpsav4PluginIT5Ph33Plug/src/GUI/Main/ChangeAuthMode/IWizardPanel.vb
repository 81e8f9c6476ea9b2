Namespace GUI.Main.ChangeAuthMode
    ''' <summary>
    ''' A page of the change-auth-mode wizard (FWizardMain): the captions and the state of its
    ''' buttons, the setting it works on, and DoNext, which accepts the page or not.
    ''' </summary>
    Public Interface IWizardPanel
        Event OnNextEvent(ByVal sender As Object)
        Event OnButtonEnableChanged()
        ReadOnly Property CaptionNext() As String
        ReadOnly Property CaptionCancel() As String
        ReadOnly Property EnableNext() As Boolean
        ReadOnly Property EnableBack() As Boolean
        ReadOnly Property EnableCancel() As Boolean
        Property WizardSetting() As CWizardSetting
        Function DoNext(ByVal strMessageBoxTitle As String) As Boolean
    End Interface
End Namespace
