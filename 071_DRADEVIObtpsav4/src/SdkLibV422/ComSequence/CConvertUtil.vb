' Builds the v4 backup record of a device-management entry from a v2 CDeviceManagementInfo by
' copying each field into a newly created CBackupDeviceManagementInfo. Nested collections are
' rebuilt element by element through the two private helpers. Enum members in those collections
' are mapped between the two versions by name with Enum.Parse, not by numeric value. AdminInfo and
' OpenApiInfo are not assigned as objects; their members are copied into the sub-objects the
' target already holds.
Namespace SdkLibV422.ComSequence
  ''' <summary>
  ''' 下位バージョンoDeviceManagementInfoを変換し、上位バージョンCBackupDeviceManagementInfoを返す
  ''' </summary>
  ''' <remarks></remarks>
  Public Class CConvertUtil
    ''' <summary>
    ''' CDeviceManagementInfoをCBackupDeviceManagementInfoに変換する
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertDeviceManagementInfo _
        (ByVal source As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo _
        ) As DRADEVIO.bt.psa.v4.BackupV422.MfpData.DeviceManagement.CBackupDeviceManagementInfo

      ' The writes below go into target.AdminInfo and target.OpenApiInfo rather than replacing
      ' them, so this code relies on the new instance already holding those objects.
      Dim target As New DRADEVIO.bt.psa.v4.BackupV422.MfpData.DeviceManagement.CBackupDeviceManagementInfo

      target.AccessLimitOn = source.AccessLimitOn
      ' An unset source.AccessPermissionList leaves the new target's own empty list.
      If source.AccessPermissionList IsNot Nothing Then target.AccessPermissionList = convertAccessPermessionList(source.AccessPermissionList).Copy()

      ' source.AdminInfo must not be Nothing, or this line throws NullReferenceException;
      ' source.OpenApiInfo below has the same requirement.
      target.AdminInfo.Password = source.AdminInfo.Password

      target.FWVersion = source.FWVersion
      target.GroupName = source.GroupName
      target.HostAddress = source.HostAddress
      target.IsLocalFileManagement = source.IsLocalFileManagement
      target.IsSelected1 = source.IsSelected1
      target.IsSelected2 = source.IsSelected2
      target.KeyIndex = source.KeyIndex
      ' Unlike AccessPermissionList, this is assigned even when the source list is Nothing, so the
      ' target's LoadConfigList then becomes Nothing.
      target.LoadConfigList = convertLoadConfigList(source.LoadConfigList)
      target.LocalFileName = source.LocalFileName
      target.MacAddress = source.MacAddress
      target.MarketArea = source.MarketArea
      target.ModelName = source.ModelName
      ' Values are copied member by member into the target's own OpenApiInfo object, so the target
      ' does not take the source's OpenApiInfo instance.
      target.OpenApiInfo.IsConnected = source.OpenApiInfo.IsConnected
      target.OpenApiInfo.KMNetHttpdOpenAPiSslUri = source.OpenApiInfo.KMNetHttpdOpenAPiSslUri
      target.OpenApiInfo.KMNetHttpdOpenAPiUri = source.OpenApiInfo.KMNetHttpdOpenAPiUri
      target.OpenApiInfo.OpenApiPassword = source.OpenApiInfo.OpenApiPassword
      target.OpenApiInfo.OpenApiUserName = source.OpenApiInfo.OpenApiUserName
      target.OpenApiInfo.Port = source.OpenApiInfo.Port
      target.OpenApiInfo.SaveOpenApiUserPassword = source.OpenApiInfo.SaveOpenApiUserPassword
      target.OpenApiInfo.SSLOn = source.OpenApiInfo.SSLOn
      target.OpenApiInfo.SslPort = source.OpenApiInfo.SslPort
      target.OpenApiInfo.Port = source.OpenApiInfo.Port

      target.RegisterName = source.RegisterName
      target.ShowOnList = source.ShowOnList
      target.Status = source.Status
      target.SysName = source.SysName
      target.SysObjectId = source.SysObjectId

      Return target
    End Function

    ''' <summary>
    ''' CAccessPermissionCollectionを変換する
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function convertAccessPermessionList _
        (ByVal sourceList As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CAccessPermissionCollection _
        ) As DRADEVIO.bt.psa.v4.BackupV422.MfpData.DeviceManagement.CAccessPermissionCollection


      ' Nothing in gives Nothing out, while an empty list gives an empty collection because the
      ' loop body never runs.
      If sourceList Is Nothing Then
        Return Nothing
      End If

      Dim target As DRADEVIO.bt.psa.v4.BackupV422.MfpData.DeviceManagement.CAccessPermission
      Dim targetList As New DRADEVIO.bt.psa.v4.BackupV422.MfpData.DeviceManagement.CAccessPermissionCollection

      For i As Integer = 0 To sourceList.Count - 1
        target = New DRADEVIO.bt.psa.v4.BackupV422.MfpData.DeviceManagement.CAccessPermission
        ' The member is matched by name: a v2 FunctionKind whose ToString is "UserData" parses to
        ' the v4 member named UserData, whatever either numeric value is. A name the v4 enum lacks
        ' makes Enum.Parse throw ArgumentException. The Object result is converted implicitly to
        ' the property type.
        target.FunctionKind = [Enum].Parse(GetType(DRADEVIO.bt.psa.v4.BackupV422.MfpData.DeviceManagement.CEnumDefine.EFunction), sourceList(i).FunctionKind.ToString)
        target.HavePermission = sourceList(i).HavePermission
        ' Items are appended in index order, so the converted collection keeps the source order.
        targetList.Add(target)
      Next

      Return targetList
    End Function
    ''' <summary>
    ''' CLoadConfigCollectionを変換する
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function convertLoadConfigList _
        (ByVal sourceList As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfigCollection _
        ) As DRADEVIO.bt.psa.v4.BackupV422.MfpData.DeviceManagement.CLoadConfigCollection

      ' This is where a missing source list becomes Nothing on the converted record, since the
      ' caller assigns the result without a check.
      If sourceList Is Nothing Then
        Return Nothing
      End If
      Dim target As DRADEVIO.bt.psa.v4.BackupV422.MfpData.DeviceManagement.CLoadConfig
      Dim targetList As New DRADEVIO.bt.psa.v4.BackupV422.MfpData.DeviceManagement.CLoadConfigCollection
      For i As Integer = 0 To sourceList.Count - 1
        target = New DRADEVIO.bt.psa.v4.BackupV422.MfpData.DeviceManagement.CLoadConfig
        ' Uses the same name-based enum mapping as the access permissions and the same in-order
        ' appending.
        target.FunctionKind = [Enum].Parse(GetType(DRADEVIO.bt.psa.v4.BackupV422.MfpData.DeviceManagement.CEnumDefine.EFunction), sourceList.Item(i).FunctionKind.ToString)
        target.CanOperate = sourceList.Item(i).CanOperate
        target.DoLoad = sourceList.Item(i).DoLoad
        target.DoWrite = sourceList.Item(i).DoWrite
        target.LastAccessDate = sourceList.Item(i).LastAccessDate
        ' LoadOption is also matched by name, so a v2 Manual becomes the v4 member named Manual;
        ' an option name the v4 enum lacks throws ArgumentException.
        target.LoadOption = [Enum].Parse(GetType(DRADEVIO.bt.psa.v4.BackupV422.MfpData.DeviceManagement.CEnumDefine.ELoadOption), sourceList.Item(i).LoadOption.ToString)
        targetList.Add(target)
      Next
      Return targetList
    End Function
  End Class

End Namespace
