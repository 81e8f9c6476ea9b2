' Converts V30 backup device management info to the V41 backup model by forwarding to the matching
' converter in the DataConvertV41 library's V30toV41.DeviceManagement namespace.
Imports DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v4.BackupV41.MfpData.DeviceManagement

Namespace V30toV41.DeviceManagement
    Public Class CDeviceManagementInfo
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' アイテムの変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換後</param>
        ''' <returns>変換後</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                                     ByRef dest As DRADEVIO.bt.psa.v4.BackupV41.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV41.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' dest is passed on by reference, so whatever target the delegate builds or fills also
            ' reaches the caller's variable.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV41.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)
        End Function
    End Class
End Namespace
