' Provides the device-management step of backup conversion. ConvertItem makes sure a destination
' object exists, creating one when the caller passes Nothing, and returns it. It copies no fields
' from source, so the result keeps whatever values the V53 object already had or was constructed
' with.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.SystemSettings.WebBrowserUseApplication.Common.CEnumDefine

Namespace V32toV53.DeviceManagement
    Public Class CDeviceManagementInfo

#Region "Public関数"
        ''' <summary>
        ''' ﾊﾞｯｸｱｯﾌﾟﾃﾞｰﾀはバージョンをあげない 変換
        ''' </summary>
        ''' <param name="source">元</param>
        ''' <param name="dest">先、未指定ならNothing</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
            ByVal source As v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
            ByRef dest As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' dest is ByRef, so when a new object is created here, the caller's own variable also
            ' receives it.
            If dest Is Nothing Then
                dest = New BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            ' This With block assigns nothing. Neither source nor dest is touched beyond the
            ' creation above.
            With dest
            End With

            Return dest
        End Function
#End Region

    End Class
End Namespace
