' Converts a V40 device-management backup record into the V41 form by passing it to the same-named
' converter reached through the V41DeviceManagement alias. The class holds no state, and its
' result is exactly what that converter returns.
Imports V40Backup = DRADEVIO.bt.psa.v4.BackupV40.MfpData.DeviceManagement
Imports V41Backup = DRADEVIO.bt.psa.v4.BackupV41.MfpData.DeviceManagement
Imports V41DeviceManagement = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V40toV41.DeviceManagement

Namespace V40toV41.DeviceManagement

    ''' -----------------------------------------------------------------------
    ''' <summary>
    '''     CDeviceManagementInfo の概要の説明です。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------
    Public Class CDeviceManagementInfo

#Region "Public Method"

#Region "Public Shared Method"

        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>変換先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V40Backup.CBackupDeviceManagementInfo, ByRef dest As V41Backup.CBackupDeviceManagementInfo) As V41Backup.CBackupDeviceManagementInfo
            ' Both arguments pass on unchanged. Because dest is ByRef, a replacement made through
            ' a ByRef parameter of the called method reaches the caller.
            Return V41DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)

        End Function

#End Region

#End Region

    End Class
End Namespace
