' Supplies the V60 device-management backup object for a V30 conversion. It reuses the caller's
' dest when one is passed and creates one otherwise; because dest is ByRef, the caller's variable
' then refers to the same instance that is returned. No member is copied from the source, so the
' result keeps whatever values the V60 object already holds.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DRADEVIO.bt.psa.v4.BackupV60
Imports DRADEVIO.bt.psa.v4.BackupV60.MfpData.DeviceManagement

Namespace V30toV60.DeviceManagement
Public Class CDeviceManagementInfo

    '-----------------------------------------------------------------------
    '　機能：DeviceManagementInfoをV30からV60へコンバートする
    '　　　：変換先データがNothingの場合、変換先データを新規作成する
    '　引数：source          - 変換元データ
    '　　　：dest            - 変換後データ
    '　戻値：CBackupDeviceManagementInfo     - DeviceManagementInfo 変換後データ
    '-----------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As CBackupDeviceManagementInfo) As CBackupDeviceManagementInfo

        If (dest Is Nothing) Then
            dest = New CBackupDeviceManagementInfo
        End If

        With dest
            '登録なし
        End With

        Return (dest)

    End Function

End Class
End Namespace
