Namespace GUI.Main
    ''' <summary>
    ''' A page of the auth restore wizard: the captions and the state of its Next, Back and Cancel
    ''' buttons, and the event by which the page moves the wizard on.
    ''' </summary>
    Public Interface IWizardPanel
        Event OnNextEvent()
        ReadOnly Property CaptionNext() As String
        ReadOnly Property CaptionCancel() As String
        ReadOnly Property EnableNext() As Boolean
        ReadOnly Property EnableBack() As Boolean
        ReadOnly Property EnableCancel() As Boolean
    End Interface
End Namespace
