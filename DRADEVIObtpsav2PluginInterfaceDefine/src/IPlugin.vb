Namespace Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

    ''' <summary>
    ''' A plugin part that the program tells its plugin ID (a GUID).
    ''' </summary>
    Public Interface IPlugin
        WriteOnly Property PluginID() As String
    End Interface

End Namespace
