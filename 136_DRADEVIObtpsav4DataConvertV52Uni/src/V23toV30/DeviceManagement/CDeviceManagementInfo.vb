' Converts V23 device-management backup information to the V30 backup type through the
' CDeviceManagementInfo converter in the V30 data-convert library.
Imports DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement
Imports DataObjectV23Param = DRADEVIO.bt.psa.v2.BackupV23.MfpData.DeviceManagement
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30


Namespace V23toV30.DeviceManagement
    Public Class CDeviceManagementInfo


        ''' <summary>
        ''' CBackupDeviceManagementInfoデータの変換
        ''' </summary>
        ''' <param name="source">変換前値(V2)</param>
        ''' <param name="dest">変換後値(V30)</param>
        ''' <returns>変換後値(V30)</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV23Param.CBackupDeviceManagementInfo, _
                                            ByRef dest As CBackupDeviceManagementInfo) As CBackupDeviceManagementInfo
            ' dest is ByRef and forwarded as is, so the caller sees any object the library puts
            ' there.
            ConvertItem = DataConvertV30.UnityToUnity.V23toV30.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)
        End Function


    End Class
End Namespace
