''' <summary>
''' A page of the auth restore wizard: the setting it reads and fills, the captions and the
''' state of the wizard's buttons, and the event that moves the wizard on.
''' </summary>
Public Interface IWizardPanel
    Event OnNextEvent()
    Property AuthRestoreSetting() As AuthRestoreSetting
    ReadOnly Property CaptionNext() As String
    ReadOnly Property CaptionCancel() As String
    ReadOnly Property EnableNext() As Boolean
    ReadOnly Property EnableBack() As Boolean
    ReadOnly Property EnableCancel() As Boolean
End Interface
