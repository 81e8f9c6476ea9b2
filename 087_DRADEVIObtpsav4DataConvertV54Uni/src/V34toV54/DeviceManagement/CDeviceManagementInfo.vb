' Converts V34 backup device-management info into the V54 backup type. ConvertItem follows the
' same pattern as the other converters: it takes the destination ByRef, creates it when it is
' Nothing, and returns that same reference. The caller's variable and the return value therefore
' point to one object.
Imports SRC = DRADEVIO.bt.psa.v4.BackupV34
Imports DEST = DRADEVIO.bt.psa.v4.BackupV54

Namespace V34toV54.DeviceManagement
  Public Class CDeviceManagementInfo
    ''' <summary>
    ''' ÃÊİÄİÃÊŞ°Ñ(Ïß½ÀŞ¼)‚Ì¦‚·æ“ª°é
    ''' </summary>
    ''' <param name="source">[V34I‚Ì“`‚¦‚é ƒ~ƒ‰ƒ{ÎÛ‚ÌÃÊİÄİÃÊŞ°Ñî•ñæ“ª°éi«Şƒå°¸¼İÊß½ÀŞ¼j</param>
    ''' <param name="dest">[V54I‚É“n‚·ƒ~ƒ‰ƒ{ÎÛ‚ÌÃÊİÄİÃÊŞ°Ñî•ñæ“ª°é</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As SRC.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As DEST.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DEST.MfpData.DeviceManagement.CBackupDeviceManagementInfo

      If (dest Is Nothing) Then
        dest = New DEST.MfpData.DeviceManagement.CBackupDeviceManagementInfo
      End If

      With dest

      End With '  With dest


      Return dest

    End Function

  End Class
End Namespace
