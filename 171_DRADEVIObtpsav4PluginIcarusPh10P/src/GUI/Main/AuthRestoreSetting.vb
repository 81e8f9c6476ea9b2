Imports DRADEVIO.bt.psa.v4.SdkLibV65.ComSequence

Namespace GUI.Main
    ''' <summary>
    ''' What the auth restore wizard works on and what it leaves: the device and its management
    ''' info, the folders and key of the write, the checks asked for, and the result.
    ''' </summary>
    Public Class AuthRestoreSetting
        Public LastErrorInfo As CSdkSequence.ESDKLIBERROR
        Public CryptoKey As String
        Public CanRestoreReferLicence As Boolean = True
        Public DataFolderPath As String
        Public DeviceConflict As Boolean
        Public EnableAuthDevice As Boolean
        Public EndWithSuccess As Boolean = False
        Public IsDeviceVendorKM As Boolean
        Public LogFolderPath As String
        Public MessageBoxTitle As String
        Public OpenApiErrorInfo As String = ""
        Public LogFilename As String = ""
        Public ManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
        Public Device As DataObjectV65.CDevice
    End Class
End Namespace
