' Converts device and user-authentication settings from the V34 data-object model to the V611
' model by building new V611 objects field by field. DataDatatoV611 is the entry point for device
' data. It always creates an address section. When the source has authentication data, it passes
' the authentication setting to CAuthSetting.ConvertItem and the user and track collections to
' their own converters. CAuthSetting.ConvertItem uses CCommon to map edit flags and turn V34
' string flags into Booleans, uses the ConvertList overloads to build domain and
' authentication-server entries, and derives the V611 "All"/"BlackOnly"/"Off" strings from V34
' Boolean flags. Each converter that takes a ByRef dest creates it when Nothing is passed and
' returns the filled object.
Imports BTv4 = DRADEVIO.bt.psa.v4
Imports I61 = DRADEVIO.bt.psa.v4.DataObjectV611.Device
Imports B61 = DRADEVIO.bt.psa.v4.BackupV611.MfpData
Imports IP61 = DRADEVIO.bt.psa.v4.DataObjectV611

Namespace V34toV611
    Public Class CConvertDevice

		'''<summary>
		'''V34(DataObject) --> V611(DataObject)の変換
		'''<summary>
		Public Shared Function DevicetoV611(ByVal _Device As BTv4.DataObjectV34.CDevice) As IP61.CDevice
			' Only the six identity fields are copied, each assigned straight from the V34 object
			' with no conversion.
			Dim retDevice As New IP61.CDevice
			With retDevice
				.FWVersion = _Device.FWVersion
				.HostAddress = _Device.HostAddress
				.MacAddress = _Device.MacAddress
				.ModelName = _Device.ModelName
				.SysName = _Device.SysName
				.SysObjectId = _Device.SysObjectId
			End With
			Return retDevice
		End Function

		'''<summary>
		'''V34(DataObject) --> V611(DataObject)の変換 (マスタをデバイスへ反映するための変換)
		'''<summary>
		Public Shared Function DataDatatoV611(ByVal source As BTv4.DataObjectV34.Device.CDeviceData, ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As IP61.Device.CDeviceData
			' Builds a new V611 device-data object, so the V34 source is only read, never changed.
			Dim dest As New IP61.Device.CDeviceData()
            '***** CAddress *****
            dest.Address = New IP61.Device.CAddress()
			' The address section is always present in the result, but its abbreviation collection
			' stays unset unless the source has both an address and a collection.
			If (source.Address IsNot Nothing AndAlso source.Address.AbbrCollection IsNot Nothing) Then
                dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
			End If

			'***** CAuthentication *****
			If (source.Authentication IsNot Nothing) Then
				' The authentication section exists in the result only when the source has one, so
				' callers must allow dest.Authentication to be Nothing.
				dest.Authentication = New IP61.Device.CAuthentication()
				' Passing Nothing as dest makes ConvertItem allocate the V611 setting. ConvertItem
				' reads source.AuthSetting members directly, so that setting must be present
				' whenever Authentication is.
				dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
				If (source.Authentication.UserCollection IsNot Nothing) Then
					' The application option is handed only to the user converter; the track and
					' address converters get the source collection alone.
					dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
				End If
				If (source.Authentication.TrackCollection IsNot Nothing) Then
					dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
				End If
			End If

			Return dest
		End Function

    End Class

	Namespace Common
        ''' <summary>
        ''' Shared helpers that CAuthSetting.ConvertItem calls for every edit flag and string-valued
        ''' switch it converts.
        ''' </summary>
        Public Class CCommon
			''' <summary>
			''' 強制的にCOverWritePasswordのEditFlagをCEnumbDefine.EditFlag.Modifiedにする関数
			''' </summary>
			''' <param name="enmEditFlag"></param>
			''' <remarks></remarks>
			Public Shared Function GetEditFlag(ByVal objEditFlag As BTv4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As BTv4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag
				' Maps each of the seven V34 edit flags to the V611 flag of the same name, so a
				' Modified source stays Modified, Deleted stays Deleted, and so on.
				Select Case objEditFlag
				    Case BTv4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
				        Return BTv4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
				    Case BTv4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
				        Return BTv4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
				    Case BTv4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
				        Return BTv4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
				    Case BTv4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
				        Return BTv4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
				    Case BTv4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				        Return BTv4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				    Case BTv4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
				        Return BTv4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnError
				    Case BTv4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
				        Return BTv4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
				End Select
			End Function
			'''<summary>
			'''値のコンバート（文字列からブーリアンへ）
			'''<param name="strParam"></param>
			'''<returns></returns>
			'''<remarks></remarks>
			''' 
			Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
				' Converts the V34 string form of a switch into the Boolean the V611 objects use.
				Dim boolParam As Boolean = False

				' VB string equality treats Nothing as equal to "", so both a missing and an empty
				' value give False without reaching CBool.
				If (strParam = "") Then
					Return False
				Else
					' CBool accepts "True"/"False" in any case and numeric text (nonzero is True,
					' "0" is False); any other text raises InvalidCastException.
					boolParam = CBool(strParam)
				End If

				Return boolParam

			End Function
        End Class
    End Namespace

	Namespace DeviceManagement
		''' <summary>
		''' Backup-data counterpart for device-management information.
		''' </summary>
		Public Class CDeviceManagementInfo
			'''<summary>
			'''V34(BackupData) --> V611(BackupData)の変換
			'''<summary>
			Public Shared Function ConvertItem(ByVal source As BTv4.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
												   ByRef dest As B61.DeviceManagement.CBackupDeviceManagementInfo) As B61.DeviceManagement.CBackupDeviceManagementInfo
				' Guarantees a non-Nothing instance for the caller, through both the ByRef
				' argument and the return value.
				If (dest Is Nothing) Then
					dest = New B61.DeviceManagement.CBackupDeviceManagementInfo
				End If

				With dest
				End With

				Return dest
			End Function

		End Class
	End Namespace

	Namespace UserAuth
		''' <summary>
		''' Holds the authentication-setting conversion and the list-entry builders it uses.
		''' </summary>
		Public Class CAuthSetting
			'''<summary>
			'''V34(DataObject) --> V61(DataObject)の変換
			'''<summary>
			Public Shared Function ConvertItem(ByVal source As BTv4.DataObjectV34.Device.UserAuth.CAuthSetting, _
												ByRef dest As I61.UserAuth.CAuthSetting) As I61.UserAuth.CAuthSetting
				' A single counter is shared by every loop in this method; each loop resets it in
				' its For header.
				Dim i As Integer = 0

				If (dest Is Nothing) Then
					dest = New I61.UserAuth.CAuthSetting()
				End If

				With dest
					' The edit flag goes through CCommon.GetEditFlag because the two versions use
					' different enum types.
					.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
					With .CommonMode
						.LimitAction = source.CommonMode.LimitAction
						' V34 stores switches like these as strings, while V611 expects Booleans,
						' so each one passes through ChengeBoolean.
						.IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
						.IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
					End With
					' The auth type is captured here so the "Server" test further down can read it
					' from inside the nested With blocks.
					Dim strAuthType As String
					With .AuthMode
						strAuthType = source.AuthMode.AuthType
						.AuthType = source.AuthMode.AuthType
						.IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
						.AssignedAuthUser = source.AuthMode.AssignedAuthUser
						.IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
						.IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
						With .ServerSetting
							With .FunctionLimit
								.IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
								.IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
								.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
								.IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
								.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
								.IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
								' These two flags are already Booleans in V34 and are copied
								' unchanged.
								.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
								.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

								' For the server function limits, each V611 EnableX2 string is
								' derived from the matching V34 Boolean: True gives "All" and
								' False gives "Off". There is no "BlackOnly" case here.
								If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy) Then
									.EnableCopy2 = "All"
								Else
									.EnableCopy2 = "Off"
								End If
								If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan) Then
									.EnableScan2 = "All"
								Else
									.EnableScan2 = "Off"
								End If
								If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend) Then
									.EnablePrintSend2 = "All"
								Else
									.EnablePrintSend2 = "Off"
								End If
								If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend) Then
									.EnableFaxSend2 = "All"
								Else
									.EnableFaxSend2 = "Off"
								End If
								If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint) Then
									.EnablePrint2 = "All"
								Else
									.EnablePrint2 = "Off"
								End If



							End With
							.ServerType = source.AuthMode.ServerSetting.ServerType
							.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
							.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
							.NdsTree = source.AuthMode.ServerSetting.NdsTree
							.NdsContext = source.AuthMode.ServerSetting.NdsContext
							.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
							.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

							' The V611 domain list is rebuilt from scratch with one converted
							' entry per V34 domain. It is kept separately from the
							' authentication-server list built below.
							.ActiveDirectoryDomainInfoList = New I61.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
							For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
								.ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
							Next
							' intIndex is the slot number of the first entry still to be filled.
							' It starts at 1 and drives the padding loop below.
							Dim intIndex As Integer = 1
							.AuthenticationServerInfoList = New I61.UserAuth.Parameter.CAuthenticationServerInfoList()
							' Real server entries are added only for the "Server" auth type and
							' the three server types listed. In every other case, all twenty slots
							' become blank entries.
							If (strAuthType = "Server") Then

								Select Case source.AuthMode.ServerSetting.ServerType
									Case "ActiveDirectory"
										' Slot 1 describes the primary Active Directory domain
										' from the server setting itself.
										.AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
										intIndex = 2
										' At most 19 domain entries (i = 0 to 18) follow slot 1,
										' so intIndex ends at no more than 21. These entries keep
										' the Index stored in the V34 domain record rather than
										' using intIndex.
										For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
											'無い場合はエラーになるかも
											If (i < 19) Then
												.AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
												intIndex = intIndex + 1
											End If
										Next
									Case "Nds"
										.AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
										intIndex = 2
									Case "Ntlm"
										.AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
										intIndex = 2
								End Select
							End If

							' The padding loop tops the list up to 20 entries. For example, Active
							' Directory with 3 domains leaves intIndex at 5, so 16 blanks (5 to
							' 20) are added. Nds or Ntlm leaves it at 2, giving 19 blanks. With 19
							' or more domains it reaches 21 and nothing is added.
							If (intIndex <= 20) Then
								For i = intIndex To 20
									Dim auth As New I61.UserAuth.Parameter.CAuthenticationServerInfo
									' A padding entry carries only its slot number as text; every
									' other field keeps the constructor's value.
									auth.Index = i.ToString()
									.AuthenticationServerInfoList.Add(auth)
								Next
							End If

						End With
					End With
					With .TrackMode
						' Tracking mode carries just its type, copied unchanged.
						.TrackType = source.TrackMode.TrackType
					End With
					With .PublicUserSetting
						' Public-user identity fields, including the password values, are copied
						' as-is without conversion.
						.AuthNo = source.PublicUserSetting.AuthNo
						.UserType = source.PublicUserSetting.UserType
						.Address = source.PublicUserSetting.Address
						.UserName = source.PublicUserSetting.UserName
						.OverWritePassword = source.PublicUserSetting.OverWritePassword
						.Password = source.PublicUserSetting.Password
						.TargetTrackType = source.PublicUserSetting.TargetTrackType
						.TrackID = source.PublicUserSetting.TrackID
						.TrackName = source.PublicUserSetting.TrackName
                        .IconID = source.PublicUserSetting.IconID

						With .FunctionLimit
							.IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
							.IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
							.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
							.IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
							.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
							.IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
							.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
							.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

							' When print is enabled, colour permission wins: "All" if the source
							' colour-print flag is set, else "BlackOnly" if black-and-white print
							' is set. If neither is set, EnablePrint2 keeps whatever value dest
							' already had. Print-send and copy below follow the same rule.
							If (source.PublicUserSetting.FunctionLimit.IsEnablePrint) Then
								If (source.PublicUserSetting.ColorPrint.IsPrint) Then
									.EnablePrint2 = "All"
								ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
									.EnablePrint2 = "BlackOnly"
								End If
							Else
								.EnablePrint2 = "Off"
							End If

							If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend) Then
								If (source.PublicUserSetting.ColorPrint.IsPrint) Then
									.EnablePrintSend2 = "All"
								ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
									.EnablePrintSend2 = "BlackOnly"
								End If

							Else
								.EnablePrintSend2 = "Off"
							End If

							' Scan and fax send have no separate black-and-white flag: when
							' enabled, the colour-send flag picks "All", and otherwise the result
							' is "BlackOnly".
							If (source.PublicUserSetting.FunctionLimit.IsEnableScan) Then
								If (source.PublicUserSetting.ColorSend.IsSend) Then
									.EnableScan2 = "All"
								Else
									.EnableScan2 = "BlackOnly"
								End If

							Else
								.EnableScan2 = "Off"
							End If

							If (source.PublicUserSetting.FunctionLimit.IsEnableCopy) Then
								If (source.PublicUserSetting.ColorPrint.IsPrint) Then
									.EnableCopy2 = "All"
								ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
									.EnableCopy2 = "BlackOnly"
								End If

							Else
								.EnableCopy2 = "Off"
							End If

							If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend) Then
								If (source.PublicUserSetting.ColorSend.IsSend) Then
									.EnableFaxSend2 = "All"
								Else
									.EnableFaxSend2 = "BlackOnly"
								End If
							Else
								.EnableFaxSend2 = "Off"
							End If

						End With
						With .TotalPrint
							.Limit = source.PublicUserSetting.TotalPrint.Limit
							.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
						End With


						' These dest print settings are filled after the EnableX2 strings. The
						' strings above read the source's Boolean IsPrint and IsSend properties,
						' not these converted values.
						With .BwPrint
							.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
							.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
							.Limit = source.PublicUserSetting.BwPrint.Limit
						End With

						With .ColorPrint
							.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
							.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
							.Limit = source.PublicUserSetting.ColorPrint.Limit
						End With

						'20190222 CB-348
						With .ColorSend
							' Colour send carries only the send switch, converted from its string
							' form.
							.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
						End With

					End With
				End With

				Return dest
			End Function

			''' <summary>
			''' Copies one V34 domain record into a V611 domain record, creating the record when
			''' dest is Nothing. The entry flag and index are copied without conversion.
			''' </summary>
			Public Shared Function ConvertList(ByVal source As BTv4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
												  ByRef dest As I61.UserAuth.Parameter.CActiveDirectoryDomainInfo) As I61.UserAuth.Parameter.CActiveDirectoryDomainInfo
				If (dest Is Nothing) Then
					dest = New I61.UserAuth.Parameter.CActiveDirectoryDomainInfo
				End If

				With dest
					.Index = source.Index
					.Entry = source.Entry
					.ActiveDirectoryDomain = source.ActiveDirectoryDomain
				End With
				Return dest
			End Function

			''' <summary>
			''' Builds the slot-1 authentication-server entry from the server setting. Active
			''' Directory and Ntlm entries get index "1", are marked as entries, and take the domain
			''' as the server name. An Nds entry is only marked as not an entry.
			''' </summary>
			Public Shared Function ConvertList(ByVal source As BTv4.DataObjectV34.Device.UserAuth.Parameter.CServerSetting) As I61.UserAuth.Parameter.CAuthenticationServerInfo
				Dim authentication As New I61.UserAuth.Parameter.CAuthenticationServerInfo
				With authentication
					Select Case source.ServerType
						Case "ActiveDirectory"
							.Index = "1"
							.IsEntryInfo = True
							.ServerName = source.ActiveDirectoryDomain
							.ServerType = "ActiveDirectory"
							.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
							SetEditFlag(.EditFlag)
						Case "Nds"
							' No index, server type or name is set for Nds, so this slot holds
							' only the entry flag and the edit flag.
							.IsEntryInfo = False '空で設定
							SetEditFlag(.EditFlag)
						Case "Ntlm"
							.Index = "1"
							.IsEntryInfo = True
							.ServerType = "Ntlm"
							.ServerName = source.NtlmDomain
							.NtlmInfo.NtlmDomain = source.NtlmDomain
							SetEditFlag(.EditFlag)
					End Select
				End With

				Return authentication

			End Function

			''' <summary>
			''' Turns one V34 domain record into an Active Directory authentication-server entry,
			''' keeping the record's own index and using the domain name as the server name.
			''' </summary>
			Public Shared Function ConvertList(ByVal source As BTv4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As I61.UserAuth.Parameter.CAuthenticationServerInfo

				Dim authentication As New I61.UserAuth.Parameter.CAuthenticationServerInfo
				With authentication
					.Index = source.Index
					' The V34 entry flag is a string; an empty or missing value makes the entry
					' inactive.
					.IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
					.ServerType = "ActiveDirectory"
					.ServerName = source.ActiveDirectoryDomain
					.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
					SetEditFlag(.EditFlag)

				End With
				Return authentication
			End Function

            '***********************************************************************
            ' 機能     : EditFlagの設定
            ' 説明     :
            ' 制約     :
            ' パラメータ:
            ' 戻り値   :
            ' 備考     :
            '***********************************************************************
            Private Shared Sub SetEditFlag(ByRef enmEditFlag As I61.Common.CEnumDefine.EEditFlag)
                ' A new server entry whose flag starts as Registered is marked Appended. Any other
                ' flag value is left unchanged.
                Select Case enmEditFlag
                    Case I61.Common.CEnumDefine.EEditFlag.Registered
                        enmEditFlag = I61.Common.CEnumDefine.EEditFlag.Appended
                End Select
            End Sub

        End Class

	End Namespace
End Namespace
