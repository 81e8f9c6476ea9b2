' Converts the device-management part of a V3.2 backup into V5.3 form, with ConvertItem as the
' single entry point.
Imports DRADEVIO.bt.psa.v4.BackupV322.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement

Namespace V322toV53.DeviceManagement

  ''' <summary>
  '''  Device管理情報部構造体
  ''' </summary>
  ''' <remarks>
  '''   Device管理情報部の構造体。
  ''' </remarks>
  Public Class CDeviceManagementInfo
#Region "ConvertItem"
    ''' <summary>
    ''' デバイス管理情報のコンバート
    ''' </summary>
    ''' <param name="source">コンバート元のデバイス管理情報</param>
    ''' <param name="dest">コンバート後の情報を格納するデータ構造</param>
    ''' <remarks>
    '''   デバイス管理情報をコンバートする。
    ''' </remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                   ByRef dest As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
               As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

      ' Only makes sure a V5.3 object exists: it creates one when dest is Nothing, and because
      ' dest is ByRef, the caller's variable and the return value are the same instance.
      If dest Is Nothing Then
        dest = New BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
      End If

      Return dest
    End Function
#End Region

  End Class

End Namespace
