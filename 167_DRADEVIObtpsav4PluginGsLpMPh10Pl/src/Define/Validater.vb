Namespace Define
    ''' <summary>
    ''' Holds the device that the device data is checked for. It is set once the device window has
    ''' loaded, with the plugin's data folder and the device's market area and address.
    ''' </summary>
    Public Class Validater

        Private Shared myDataFolderPath As String = ""
        Private Shared myMarketArea As String = ""
        Private Shared myIsLocalFileManagement As Boolean
        Private Shared myHostAddress As String = ""

        Public Shared Sub Init(ByVal strDataFolderPath As String, ByVal strMarketArea As String, ByVal blnIsLocalFileManagement As Boolean, ByVal strHostAddress As String)
            myDataFolderPath = strDataFolderPath
            myMarketArea = strMarketArea
            myIsLocalFileManagement = blnIsLocalFileManagement
            myHostAddress = strHostAddress
        End Sub

    End Class
End Namespace
