' Plug-in 169 compiles this file too, with GSMIOPPH10PLUGIN defined: its pages name themselves in OnNextEvent.
Namespace GUI.Main.AuthRestore
    ''' <summary>
    ''' A page of the auth restore wizard (AuthRestoreWizard): the captions and the state of its
    ''' Next and Cancel buttons.
    ''' </summary>
    Public Interface IWizardPanel
#If GSMIOPPH10PLUGIN Then
        Event OnNextEvent(ByVal sendObj As IWizardPanel)
#Else
        Event OnNextEvent(ByVal Sender As System.Object, ByVal e As System.EventArgs)
#End If
        ReadOnly Property CaptionNext() As String
        ReadOnly Property CaptionCancel() As String
        ReadOnly Property EnableNext() As Boolean
        ReadOnly Property EnableBack() As Boolean
        ReadOnly Property EnableCancel() As Boolean
    End Interface
End Namespace
