''' <summary>
''' Message filter that inspects no messages and always returns False, so every message is
''' dispatched normally.
''' </summary>
Public Class CResourceMessageFilter
    Implements IMessageFilter
    Private Const WM_PAINT As Integer = &HF
    Public Function PreFilterMessage(ByRef m As System.Windows.Forms.Message) As Boolean Implements System.Windows.Forms.IMessageFilter.PreFilterMessage
        PreFilterMessage = False
    End Function
End Class
