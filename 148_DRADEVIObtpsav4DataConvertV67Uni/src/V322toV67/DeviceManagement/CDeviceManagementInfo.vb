' Produces the V67 device-management backup object from its V322 counterpart. The caller's dest is
' reused, or replaced by a new instance when it is Nothing; the object is both written back
' through the ByRef parameter and returned.
Namespace V322toV67.DeviceManagement
Public Class CDeviceManagementInfo

    ''' <summary>
    ''' DeviceManagementV322からV67へデータを変換するコンストラクタクラス
    ''' </summary>
    ''' <param name="source">V322 データタイプ</param>
    ''' <param name="dest">V67 データタイプ</param>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.BackupV67.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV67.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        '------------------------------------------------------------------------------------------
        '機能:DeviceManagementV322からV67へデータを変換するコンストラクタクラス
        '
        '引数:source	V322 データタイプ
        '　　　dest	    V67 データタイプ
        '
        '戻り値:
        '
        '説明:
        '------------------------------------------------------------------------------------------
        '------------------------------------------------------------------------------------------

        If dest Is Nothing Then dest = New BackupV67.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        ' No member of source is read here, so the result carries only what dest already held or
        ' the defaults of a new instance.
        With dest

        End With

        Return dest

    End Function

End Class
End Namespace
