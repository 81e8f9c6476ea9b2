' Builds a backup copy of a device's management settings from the plugin's settings object.
' ConvertDeviceManagementInfo copies scalar and connection fields one by one. It hands the access
' permission and load configuration lists to two helpers that rebuild them in the backup types.
' Both helpers map the function kind by enum member name, drop entries whose name the backup enum
' lacks, and keep the source order.
Imports DRADEVIO.bt.psa.v2

Namespace ComSequence
  ''' <summary>
  ''' データ変換ユーティリティクラス
  ''' </summary>
  Public Class CConvertUtil

    Public Shared Function ConvertDeviceManagementInfo(ByVal source As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) _
                                                                                           As Backup.MfpData.DeviceManagement.CBackupDeviceManagementInfo
      ' The code writes into result.AdminInfo and result.OpenApiInfo directly, so a new backup
      ' object must already hold both. source.AdminInfo and source.OpenApiInfo must not be Nothing
      ' either.
      Dim result As New Backup.MfpData.DeviceManagement.CBackupDeviceManagementInfo
      result.AccessLimitOn = source.AccessLimitOn
      ' When the source list is Nothing, the result keeps whatever list its constructor made. The
      ' converted list is copied once more before it is stored.
      If source.AccessPermissionList IsNot Nothing Then result.AccessPermissionList = convertAccessPermessionList(source.AccessPermissionList).Copy
      result.AdminInfo.Password = source.AdminInfo.Password
      result.FWVersion = source.FWVersion
      result.GroupName = source.GroupName
      result.HostAddress = source.HostAddress
      result.IsLocalFileManagement = source.IsLocalFileManagement
      result.IsSelected1 = source.IsSelected1
      result.IsSelected2 = source.IsSelected2
      result.KeyIndex = source.KeyIndex
      ' Unlike the permission list, a Nothing load config list is passed through and becomes
      ' Nothing in the result.
      result.LoadConfigList = convertLoadConfigList(source.LoadConfigList)
      result.LocalFileName = source.LocalFileName
      result.MacAddress = source.MacAddress
      result.MarketArea = source.MarketArea
      result.ModelName = source.ModelName
      result.OpenApiInfo.IsConnected = source.OpenApiInfo.IsConnected
      result.OpenApiInfo.KMNetHttpdOpenAPiSslUri = source.OpenApiInfo.KMNetHttpdOpenAPiSslUri
      result.OpenApiInfo.KMNetHttpdOpenAPiUri = source.OpenApiInfo.KMNetHttpdOpenAPiUri
      result.OpenApiInfo.OpenApiPassword = source.OpenApiInfo.OpenApiPassword
      result.OpenApiInfo.OpenApiUserName = source.OpenApiInfo.OpenApiUserName
      result.OpenApiInfo.Port = source.OpenApiInfo.Port
      result.OpenApiInfo.SaveOpenApiUserPassword = source.OpenApiInfo.SaveOpenApiUserPassword
      result.OpenApiInfo.SSLOn = source.OpenApiInfo.SSLOn
      result.OpenApiInfo.SslPort = source.OpenApiInfo.SslPort
      result.OpenApiInfo.Port = source.OpenApiInfo.Port
      result.RegisterName = source.RegisterName
      result.ShowOnList = source.ShowOnList
      result.Status = source.Status
      result.SysName = source.SysName
      result.SysObjectId = source.SysObjectId

      Return result
    End Function


    Private Shared Function convertAccessPermessionList(ByVal sourceList As Plugin.InterfaceDefine.DeviceManagement.CAccessPermissionCollection) _
                                                              As Backup.MfpData.DeviceManagement.CAccessPermissionCollection

      ' Nothing in gives Nothing out; an empty list gives an empty collection.
      If sourceList Is Nothing Then Return Nothing

      Dim result As New Backup.MfpData.DeviceManagement.CAccessPermissionCollection
      ' Skipped entries shift the rest. For example, with five source entries where the third has
      ' no backup name, the result holds four, and the source's fourth sits at index 2.
      For i As Integer = 0 To sourceList.Count - 1
        ' The program passes a permission for every function; the backup names fewer, and the others have no place here.
        If Not [Enum].IsDefined(GetType(Backup.MfpData.DeviceManagement.CEnumDefine.EFunction), sourceList(i).FunctionKind.ToString) Then Continue For
        Dim wk As New Backup.MfpData.DeviceManagement.CAccessPermission
        ' The enum is mapped by member name, not numeric value. For example, a source DEVICE_INFO
        ' becomes the backup DEVICE_INFO whatever number either enum gives it. Enum.Parse returns
        ' Object, so this assignment depends on implicit conversion.
        wk.FunctionKind = [Enum].Parse(GetType(Backup.MfpData.DeviceManagement.CEnumDefine.EFunction),
                                       sourceList(i).FunctionKind.ToString)

        wk.HavePermission = sourceList(i).HavePermission

        result.Add(wk)
      Next
      Return result
    End Function

    Private Shared Function convertLoadConfigList(ByVal sourceList As Plugin.InterfaceDefine.DeviceManagement.CLoadConfigCollection) _
                                                                 As Backup.MfpData.DeviceManagement.CLoadConfigCollection


      If sourceList Is Nothing Then Return Nothing

      Dim result As New Backup.MfpData.DeviceManagement.CLoadConfigCollection
      For i As Integer = 0 To sourceList.Count - 1
        ' As for the permissions: a function the backup does not name is left out.
        If Not [Enum].IsDefined(GetType(Backup.MfpData.DeviceManagement.CEnumDefine.EFunction), sourceList.Item(i).FunctionKind.ToString) Then Continue For
        Dim wk As New Backup.MfpData.DeviceManagement.CLoadConfig
        ' Enum.Parse is case-sensitive here, so the two enums must spell each kept member the same
        ' way.
        wk.FunctionKind = [Enum].Parse(GetType(Backup.MfpData.DeviceManagement.CEnumDefine.EFunction),
                                       sourceList.Item(i).FunctionKind.ToString)

        wk.CanOperate = sourceList.Item(i).CanOperate
        wk.DoLoad = sourceList.Item(i).DoLoad
        wk.DoWrite = sourceList.Item(i).DoWrite

        wk.LastAccessDate = sourceList.Item(i).LastAccessDate

        ' Only the function kind is filtered; the load option is parsed by name without a check. A
        ' source option whose name the backup ELoadOption lacks makes Enum.Parse throw
        ' ArgumentException, which ends the whole conversion.
        wk.LoadOption = [Enum].Parse(GetType(Backup.MfpData.DeviceManagement.CEnumDefine.ELoadOption),
                                       sourceList.Item(i).LoadOption.ToString)

        result.Add(wk)
      Next
      Return result
    End Function


  End Class
End Namespace
