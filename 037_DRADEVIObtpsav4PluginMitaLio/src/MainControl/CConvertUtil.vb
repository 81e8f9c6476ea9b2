' Maps device-management data from the plugin interface types onto the backup library's matching
' types. Scalar fields and the open-API settings are copied one by one. The two collections are
' rebuilt item by item, and each enum value is translated by its name rather than its number.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DeviceManagement = DRADEVIO.bt.psa.v4.BackupV401.MfpData.DeviceManagement


Namespace MainControl
    Public Class CConvertUtil
        ''' <summary>
        ''' source, source.AdminInfo and source.OpenApiInfo must be non-null, since they are
        ''' dereferenced without checks. Each call builds a new result and leaves the input
        ''' unmodified.
        ''' </summary>
        Public Shared Function ConvertDeviceManagementInfo(ByVal source As CDeviceManagementInfo) As DeviceManagement.CBackupDeviceManagementInfo
            Dim result As DeviceManagement.CBackupDeviceManagementInfo

            result = New DeviceManagement.CBackupDeviceManagementInfo

            result.AccessLimitOn = source.AccessLimitOn
            ' If AccessPermissionList is Nothing, the result keeps its own empty list.
            If source.AccessPermissionList IsNot Nothing Then result.AccessPermissionList = convertAccessPermessionList(source.AccessPermissionList).Copy
            result.AdminInfo.Password = source.AdminInfo.Password
            result.FWVersion = source.FWVersion
            result.GroupName = source.GroupName
            result.HostAddress = source.HostAddress
            result.IsLocalFileManagement = source.IsLocalFileManagement
            result.IsSelected1 = source.IsSelected1
            result.IsSelected2 = source.IsSelected2
            result.KeyIndex = source.KeyIndex
            ' Unlike the permission list, the load-config list is assigned directly without Copy.
            ' A Nothing source list therefore sets Nothing here instead of leaving the result's
            ' own list.
            result.LoadConfigList = convertLoadConfigList(source.LoadConfigList)
            result.LocalFileName = source.LocalFileName
            result.MacAddress = source.MacAddress
            result.MarketArea = source.MarketArea
            result.ModelName = source.ModelName
            ' result.OpenApiInfo is filled in place, member by member, rather than replaced.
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


        ''' <summary>
        ''' Returns Nothing for a Nothing list. Otherwise it returns a new collection, in source
        ''' order, holding one entry for each source item whose function name exists in the backup
        ''' enum.
        ''' </summary>
        Private Shared Function convertAccessPermessionList(ByVal sourceList As CAccessPermissionCollection) As DeviceManagement.CAccessPermissionCollection
            Dim result As DeviceManagement.CAccessPermissionCollection
            Dim accessPermission As DeviceManagement.CAccessPermission

            If sourceList Is Nothing Then
                Return Nothing
            End If

            result = New DeviceManagement.CAccessPermissionCollection

            For cnt As Integer = 0 To sourceList.Count - 1
                ' Only the functions that both enums name are kept, as in the load settings below (the host names more).
                If Not [Enum].IsDefined(GetType(DeviceManagement.CEnumDefine.EFunction), sourceList.Item(cnt).FunctionKind.ToString) Then Continue For
                accessPermission = New DeviceManagement.CAccessPermission
                ' The value is converted through its name: a source member named X becomes the
                ' backup member named X, whatever numbers either enum assigns.
                accessPermission.FunctionKind = CType([Enum].Parse(GetType(DeviceManagement.CEnumDefine.EFunction), sourceList.Item(cnt).FunctionKind.ToString), DeviceManagement.CEnumDefine.EFunction)
                accessPermission.HavePermission = sourceList.Item(cnt).HavePermission
                result.Add(accessPermission)
            Next

            Return result
        End Function


        ''' <summary>
        ''' Uses the same Nothing handling, filtering and ordering as convertAccessPermessionList,
        ''' with more fields per entry.
        ''' </summary>
        Private Shared Function convertLoadConfigList(ByVal sourceList As CLoadConfigCollection) As DeviceManagement.CLoadConfigCollection
            Dim result As DeviceManagement.CLoadConfigCollection
            Dim loadConfig As DeviceManagement.CLoadConfig

            If sourceList Is Nothing Then
                Return Nothing
            End If

            result = New DeviceManagement.CLoadConfigCollection

            For cnt As Integer = 0 To sourceList.Count - 1
                ' Created before the filter, so a skipped item simply discards this object.
                loadConfig = New DeviceManagement.CLoadConfig()
                ' Only the functions that both enums name are kept, as in 172's (the host names more).
                If Not [Enum].IsDefined(GetType(DeviceManagement.CEnumDefine.EFunction), sourceList.Item(cnt).FunctionKind.ToString) Then Continue For
                loadConfig.FunctionKind = CType([Enum].Parse(GetType(DeviceManagement.CEnumDefine.EFunction), sourceList.Item(cnt).FunctionKind.ToString), DeviceManagement.CEnumDefine.EFunction)
                loadConfig.CanOperate = sourceList.Item(cnt).CanOperate
                loadConfig.DoLoad = sourceList.Item(cnt).DoLoad
                loadConfig.DoWrite = sourceList.Item(cnt).DoWrite
                loadConfig.LastAccessDate = sourceList.Item(cnt).LastAccessDate
                ' LoadOption is parsed by name without an IsDefined check. A source option name
                ' missing from ELoadOption makes Enum.Parse throw ArgumentException, which aborts
                ' the whole conversion.
                loadConfig.LoadOption = CType([Enum].Parse(GetType(DeviceManagement.CEnumDefine.ELoadOption), sourceList.Item(cnt).LoadOption.ToString), DeviceManagement.CEnumDefine.ELoadOption)
                result.Add(loadConfig)
            Next

            Return result

        End Function


    End Class
End Namespace
