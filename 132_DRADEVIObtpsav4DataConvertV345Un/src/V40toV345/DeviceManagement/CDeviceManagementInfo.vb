' Converts backup device-management data from the V40 backup type to the V34 backup type. The
' destination is created when the caller passes Nothing and is then returned without any
' properties being copied.
Namespace V40toV345.DeviceManagement

Public Class CDeviceManagementInfo

#Region "■ConvertItem"
    ''' <summary>
    ''' バックアップデータの情報（現状仕様なし）が変換されます
    ''' </summary>
    ''' <param name="source">[I]変換元データ</param>
    ''' <param name="dest">[I/O]変換先データ</param>
    ''' <returns>変換後データ</returns>
    Public Overloads Shared Function ConvertItem(ByVal source As BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                                 ByRef dest As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo


        If (dest Is Nothing) Then
            dest = New BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        End If

        With dest
            ' Nothing

        End With

        ' Returning dest while also updating the ByRef argument lets callers use either the result
        ' or their own variable.
        Return dest

    End Function
#End Region

End Class

End Namespace
