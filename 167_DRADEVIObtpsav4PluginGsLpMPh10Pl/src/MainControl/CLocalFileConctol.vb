Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace MainControl
    ''' <summary>
    ''' The plug-in's local files (encrypted V3.2.2 backup files): SdkLibV322's, reached under the
    ''' plug-in's own name.
    ''' </summary>
    Public Class CLocalFileConctol
        Inherits SdkLibV322.ComSequence.CLocalFileConctol

        ''' <summary>
        ''' Creates the file (loadFilename empty: a new device's data) or saves the loaded file
        ''' again under saveFileName and saveCryptoKey.
        ''' </summary>
        Public Overloads Shared Function SaveLocalFile(ByVal loadFilename As String, ByVal loadCryptoKey As String, ByVal saveFileName As String, ByVal saveCryptoKey As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal helpFolderPath As String) As Boolean
            Return SaveLocalFile(loadFilename, loadCryptoKey, saveFileName, saveCryptoKey, _DeviceManagementInfo)
        End Function

    End Class
End Namespace
