' Ensures a v62 backup device-management info object exists, creating one when the caller passes
' Nothing. It returns that same object, which the caller also holds through the ByRef argument.
Namespace V32toV62.DeviceManagement

    ''' <summary>
    ''' 共通の管理情報をコンバートするクラス
    ''' </summary>
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' 共通の管理情報をコンバートのメソッド.
        ''' </summary>
        ''' <param name="source">共通の管理情報を格納しているオブジェクト</param>
        ''' <param name="dest">変換先の共通の管理情報を格納している情報</param>
        ''' <returns>共通の管理情報を格納しているオブジェクト</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As BackupV62.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV62.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' Because dest is ByRef, an instance created here replaces the caller's Nothing as
            ' well.
            If dest Is Nothing Then
                dest = New BackupV62.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If
            With dest

            End With
            Return dest
        End Function
    End Class
End Namespace
