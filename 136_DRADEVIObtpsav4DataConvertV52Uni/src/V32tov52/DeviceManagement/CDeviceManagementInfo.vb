' Device-management converter whose ConvertItem guarantees that a v5.2 object exists. It creates
' one when dest is Nothing, writes it back through the ByRef parameter and returns that same
' instance.
Imports v3_32 = DRADEVIO.bt.psa.v3.BackupV32.MfpData.DeviceManagement
Imports v4_52 = DRADEVIO.bt.psa.v4.BackupV52.MfpData.DeviceManagement


Namespace V32tov52.DeviceManagement
    ''' <summary> 機器制御設定情報のコンバートクラス</summary>
    ''' <remarks></remarks>
    Public Class CDeviceManagementInfo

        ''' <summary> 機器制御設定情報のコンバートメソッド</summary>
        ''' <param name="source">v3.2機器制御設定情報クラス</param>
        ''' <param name="dest">v5.2機器制御設定情報クラス</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
                        ByVal source As v3_32.CBackupDeviceManagementInfo _
                        , ByRef dest As v4_52.CBackupDeviceManagementInfo) As v4_52.CBackupDeviceManagementInfo

            If dest Is Nothing Then
                dest = New v4_52.CBackupDeviceManagementInfo
            End If
            With dest
            End With
            ' The return value and the caller's ByRef variable refer to the same object.
            ConvertItem = dest

        End Function
    End Class
End Namespace
