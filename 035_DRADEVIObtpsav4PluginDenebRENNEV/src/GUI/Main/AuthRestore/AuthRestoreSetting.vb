Imports DRADEVIO.bt.psa.v4.SdkLibV71.ComSequence

Namespace GUI.Main.AuthRestore
    ''' <summary>
    ''' What the auth restore wizard works on and what it leaves: the device and its management
    ''' info, the folders and key of the write, and the result.
    ''' </summary>
    Public Class AuthRestoreSetting
        Public LastErrorInfo As CSdkSequence.ESDKLIBERROR
        Public CryptoKey As String
        Public CanRestoreAuthCounter As Boolean = True
        Public CanRestoreReferLicence As Boolean = True
        Public DataFolderPath As String
        Public EndWithSuccess As Boolean = False
        Public LogFolderPath As String
        Public MessageBoxTitle As String
        Public OpenApiErrorInfo As String = ""
        Public LogFilename As String = ""
        Public ManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
        Public Device As DataObjectV71.CDevice
        Public DeviceConflict As Boolean
        Public EnableAuthDevice As Boolean = True
        Public IsDeviceVendorKM As Boolean
        Public IsVLANAuthRestore As Boolean
    End Class
End Namespace
