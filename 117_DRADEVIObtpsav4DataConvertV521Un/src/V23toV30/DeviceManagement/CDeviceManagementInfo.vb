' Forwards the V23 backed-up device-management info to the v3 library's V23toV30.DeviceManagement
' converter and returns the V30 result unchanged.
Imports VN = DRADEVIO.bt.psa.v4
Imports v2 = DRADEVIO.bt.psa.v2
Imports v3 = DRADEVIO.bt.psa.v3

Namespace V23toV30.DeviceManagement
#Region " CDeviceManagementInfo "

    ''' <summary>
    ''' DeviceManagementInfoクラスコンバータクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' 指定されたCBackupDeviceManagementInfoオブジェクトのコピーを作成する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem _
                            (ByVal source As v2.BackupV23.MfpData.DeviceManagement.CBackupDeviceManagementInfo,
                             ByRef dest As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                             ) As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' The caller's ByRef dest is passed straight through, and no fields are adjusted here.
            ConvertItem = v3.DataConvertV30.UnityToUnity.V23toV30.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)

        End Function


    End Class
#End Region

End Namespace
