Namespace GUI.Main.SuperRestore
    ''' <summary>
    ''' A page of the super restore wizard (SuperRestoreWizard): the captions and the state of its
    ''' buttons; the progress page raises OnNextEvent when the restore has ended.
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
