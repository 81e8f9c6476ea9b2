Namespace Global.DRADEVIO.bt.psa.v3.Plugin.PelveTo.Library
    ''' <summary>
    ''' The plugin's text lookup: a key without the plugin's prefix gets it, and its dots become
    ''' underscores, the names in the plugin's Resources.resx.
    ''' </summary>
    Public Class CResource

        Private Const DEFAULT_NAMESPACE As String = "DRADEVIO.bt.psa.v3.Plugin.PelveTo."
        Private Shared ReadOnly myResourceManager As New System.Resources.ResourceManager("DRADEVIO.bt.psa.v3.Plugin.PelveTo.Resources", GetType(CResource).Assembly)

        Public Shared Function GetResource(ByVal strResourceCode As String, Optional ByVal sTag As String = "", Optional ByVal tText As String = "") As String
            If InStr(strResourceCode, DEFAULT_NAMESPACE) = 0 Then strResourceCode = DEFAULT_NAMESPACE & strResourceCode
            Return myResourceManager.GetString(strResourceCode.Replace(".", "_"))
        End Function

    End Class
End Namespace
