Imports DRADEVIO.bt.psa.PluginFunction.BulkConfigFileSetting.Library

Namespace GUI
    ''' <summary>
    ''' Formats an error that ended the wizard for a message box: the message of the failed
    ''' step and the plugin's message-box title with the name of the class that failed.
    ''' </summary>
    Public Class CFormatMessage
        Private m_Message As String = ""

        Public Sub MakeBusinessLogicLayerMessage(ByVal message As String)
            m_Message = message
        End Sub

        Public Function FormatMessage() As String
            Return m_Message
        End Function

        Public Function FormatTitle(ByVal className As String) As String
            Return CConst.MessageBoxTitle & " (" & className & ")"
        End Function
    End Class
End Namespace
