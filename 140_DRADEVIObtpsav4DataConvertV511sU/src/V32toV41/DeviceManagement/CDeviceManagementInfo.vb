' Forwards conversion of backed-up device management information from the V3.2 backup model to the
' V4.1 one, to DataConvertV41.UnityToUnity.V32toV41.DeviceManagement.CDeviceManagementInfo.
Option Explicit On

Namespace V32toV41.DeviceManagement
    ''' <summary>
    ''' <para>デバイス管理情報データクラス変換用クラス</para>
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' <para>デバイス管理情報クラスを変換する</para>
        ''' </summary>
        ''' <param name="source">変換前のデータ</param>
        ''' <param name="dest">変換後のデータ</param>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
            ByRef dest As DRADEVIO.bt.psa.v4.BackupV41.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
            As DRADEVIO.bt.psa.v4.BackupV41.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' dest is ByRef and passed on as is, so a replacement object assigned by the callee
            ' reaches the caller; the result is returned unchanged.
            Return DataConvertV41.UnityToUnity.V32toV41.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)

        End Function

    End Class
End Namespace
