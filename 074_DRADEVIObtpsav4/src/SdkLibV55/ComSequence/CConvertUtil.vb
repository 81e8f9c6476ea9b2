' Converts a v2 device-management record into a v4 backup record by copying each property into a
' new CBackupDeviceManagementInfo. Two private helpers rebuild the two nested collections element
' by element, mapping each enum value to the v4 enum by its name. A Nothing collection in the
' source stays Nothing in the result. The source itself, source.AdminInfo and source.OpenApiInfo
' must not be Nothing, or NullReferenceException is raised.
Imports ICSharpCode.SharpZipLib.Zip
Imports DOBACKUP = DRADEVIO.bt.psa.v2.BackupV55.MfpData.DeviceManagement
Imports DODM = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DODM4 = DRADEVIO.bt.psa.v4.BackupV55.MfpData.DeviceManagement

Namespace SdkLibV55.ComSequence

    Public Class CConvertUtil
        Public Shared Function ConvertDeviceManagementInfo(ByVal source As DODM.CDeviceManagementInfo) As DODM4.CBackupDeviceManagementInfo
            ' The converter writes into ret.AdminInfo and ret.OpenApiInfo without creating them,
            ' so it relies on the new object providing both.
            Dim ret As New DODM4.CBackupDeviceManagementInfo
            ret.AccessLimitOn = source.AccessLimitOn
            Dim permList As DODM4.CAccessPermissionCollection = convertAccessPermessionList(source.AccessPermissionList)
            ' The converted list is assigned through its Copy rather than directly. When the
            ' source list is Nothing, the check keeps Copy from being called on Nothing.
            ret.AccessPermissionList = If(permList Is Nothing, Nothing, permList.Copy)
            ret.AdminInfo.Password = source.AdminInfo.Password
            ret.FWVersion = source.FWVersion
            ret.GroupName = source.GroupName
            ret.HostAddress = source.HostAddress
            ret.IsLocalFileManagement = source.IsLocalFileManagement
            ret.IsSelected1 = source.IsSelected1
            ret.IsSelected2 = source.IsSelected2
            ret.KeyIndex = source.KeyIndex
            ret.LoadConfigList = convertLoadConfigList(source.LoadConfigList)
            ret.LocalFileName = source.LocalFileName
            ret.MacAddress = source.MacAddress
            ret.MarketArea = source.MarketArea
            ret.ModelName = source.ModelName
            ret.OpenApiInfo.IsConnected = source.OpenApiInfo.IsConnected
            ret.OpenApiInfo.KMNetHttpdOpenAPiSslUri = source.OpenApiInfo.KMNetHttpdOpenAPiSslUri
            ret.OpenApiInfo.KMNetHttpdOpenAPiUri = source.OpenApiInfo.KMNetHttpdOpenAPiUri
            ret.OpenApiInfo.OpenApiPassword = source.OpenApiInfo.OpenApiPassword
            ret.OpenApiInfo.OpenApiUserName = source.OpenApiInfo.OpenApiUserName
            ret.OpenApiInfo.Port = source.OpenApiInfo.Port
            ret.OpenApiInfo.SaveOpenApiUserPassword = source.OpenApiInfo.SaveOpenApiUserPassword
            ret.OpenApiInfo.SSLOn = source.OpenApiInfo.SSLOn
            ret.OpenApiInfo.SslPort = source.OpenApiInfo.SslPort
            ret.OpenApiInfo.Port = source.OpenApiInfo.Port
            ret.RegisterName = source.RegisterName
            ret.ShowOnList = source.ShowOnList
            ret.Status = source.Status
            ret.SysName = source.SysName
            ret.SysObjectId = source.SysObjectId
            Return ret
        End Function
        ''' <summary>
        ''' A Nothing list returns Nothing and an empty list returns an empty collection, so the two
        ''' cases stay distinct after conversion.
        ''' </summary>
        Private Shared Function convertAccessPermessionList(ByVal sourceList As DODM.CAccessPermissionCollection) As DODM4.CAccessPermissionCollection
            If sourceList Is Nothing Then
                Return Nothing
            Else
                Dim ret As New DODM4.CAccessPermissionCollection
                Dim _perm As DODM4.CAccessPermission
                For _idx As Integer = 0 To sourceList.Count - 1
                    _perm = New DODM4.CAccessPermission
                    ' Enum.Parse looks up the v2 member name in the v4 enum, so a name absent
                    ' there raises ArgumentException. A value with no name turns into its number
                    ' as text, which Parse accepts as that number.
                    _perm.FunctionKind = System.Enum.Parse(GetType(DODM4.CEnumDefine.EFunction), sourceList(_idx).FunctionKind.ToString)
                    _perm.HavePermission = sourceList(_idx).HavePermission
                    ret.Add(_perm)
                Next
                Return ret
            End If
        End Function
        Private Shared Function convertLoadConfigList(ByVal sourceList As DODM.CLoadConfigCollection) As DODM4.CLoadConfigCollection
            If sourceList Is Nothing Then
                Return Nothing
            Else
                Dim ret As New DODM4.CLoadConfigCollection
                Dim _conf As DODM4.CLoadConfig
                For _idx As Integer = 0 To sourceList.Count - 1
                    _conf = New DODM4.CLoadConfig
                    _conf.FunctionKind = System.Enum.Parse(GetType(DODM4.CEnumDefine.EFunction), sourceList(_idx).FunctionKind.ToString)
                    _conf.CanOperate = sourceList(_idx).CanOperate
                    _conf.DoLoad = sourceList(_idx).DoLoad
                    _conf.DoWrite = sourceList(_idx).DoWrite
                    _conf.LastAccessDate = sourceList(_idx).LastAccessDate
                    ' LoadOption goes through the same name lookup as FunctionKind, while the
                    ' Boolean flags and LastAccessDate are copied as they are.
                    _conf.LoadOption = System.Enum.Parse(GetType(DODM4.CEnumDefine.ELoadOption), sourceList(_idx).LoadOption.ToString)
                    ret.Add(_conf)
                Next
                Return ret
            End If
        End Function
    End Class

End Namespace
