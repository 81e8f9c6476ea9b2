' Forwards the conversion of V23 backup device-management info unchanged to the V30 converter of
' the same name, passing the caller's dest by reference so that any object that converter assigns
' to dest reaches the caller.
Imports DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.DeviceManagement

Namespace V23toV30.DeviceManagement
    ''' <summary>
    ''' CDeviceManagementInfo class
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDeviceManagementInfo
        ''' <summary>
        ''' object convert
        ''' </summary>
        ''' <param name="source">object source</param>
        ''' <param name="dest">ojbect data</param>
        ''' <returns>object </returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.BackupV23.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' The full name is needed because this wrapper class shares its simple name with the
            ' imported converter class, and an unqualified call would bind to this wrapper itself.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)
        End Function
    End Class

End Namespace
