' Converts V40 device management backup info to V72 by making sure a V72 object exists; no fields
' are read from the V40 source.
Option Explicit On
Option Strict On
Option Infer Off

Imports DeviceManagementV40 = DRADEVIO.bt.psa.v4.BackupV40.MfpData.DeviceManagement
Imports DeviceManagementV72 = DRADEVIO.bt.psa.v4.BackupV72.MfpData.DeviceManagement

Namespace V40toV72.DeviceManagement
   Public Class CDeviceManagementInfo
      '----------------------------------------------------------------------
      '機能：項目を変換します。
      '引数：source     　       入力データ
      '戻値：dest                出力データ
      '----------------------------------------------------------------------
      Public Overloads Shared Function ConvertItem(ByVal source As DeviceManagementV40.CBackupDeviceManagementInfo, _
                                                  ByRef dest As DeviceManagementV72.CBackupDeviceManagementInfo) As DeviceManagementV72.CBackupDeviceManagementInfo

         ' A caller-supplied dest is returned untouched and only Nothing is replaced; because dest
         ' is ByRef, the caller's variable then holds the new object too.
         If (dest Is Nothing) Then
            dest = New DeviceManagementV72.CBackupDeviceManagementInfo()
         End If
         '何も無い
         Return dest
      End Function


   End Class
End Namespace
