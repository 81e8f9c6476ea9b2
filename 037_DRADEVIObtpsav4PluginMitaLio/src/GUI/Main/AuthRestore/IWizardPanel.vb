Namespace GUI.Main.AuthRestore
    ''' <summary>
    ''' A page of the auth restore wizard (AuthRestoreWizard): the captions and the state of its
    ''' Next and Cancel buttons. The pages declare OnNextEvent with a ByRef cancel flag.
    ''' </summary>
    Public Interface IWizardPanel
        Event OnNextEvent(ByRef cancel As Boolean)
        ReadOnly Property CaptionNext() As String
        ReadOnly Property CaptionCancel() As String
        ReadOnly Property EnableNext() As Boolean
        ReadOnly Property EnableBack() As Boolean
        ReadOnly Property EnableCancel() As Boolean
    End Interface
End Namespace
