' Copies a device-management record from the v2 plugin types into the BackupV34 types, one
' property at a time. ConvertDeviceManagementInfo builds the result and hands the two collections
' to private helpers, which drop any entry whose FunctionKind has no same-named member in the
' BackupV34 EFunction and translate enum values by name. The nested AdminInfo and OpenApiInfo of
' source are read without checks, so source and both of these must be non-Nothing, while either
' collection may be Nothing.
Namespace SdkLibV34.ComSequence

	''' <summary>
	''' V34から後とV33以前を変換します
	''' </summary>
	''' <remarks></remarks>
	Public Class CConvertUtil

		''' <summary>
		''' DeviceManagementInfo V33→V34
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertDeviceManagementInfo(ByVal source As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo

			' Members not assigned below keep whatever the CBackupDeviceManagementInfo constructor
			' gives them.
			Dim result As New DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo

			result.AccessLimitOn = source.AccessLimitOn
			' A Nothing source list leaves the result's own AccessPermissionList as constructed;
			' otherwise the converted list is passed through Copy before it is assigned.
			If source.AccessPermissionList IsNot Nothing Then result.AccessPermissionList = CConvertUtil.convertAccessPermessionList(source.AccessPermissionList).Copy()
			' The password is carried across as stored in the source, with no transformation in
			' this method.
			result.AdminInfo.Password = source.AdminInfo.Password
			result.FWVersion = source.FWVersion
			result.GroupName = source.GroupName
			result.HostAddress = source.HostAddress
			result.IsLocalFileManagement = source.IsLocalFileManagement
			result.IsSelected1 = source.IsSelected1
			result.IsSelected2 = source.IsSelected2
			result.KeyIndex = source.KeyIndex
			' Unlike the permission list there is no guard here, because convertLoadConfigList
			' returns Nothing for Nothing, which then replaces the result's own list.
			result.LoadConfigList = CConvertUtil.convertLoadConfigList(source.LoadConfigList)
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


		Private Shared Function convertAccessPermessionList(ByVal sourceList As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CAccessPermissionCollection) As DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement.CAccessPermissionCollection
			' Returns Nothing rather than an empty collection, so a missing list stays
			' distinguishable from an empty one.
			If sourceList Is Nothing = True Then Return Nothing

			Dim targetList As New DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement.CAccessPermissionCollection

			' Dropped entries make the result shorter than the source while the kept ones stay in
			' order; for example, three source entries of which one names a function absent from
			' the BackupV34 enum give two entries.
			For i As Integer = 0 To sourceList.Count - 1
				' The program passes a permission for every function; BackupV34 names fewer, and the others have no place here.
				If Not [Enum].IsDefined(GetType(DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement.CEnumDefine.EFunction), sourceList(i).FunctionKind.ToString) Then Continue For
				Dim targetCollection As New DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement.CAccessPermission
				' Maps by enum member name, not by number, so values survive even if the two enums
				' order members differently.
				targetCollection.FunctionKind = [Enum].Parse(GetType(DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement.CEnumDefine.EFunction), sourceList(i).FunctionKind.ToString)
				targetCollection.HavePermission = sourceList(i).HavePermission
				targetList.Add(targetCollection)
			Next

			Return targetList
		End Function

		Private Shared Function convertLoadConfigList(ByVal sourceList As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfigCollection) As DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement.CLoadConfigCollection
			' Same Nothing rule as the permission list.
			If sourceList Is Nothing = True Then Return Nothing

			Dim targetList As New DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement.CLoadConfigCollection

			For i As Integer = 0 To sourceList.Count - 1
				' The program passes a LoadConfig for every function; BackupV34 names fewer, and the others have no place here.
				If Not [Enum].IsDefined(GetType(DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement.CEnumDefine.EFunction), sourceList.Item(i).FunctionKind.ToString) Then Continue For
				Dim targetLoadConfig As New DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement.CLoadConfig
				targetLoadConfig.FunctionKind = [Enum].Parse(GetType(DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement.CEnumDefine.EFunction), sourceList.Item(i).FunctionKind.ToString)
				' The flags and LastAccessDate are copied straight across without change.
				targetLoadConfig.CanOperate = sourceList.Item(i).CanOperate
				targetLoadConfig.DoLoad = sourceList.Item(i).DoLoad
				targetLoadConfig.DoWrite = sourceList.Item(i).DoWrite
				targetLoadConfig.LastAccessDate = sourceList.Item(i).LastAccessDate
				' LoadOption is matched by name like FunctionKind but without an IsDefined filter,
				' so a source option name that the BackupV34 ELoadOption lacks makes Enum.Parse
				' throw ArgumentException.
				targetLoadConfig.LoadOption = [Enum].Parse(GetType(DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement.CEnumDefine.ELoadOption), sourceList.Item(i).LoadOption.ToString)

				targetList.Add(targetLoadConfig)
			Next

			Return targetList

		End Function

	End Class

End Namespace
