' Maps V515s address book entries onto the V63 model in two ways. CreateCollection and
' MoveCollection pass each entry through IsEnableSendMode and then ConvertItem, which copies
' fields one by one into a new or existing V63 entry. Convert instead starts from V63 defaults and
' copies matching properties by reflection. MoveCollection adds no entries: it reuses V63 entries
' already in destList whose edit flag is Appended or Modified, overwriting them in order. Each
' conversion ends by mapping the edit flag through GetEditFlag from the shared common module.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.DataObjectV63
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V515stoV63.Common.CCommon
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V515stoV63.Common

Namespace V515stoV63.Address
	''' <summary>
	''' Converts address book entries from the V515s model to V63. CreateCollection and
	''' MoveCollection drop fax-type entries, while Convert keeps every entry.
	''' </summary>
	Public Class CAbbr
		''' <summary>
		''' Builds a fresh V63 list that holds only entries passing IsEnableSendMode. An empty
		''' source gives an empty list.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbrCollection
			' ConvertItem receives Nothing as dest, so each converted entry is a new V63 object,
			' added in source order.
			Dim destList As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbrCollection = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbrCollection
			For Each item As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.CAbbr In sourceList
				If (IsEnableSendMode(item)) Then
					destList.Add(ConvertItem(item, Nothing))
				End If
			Next
			Return destList
		End Function

		''' <summary>
		''' Overwrites existing destList entries instead of adding new ones, and returns how many it
		''' wrote. It first collects the indexes of entries flagged Appended or Modified, from
		''' intStartIndex to the end. It then walks sourceList and writes each Registered, Modified
		''' or Deleted entry that passes IsEnableSendMode into the next collected slot, stopping
		''' when the slots run out. Example: Count 5, intStartIndex 2, and flags at 2..4 of
		''' Appended, another flag, Modified give slots 2 and 4. With three qualifying source
		''' entries, only the first two are written and 2 is returned.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

			' Grows by one element per collected slot through ReDim Preserve. It stays Nothing
			' when no slot qualifies, which the intWorkSource > 0 check guards.
			Dim listWorkSource() As Integer = Nothing
			Dim intWorkSource As Integer = 0
			Dim i, intCount As Integer
			'V515sのデータを初期化するフラグを立てる。
			intCount = 0
			Dim item As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.CAbbr
			With destList
				'開始インデッククスが最後まで行っていたら、初期化する項目がない為、処理していたら省く。
				If (intStartIndex <= .Count - 1) Then
					'初期化する項目を洗い出し
					For i = intStartIndex To .Count - 1
						Select Case .Item(i).EditFlag
							' Appended and Modified fall through to record the index; every other
							' flag skips the slot.
							Case DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
							Case Else
								Continue For
						End Select
						'変更がある場合、続きを行っていく。
						'動的に領域を作成する。
						ReDim Preserve listWorkSource(intWorkSource)
						'作成する項目がある場合、インデッククスを設定する。
						listWorkSource(intWorkSource) = i
						'取得カウントを加算する。
						intWorkSource += 1
					Next
					'初期化する項目がある場合。処理
					If (intWorkSource > 0) Then
						For Each item In sourceList
							' Source entries with any other edit flag never take a slot.
							Select Case item.EditFlag
								'リセットフラグが立っている場合、初期化する。
								Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Deleted
									If (IsEnableSendMode(item)) Then
										' This is checked only after an entry qualifies, so the
										' loop ends as soon as all collected slots are filled.
										If intCount >= intWorkSource Then Exit For
										' The existing V63 entry is passed as dest, so ConvertItem
										' fills it in place; the return value is not needed here.
										ConvertItem(item, .Item(listWorkSource(intCount))) 'V515sデータをV11に変換する
										intCount += 1
									End If
							End Select
						Next
					End If
				End If
			End With
			' Equals the number of slots written. It is at most the number of collected slots, and
			' 0 when intStartIndex is past the end or no slot is flagged.
			Return intCount
		End Function

		'Fax,Ifaxは未使用のため、ユニティーに変換する時に省く
		Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.CAbbr) As Boolean
			' Returns False only when WhatIsMySendMode reports NotRegistered; every other send
			' mode value returns True.
			Select Case source.WhatIsMySendMode()
				Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.SendModeType.NotRegistered, DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.SendModeType.NotRegistered, DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.SendModeType.NotRegistered
					Return False
			End Select
			Return True
		End Function

		''' <summary>
		''' Creates dest when it is Nothing; otherwise it writes into the caller's object, which is
		''' also returned. Properties are assigned one by one and SetDefault is not called, so any
		''' dest property not listed here keeps its previous value. The nested SendConfiguration and
		''' FaxConfiguration objects of dest are written into rather than created, so they must
		''' already exist. ReferLicence is replaced by a new object.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr
			' Because dest is ByRef, a new entry created here is also seen through the caller's
			' variable.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr
			End If
			With dest
				'共通部分
				.AbbrNo = source.AbbrNo
				.Name = source.Name
				.SearchKey = source.SearchKey
				.IsWellUse = source.IsWellUse
				.EnableCommunicationSetting = source.EnableCommunicationSetting
				'--------------------ReferLicence-----------------------
				.ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.Parameter.CReferLicence
				' The V63 reference licence is always level-based with group "0", whatever the
				' source held. Only the possible level is carried over, and a new ReferLicence
				' replaces any existing one.
				.ReferLicence.UseReferLicence = "Level"
				.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
				.ReferLicence.ReferGroupNo = "0"
				'--------------------SendConfiguration-----------------------
				.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup
				'NotificationMode
				With .SendConfiguration.NotificationMode
					.IsNotification = source.SendConfiguration.NotificationMode.IsNotification
					With .EmailMode
						.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
					End With
				End With
				'EmailInfo
				.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
				.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
				'あて先タイプ
				.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType
				' ---------------あて先情報---------------
				With .SendConfiguration.AddressInfo
					' SendMode is copied as it is, and the per-mode settings below are copied for
					' every mode, not only the one SendMode selects.
					.SendMode = source.SendConfiguration.AddressInfo.SendMode

					'Eメールモード(Emailモード)
					With .EmailMode
						.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
					End With

					'FTPサーバーモード
					With .FtpServerMode
						.User = source.SendConfiguration.AddressInfo.FtpServerMode.User
						.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
						.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
						.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
						.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
						.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
						.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
						.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
					End With

					'SMBモード
					With .SmbMode
						.Host = source.SendConfiguration.AddressInfo.SmbMode.Host
						.User = source.SendConfiguration.AddressInfo.SmbMode.User
						.Password = source.SendConfiguration.AddressInfo.SmbMode.Password
						.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
					End With

					'ボックス
					With .BoxMode
						.Name = source.SendConfiguration.AddressInfo.BoxMode.Name
						.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
					End With

					'FAXモード
					With .FaxMode
						.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
					End With

					'インターネットFAX	(ToInfo).宛先リスト
					With .IfaxMode
						.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
					End With

					With .SipFaxMode
						.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
					End With

					'インターネットFAXモード（IPアドレス指定）
					With .IPAddressFaxMode
						.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
						.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
					End With

					'URL送信モード
					With .WebDavMode
						.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
						.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
						.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
						.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
						.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
						.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
						.User = source.SendConfiguration.AddressInfo.WebDavMode.User
					End With

					.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
					.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

					'AddressNo, CertData, CertSerialNumber ,AddressType
					With .SmimeSetting
						.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
						.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
						.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
						.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
					End With
					.SmimeData = source.SendConfiguration.AddressInfo.SmimeData
				End With

				With .FaxConfiguration
					.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

					.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

					With .FaxCommonMode.CommLine
						.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
						.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
					End With

					.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas                  '項目は有るが、仕様は無い
					.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF                      '送信＆受信（設定可、値を保持する。送信時のみ設定出来る。）
					.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF            '送信＆受信（設定可、値を保持する。送信時のみ設定出来る。）
					' ECM off and V34 modem off are not kept together: when both arrive as True,
					' IsV34ModemOFF is cleared. Example: source IsEcmOFF True and IsV34ModemOFF
					' True give V63 IsEcmOFF True and IsV34ModemOFF False. Any other combination
					' is copied unchanged.
					If .FaxCommonMode.IsV34ModemOFF AndAlso .FaxCommonMode.IsEcmOFF Then
						.FaxCommonMode.IsV34ModemOFF = False
					End If

					.FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
					.FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side

					.FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
					.FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
				End With

				'FaxSendMode
				With .FaxConfiguration.FaxSendMode
					.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
					.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
					.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
					.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
					.IdSend = source.FaxConfiguration.FaxSendMode.IdSend

					With .Timer
						.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
						.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
						.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
					End With

					.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
					.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
				End With

				With .FaxConfiguration
					.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
					With .IfaxMode.Capability.ResolutionCapability
						' The V515s resolution values are passed as strings to ChengeBoolean to
						' get the V63 Boolean flags.
						.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
						.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
						.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
						.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
						.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
					End With
					With .IfaxMode.Capability.PaperCapability
						.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
						.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
						.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
					End With
					With .IfaxMode.Capability.Compression
						.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
						.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
						.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
						.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
					End With
				End With

				'EditFlag
				.EditFlag = GetEditFlag(source.EditFlag)
			End With
			Return dest
		End Function

		''' <summary>
		''' An empty string gives False, and so does Nothing, since VB's = compares Nothing as an
		''' empty string. Other text is converted with CType, which accepts "True", "False" and
		''' numeric strings (nonzero is True) and throws InvalidCastException on anything else.
		''' </summary>
		Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			If strParam = "" Then
				Return False
			End If
			Return CType(strParam, Boolean)
		End Function

		''' <summary>
		''' Each entry goes through the reflection-based single-item Convert rather than
		''' ConvertItem, in source order; an empty source gives an empty list.
		''' </summary>
		Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbrCollection
			Dim destList As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbrCollection = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbrCollection
			For Each item As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.CAbbr In sourceList
				destList.Add(Convert(item))
			Next
			Return destList
		End Function

		''' <summary>
		''' Always builds a new V63 entry and copies by reflection instead of ConvertItem's field
		''' list. This method itself does not apply ConvertItem's ReferLicence rewrite or its
		''' IsEcmOFF/IsV34ModemOFF rule.
		''' </summary>
		Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr
			Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr
			' Defaults are set first so that properties the reflection transfer does not fill keep
			' their V63 default values.
			dest.SetDefault(True)

			Dim objDest As Object = dest
			CTransferByReflection.Transfer(source, objDest)
			' Set after Transfer so the mapped flag replaces whatever value reflection may have
			' copied.
			dest.EditFlag = GetEditFlag(source.EditFlag)

			Return dest
		End Function
	End Class
End Namespace
