' Holds one shared ConvertItem that maps a 2.0 device-management backup object to the 3.0 backup
' type, but its result carries nothing from the source.
Imports DataObject = DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement
Imports BackupV30 = DRADEVIO.bt.psa.v3.BackupV30.MfpData

Namespace V20toV30.DeviceManagementInfo
    ''' <summary>
    ''' DeviceManagementInfoクラスの汎用データ生成クラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' 下位データオブジェクトから上位オブジェクトの生成を行う
        ''' </summary>
        ''' <param name="source">[in]主に下位のデータオブジェクト</param>
        ''' <param name="dest">[in,out]汎用データオブジェクト</param>
        ''' <returns>変換した汎用データオブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.Backup.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
            , ByRef dest As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
            As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' Nothing is returned for every source, and dest is never assigned, so a caller's
            ' ByRef dest keeps whatever it held before the call.
            Return Nothing
        End Function

    End Class

End Namespace
