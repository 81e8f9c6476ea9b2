' Converts the device-management backup section from V322 to V53. ConvertItem makes sure a V53
' object exists, creating one when dest is Nothing, and returns it; source is not read, so the
' result holds only what dest already had or its defaults. Because dest is passed ByRef, a caller
' that passes a Nothing variable also gets the new instance in that variable.
Option Explicit On
Option Strict On


#Region "Option"
Imports DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement
Imports BackupV322 = DRADEVIO.bt.psa.v4.BackupV322.MfpData.DeviceManagement
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322.Device
#End Region

Namespace V322toV53.DeviceManagement
    ''' ------------------------------------------------------------------------------------------------
    ''' <summary>
    '''     機器管理情報を変換する機能を提供するクラス
    ''' </summary>
    ''' ------------------------------------------------------------------------------------------------
    Public Class CDeviceManagementInfo
        ''' ------------------------------------------------------------------------------------------------
        ''' <summary>
        '''     追加機能情報のデータ設定を行います
        ''' </summary>
        ''' <param name="source">DeviceManagementInfo設定値</param>
        ''' <param name="dest">変換先にて使用するデータ</param>
        ''' <returns>DeviceManagementInfo設定値</returns>
        ''' ------------------------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As BackupV322.CBackupDeviceManagementInfo, ByRef dest As CBackupDeviceManagementInfo) As CBackupDeviceManagementInfo

            'Add Start 2014/11/13
            If dest Is Nothing Then dest = New CBackupDeviceManagementInfo
            With dest
            End With
            'Add End 2014/11/13

            Return dest
        End Function

    End Class
End Namespace
