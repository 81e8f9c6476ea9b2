' Converts the V34 device-management backup record to its V53 form. ConvertItem only makes sure a
' V53 object exists and returns it, both through the ByRef argument and as the result, without
' reading the source.
Imports DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V34toV53.Common
Namespace V34toV53.DeviceManagement
    Public Class CDeviceManagementInfo

#Region "一括変換"
        ''' <summary>
        ''' [DeviceManagementInfo]変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' A dest supplied by the caller is reused as is, and Nothing is replaced by a new
            ' instance, so the result is never Nothing.
            If dest Is Nothing Then
                dest = New BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            Return dest
        End Function

#End Region

    End Class
End Namespace
