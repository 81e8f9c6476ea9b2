' Reads and writes encrypted backup containers of device data on local disk through the backup
' factory, with CConvertUtil converting the management info. Save paths wrap a CDevice and the
' converted management info into a container and write it under a crypto key. Load paths decrypt a
' container and take the device from its first MFP entry. When there is no source file, a new
' device model with fixed default capacities is built. Several save paths change the caller's
' CDevice before writing, either by committing edit flags or by clearing data sets.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace SdkLibV422.ComSequence
	''' <summary>
	''' ローカルファイルアクセスクラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CLocalFileConctol
		''' <summary>
		''' Writes a backup file under saveCryptoKey. With an empty loadFilename it builds a default
		''' device from the management info. Otherwise it decrypts the source with loadCryptoKey and
		''' saves it again under the new key. A failed load, or any other format version, returns
		''' False and writes nothing. loadFilename must not be Nothing, because Equals is called on
		''' it.
		''' </summary>
		Public Shared Function SaveLocalFile(ByVal loadFilename As String, _
		 ByVal loadCryptoKey As String, ByVal saveFileName As String, _
		  ByVal saveCryptoKey As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
			Dim bRet As Boolean
			Dim bLoadRet As Boolean
			If loadFilename.Equals("") Then
				Dim oDevice As DataObjectV422.CDevice = CLocalFileConctol.createNewDeviceData(_DeviceManagementInfo)
				Dim oNewBackupData As BackupV422.CCommonBackupContainer = BackupV422.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), oDevice)
				bRet = BackupV422.CBackupDataFactory.SaveWithCryptoTo(oNewBackupData, saveFileName, saveCryptoKey)
			Else
				Dim oBackupData As BackupV422.CCommonBackupContainer = BackupV422.CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)
				If oBackupData Is Nothing Then
					bLoadRet = False
				ElseIf oBackupData.FileHeader.FileFormatVersion.Equals("4.0") Then
					' Only a header version equal to the string "4.0" is saved again, so a file
					' whose header says "3.2" returns False.
					bLoadRet = BackupV422.CBackupDataFactory.SaveWithCryptoTo(oBackupData, saveFileName, saveCryptoKey)
				Else
					bLoadRet = False
				End If
				bRet = bLoadRet
			End If
			Return bRet
		End Function

		''' <summary>
		''' セーブファイルをロードし3.2用Deviceデータを返す
		''' </summary>
		''' <param name="loadFilename"></param>
		''' <param name="loadCryptoKey"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetDeviceData(ByVal loadFilename As String, ByVal loadCryptoKey As String) As DataObjectV422.CDevice
			' Checks each level of the container in order: container, list, list count, first
			' entry, then its integrated data. A file that fails to load or is only partly filled
			' therefore returns Nothing instead of throwing.
			Dim oBackupData As BackupV422.CCommonBackupContainer = BackupV422.CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)
			Dim oRet As DataObjectV422.CDevice
			If oBackupData Is Nothing Then
				oRet = Nothing
			ElseIf oBackupData.MfpDataList Is Nothing Then
				oRet = Nothing
			ElseIf oBackupData.MfpDataList.Count = 0 Then
				oRet = Nothing
			ElseIf oBackupData.MfpDataList(0) Is Nothing Then
				oRet = Nothing
			ElseIf oBackupData.MfpDataList(0).IntegratedMfpData Is Nothing Then
				oRet = Nothing
			Else
				' Only the first MfpDataList entry is used. The caller gets Copy() of its device,
				' not the instance held in the loaded container.
				oRet = oBackupData.MfpDataList(0).IntegratedMfpData.Device.Copy()
			End If
			Return oRet
		End Function

		''' <summary>
		''' ローカルファイルのロード処理
		''' </summary>
		''' <param name="_DataFolderPath">データキャッシュフォルダパス</param>
		''' <param name="_DeviceManagementInfo">端末管理情報</param>
		''' <returns>読込データ</returns>
		''' <remarks>読み込みを行う際に取得が必要になる情報は端末管理情報からプロパティ参照できます。
		'''          ファイルが存在しない場合、Nothing値を返してください。</remarks>
		Public Shared Function LoadLocalFile(ByVal _DataFolderPath As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal cryptoKey As String) As DataObjectV422.CDevice
			Dim oRet As DataObjectV422.CDevice
			' The path is a plain concatenation, so _DataFolderPath must already end with a
			' separator. SaveToCacheFile, by contrast, inserts one itself. A missing file is not
			' caught here; it falls through to the load call.
			If IO.File.Exists(_DataFolderPath & _DeviceManagementInfo.LocalFileName) Then
				Dim fi As IO.FileInfo = New IO.FileInfo(_DataFolderPath & _DeviceManagementInfo.LocalFileName)
				Dim length As Long = fi.Length
				fi = Nothing
				' An existing but empty file returns Nothing without attempting to decrypt it.
				If length = 0 Then
					oRet = Nothing
					Return oRet
				End If
			End If
			Dim oCache As BackupV422.CCommonBackupContainer = BackupV422.CBackupDataFactory.LoadFromFileWithCrypto(_DataFolderPath & _DeviceManagementInfo.LocalFileName, cryptoKey)
			If oCache Is Nothing Then
				oRet = Nothing
				Return oRet
			End If
			' Unlike GetDeviceData, this line expects at least one MFP entry with integrated data
			' and returns that device directly, not a copy.
			oRet = oCache.MfpDataList(0).IntegratedMfpData.Device
			Return oRet
		End Function

		''' <summary>
		''' 新規端末用Dataモデルの生成
		''' </summary>
		''' <param name="_DeviceManagementInfo"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Private Shared Function createNewDeviceData(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As DataObjectV422.CDevice
			' Builds the device model for a device with no saved file. Identity fields come from
			' the management info, and fixed defaults go into the DeviceDataB02 data set only.
			Dim Ret As DataObjectV422.CDevice = New DataObjectV422.CDevice()
			Ret.HostAddress = _DeviceManagementInfo.HostAddress
			Ret.MacAddress = _DeviceManagementInfo.MacAddress
			Ret.SysName = _DeviceManagementInfo.SysName
			Ret.FWVersion = _DeviceManagementInfo.FWVersion
			' A short-lived reference to the general info node, used only to set MarketArea.
			Dim oDeviceGeneralInfo As DataObjectV422.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo = Ret.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
			oDeviceGeneralInfo.MarketArea = _DeviceManagementInfo.MarketArea
			oDeviceGeneralInfo = Nothing
			Ret.SysObjectId = _DeviceManagementInfo.SysObjectId
			Ret.ModelName = _DeviceManagementInfo.ModelName
			With Ret.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo
				' Support flags are stored as the strings "True"/"False" through
				' Boolean.TrueString and FalseString. Of these flags, Fax2 is the only one set
				' off.
				.SupportFunction.CopyInfo = Boolean.TrueString
				.SupportFunction.Fax = Boolean.TrueString
				.SupportFunction.Fax2 = Boolean.FalseString
				.SupportFunction.Print = Boolean.TrueString
				.SupportFunction.Scan = Boolean.TrueString
				.LoadingOption.Hdd.Installed = Boolean.TrueString
			End With
			With Ret.DeviceDataB02.Authentication.AuthCapability
				' Capacities are stored as strings. The loops below fill exactly these counts:
				' 2000 abbreviations, 100 group abbreviations and 400 program keys.
				.MaxEntry = "1000"
			End With
			With Ret.DeviceDataB02.Address.AbbrConfiguration
				.MaxValue = "2000"
			End With
			With Ret.DeviceDataB02.Address.GroupAbbrConfiguration
				.MaxValue = "100"
			End With
			With Ret.DeviceDataB02.Address.ProgramKeyConfiguration
				.MaxValue = "400"
			End With
			With Ret.DeviceDataB02.Address
				Dim oAbbr As DataObjectV422.Device.Address.CAbbr
				' Fills every slot with an empty Registered entry. D3 pads only to a minimum
				' width, so the numbers run "001" to "999" and then "1000" to "2000". Each entry
				' is added as Copy() of the object just built.
				For i As Integer = 1 To 2000
					oAbbr = New DataObjectV422.Device.Address.CAbbr()
					oAbbr.AbbrNo = i.ToString("D3")
					oAbbr.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
					.AbbrCollection.Add(oAbbr.Copy())
				Next
				Dim oGroupAbbr As DataObjectV422.Device.Address.CGroupAbbr
				For i As Integer = 1 To 100
					oGroupAbbr = New DataObjectV422.Device.Address.CGroupAbbr()
					oGroupAbbr.GroupAbbrNo = i.ToString("D3")
					oGroupAbbr.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
					.GroupAbbrCollection.Add(oGroupAbbr.Copy())
				Next
				Dim oProgramKey As DataObjectV422.Device.Address.CProgramKey
				For i As Integer = 1 To 400
					oProgramKey = New DataObjectV422.Device.Address.CProgramKey()
					oProgramKey.KeyNo = i.ToString("D3")
					oProgramKey.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
					.ProgramKeyCollection.Add(oProgramKey.Copy())
				Next
			End With
			With Ret.DeviceDataB02.Authentication
				' The default authentication is device based, and tracking uses account and
				' password.
				.AuthSetting.AuthMode.AuthType = "Device"
				.AuthSetting.TrackMode.TrackType = "AccountPassword"
			End With
			With Ret.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan
				Dim oContentSetting As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CContentSetting
				' Ten content, subject, prefix and suffix settings are created, numbered "1" to
				' "10" with no padding. They are added directly, without Copy().
				For i As Integer = 1 To 10
					oContentSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CContentSetting()
					oContentSetting.ContentNo = i.ToString()
					.ContentSettingList.Add(oContentSetting)
				Next
				Dim oSubjectSetting As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
				For i As Integer = 1 To 10
					oSubjectSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CSubjectSetting()
					oSubjectSetting.SubjectNo = i.ToString()
					.SubjectSettingList.Add(oSubjectSetting)
				Next
				Dim oPrefixSetting As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CPrefixSetting
				For i As Integer = 1 To 10
					oPrefixSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CPrefixSetting()
					oPrefixSetting.Index = i.ToString()
					.PrefixSettingList.Add(oPrefixSetting)
				Next
				Dim oSuffixSetting As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CSuffixSetting
				For i As Integer = 1 To 10
					oSuffixSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CSuffixSetting()
					oSuffixSetting.Index = i.ToString()
					.SuffixSettingList.Add(oSuffixSetting)
				Next
			End With
			Return Ret
		End Function

		''' <summary>
		''' ローカルファイルのセーブ処理
		''' </summary>
		''' <param name="_Device">出力データ（読込時はNothing値）</param>
		''' <param name="_DeviceManagementInfo">端末管理情報</param>
		''' <param name="_DataFolderPath">データキャッシュフォルダパス</param>
		''' <returns>True:成功 False:失敗（#.Offline.COMMENTが登録されます）</returns>
		''' <remarks></remarks>
		Public Shared Function WriteToLocalFile(ByVal _Device As DataObjectV422.CDevice, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DataFolderPath As String, ByVal cryptoKey As String) As Boolean
			' Commits pending edits in DeviceData and then saves. Address entries keep their slot
			' positions, while deleted users and tracks are removed and the survivors renumbered.
			' DeviceData is then copied into B01 and B02 so all three data sets match. The
			' container is written to the folder plus LocalFileName. The caller's _Device is
			' changed in place.
			With _Device
				Dim oAbbr As DataObjectV422.Device.Address.CAbbr
				For i As Integer = 0 To _Device.DeviceData.Address.AbbrCollection.Count - 1
					oAbbr = _Device.DeviceData.Address.AbbrCollection.Item(i)
					Select Case oAbbr.EditFlag
						' Appended and Modified entries become Registered, so the next edit cycle
						' sees them as already on the device.
						Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
							oAbbr.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
						Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
							' A deleted slot is replaced by a blank Registered entry that keeps
							' only the slot number. The collection size stays the same, and none
							' of the old entry's other fields carry over.
							Dim oEmptyAbbr As DataObjectV422.Device.Address.CAbbr = New DataObjectV422.Device.Address.CAbbr()
							oEmptyAbbr.AbbrNo = oAbbr.AbbrNo
							oEmptyAbbr.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
							oAbbr = oEmptyAbbr
					End Select
					_Device.DeviceData.Address.AbbrCollection.Item(i) = oAbbr
				Next
				Dim oGroupAbbr As DataObjectV422.Device.Address.CGroupAbbr
				For i As Integer = 0 To _Device.DeviceData.Address.GroupAbbrCollection.Count - 1
					oGroupAbbr = _Device.DeviceData.Address.GroupAbbrCollection(i)
					Select Case oGroupAbbr.EditFlag
						Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
							oGroupAbbr.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
						Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
							' Group abbreviations follow the same rule: the number is kept, the
							' contents are blanked.
							Dim oEmptyGroupAbbr As DataObjectV422.Device.Address.CGroupAbbr = New DataObjectV422.Device.Address.CGroupAbbr()
							oEmptyGroupAbbr.GroupAbbrNo = oGroupAbbr.GroupAbbrNo
							oEmptyGroupAbbr.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
							oGroupAbbr = oEmptyGroupAbbr
					End Select
					_Device.DeviceData.Address.GroupAbbrCollection(i) = oGroupAbbr
				Next
				Dim oProgramKey As DataObjectV422.Device.Address.CProgramKey
				For i As Integer = 0 To _Device.DeviceData.Address.ProgramKeyCollection.Count - 1
					oProgramKey = _Device.DeviceData.Address.ProgramKeyCollection.Item(i)
					Select Case oProgramKey.EditFlag
						Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
							oProgramKey.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
						Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
							' Program keys follow the same rule: KeyNo is kept, everything else is
							' reset.
							Dim oEmptyProgramKey As DataObjectV422.Device.Address.CProgramKey = New DataObjectV422.Device.Address.CProgramKey()
							oEmptyProgramKey.KeyNo = oProgramKey.KeyNo
							oEmptyProgramKey.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
							oProgramKey = oEmptyProgramKey
					End Select
					_Device.DeviceData.Address.ProgramKeyCollection.Item(i) = oProgramKey
				Next
				Dim oUser As DataObjectV422.Device.UserAuth.CUserInfo
				' The first pass sets every non-deleted user to Registered, which is a no-op for
				' ones that already are. Deleted users are left untouched so the next pass can
				' find them.
				For i As Integer = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
					oUser = _Device.DeviceData.Authentication.UserCollection.Item(i)
					Select Case oUser.EditFlag
						Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
							oUser.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
					End Select
					_Device.DeviceData.Authentication.UserCollection.Item(i) = oUser
				Next
				' The removal pass runs from the end, so RemoveAt does not shift the indexes of
				' users not yet visited.
				For i As Integer = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
					oUser = _Device.DeviceData.Authentication.UserCollection.Item(i)
					Select Case oUser.EditFlag
						Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
							_Device.DeviceData.Authentication.UserCollection.RemoveAt(i)
					End Select
				Next
				' Renumbers the survivors from 1. For example, users flagged Registered, Deleted,
				' Appended become two users numbered "1" and "2". Setting and counter get the same
				' number so they stay paired.
				For i As Integer = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1
					_Device.DeviceData.Authentication.UserCollection.Item(i).AuthUserSetting.AuthNo = (i + 1).ToString()
					_Device.DeviceData.Authentication.UserCollection.Item(i).AuthCounter.AuthNo = (i + 1).ToString()
				Next
				Dim oTrack As DataObjectV422.Device.UserAuth.CTrackInfo
				' Tracks go through the same three passes as users: normalize flags, remove
				' Deleted entries from the end, then renumber.
				For i As Integer = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
					oTrack = _Device.DeviceData.Authentication.TrackCollection.Item(i)
					Select Case oTrack.EditFlag
						Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
							oTrack.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
					End Select
					_Device.DeviceData.Authentication.TrackCollection.Item(i) = oTrack
				Next
				For i As Integer = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
					oTrack = _Device.DeviceData.Authentication.TrackCollection.Item(i)
					Select Case oTrack.EditFlag
						Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
							_Device.DeviceData.Authentication.TrackCollection.RemoveAt(i)
					End Select
				Next
				' TrackID is reassigned from 1 in list order on both the setting and the counter,
				' so the pair stays matched.
				For i As Integer = 0 To _Device.DeviceData.Authentication.TrackCollection.Count - 1
					_Device.DeviceData.Authentication.TrackCollection.Item(i).TrackSetting.TrackID = (i + 1).ToString()
					_Device.DeviceData.Authentication.TrackCollection.Item(i).TrackCounter.TrackID = (i + 1).ToString()
				Next
				' B01 and B02 each get their own Copy() of the committed data instead of sharing
				' one reference.
				_Device.DeviceDataB01 = _Device.DeviceData.Copy()
				_Device.DeviceDataB02 = _Device.DeviceData.Copy()
				Dim oNewBackupData As BackupV422.CCommonBackupContainer = BackupV422.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)
				Dim sPath As String = _DataFolderPath & _DeviceManagementInfo.LocalFileName
				Return BackupV422.CBackupDataFactory.SaveWithCryptoTo(oNewBackupData, sPath, cryptoKey)
			End With
		End Function

		''' <summary>
		''' エクスポート処理
		''' </summary>
		''' <param name="_Device">出力データ</param>
		''' <param name="_DeviceManagementInfo">端末管理情報</param>
		''' <param name="_FileName">エクスポートファイル名</param>
		''' <returns>True:成功 False:失敗（#.Result.XMLが登録されます）</returns>
		''' <remarks></remarks>
		Public Shared Function ExportToFile( _
			ByVal _Device As DataObjectV422.CDevice, _
			ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
			ByVal _FileName As String, ByVal cryptoKey As String) As Boolean

			' Clears DeviceData and DeviceDataB01 on the caller's device before building the
			' container. The export therefore carries B02 and the top-level fields, and the
			' caller's object stays altered afterwards.
			With _Device
				.DeviceData = Nothing
				.DeviceDataB01 = Nothing
				Dim oNewBackupData As BackupV422.CCommonBackupContainer = BackupV422.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)
				Return BackupV422.CBackupDataFactory.SaveWithCryptoTo(oNewBackupData, _FileName, cryptoKey)
			End With

		End Function

		''' <summary>
		''' セーブキャッシュ処理
		''' </summary>
		''' <param name="_Device">出力データ</param>
		''' <param name="_DataFolderPath">セーブキャッシュフォルダパス</param>
		''' <param name="_DeviceManagementInfo">端末管理情報</param>
		''' <returns>True:成功 False:失敗（#.Offline.COMMENTが登録されます）</returns>
		''' <remarks></remarks>
		Public Shared Function SaveToCacheFile( _
			ByVal _Device As DataObjectV422.CDevice, _
			ByVal _DataFolderPath As String, _
			ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal cryptoKey As String) As Boolean
			' Clears the same two data sets as ExportToFile, but builds the container with
			' CreateCacheContainer.
			With _Device
				.DeviceData = Nothing
				.DeviceDataB01 = Nothing
				Dim oNewCacheData As BackupV422.CCommonBackupContainer = BackupV422.CBackupDataFactory.CreateCacheContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)
				' This path inserts "\" between folder and file name, whereas WriteToLocalFile and
				' LoadLocalFile expect the folder to end with one.
				Dim sPath As String = _DataFolderPath & "\" & _DeviceManagementInfo.LocalFileName
				Return BackupV422.CBackupDataFactory.SaveWithCryptoTo(oNewCacheData, sPath, cryptoKey)
			End With
		End Function

		''' <summary>
		''' インポート処理
		''' </summary>
		''' <param name="_FileName">インポートファイル名</param>
		''' <returns>違うフォーマットのファイルが渡された場合は、Nothing値を返してください。</returns>
		''' <remarks></remarks>
		Public Shared Function ImportLocalFile(ByVal _FileName As String, ByVal cryptoKey As String) As DataObjectV422.CDevice
			' Rejects a container that failed to load or has an empty MFP list. Otherwise it
			' returns the first entry's device directly, not a copy, and does not check
			' IntegratedMfpData for Nothing.
			Dim oBackupData As BackupV422.CCommonBackupContainer = BackupV422.CBackupDataFactory.LoadFromFileWithCrypto(_FileName, cryptoKey)
			If oBackupData Is Nothing OrElse oBackupData.MfpDataList Is Nothing OrElse oBackupData.MfpDataList.Count = 0 Then
				Return Nothing
			End If
			Return oBackupData.MfpDataList(0).IntegratedMfpData.Device
		End Function
	End Class
End Namespace
