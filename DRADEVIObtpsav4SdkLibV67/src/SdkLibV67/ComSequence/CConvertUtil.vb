' Converts a plugin device management record into a newly built BackupV67 backup record.
' ConvertDeviceManagementInfo copies the scalar and OpenAPI fields one by one and hands both lists
' to private helpers. The helpers build new collections and map each enum value by its member
' name, skipping entries whose function has no same-named member in BackupV67's function enum. The
' source is only read.
Imports DRADEVIO.bt.psa.v4.BackupV67.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace SdkLibV67.ComSequence
    Public Class CConvertUtil
        ''' <summary>
        ''' The source and its AdminInfo and OpenApiInfo are dereferenced directly. The new object's
        ''' AdminInfo and OpenApiInfo are written into member by member, so all of these must
        ''' already exist.
        ''' </summary>
        Public Shared Function ConvertDeviceManagementInfo(ByVal source As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As CBackupDeviceManagementInfo
            Dim m_BackupDeviceManagementInfo As New CBackupDeviceManagementInfo
            With m_BackupDeviceManagementInfo
                .AccessLimitOn = source.AccessLimitOn
                ' With no source list, the target keeps the list its constructor gave it.
                ' LoadConfigList below, by contrast, is assigned even when the source's is
                ' Nothing.
                If source.AccessPermissionList IsNot Nothing Then .AccessPermissionList = convertAccessPermessionList(source.AccessPermissionList).Copy
                .AdminInfo.Password = source.AdminInfo.Password
                .FWVersion = source.FWVersion
                .GroupName = source.GroupName
                .HostAddress = source.HostAddress
                .IsLocalFileManagement = source.IsLocalFileManagement
                .IsSelected1 = source.IsSelected1
                .IsSelected2 = source.IsSelected2
                .KeyIndex = source.KeyIndex
                .LoadConfigList = convertLoadConfigList(source.LoadConfigList)
                .LocalFileName = source.LocalFileName
                .MacAddress = source.MacAddress
                .MarketArea = source.MarketArea
                .ModelName = source.ModelName
                .OpenApiInfo.IsConnected = source.OpenApiInfo.IsConnected
                .OpenApiInfo.KMNetHttpdOpenAPiSslUri = source.OpenApiInfo.KMNetHttpdOpenAPiSslUri
                .OpenApiInfo.KMNetHttpdOpenAPiUri = source.OpenApiInfo.KMNetHttpdOpenAPiUri
                .OpenApiInfo.OpenApiPassword = source.OpenApiInfo.OpenApiPassword
                .OpenApiInfo.OpenApiUserName = source.OpenApiInfo.OpenApiUserName
                .OpenApiInfo.Port = source.OpenApiInfo.Port
                .OpenApiInfo.SaveOpenApiUserPassword = source.OpenApiInfo.SaveOpenApiUserPassword
                .OpenApiInfo.SSLOn = source.OpenApiInfo.SSLOn
                .OpenApiInfo.SslPort = source.OpenApiInfo.SslPort
                .OpenApiInfo.Port = source.OpenApiInfo.Port
                .RegisterName = source.RegisterName
                .ShowOnList = source.ShowOnList
                .Status = source.Status
                .SysName = source.SysName
                .SysObjectId = source.SysObjectId
            End With
            Return m_BackupDeviceManagementInfo
        End Function


        ''' <summary>
        ''' Builds a new collection with one entry per source entry the backup names, in the same order; Nothing in
        ''' gives Nothing out.
        ''' </summary>
        Private Shared Function convertAccessPermessionList(ByVal sourceList As v2.Plugin.InterfaceDefine.DeviceManagement.CAccessPermissionCollection) As CAccessPermissionCollection
            If sourceList Is Nothing Then Return Nothing
            Dim targetList As New CAccessPermissionCollection
            Dim m_AccessPermission As CAccessPermission
            ' Index i of the result need not match index i of the source, because skipped entries
            ' leave no gap.
            For iLoop As Integer = 0 To sourceList.Count - 1
                ' The program passes a permission for every function; BackupV67 names fewer, and the others have no place here.
                If Not System.Enum.IsDefined(GetType(BackupV67.MfpData.DeviceManagement.CEnumDefine.EFunction), sourceList(iLoop).FunctionKind.ToString) Then Continue For
                m_AccessPermission = New CAccessPermission
                ' The mapping goes by name, not by numeric value: a source member named X becomes
                ' the BackupV67 member named X, whatever number each enum gives it.
                m_AccessPermission.FunctionKind = DirectCast(System.Enum.Parse(GetType(BackupV67.MfpData.DeviceManagement.CEnumDefine.EFunction), sourceList(iLoop).FunctionKind.ToString), BackupV67.MfpData.DeviceManagement.CEnumDefine.EFunction)
                m_AccessPermission.HavePermission = sourceList(iLoop).HavePermission
                targetList.Add(m_AccessPermission)
            Next
            Return targetList
        End Function

        ''' <summary>
        ''' Same contract as the access permission conversion: same order, one entry each named, Nothing
        ''' for Nothing.
        ''' </summary>
        Private Shared Function convertLoadConfigList(ByVal sourceList As v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfigCollection) As CLoadConfigCollection
            If sourceList Is Nothing Then Return Nothing
            Dim targetList As New CLoadConfigCollection
            Dim m_LoadConfig As CLoadConfig
            For iLoop As Integer = 0 To sourceList.Count - 1
                ' Uses the same filter as for permissions: a function without a same-named
                ' BackupV67 member is dropped.
                If Not System.Enum.IsDefined(GetType(BackupV67.MfpData.DeviceManagement.CEnumDefine.EFunction), sourceList.Item(iLoop).FunctionKind.ToString) Then Continue For
                m_LoadConfig = New CLoadConfig
                m_LoadConfig.FunctionKind = DirectCast(System.Enum.Parse(GetType(BackupV67.MfpData.DeviceManagement.CEnumDefine.EFunction), sourceList.Item(iLoop).FunctionKind.ToString), BackupV67.MfpData.DeviceManagement.CEnumDefine.EFunction)
                m_LoadConfig.CanOperate = sourceList.Item(iLoop).CanOperate
                m_LoadConfig.DoLoad = sourceList.Item(iLoop).DoLoad
                m_LoadConfig.DoWrite = sourceList.Item(iLoop).DoWrite
                m_LoadConfig.LastAccessDate = sourceList.Item(iLoop).LastAccessDate

                ' Unlike the function, the load option is not checked with IsDefined first. A
                ' source option with no same-named BackupV67 member makes Enum.Parse throw, and
                ' the exception leaves the whole conversion.
                m_LoadConfig.LoadOption = DirectCast(System.Enum.Parse(GetType(BackupV67.MfpData.DeviceManagement.CEnumDefine.ELoadOption), sourceList.Item(iLoop).LoadOption.ToString), BackupV67.MfpData.DeviceManagement.CEnumDefine.ELoadOption)
                targetList.Add(m_LoadConfig)
            Next
            Return targetList
        End Function

    End Class
End Namespace
