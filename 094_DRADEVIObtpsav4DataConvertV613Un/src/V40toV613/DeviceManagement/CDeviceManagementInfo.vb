' Produces the V613 device-management backup object for a conversion. When the caller passes
' Nothing, a new instance is created and handed back both through the ByRef parameter and as the
' return value. The source object is never read, so nothing is copied from the V40 data.
Namespace V40toV613.DeviceManagement
''' <summary>本体管理関連情報 変換クラス</summary>
'''--------------------------------------------
'''<history>
''' <para>
''' Version       :V3.5     </para>
''' <para>Created on    :2019/11/29   </para>
''' <para>Description   :新規作成     </para>
'''</history>
'''--------------------------------------------
Public Class CDeviceManagementInfo
    ''' <summary>本体管理関連情報の変換</summary>
    Public Shared Function ConvertItem( _
            ByVal source As v4.BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
            ByRef dest As v4.BackupV613.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
        ) As v4.BackupV613.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        '-----------------------------------------------------
        'V3.5新規作成
        '-----------------------------------------------------

        If dest Is Nothing Then
            dest = New v4.BackupV613.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
        End If

        Return dest
    End Function
End Class
End Namespace
