' Converts a V31 backup device management record to its V32 form. ConvertItem forwards source and
' the ByRef dest unchanged to the same-named method of
' UnityToUnity.V31toV32.DeviceManagement.CDeviceManagementInfo and returns its result.
Namespace V31toV32.DeviceManagement

    Public Class CDeviceManagementInfo
        ''' <summary>
        ''' V31のBackupDeviceManagementInfoの値をV32のBackupDeviceManagementInfoへ写す。
        ''' </summary>
        ''' <param name="source"></param>V31のBackupDeviceManagementInfo
        ''' <param name="dest"></param>V32のBackupDeviceManagementInfo
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV31.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                                            As DRADEVIO.bt.psa.v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' Unlike the device-data wrappers, the types here come from the BackupV31 and
            ' BackupV32 namespaces rather than DataObjectV31 and DataObjectV32.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)


        End Function

    End Class

End Namespace
