' Converts V421 address-book abbreviation entries into V612 ones, either as new objects or by
' overwriting entries already in a V612 collection. CreateCollection and MoveCollection both
' filter sources through IsEnableSendMode and pass each accepted one to ConvertItem, which copies
' fields one by one and sets ReferLicence to fixed values. The two Convert overloads apply no
' send-mode filter: they start from SetDefault(True) and copy properties with
' CTransferByReflection.Transfer. Every path maps EditFlag through Common.CCommon.GetEditFlag.
' ChengeBoolean turns the string resolution flags into Booleans for ConvertItem.
Namespace V421toV612.Address
	Public Class CAbbr
		''' <summary>
		''' V421のデータをV612へ変換し、格納したCollectionを返します。
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV421.Device.Address.CAbbrCollection) As DataObjectV612.Device.Address.CAbbrCollection
			' Sources whose send mode is NotRegistered are dropped, so the result can be shorter
			' than sourceList, and the kept items stay in source order. Each kept item gets a
			' fresh V612 object because ConvertItem creates one when it is given Nothing.
			Dim DestList As New DataObjectV612.Device.Address.CAbbrCollection
			Dim Dest As DataObjectV612.Device.Address.CAbbr
			For Each Source As DataObjectV421.Device.Address.CAbbr In sourceList
				If IsEnableSendMode(Source) Then
					DestList.Add(ConvertItem(Source, Nothing))
				End If
			Next

			'Return
			Return DestList
		End Function

		''' <summary>
		''' Overwrites existing V612 entries in place rather than adding new ones. The target slots
		''' are the items at or after intStartIndex whose EditFlag is Modified or Registered, filled
		''' in index order. The sources used are those flagged Registered or Modified that also pass
		''' IsEnableSendMode. For example, with five items, intStartIndex 2 and only items 2 and 4
		''' flagged, the slots are [2, 4]. Sources A (Registered), B (send mode NotRegistered) and C
		''' (Modified) then write A into 2 and C into 4, and the method returns 2.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV421.Device.Address.CAbbrCollection, ByRef destList As DataObjectV612.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

			Dim i As Integer
			Dim j As Integer = 0
			Dim intUpdateListIndex() As Integer = Nothing
			Dim intUpdateCount As Integer = 0

			With destList

				'設定変換領域の検索
				If intStartIndex <= .Count - 1 Then
					' When intStartIndex is past the last item, including when destList is empty,
					' no slots are collected and the method returns 0 without changing anything.
					For i = intStartIndex To .Count - 1
						Select Case .Item(i).EditFlag
							Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
								'変換対象

								ReDim Preserve intUpdateListIndex(intUpdateCount)
								' The array grows by one per match, so intUpdateListIndex holds
								' slot indices in ascending order and intUpdateCount is its
								' length.
								intUpdateListIndex(intUpdateCount) = i
								intUpdateCount += 1

							Case Else
								'取得データ保持Index検索
						End Select
					Next

				End If

				'変換実行
				If intUpdateCount > 0 Then

					' The j-th accepted source overwrites the j-th collected slot. Once j reaches
					' intUpdateCount, further sources are skipped, and any slots left unfilled
					' keep their old contents.
					For Each Source As DataObjectV421.Device.Address.CAbbr In sourceList

						Select Case Source.EditFlag
							Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered

								'Enable Sendモードチェック
								If IsEnableSendMode(Source) AndAlso j < intUpdateCount Then

									' Passing the existing item makes ConvertItem write into that
									' same object, so it keeps its position in destList.
									ConvertItem(Source, .Item(intUpdateListIndex(j)))
									j += 1

								End If

						End Select

					Next

				End If

			End With

			' j counts the slots actually overwritten and can never exceed intUpdateCount.
			Return j
		End Function

		''' <summary>
		''' Returns False only when WhatIsMySendMode equals NotRegistered; every other value falls
		''' to Case Else and returns True.
		''' </summary>
		Private Shared Function IsEnableSendMode(ByVal source As DataObjectV421.Device.Address.CAbbr) As Boolean

			Select Case source.WhatIsMySendMode
				Case DataObjectV421.Device.Common.CEnumDefine.SendModeType.NotRegistered
				Case DataObjectV421.Device.Common.CEnumDefine.SendModeType.NotRegistered
				Case DataObjectV421.Device.Common.CEnumDefine.SendModeType.NotRegistered
				Case DataObjectV421.Device.Common.CEnumDefine.SendModeType.NotRegistered
				Case DataObjectV421.Device.Common.CEnumDefine.SendModeType.NotRegistered
				Case Else
					'Enable Sendモードチェック　→　可

					Return True
			End Select

			'Enable Sendモードチェック　→　不可
			Return False

		End Function
		''' <summary>
		''' V421のデータをV612へ変換し、格納したクラスを返します。
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns>dest</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.Address.CAbbr, ByRef dest As DataObjectV612.Device.Address.CAbbr) As DataObjectV612.Device.Address.CAbbr

			'格納クラスインスタンス作成
			If dest Is Nothing Then
				' A supplied dest is reused, so any field not assigned below keeps its earlier
				' value. Because dest is ByRef, a newly created instance also reaches the caller's
				' variable.
				dest = New DataObjectV612.Device.Address.CAbbr
			End If

			With dest

				'Abbrリスト
				.AbbrNo = source.AbbrNo
				.Name = source.Name
				.SearchKey = source.SearchKey
				.IsWellUse = source.IsWellUse

				'通信設定の有効/無効
				.EnableCommunicationSetting = source.EnableCommunicationSetting

				'ReferLicence
				.ReferLicence = New DataObjectV612.Device.Address.Parameter.CReferLicence
				' A new CReferLicence replaces whatever dest held. Only ReferPossibleLevel comes
				' from source; UseReferLicence is always "Level" and ReferGroupNo is always "0".
				.ReferLicence.UseReferLicence = "Level"
				.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
				.ReferLicence.ReferGroupNo = "0"

				'送信設定
				With .SendConfiguration

					.SendGroup = source.SendConfiguration.SendGroup

					'Notification Mode
					With .NotificationMode
						.IsNotification = source.SendConfiguration.NotificationMode.IsNotification

						'Email Mode
						With .EmailMode
							.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
						End With

					End With

					'Email Info
					With .EmailInfo
						.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
						.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
					End With

					'Targetアドレスタイプ
					.TargetAddressType = source.SendConfiguration.TargetAddressType

					'Addressリスト
					With .AddressInfo

						.SendMode = source.SendConfiguration.AddressInfo.SendMode

						'Email Mode
						With .EmailMode
							.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
						End With

						'Ftp Server Mode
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

						'Smb Mode
						With .SmbMode
							.Host = source.SendConfiguration.AddressInfo.SmbMode.Host
							.User = source.SendConfiguration.AddressInfo.SmbMode.User
							.Password = source.SendConfiguration.AddressInfo.SmbMode.Password
							.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
						End With

						'Box Mode
						With .BoxMode
							.Name = source.SendConfiguration.AddressInfo.BoxMode.Name
							.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
						End With

						'Fax Mode
						With .FaxMode
							.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
						End With

						'Ifax Mode
						With .IfaxMode
							.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
						End With

						'Sip Fax Mode
						With .SipFaxMode
							.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
						End With

						'IP Address Fax Mode
						With .IPAddressFaxMode
							.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
							.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
						End With

						'WebDav Mode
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

						'SMIME 
						.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
						.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
						.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
						.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
						.SmimeData = source.SendConfiguration.AddressInfo.SmimeData

					End With

				End With

				'FaxConfiguration
				With .FaxConfiguration

					'NetworkFaxMode
					' V407以降対応
					.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

					'Fax common Mode
					With .FaxCommonMode
						.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
						'回線
						With .CommLine
							.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
							.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
						End With
						.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
						.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF

						' Both IsEcmOFF and this flag must be copied before the check that
						' follows. When the V34 modem is on and ECM is off, ECM is forced on:
						' source IsV34ModemOFF False with IsEcmOFF True gives dest IsEcmOFF False,
						' and every other combination is copied unchanged.
						.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
						'2016/09/30 ECM EnableFlag
						If (Not .IsV34ModemOFF) AndAlso (.IsEcmOFF) Then
							'v3.4モデム　'ON' AND ECM 'OFF'-->  ECM 'ON' へ設定
							.IsEcmOFF = False
						End If

						With .InOutSide
							.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
							.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
						End With
						.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal

						'countger check
						.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

					End With

					'Fax send Mode
					With .FaxSendMode
						.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
						.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
						.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
						.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
						.IdSend = source.FaxConfiguration.FaxSendMode.IdSend
						'Timer
						With .Timer
							.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
							With .TimeAccessValue
								.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
								.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
							End With
						End With
						.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
						.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD

					End With

					'v406 Ifax送信機能
					With .IfaxMode
						With .Capability
							.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
							'解像度能力
							With .ResolutionCapability
								' The source resolution values are strings. ChengeBoolean maps an
								' empty value to False and parses anything else, so a value it
								' cannot parse raises an exception here, in the middle of filling
								' dest.
								.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
								.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
								.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
								.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
								.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
							End With
							'用紙能力
							With .PaperCapability
								.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
								.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
								.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
							End With
							'圧縮能力
							With .Compression
								.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
								.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
								.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
								.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
							End With
						End With
					End With

				End With

				'EditFlag
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

			End With

			'返り値
			Return dest

		End Function

		''' <summary>
		''' String型をBoolean型へ変換する
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

			'空白の場合
			If strParam = "" Then
				' An empty string yields False without calling CBool, and so does Nothing, since
				' VB string comparison treats Nothing as equal to "".
				ChengeBoolean = False
			Else
				' CBool accepts text such as "True" or "False" and throws InvalidCastException for
				' text it cannot convert.
				ChengeBoolean = CBool(strParam)
			End If

		End Function

		''' <summary>
		''' V421のデータをV612へ変換し、格納したクラスを返します。
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function Convert(ByVal sourceList As DataObjectV421.Device.Address.CAbbrCollection) As DataObjectV612.Device.Address.CAbbrCollection

			' Unlike CreateCollection, this converts every source with no send-mode filter, and it
			' uses the reflection-based overload rather than ConvertItem.
			Dim DestList As New DataObjectV612.Device.Address.CAbbrCollection
			Dim Dest As DataObjectV612.Device.Address.CAbbr
			For Each Source As DataObjectV421.Device.Address.CAbbr In sourceList
				DestList.Add(Convert(Source))
			Next

			'Return
			Return DestList

		End Function

		''' <summary>
		''' V421のデータをV612へ変換し、格納したクラスを返します。
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function Convert(ByVal source As DataObjectV421.Device.Address.CAbbr) As DataObjectV612.Device.Address.CAbbr

			'返り値インスタンス作成
			Dim Dest As New DataObjectV612.Device.Address.CAbbr
			' Defaults are applied first so that properties the transfer does not set keep them.
			' EditFlag is assigned after Transfer so that the mapped value from GetEditFlag is the
			' one kept.
			Dest.SetDefault(True)

			'リフレクションを利用して各プロパティを転送
			CTransferByReflection.Transfer(source, CObj(Dest))

			'EditFlag
			Dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

			'返り値
			Return Dest

		End Function

	End Class
End Namespace
