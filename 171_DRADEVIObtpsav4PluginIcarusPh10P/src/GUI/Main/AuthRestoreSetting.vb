' Plug-in 176 compiles this file too, with IT5PH42PLUGIN defined: its SdkLib and device data are V6.1.3 (MfpData).
#If IT5PH42PLUGIN Then
Imports DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence
#Else
Imports DRADEVIO.bt.psa.v4.SdkLibV65.ComSequence
#End If

#If IT5PH42PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV613
#Else
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV65
#End If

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
        Public Device As MfpData.CDevice
#If IT5PH42PLUGIN Then
        ''' <summary>The VLAN auth settings are restored (176's AuthRestoreControl sets it).</summary>
        Public IsVLANAuthRestore As Boolean
#End If
    End Class
End Namespace
