Namespace Define
    ''' <summary>
    ''' The device whose settings are checked, set once the device window has loaded: the plugin's
    ''' data folder, the device's market area, whether it is a local file, and its address.
    ''' </summary>
    Public Class Validater

        Public Shared Property DataFolderPath() As String = ""
        Public Shared Property MarketArea() As String = ""
        Public Shared Property IsLocalFileManagement() As Boolean
        Public Shared Property HostAddress() As String = ""

        Public Shared Sub Init(ByVal strDataFolderPath As String, ByVal strMarketArea As String, ByVal blnIsLocalFileManagement As Boolean, ByVal strHostAddress As String)
            DataFolderPath = strDataFolderPath
            MarketArea = strMarketArea
            IsLocalFileManagement = blnIsLocalFileManagement
            HostAddress = strHostAddress
        End Sub

    End Class
End Namespace
