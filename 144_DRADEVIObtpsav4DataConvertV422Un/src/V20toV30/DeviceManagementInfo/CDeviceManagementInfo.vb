' Holds the shared V20-to-V30 conversion entry for backup device-management information, taking a
' V20 Backup object and a V30 destination.
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V20toV30.DeviceManagementInfo
Imports SrcV20 = DRADEVIO.bt.psa.v2.Backup
Imports DstV30 = DRADEVIO.bt.psa.v3.BackupV30

Namespace V20toV30.DeviceManagementInfo
    Public Class CDeviceManagementInfo


#Region " Shared メソッド一覧 "

        ''' <summary>
        ''' デバイス管理情報の変換
        ''' </summary>
        ''' <param name="source">変換元のデータオブジェクト</param>
        ''' <param name="dest">変換先のデータオブジェクト</param>
        ''' <returns>変換したデータオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As SrcV20.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As DstV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DstV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' As written, the result is Nothing whatever is passed, and dest is not touched, so
            ' callers get no converted object from this function.
            Dim obj2 As DstV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo = Nothing

            Return obj2

        End Function

#End Region

    End Class


End Namespace
