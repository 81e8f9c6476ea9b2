Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace MainControl
    ''' <summary>
    ''' The device's local file (its encrypted backup in the data folder): SdkLibV23's
    ''' CLocalFileConctol, with the forms this plugin calls it in.
    ''' </summary>
    Public Class CLocalFileConctol
        Inherits SdkLibV23.ComSequence.CLocalFileConctol

        ''' <summary>Saves the device's data (or the file given) under a new name and key.</summary>
        Public Overloads Shared Function SaveLocalFile(ByVal loadFilename As String, ByVal loadCryptoKey As String, ByVal saveFileName As String, ByVal saveCryptoKey As String _
                                                      , ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _HelpFolderPath As String) As Boolean
            Return SaveLocalFile(loadFilename, loadCryptoKey, saveFileName, saveCryptoKey, _DeviceManagementInfo)
        End Function

        ''' <summary>
        ''' Writes the edited data into the local file. A box an address sends to is made by a
        ''' device, not by its file, so _CreateUserBoxAuto changes nothing here.
        ''' </summary>
        Public Overloads Shared Function WriteToLocalFile(ByVal _Device As DataObjectV23.CDevice, ByVal _DeviceManagementInfo As CDeviceManagementInfo _
                                                         , ByVal _DataFolderPath As String, ByVal cryptoKey As String, ByVal _CreateUserBoxAuto As Boolean) As Boolean
            Return WriteToLocalFile(_Device, _DeviceManagementInfo, _DataFolderPath, cryptoKey)
        End Function

    End Class
End Namespace
