' Provides V322-to-V42 device conversion. Whole devices and device data are delegated to the
' same-named methods under
' DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.CConvertDevice. A device management
' info converter for backup data only makes sure a destination object exists.
Imports BackupV322 = DRADEVIO.bt.psa.v4.BackupV322
Imports BackupV42 = DRADEVIO.bt.psa.v4.BackupV42
Imports DataObjV322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports DataObjV42 = DRADEVIO.bt.psa.v4.DataObjectV42
Namespace V322toV42
    ''' <summary>
    ''' モドジュール名	:　[XXX]クラス
    ''' 機能				:　[XXX]を提供します。
    ''' 備考				:  [ｎ|なし]
    ''' </summary>
    ''' <remarks>
    ''' 	[ID] [日付] [内容]
    ''' </remarks>
    Public Class CConvertDevice


        ''' <summary>
        ''' Converts a complete device by delegation and returns the target's result as it is.
        ''' </summary>
        Public Shared Function DeviceToV42(ByVal _Device As DataObjV322.CDevice) As DataObjV42.CDevice
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.CConvertDevice.DeviceToV42(_Device)
        End Function



        Public Shared Function DataDataToV42(ByVal source As DataObjV322.Device.CDeviceData) As DataObjV42.Device.CDeviceData
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.CConvertDevice.DataDataToV42(source)
        End Function

    End Class
End Namespace

Namespace V322toV42.DeviceManagement
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' When dest is Nothing, a new V42 info object is created; since dest is ByRef, that object
        ''' is also handed back to the caller. source is never read, so the result carries no values
        ''' from it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As BackupV42.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV42.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            If dest Is Nothing Then
                dest = New BackupV42.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest
            End With

            Return dest
        End Function
    End Class
End Namespace
