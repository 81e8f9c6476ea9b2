' Converts a V30 device management backup record into the V5211 backup record. ConvertItem only
' makes sure a destination object exists and then returns it; no member of source is read.
Option Explicit On
Option Strict On


Namespace V30tov5211.DeviceManagement

    Public Class CDeviceManagementInfo
        ''' <summary>
        ''' デバイス管理情報連動設定クラスリストの変換処理
        ''' </summary>
        ''' <param name="source">変換前データ</param>
        ''' <param name="dest">変換後データ</param>
        ''' <returns>変換後データ</returns>
        ''' <history>
        '''   Rev01.00    2012/09/10  新規作成
        ''' </history>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As DRADEVIO.bt.psa.v4.BackupV5211.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV5211.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' dest is ByRef, so an instance created here when the caller passes Nothing is also
            ' written back to the caller's variable. An object that is passed in is returned as it
            ' is.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.BackupV5211.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest

            End With

            Return dest

        End Function

    End Class
End Namespace
