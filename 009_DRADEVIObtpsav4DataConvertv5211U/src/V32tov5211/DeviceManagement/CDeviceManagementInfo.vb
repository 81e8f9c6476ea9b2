' Converts device-management backup data from the version 3.2 layout to the 5.2.11 layout with the
' same pattern as the other converters: fill the destination the caller passes in, or create one,
' then return it.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device


Namespace V32tov5211.DeviceManagement
    ''' <summary>
    ''' ﾃﾞｰﾀｵﾌﾞｼﾞｪｸﾄｸﾗｽ変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDeviceManagementInfo
        ''' <summary>
        ''' ｲﾝｽﾀﾝｽを作成して返します
        ''' </summary>
        ''' <param name="source">変換ｿｰｽ元ｺﾚｸｼｮﾝ</param>
        ''' <param name="dest">変換ｿｰｽ先ｺﾚｸｼｮﾝ</param>
        ''' <returns>変換ｿｰｽ元ｺﾚｸｼｮﾝ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As v4.BackupV5211.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v4.BackupV5211.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' Because dest is ByRef, a newly created object reaches the caller through the
            ' argument as well as through the return value.
            If dest Is Nothing Then dest = New v4.BackupV5211.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            With dest

            End With

            Return dest

        End Function
    End Class

End Namespace
