Namespace Library
    ''' <summary>
    '''  Read Resource from File and Convert
    ''' </summary>
    Public Class CResource

        ''' <summary>
        ''' Keys without this prefix get it added, and then dots become underscores. For example,
        ''' "Message_LoadError" is looked up as "DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_LoadError".
        ''' </summary>
        Private Const DEFAULT_NAMESPACE As String = "DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin."

        ''' <summary>
        ''' Get Resource from library file
        ''' </summary>
        ''' <param name="strResourceCode">Resource Key Value</param>
        ''' <param name="sTag">inline param del </param>
        ''' <param name="tText">inline param value</param>
        Public Shared Function GetResource(ByVal strResourceCode As String, Optional ByVal sTag As String = "", Optional ByVal tText As String = "") As String
            If InStr(strResourceCode, DEFAULT_NAMESPACE) = 0 Then strResourceCode = DEFAULT_NAMESPACE & strResourceCode
            Return My.Resources.ResourceManager.GetString(strResourceCode.Replace(".", "_"))
        End Function

        ''' <summary>
        ''' Create Log file (the plug-in keeps no log file of its own)
        ''' </summary>
        ''' <param name="strFilePath">Log file path</param>
        Public Shared Function CreateLogFile(Optional ByVal strFilePath As String = "") As Boolean
            Return True
        End Function

    End Class
End Namespace
