Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library

Namespace GUI.Main.SuperRestore
    ''' <summary>
    ''' The names of the functions whose saved file the super restore writes back, as its pages
    ''' show them.
    ''' </summary>
    Public Class CSuperRestoreResource

        Public Shared ReadOnly Property Function_ChangeCounter() As String
            Get
                Return CResource.GetResource("GUI.Main.SuperRestore.Function_ChangeCounter", "", "") ' Change counter area
            End Get
        End Property

        Public Shared ReadOnly Property Function_ChangeMode() As String
            Get
                Return CResource.GetResource("GUI.Main.SuperRestore.Function_ChangeMode", "", "") ' Change auth mode
            End Get
        End Property

        Public Shared ReadOnly Property Function_AuthRestore() As String
            Get
                Return CResource.GetResource("GUI.Main.SuperRestore.Function_AuthRestore", "", "") ' Restore auth settings
            End Get
        End Property

    End Class
End Namespace
