' Copies a device-management record from the v2 plugin types into the BackupV322 backup types.
' ConvertDeviceManagementInfo assigns the scalar and OpenApiInfo fields one by one. It hands the
' two lists to private helpers, which rebuild each entry as a backup type. Enum values are mapped
' by name through Enum.Parse rather than by number. A source name with no same-named BackupV322
' member makes Enum.Parse throw, except where the load-config helper skips the entry first.
Namespace SdkLibV322.ComSequence
    Public Class CConvertUtil
        ''' <summary>
        ''' source, source.AdminInfo and source.OpenApiInfo are dereferenced without checks, so all
        ''' three must be non-null.
        ''' </summary>
        Public Shared Function ConvertDeviceManagementInfo(ByVal source As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            Dim result As New BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            result.AccessLimitOn = source.AccessLimitOn
            ' The list is converted only when present; otherwise result keeps the list its
            ' constructor gave it. Copy is called on the freshly built collection before it is
            ' assigned.
            If source.AccessPermissionList IsNot Nothing Then result.AccessPermissionList = convertAccessPermessionList(source.AccessPermissionList).Copy

            'Basicタブ
            result.AdminInfo.Password = source.AdminInfo.Password
            result.FWVersion = source.FWVersion
            result.GroupName = source.GroupName
            result.HostAddress = source.HostAddress
            result.IsLocalFileManagement = source.IsLocalFileManagement
            result.IsSelected1 = source.IsSelected1
            result.IsSelected2 = source.IsSelected2
            result.KeyIndex = source.KeyIndex
            ' No null guard here: a Nothing source list makes the helper return Nothing, so
            ' result.LoadConfigList becomes Nothing. AccessPermissionList instead keeps its
            ' default in that case.
            result.LoadConfigList = convertLoadConfigList(source.LoadConfigList)
            result.LocalFileName = source.LocalFileName
            result.MacAddress = source.MacAddress
            result.MarketArea = source.MarketArea
            result.ModelName = source.ModelName
            ' Connection and credential fields of OpenApiInfo are copied as they are, password
            ' included.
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


        Private Shared Function convertAccessPermessionList(ByVal sourceList As v2.Plugin.InterfaceDefine.DeviceManagement.CAccessPermissionCollection) As BackupV322.MfpData.DeviceManagement.CAccessPermissionCollection
            ' Nothing in gives Nothing out; an empty list gives an empty collection.
            If sourceList Is Nothing Then Return Nothing

            Dim result As New BackupV322.MfpData.DeviceManagement.CAccessPermissionCollection
            Dim tmp As BackupV322.MfpData.DeviceManagement.CAccessPermission

            Dim i As Integer
            For i = 0 To sourceList.Count - 1
                tmp = New BackupV322.MfpData.DeviceManagement.CAccessPermission

                ' ToString gives the member name, and Parse finds the BackupV322 member with that
                ' name whatever its numeric value. A missing name raises ArgumentException out of
                ' the whole conversion. The Object result is converted on assignment.
                tmp.FunctionKind = [Enum].Parse(GetType(BackupV322.MfpData.DeviceManagement.CEnumDefine.EFunction), _
                                                sourceList.Item(i).FunctionKind.ToString())
                ' Entries are added in source order with no filtering, so the counts match.
                tmp.HavePermission = sourceList.Item(i).HavePermission
                result.Add(tmp)
            Next

            Return result
        End Function

        Private Shared Function convertLoadConfigList(ByVal sourceList As v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfigCollection) As BackupV322.MfpData.DeviceManagement.CLoadConfigCollection
            ' Nothing in gives Nothing out, which the caller assigns directly.
            If sourceList Is Nothing Then Return Nothing

            Dim result As New BackupV322.MfpData.DeviceManagement.CLoadConfigCollection
            Dim tmp As BackupV322.MfpData.DeviceManagement.CLoadConfig

            Dim i As Integer
            For i = 0 To sourceList.Count - 1
                ' The program passes a LoadConfig for every function; BackupV322 names fewer, and the others have no place here.
                If Not [Enum].IsDefined(GetType(BackupV322.MfpData.DeviceManagement.CEnumDefine.EFunction), sourceList.Item(i).FunctionKind.ToString()) Then Continue For
                tmp = New BackupV322.MfpData.DeviceManagement.CLoadConfig

                ' The IsDefined check above guarantees this Parse finds the name.
                tmp.FunctionKind = [Enum].Parse(GetType(BackupV322.MfpData.DeviceManagement.CEnumDefine.EFunction), _
                                                sourceList.Item(i).FunctionKind.ToString())
                tmp.CanOperate = sourceList.Item(i).CanOperate
                tmp.DoLoad = sourceList.Item(i).DoLoad
                tmp.DoWrite = sourceList.Item(i).DoWrite
                tmp.LastAccessDate = sourceList.Item(i).LastAccessDate
                ' LoadOption is also matched by name but has no IsDefined check, so a source
                ' option with no same-named backup member raises ArgumentException.
                tmp.LoadOption = [Enum].Parse(GetType(BackupV322.MfpData.DeviceManagement.CEnumDefine.ELoadOption), _
                                                sourceList.Item(i).LoadOption.ToString())
                ' Order follows the source with skipped entries removed. For example, five source
                ' entries of which two have no BackupV322 name give three results.
                result.Add(tmp)
            Next

            Return result
        End Function


    End Class
End Namespace
