' Builds the backup-file form of a device's management info from the program's form.
' ConvertDeviceManagementInfo copies the scalar fields and the open API settings one by one, and
' hands the access permission list and the load config list to two private helpers that each build
' a new v4 collection. Both helpers map every entry's function kind from the v2 enum to the v4
' enum by its name, and drop entries whose name the v4 enum lacks, so a converted list can be
' shorter than its source. Nothing is kept between calls, and each call returns a new object.
Imports DRADEVIO.bt.psa.v4.BackupV67.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV67.ComSequence.CSdkSequence

Namespace MainControl
    Public Class CConvertUtil
        ''' <summary>
        ''' Needs source, source.AdminInfo and source.OpenApiInfo to be set, because their members
        ''' are read without a check; a Nothing one throws NullReferenceException. The two lists are
        ''' the only members that may be Nothing: a missing access permission list leaves dest's own
        ''' value, and a missing load config list sets dest's to Nothing.
        ''' </summary>
        Shared Function ConvertDeviceManagementInfo(ByVal source As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV67.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            Dim dest As New DRADEVIO.bt.psa.v4.BackupV67.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            dest.AccessLimitOn = source.AccessLimitOn
            If source.AccessPermissionList IsNot Nothing Then dest.AccessPermissionList = convertAccessPermessionList(source.AccessPermissionList).Copy
            dest.AdminInfo.Password = source.AdminInfo.Password
            dest.FWVersion = source.FWVersion
            dest.GroupName = source.GroupName
            dest.HostAddress = source.HostAddress
            dest.IsLocalFileManagement = source.IsLocalFileManagement
            dest.IsSelected1 = source.IsSelected1
            dest.IsSelected2 = source.IsSelected2
            dest.KeyIndex = source.KeyIndex
            dest.LoadConfigList = convertLoadConfigList(source.LoadConfigList)
            dest.LocalFileName = source.LocalFileName
            dest.MacAddress = source.MacAddress
            dest.MarketArea = source.MarketArea
            dest.ModelName = source.ModelName
            dest.OpenApiInfo.IsConnected = source.OpenApiInfo.IsConnected
            dest.OpenApiInfo.KMNetHttpdOpenAPiSslUri = source.OpenApiInfo.KMNetHttpdOpenAPiSslUri
            dest.OpenApiInfo.KMNetHttpdOpenAPiUri = source.OpenApiInfo.KMNetHttpdOpenAPiUri
            dest.OpenApiInfo.OpenApiPassword = source.OpenApiInfo.OpenApiPassword
            dest.OpenApiInfo.OpenApiUserName = source.OpenApiInfo.OpenApiUserName
            dest.OpenApiInfo.Port = source.OpenApiInfo.Port
            dest.OpenApiInfo.SaveOpenApiUserPassword = source.OpenApiInfo.SaveOpenApiUserPassword
            dest.OpenApiInfo.SSLOn = source.OpenApiInfo.SSLOn
            dest.OpenApiInfo.SslPort = source.OpenApiInfo.SslPort
            dest.OpenApiInfo.Port = source.OpenApiInfo.Port
            dest.RegisterName = source.RegisterName
            dest.ShowOnList = source.ShowOnList
            dest.Status = source.Status
            dest.SysName = source.SysName
            dest.SysObjectId = source.SysObjectId

            Return dest
        End Function

        Private Shared Function convertAccessPermessionList(
            ByVal sourceList As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CAccessPermissionCollection
            ) As DRADEVIO.bt.psa.v4.BackupV67.MfpData.DeviceManagement.CAccessPermissionCollection
            If sourceList Is Nothing Then
                Return Nothing
            End If

            Dim destList As New DRADEVIO.bt.psa.v4.BackupV67.MfpData.DeviceManagement.CAccessPermissionCollection

            ' Entries are visited by index, and an empty source gives an empty list rather than
            ' Nothing.
            For i As Integer = 0 To sourceList.Count - 1
                Dim accessPermession As New DRADEVIO.bt.psa.v4.BackupV67.MfpData.DeviceManagement.CAccessPermission

                ' Enums are mapped by name: the v2 value's text is parsed as a v4 EFunction name,
                ' case-sensitively. The file keeps only the functions its EFunction defines; the
                ' program's other functions are left out.
                If Not [Enum].IsDefined(GetType(DRADEVIO.bt.psa.v4.BackupV67.MfpData.DeviceManagement.CEnumDefine.EFunction), sourceList(i).FunctionKind.ToString) Then Continue For
                ' Example: a v2 value named Address gives the string "Address", which Parse turns
                ' into the v4 member of that name. A v2 value with no name prints as its number,
                ' which IsDefined does not accept as a name, so that entry is dropped too.
                accessPermession.FunctionKind = [Enum].Parse(GetType(DRADEVIO.bt.psa.v4.BackupV67.MfpData.DeviceManagement.CEnumDefine.EFunction), sourceList(i).FunctionKind.ToString)
                accessPermession.HavePermission = sourceList(i).HavePermission
                ' Only kept entries are added, so a position in destList need not match the same
                ' position in sourceList.
                destList.Add(accessPermession)
            Next

            Return destList
        End Function

        Private Shared Function convertLoadConfigList(
            ByVal sourceList As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfigCollection
            ) As DRADEVIO.bt.psa.v4.BackupV67.MfpData.DeviceManagement.CLoadConfigCollection
            If sourceList Is Nothing Then
                Return Nothing
            End If

            Dim dest As New DRADEVIO.bt.psa.v4.BackupV67.MfpData.DeviceManagement.CLoadConfigCollection

            For i As Integer = 0 To sourceList.Count - 1
                Dim loadConfig As New DRADEVIO.bt.psa.v4.BackupV67.MfpData.DeviceManagement.CLoadConfig

                ' This is the same name-based mapping as for access permissions, so only the
                ' functions that both enums name are kept.
                If Not [Enum].IsDefined(GetType(DRADEVIO.bt.psa.v4.BackupV67.MfpData.DeviceManagement.CEnumDefine.EFunction), sourceList.Item(i).FunctionKind.ToString) Then Continue For
                loadConfig.FunctionKind = [Enum].Parse(GetType(DRADEVIO.bt.psa.v4.BackupV67.MfpData.DeviceManagement.CEnumDefine.EFunction), sourceList.Item(i).FunctionKind.ToString)
                loadConfig.CanOperate = sourceList.Item(i).CanOperate
                loadConfig.DoLoad = sourceList.Item(i).DoLoad
                loadConfig.DoWrite = sourceList.Item(i).DoWrite
                loadConfig.LastAccessDate = sourceList.Item(i).LastAccessDate
                ' LoadOption is mapped by name as well, but with no IsDefined check: a name that
                ' the v4 ELoadOption lacks makes Enum.Parse throw ArgumentException, which ends
                ' the whole conversion.
                loadConfig.LoadOption = [Enum].Parse(GetType(DRADEVIO.bt.psa.v4.BackupV67.MfpData.DeviceManagement.CEnumDefine.ELoadOption), sourceList.Item(i).LoadOption.ToString)
                dest.Add(loadConfig)
            Next

            Return dest
        End Function

    End Class
End Namespace
