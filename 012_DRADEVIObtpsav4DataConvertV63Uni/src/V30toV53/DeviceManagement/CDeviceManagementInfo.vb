' Makes sure a V53 device-management backup object exists and hands it back. A destination
' supplied by the caller is returned as it is, and a missing one is created and also passed back
' through the ByRef parameter.
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V30toV53.Common

Namespace V30toV53.DeviceManagement
    ''' <summary>
    ''' デバイスマネジメント変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDeviceManagementInfo
        ''' <summary>
        ''' デバイスマネジメント情報変換メソッド
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後結果</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' dest is ByRef, so a newly created instance also lands in the caller's variable. A
            ' supplied instance is reused, not replaced.
            If (dest Is Nothing) Then

                dest = New DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
            End If

            With dest
            End With

            Return dest
        End Function

    End Class
End Namespace
