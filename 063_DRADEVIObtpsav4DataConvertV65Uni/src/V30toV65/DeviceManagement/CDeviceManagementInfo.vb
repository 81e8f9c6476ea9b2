' Gives the V30 to V65 step for backup device-management info; ConvertItem fills a destination
' object for the caller and creates one when handed Nothing.
Namespace V30toV65.DeviceManagement

    ''' <summary>
    ''' 日付/時刻情報の変換をする
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' DataObjectV30の「日付/時刻情報」クラスを
        ''' BackupV65の「日付/時刻情報」クラスに変換する
        ''' </summary>
        ''' <param name="source">変換元 日付/時刻情報</param>
        ''' <param name="dest">変換先 日付/時刻情報</param>
        ''' <returns>変換先 日付/時刻情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As v4.BackupV65.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v4.BackupV65.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            '空の場合は新規に追加
            If dest Is Nothing Then
                ' dest is ByRef, so a caller that passed a Nothing variable sees the new instance
                ' in it as well as in the return value.
                dest = New v4.BackupV65.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            ' source is not read here, so the returned object holds only what dest already had.
            With dest

            End With

            Return dest
        End Function

    End Class

End Namespace
