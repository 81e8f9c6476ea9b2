' Implements a device plugin on AbstractDevicePlugin that shows the device settings form, confirms
' the administrator password, saves and converts local device files, reports which functions it
' supports and lists its target devices from an XML file under the application folder. The field
' m_TargetDeviceManagementInfo is the shared state: GetDeviceInfoFormImpl and a successful
' ConfirmAdmin replace it, and SaveLocalFile and ConfirmAdmin read it. The conversion methods load
' a V515s device from a file and pass it through a chain of converters into older data formats. A
' second class declares the enum of function tree node types.
#Region "using"

Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.Plugin.CtrSPh10MR2Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.CtrSPh10MR2Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.CtrSPh10MR2Plugin.MainControl

Imports System.Windows.Forms
Imports System.Xml

#End Region

Public Class CCtrSPh10MR2Plugin
	Inherits AbstractDevicePlugin


#Region "IPlugin"

	''' <summary>
	''' Creates the log file, then lets CMfpLoadControl load the device settings with the current
	''' management info and folder paths. When a form comes back, the plugin adopts that form's
	''' management info and only then initializes Validater, so validation uses the newly loaded
	''' market area, local-file flag and host address. When Nothing comes back, the existing info
	''' and Validater stay as they were.
	''' </summary>
	Protected Overrides Function GetDeviceInfoFormImpl() As System.Windows.Forms.Form
		CResource.CreateLogFile("")
		Dim loadControl As MainControl.CMfpLoadControl = New MainControl.CMfpLoadControl(m_TargetDeviceManagementInfo, DataFolderPath, LogFolderPath, HelpFolderPath, Me, Nothing, False)
		Dim fDeviceView As Form = loadControl.FirstLoadDeviceSetting()

		If fDeviceView IsNot Nothing Then
			' DirectCast requires the returned form to be an FDeviceView; any other Form type
			' throws InvalidCastException here.
			m_TargetDeviceManagementInfo = DirectCast(fDeviceView, GUI.Main.FDeviceView).TargetDeviceManagementInfo
			With m_TargetDeviceManagementInfo
				Define.Validater.Init(DataFolderPath, _
					.MarketArea, .IsLocalFileManagement, .HostAddress)
			End With
		End If

		Return fDeviceView
	End Function

	''' <summary>
	''' The result comes from the plugin XML file and is Nothing whenever that file cannot be read
	''' or parsed.
	''' </summary>
	Protected Overrides Function GetTargetKeyCollectionImpl() As CDeviceKeyCollection
		Return GetTargetDeviceCollection()
	End Function

	Public Overrides Function SaveLocalFile(ByVal loadFilename As String, _
	 ByVal loadCryptoKey As String, _
	 ByVal saveFileName As String, _
	 ByVal saveCryptoKey As String) As Boolean
		Dim des As Boolean
		' The current management info and help folder are passed with the keys, so the result
		' depends on the state left by the last form load or admin confirmation.
		des = MainControl.CLocalFileConctol.SaveLocalFile(loadFilename, loadCryptoKey, saveFileName, saveCryptoKey, m_TargetDeviceManagementInfo, HelpFolderPath)
		Return des
	End Function

	''' <summary>
	''' Builds three market area items whose value is the fixed key (Japan, NorthAmerica, Europe)
	''' and whose display text is the localized resource, and binds them straight to the given combo
	''' box; callers get the list through the combo box, not through the return value.
	''' </summary>
	Public Overrides Function SetMarketAreaDataSource( _
	 ByVal _targetCombobox As System.Windows.Forms.ComboBox) _
	 As System.Collections.ArrayList

		Dim CustomDataSource As ArrayList = New ArrayList

		CustomDataSource.Add(New V2.Library.Combo.CComboBoxListItem("Japan", CResource.GetResource("MarketArea.Japan", "", "")))
		CustomDataSource.Add(New V2.Library.Combo.CComboBoxListItem("NorthAmerica", CResource.GetResource("MarketArea.NorthAmerica", "", "")))
		CustomDataSource.Add(New V2.Library.Combo.CComboBoxListItem("Europe", CResource.GetResource("MarketArea.Europe", "", "")))

		_targetCombobox.DataSource = CustomDataSource
		' WinForms binding looks these names up as properties on each CComboBoxListItem, so they
		' must match that class's property names exactly.
		_targetCombobox.ValueMember = "ValueMember"
		_targetCombobox.DisplayMember = "DisplayMember"
		Return Nothing
	End Function

	''' <summary>
	''' Checks the password through CConfirmAdminControl; only on success does the plugin replace
	''' its management info with a copy of the control's, so a failed attempt leaves the earlier
	''' state untouched.
	''' </summary>
	Public Overrides Function ConfirmAdmin(ByVal password As String, ByVal parentForm As System.Windows.Forms.Form) As Boolean
		Dim loadControl As MainControl.CConfirmAdminControl = New MainControl.CConfirmAdminControl(m_TargetDeviceManagementInfo, LogFolderPath, Me)
		Dim rc As Boolean = loadControl.Execute(password)
		If rc Then
			m_TargetDeviceManagementInfo = loadControl.DeviceManagementInfo.Copy()
		End If
		Return rc
	End Function

	Public Overrides Function ChangeAdminPassword(ByVal oldPassword As String, ByVal newPassword As String, ByVal parentForm As System.Windows.Forms.Form) As Boolean
		Return False
	End Function

	Public Overrides Function GetDeviceDateTime(ByVal password As String, ByVal parentForm As System.Windows.Forms.Form,
	 ByRef outDateTime As DateTime, ByRef outTimeZone As String) As Boolean
		Return Nothing
	End Function

	Public Overrides Function ChangeDeviceDateTime(ByVal password As String, ByVal parentForm As System.Windows.Forms.Form,
	 ByVal _SetToLocalPc As Boolean, ByVal _DateTime As DateTime, ByVal _TimeZone As String) As Boolean
		Return Nothing
	End Function



	''' <summary>
	''' Reads the stored V515s device and converts it straight to V20. The device and its
	''' DeviceDataB02 are converted by separate calls, and the data result is assigned back onto the
	''' converted device.
	''' </summary>
	Public Overrides Function ConvertToV2DataFormat(ByVal fileName As String, ByVal cryptoKey As String) As V2.DataObject.CDevice
		Dim v515Device As V4.DataObjectV515s.CDevice = CLocalFileConctol.GetDeviceData(fileName, cryptoKey)
		'GetProperty_VxxxForB はV12715の挙動であり、最新のプラグインではこの関数は使用禁止のため、V20の関数を使用するよう修正
		Dim v20Device As V2.DataObject.CDevice = V4.DataConvertV515s.UnityToUnity.V515stoV20.CConvertDevice.DeviceToV20(v515Device)
		v20Device.DeviceDataB02 = V4.DataConvertV515s.UnityToUnity.V515stoV20.CConvertDevice.DataDataToV20(v515Device.DeviceDataB02)
		Return v20Device
	End Function

	''' <summary>
	''' Nine formats (V515s itself, V512s, V421, V42, V511s, V41, V401, V345, V34, V322 less V515s)
	''' come directly from the loaded V515s device. Older formats come from a chain V34 to V40 to
	''' V32 to V31 to V30, and V30 then feeds both V20 and V23. Each step pairs DeviceToXxx with
	''' DataDataToXxx so DeviceDataB02 is converted alongside the device.
	''' </summary>
	Public Overrides Function ConvertToAllDataFormat(ByVal fileName As String, ByVal cryptoKey As String _
	 ) As V2.DataObject.IDevice()
		Dim v515Device As V4.DataObjectV515s.CDevice = CLocalFileConctol.GetDeviceData(fileName, cryptoKey)
		Dim v512sDevice As V4.DataObjectV512s.CDevice = V4.DataConvertV515s.UnityToUnity.V515stoV512s.CConvertDevice.DeviceToV512s(v515Device)
		v512sDevice.DeviceDataB02 = V4.DataConvertV515s.UnityToUnity.V515stoV512s.CConvertDevice.DataDataToV512s(v515Device.DeviceDataB02)

		Dim v421Device As V4.DataObjectV421.CDevice = V4.DataConvertV515s.UnityToUnity.V515stoV421.CConvertDevice.DeviceToV421(v515Device)
		v421Device.DeviceDataB02 = V4.DataConvertV515s.UnityToUnity.V515stoV421.CConvertDevice.DataDataToV421(v515Device.DeviceDataB02)

		Dim v42Device As V4.DataObjectV42.CDevice = V4.DataConvertV515s.UnityToUnity.V515stoV42.CConvertDevice.DeviceToV42(v515Device)
		v42Device.DeviceDataB02 = V4.DataConvertV515s.UnityToUnity.V515stoV42.CConvertDevice.DataDataToV42(v515Device.DeviceDataB02)

		Dim v511sDevice As V4.DataObjectV511s.CDevice = V4.DataConvertV515s.UnityToUnity.V515stoV511s.CConvertDevice.DeviceToV511s(v515Device)
		v511sDevice.DeviceDataB02 = V4.DataConvertV515s.UnityToUnity.V515stoV511s.CConvertDevice.DataDataToV511s(v515Device.DeviceDataB02)

		Dim v41Device As V4.DataObjectV41.CDevice = V4.DataConvertV515s.UnityToUnity.V515stoV41.CConvertDevice.DeviceToV41(v515Device)
		v41Device.DeviceDataB02 = V4.DataConvertV515s.UnityToUnity.V515stoV41.CConvertDevice.DataDataToV41(v515Device.DeviceDataB02)

		Dim v401Device As V4.DataObjectV401.CDevice = V4.DataConvertV515s.UnityToUnity.V515stoV401.CConvertDevice.DeviceToV401(v515Device)
		v401Device.DeviceDataB02 = V4.DataConvertV515s.UnityToUnity.V515stoV401.CConvertDevice.DataDataToV401(v515Device.DeviceDataB02)

		Dim v345Device As V4.DataObjectV345.CDevice = V4.DataConvertV515s.UnityToUnity.V515stoV345.CConvertDevice.DeviceToV345(v515Device)
		v345Device.DeviceDataB02 = V4.DataConvertV515s.UnityToUnity.V515stoV345.CConvertDevice.DataDataToV345(v515Device.DeviceDataB02)

		Dim v34Device As V4.DataObjectV34.CDevice = V4.DataConvertV515s.UnityToUnity.V515stoV34.CConvertDevice.DeviceToV34(v515Device)
		v34Device.DeviceDataB02 = V4.DataConvertV515s.UnityToUnity.V515stoV34.CConvertDevice.DataDataToV34(v515Device.DeviceDataB02)

		Dim v322Device As V4.DataObjectV322.CDevice = V4.DataConvertV515s.UnityToUnity.V515stoV322.CConvertDevice.DeviceToV322(v515Device)
		v322Device.DeviceDataB02 = V4.DataConvertV515s.UnityToUnity.V515stoV322.CConvertDevice.DataDataToV322(v515Device.DeviceDataB02)


		' From here each conversion starts from the previous result rather than from v515Device,
		' so whatever the V34 conversion keeps or drops carries down into V40, V32, V31, V30, V23
		' and V20.
		Dim v40Device As V4.DataObjectV40.CDevice = V4.DataConvertV515s.UnityToUnity.V34toV40.CConvertDevice.DeviceToV40(v34Device)
		v40Device.DeviceDataB02 = V4.DataConvertV515s.UnityToUnity.V34toV40.CConvertDevice.DataDataToV40(v34Device.DeviceDataB02)

		' The V32 device feeds the V31 step but is not stored in the returned array.
		Dim v32Device As V3.DataObjectV32.CDevice = V4.DataConvertV515s.UnityToUnity.V40toV32.CConvertDevice.DeviceToV32(v40Device)
		v32Device.DeviceDataB02 = V4.DataConvertV515s.UnityToUnity.V40toV32.CConvertDevice.DataDataToV32(v40Device.DeviceDataB02)

		Dim v31Device As V3.DataObjectV31.CDevice = V4.DataConvertV515s.UnityToUnity.V32toV31.CConvertDevice.DeviceToV31(v32Device)
		v31Device.DeviceDataB02 = V4.DataConvertV515s.UnityToUnity.V32toV31.CConvertDevice.DataDataToV31(v32Device.DeviceDataB02)

		Dim v30Device As V3.DataObjectV30.CDevice = V4.DataConvertV515s.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(v31Device)
		v30Device.DeviceDataB02 = V4.DataConvertV515s.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(v31Device.DeviceDataB02)

		Dim v20Device As V2.DataObject.CDevice = V4.DataConvertV515s.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(v30Device)
		v20Device.DeviceDataB02 = V4.DataConvertV515s.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(v30Device.DeviceDataB02)

		Dim v23Device As V2.DataObjectV23.CDevice = V4.DataConvertV515s.UnityToUnity.V30toV23.CConvertDevice.DeviceToV23(v30Device)
		v23Device.DeviceDataB02 = V4.DataConvertV515s.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(v30Device.DeviceDataB02)

		' A Visual Basic upper bound of 15 gives 16 slots; indices 0 to 14 are filled below and
		' index 15 stays Nothing, so callers walking the result meet one empty entry.
		Dim cDeviceList() As V2.DataObject.IDevice = New V2.DataObject.IDevice(15) {}
		cDeviceList(0) = v515Device
		cDeviceList(1) = v512sDevice
		cDeviceList(2) = v421Device
		cDeviceList(3) = v42Device
		cDeviceList(4) = v511sDevice
		cDeviceList(5) = v41Device
		cDeviceList(6) = v401Device
		cDeviceList(7) = v345Device
		cDeviceList(8) = v34Device
		cDeviceList(9) = v322Device
		cDeviceList(10) = v40Device
		cDeviceList(11) = v31Device
		cDeviceList(12) = v30Device
		cDeviceList(13) = v23Device
		cDeviceList(14) = v20Device

		Return cDeviceList
	End Function

	''' <summary>
	''' Stamps the same time on each load config entry that qualifies: DeviceInfo when the device is
	''' not managed as a local file, and Auth, AccessControl and Address when that entry is set to
	''' load and either its load option is All or local file management is on. For example, with
	''' local file management and Auth loading a partial option, Auth is stamped and DeviceInfo is
	''' not. A change notification goes out only if at least one entry was stamped.
	''' </summary>
	Public Sub NotifyLastAccessDate(ByRef objDeviceManagementInfo As CDeviceManagementInfo)
		Dim bIsChanged As Boolean = False
		' Captured once so every stamped entry gets an identical timestamp.
		Dim nowDate As DateTime = Now
		If Not objDeviceManagementInfo.IsLocalFileManagement Then
			objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.DeviceInfo).LastAccessDate = nowDate
			bIsChanged = True
		End If
		Dim loadConfigData As CLoadConfig
		loadConfigData = objDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Auth)
		If loadConfigData.DoLoad Then
			If (loadConfigData.LoadOption = CEnumDefine.ELoadOption.All) OrElse objDeviceManagementInfo.IsLocalFileManagement Then
				objDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Auth).LastAccessDate = nowDate
				bIsChanged = True
			End If
		End If
		loadConfigData = objDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.AccessControl)
		If loadConfigData.DoLoad Then
			If (loadConfigData.LoadOption = CEnumDefine.ELoadOption.All) OrElse objDeviceManagementInfo.IsLocalFileManagement Then
				objDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.AccessControl).LastAccessDate = nowDate
				bIsChanged = True
			End If
		End If
		loadConfigData = objDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Address)
		If loadConfigData.DoLoad Then
			If (loadConfigData.LoadOption = CEnumDefine.ELoadOption.All) OrElse objDeviceManagementInfo.IsLocalFileManagement Then
				objDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Address).LastAccessDate = nowDate
				bIsChanged = True
			End If
		End If
		If bIsChanged Then
			' The listener receives a copy, not the caller's object itself.
			NotifyChangeDeviceManagement(objDeviceManagementInfo.Copy)
		End If
	End Sub

	Public Overrides Function GetConfirmAdminWithoutGuiTask() As IExecutableTask
		Return Nothing
	End Function

	''' <summary>
	''' The task receives the log, data folder and crypto key and its own copy of the management
	''' info, so later changes to the plugin's info are not written into this task's object.
	''' </summary>
	Public Overrides Function GetBulkCopySourceDeviceLoadTask(ByVal LogFileName As String) As IExecutableTask
		Dim _task As V4.SdkLibV515s.ExecutableTask.CBulkCopySourceDeviceLoadTask _
		 = New V4.SdkLibV515s.ExecutableTask.CBulkCopySourceDeviceLoadTask(LogFolderPath, LogFileName, DataFolderPath, CryptoKey)
		_task.DeviceManagementInfo = TargetDeviceManagementInfo.Copy
		Return _task
	End Function
	Public Overrides Function GetBulkCopyDestinationConfirm(ByVal LogFileName As String) As IExecutableTask
		Return Nothing
	End Function
	Public Overrides Function GetBulkCopyWriteTask(ByVal _device As V2.DataObject.CDevice, ByVal LogFileName As String) As IExecutableTask
		Return Nothing
	End Function
	''' <summary>
	''' The path is Application.StartupPath combined with the plugins runtime folder, and the file
	''' name is appended by string concatenation with a backslash. The collection created on the
	''' next line is replaced by the read result, which is Nothing if reading fails.
	''' </summary>
	Public Function GetTargetDeviceCollection() As CDeviceKeyCollection

		Dim targetDevBeCopied As CDeviceKeyCollection = New CDeviceKeyCollection

		targetDevBeCopied = ReadPluginXml(System.IO.Path.Combine(Application.StartupPath, "plugins\PSDA\runtime\plugins") & "\CtrSPh10MR2Plugin.xml")

		Return targetDevBeCopied
	End Function

	''' <summary>
	''' Answers from a fixed table that ignores sysOid: Auth, DeviceInfo, Scan, StorageBackUp,
	''' JobControl, Admin, UseInfo and Box return True, and every other function, listed or not,
	''' returns False.
	''' </summary>
	Public Overrides Function CanOperateFunction(ByVal _func As CEnumDefine.EFunction, ByVal sysOid As String) As Boolean
		Dim ret As Boolean

		Select Case _func
			Case EFunction.AccessControl
				ret = False
			Case EFunction.Address
				ret = False
			Case EFunction.Auth
				ret = True
			Case EFunction.DeviceInfo
				ret = True
			Case EFunction.FileDocumentBox
				ret = False
			Case EFunction.Scan
				ret = True
			Case EFunction.StorageBackUp
				ret = True
			Case EFunction.JobControl
				ret = True
			Case EFunction.SendFax
				ret = False
			Case EFunction.StampUserProgram
				ret = False
			Case EFunction.SystemInfo
				ret = False
			Case EFunction.Admin
				ret = True
			Case EFunction.UseInfo
				ret = True
			Case EFunction.Box
				ret = True
			Case Else
				ret = False
		End Select
		Return ret

	End Function

	''' <summary>
	''' With only a Case Else branch, every function returns False regardless of sysOid.
	''' </summary>
	Public Overrides Function CanOperateFunctionEx(ByVal _func As CEnumDefine.EFunction, ByVal sysOid As String) As Boolean
		Dim ret As Boolean

		Select Case _func
			Case Else
				ret = False
		End Select
		Return ret

	End Function

	''' <summary>
	''' Expects root children named SysObjectIds holding SysObjectId elements with an Id attribute.
	''' The firmware version and display name are not read from inside each SysObjectId: the //
	''' queries search the whole document, and iHit, counting across all groups, picks the entry by
	''' position, so the third SysObjectId pairs with the third FirmwareVersion and third
	''' DeviceDisplayName in document order. Any exception, including a missing file, bad XML or too
	''' few FirmwareVersion or DeviceDisplayName nodes, makes the method return Nothing rather than
	''' a partial list.
	''' </summary>
	Private Shared Function ReadPluginXml(ByVal _FileName As String) As CDeviceKeyCollection
		Dim objDocument As XmlDocument = New XmlDocument
		' Stops XmlDocument from resolving external resources such as DTDs or external entities
		' while loading.
		objDocument.XmlResolver = Nothing

		Dim sysOid As String = ""
		Dim firmVer As String = ""
		Dim devDisplayName As String = ""
		Dim iHit As Integer = 0

		Dim objDeviceKey As CDeviceKey
		Dim objDeviceKeyList As CDeviceKeyCollection = New CDeviceKeyCollection

		Try
			objDocument.Load(_FileName)

			Dim targetDevices As XmlNode = objDocument.DocumentElement

			For Each targetDevice As XmlNode In targetDevices.ChildNodes
				If targetDevice.Name = "SysObjectIds" Then

					For Each targetSysOid As XmlNode In targetDevice.ChildNodes
						If targetSysOid.Name = "SysObjectId" Then

							' An element without an Id attribute keeps sysOid from the previous
							' element, or an empty string for the first one.
							For Each attr As XmlAttribute In targetSysOid.Attributes
								If attr.Name.Equals("Id") Then
									sysOid = attr.InnerText
								End If
							Next

							' If the document holds fewer matching nodes than SysObjectId
							' elements, Item returns Nothing and reading InnerText throws, which
							' the Catch turns into a Nothing result.
							firmVer = targetSysOid.SelectNodes("//FirmwareVersion").Item(iHit).InnerText
							devDisplayName = targetSysOid.SelectNodes("//DeviceDisplayName").Item(iHit).InnerText

							objDeviceKey = New CDeviceKey(sysOid, firmVer, devDisplayName)
							' A copy of the key is stored, so the list never shares the local
							' objDeviceKey instance.
							objDeviceKeyList.Add(objDeviceKey.Copy())
							iHit = iHit + 1
						End If
					Next
				End If
			Next

		Catch e As Exception
			' Clearing and then dropping the list means callers see Nothing, never the keys
			' gathered before the failure.
			objDeviceKeyList.Clear()
			objDeviceKeyList = Nothing
		End Try

		Return objDeviceKeyList

	End Function

#End Region

End Class

Public Class CCtrSPh10MR2PluginTypes

	''' <summary>
	''' Members take implicit values from 0 in declaration order, PanelTypeNone being 0 and
	''' DeviceInfoRootType 1, so inserting a member anywhere but the end shifts the number of every
	''' later member, which matters wherever these values are stored or compared as integers.
	''' </summary>
	Public Enum FunctionTreeNodeType
		PanelTypeNone

		DeviceInfoRootType
		DeviceSystemType
		DeviceCounterType
		AuthRootType
		AuthAccountType
		AuthUserType
		AddressRootType
		AddressSpeedDialType
		AddressGroupType
		AddressProgramType
		AddressTitleType
		AddressTextType
		AddressPrefixSuffixType
		BoxRootType
		AdminRootType
		AdminOnLineSupportType
		AdminScanType
		AdminFaxRootType
		AdminFaxMultiLineType
		AdminSecurityRootType
		AdminPowerManageRootType
		AdminSleepSettingType
		AdminWeeklySettingType
		AdminOperatingDaySettingType

		AdminNetworkRootType
		AdminDnsType
		AdminRawType
		AdminIpFilterRootType
		AdminIpFilterAdmissionType
		AdminIpFilterRejectionType
		AdminNetWareType
		AdminIppType
		AdminFtpType
		AdminSnmpType
		AdminSmbType
		AdminAppleTalkType
		AdminBonjourType
		AdminLdapType
		AdminLdapServer1Type
		AdminLdapServer2Type
		AdminLdapServer3Type
		AdminLdapServer4Type
		AdminLdapServer5Type
		AdminEMailSmtpType
		AdminEMailPopType
		AdminTcpSocketType
		AdminTimeCompensationType
		AdminAll

		AuthModeServerType

		AdminNetworkFaxSettingType
		AdminSmimeSettingType
		AdminEmailSmtpSettingType
		AdminReferenceGroupSettingType
		AdminIpV6AddressSettingType
		AdminIpSecSettingType
		AdminWebDavServerSettingType
		AdminWebDavSettingType
		AdminWebServiceSettingType
		AdminPrintServiceSettingType
		AdminScanServiceSettingType
		AdminBoxSettingType

		DeviceInOutputType

		AuthDeviceInfoType
		AddressPageName
		AuthProhibitionSetting
	End Enum

End Class
