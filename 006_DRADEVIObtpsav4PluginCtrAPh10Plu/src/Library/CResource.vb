Namespace Global.DRADEVIO.bt.psa.v4.Plugin.CtrAPh10Plugin.Library
    ''' <summary>
    ''' The plugin's text lookup: a key without the plugin's prefix gets it, and its dots become
    ''' underscores, the names of the plugin's My.Resources strings.
    ''' </summary>
    Public Class CResource

        Private Const DEFAULT_NAMESPACE As String = "DRADEVIO.bt.psa.v4.Plugin.CtrAPh10Plugin."

        Public Shared Function GetResource(ByVal strResourceCode As String, Optional ByVal sTag As String = "", Optional ByVal tText As String = "") As String
            If InStr(strResourceCode, DEFAULT_NAMESPACE) = 0 Then strResourceCode = DEFAULT_NAMESPACE & strResourceCode
            Return Global.DRADEVIO.bt.psa.v4.Plugin.CtrAPh10Plugin.GUI.Setting.Address.UserControl.My.Resources.ResourceManager.GetString(strResourceCode.Replace(".", "_"))
        End Function

    End Class
End Namespace
