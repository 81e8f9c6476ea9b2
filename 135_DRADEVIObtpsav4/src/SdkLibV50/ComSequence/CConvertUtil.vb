
' Copies a current-version device-management record into the V50 backup record type so the backup
' module can take it. ConvertDeviceManagementInfo assigns the simple fields one by one and hands
' the two nested collections to private helpers. Each helper builds a new backup collection item
' by item and maps every enum value across to the backup enum by member name, not by number.
Namespace SdkLibV50.ComSequence
    ''' <summary>
    ''' Backupモジュールとの連携用変換ユーティリティクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertUtil

        ''' <summary>
        '''最新バージョン用の管理情報クラスをBackp用V50クラスへ変換する
        ''' </summary>
        ''' <param name="source">管理装置情報(最新版)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertDeviceManagementInfo(ByVal source As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV50.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' The nested AdminInfo and OpenApiInfo of the new result are written into rather than
            ' replaced, so the result type's constructor has to create them. The source and its
            ' AdminInfo and OpenApiInfo are read without Nothing checks.
            Dim result As New BackupV50.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            result.AccessLimitOn = source.AccessLimitOn
            ' The access list is converted only when it is present. When the source list is
            ' Nothing, the result keeps whatever its constructor set, and the converted collection
            ' goes through Copy before it is assigned.
            If source.AccessPermissionList IsNot Nothing Then result.AccessPermissionList = convertAccessPermessionList(source.AccessPermissionList).Copy
            result.AdminInfo.Password = source.AdminInfo.Password
            result.FWVersion = source.FWVersion
            result.GroupName = source.GroupName
            result.HostAddress = source.HostAddress
            result.IsLocalFileManagement = source.IsLocalFileManagement
            result.IsSelected1 = source.IsSelected1
            result.IsSelected2 = source.IsSelected2
            result.KeyIndex = source.KeyIndex
            ' Unlike the access list, this is assigned unconditionally, so a Nothing source list
            ' makes the result's list Nothing too.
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

        ''' <summary>
        ''' 最新バージョン用のアクセス権限コレクションをBackp用V50クラスへ変換する
        ''' </summary>
        ''' <param name="sourceList">元となるアクセス権限コレクションクラス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function convertAccessPermessionList(ByVal sourceList As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CAccessPermissionCollection) As DRADEVIO.bt.psa.v4.BackupV50.MfpData.DeviceManagement.CAccessPermissionCollection
            ' A Nothing input gives Nothing; an empty list gives an empty collection, because the
            ' loop below then runs zero times.
            If sourceList Is Nothing Then
                Return Nothing
            End If

            Dim result As New BackupV50.MfpData.DeviceManagement.CAccessPermissionCollection
            Dim item As BackupV50.MfpData.DeviceManagement.CAccessPermission

            For i As Integer = 0 To sourceList.Count - 1
                item = New BackupV50.MfpData.DeviceManagement.CAccessPermission
                ' The enum is mapped by name: a FunctionKind named Scan becomes the backup member
                ' named Scan, whatever its number. A name missing from the backup enum makes
                ' Enum.Parse throw ArgumentException, which ends the whole conversion. A value
                ' with no name turns into its digits, for example "7", which parses to the number
                ' 7.
                item.FunctionKind = CType([Enum].Parse(GetType(BackupV50.MfpData.DeviceManagement.CEnumDefine.EFunction), sourceList(i).FunctionKind.ToString), BackupV50.MfpData.DeviceManagement.CEnumDefine.EFunction)
                item.HavePermission = sourceList(i).HavePermission
                result.Add(item)
            Next
            Return result
        End Function

        ''' <summary>
        ''' 最新バージョン用の情報読込コンフィグコレクションをBackp用V50クラスへ変換する
        ''' </summary>
        ''' <param name="sourceList">元となる情報読込コンフィグコレクションクラス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function convertLoadConfigList(ByVal sourceList As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfigCollection) As DRADEVIO.bt.psa.v4.BackupV50.MfpData.DeviceManagement.CLoadConfigCollection
            ' Nothing gives Nothing here as in the access-permission helper, and an empty list
            ' gives an empty collection.
            If sourceList Is Nothing Then
                Return Nothing
            End If

            Dim result As New BackupV50.MfpData.DeviceManagement.CLoadConfigCollection
            Dim item As BackupV50.MfpData.DeviceManagement.CLoadConfig

            For i As Integer = 0 To sourceList.Count - 1
                item = New BackupV50.MfpData.DeviceManagement.CLoadConfig
                ' FunctionKind and, further down, LoadOption are mapped by member name in the same
                ' way as in the access-permission helper, with the same exception when a name is
                ' missing.
                item.FunctionKind = CType([Enum].Parse(GetType(BackupV50.MfpData.DeviceManagement.CEnumDefine.EFunction), sourceList.Item(i).FunctionKind.ToString), BackupV50.MfpData.DeviceManagement.CEnumDefine.EFunction)
                item.CanOperate = sourceList.Item(i).CanOperate
                item.DoLoad = sourceList.Item(i).DoLoad
                item.DoWrite = sourceList.Item(i).DoWrite
                ' The access date and the three flags are plain assignments with no conversion.
                item.LastAccessDate = sourceList.Item(i).LastAccessDate
                item.LoadOption = CType([Enum].Parse(GetType(BackupV50.MfpData.DeviceManagement.CEnumDefine.ELoadOption), sourceList.Item(i).LoadOption.ToString), BackupV50.MfpData.DeviceManagement.CEnumDefine.ELoadOption)
                result.Add(item)
            Next
            Return result
        End Function
    End Class
End Namespace
