' Plug-in 008 (CtrSPh10MR2, the same V5.1.5s data) compiles this file too.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace MainControl
    ''' <summary>
    ''' ローカルファイルの操作。SdkLibV515sのローカルファイル操作に委譲する。
    ''' </summary>
    Public Class CLocalFileConctol

        ''' <summary>
        ''' Hands the load and save file names, their crypto keys and the management info to the
        ''' SDK, and returns its result unchanged. helpFolderPath is not passed on.
        ''' </summary>
        Public Shared Function SaveLocalFile(ByVal loadFilename As String, ByVal loadCryptoKey As String, ByVal saveFileName As String, ByVal saveCryptoKey As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal helpFolderPath As String) As Boolean
            Return SdkLibV515s.ComSequence.CLocalFileConctol.SaveLocalFile(loadFilename, loadCryptoKey, saveFileName, saveCryptoKey, _DeviceManagementInfo)
        End Function

        ''' <summary>
        ''' Reads the device from the file with the given key. The SDK's result is returned as it
        ''' is.
        ''' </summary>
        Public Shared Function GetDeviceData(ByVal loadFilename As String, ByVal loadCryptoKey As String) As DataObjectV515s.CDevice
            Return SdkLibV515s.ComSequence.CLocalFileConctol.GetDeviceData(loadFilename, loadCryptoKey)
        End Function

    End Class
End Namespace
