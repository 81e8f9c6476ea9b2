' Converts V55 address-book entries into the V521 form, either field by field or by reflection.
' CreateCollection and MoveCollection both filter with IsEnableSendMode and then call ConvertItem.
' CreateCollection builds a new list of fresh objects. MoveCollection overwrites existing
' Registered items of a destination list in place and returns how many it filled. The two Convert
' overloads default a new V521 object, copy matching properties with CTransferByReflection and
' apply no send-mode filter, and every path maps the edit flag through CCommon.GetEditFlag.
Imports System
Namespace V55toV521.Address

	Public Class CAbbr

		''' <summary>
		''' CAbbrCollection 生成
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection) As DataObjectV521.Device.Address.CAbbrCollection

			' Entries whose send mode is NotRegistered are dropped, so the result can be shorter
			' than sourceList while keeping the order of the rest. Passing Nothing as dest makes
			' ConvertItem allocate a new V521 item for each entry.
			Dim destList As New DataObjectV521.Device.Address.CAbbrCollection()

			For Each source As DataObjectV55.Device.Address.CAbbr In sourceList
				' 送信モードが存在しない場合コンバートしない
				If ( Not IsEnableSendMode(source) ) Then
					Continue For
				End If

				destList.Add( ConvertItem(source, Nothing))
			Next

			Return destList
		End Function


		''' <summary>
		''' CAbbrCollection Move用（既存No仕様）
		''' </summary>
		''' <param name="sourceList"></param>
		''' <param name="destList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection, ByRef destList As DataObjectV521.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
			' Returns the number of destination items overwritten. It is 0 when intStartIndex lies
			' past the end, when no Registered item exists from it onward, or when no source
			' qualifies; destList is changed through its items and never replaced.
			Dim iCnt As Integer
			Dim iMod As Integer
			' Holds the indexes of reusable items in ascending order, grown one element at a time
			' with ReDim Preserve. It stays Nothing when no item is found, which is why the later
			' iMod > 0 check guards every access.
			Dim iListNo() As Integer = Nothing

			' 引数の初期化
			iMod = 0
			Dim intDestCount As Integer = 0

			' 存在確認
			If intStartIndex <= destList.Count - 1 Then
				' Example: intStartIndex 2 and a six-item destList whose items 3 and 5 are
				' Registered give iListNo {3, 5} and iMod 2. Items before intStartIndex are never
				' considered.
				For iCnt = intStartIndex To destList.Count - 1
					' 編集フラグの確認
					Select Case destList.Item(iCnt).EditFlag
						' Only items already marked Registered are reused; any other flag skips
						' the item.
						Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
						Case Else
							Continue For
					End Select

					' カウントを開けて格納
					ReDim Preserve iListNo(iMod)
					iListNo(iMod) = iCnt
					' カウントアップ
					iMod += 1
				Next

				' モードが設定された時のみ行なう
				If iMod > 0 Then
					For Each source As DataObjectV55.Device.Address.CAbbr In sourceList
						Select Case source.EditFlag
							' A source is moved only when its flag is Appended, Modified or
							' Registered and its send mode is not NotRegistered; skipped sources
							' use up no item.
							Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
								If ( IsEnableSendMode(source) ) Then
									' Slots are filled in source order: with the example, two
									' qualifying sources land in 3 and 5 and 2 is returned. The
									' slot object is changed in place, so fields ConvertItem does
									' not set keep the slot's old values. Qualifying sources
									' beyond iMod free slots are not written.
									If intDestCount >= iMod Then Exit For
									' The item passed is not Nothing, so ConvertItem fills that
									' object instead of creating one, and its return value is not
									' needed here.
									ConvertItem(source, destList.Item(iListNo(intDestCount)))
									intDestCount += 1
								End If
						End Select
					Next
				End If
			End If

			Return intDestCount
		End Function

		''' <summary>
		''' 変換対象か否か判断処理
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Private Shared Function IsEnableSendMode(ByVal source As DataObjectV55.Device.Address.CAbbr) As Boolean
			' Returns False only for NotRegistered; any other value, including values not named
			' here, counts as convertible.
			Select Case source.WhatIsMySendMode
				Case DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered,  _
					 DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
					 DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered
					Return False
				Case Else
					Return True
			End Select
		End Function


		''' <summary>
		''' CAbbrItem Convert
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.Address.CAbbr, _
										   ByRef dest As DataObjectV521.Device.Address.CAbbr) As DataObjectV521.Device.Address.CAbbr


			' When dest is Nothing, a new item is created and, because dest is ByRef, it is also
			' handed back to the caller's variable; otherwise the given object is filled and
			' returned. Only the properties assigned below change, ReferLicence is the one
			' sub-object replaced, and the others are written into as they already stand on dest.
			If dest Is Nothing Then dest = New DataObjectV521.Device.Address.CAbbr

			With dest
				.AbbrNo = source.AbbrNo
				.Name = source.Name
				.SearchKey = source.SearchKey
				.IsWellUse = source.IsWellUse
				.EnableCommunicationSetting = source.EnableCommunicationSetting

				'ドメイン制限取得
				.ReferLicence = New DataObjectV521.Device.Address.Parameter.CReferLicence
				.ReferLicence.UseReferLicence = "Level"
				.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
				.ReferLicence.ReferGroupNo = "0"

				'送信設定
				With .SendConfiguration
					.SendGroup = source.SendConfiguration.SendGroup
					' 通知設定
					With .NotificationMode
						.IsNotification = source.SendConfiguration.NotificationMode.IsNotification
						' 通知先
						With .EmailMode
							.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
						End With
					End With
					' 件名/内容
					With .EmailInfo
						.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
						.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
					End With

					'Add NFCポーリング対応 V54追加分
					.TargetAddressType = source.SendConfiguration.TargetAddressType

					' アドレス情報
					With .AddressInfo
						' 送信方法
						.SendMode = source.SendConfiguration.AddressInfo.SendMode
						' メール
						With .EmailMode
							.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
						End With
						' FTP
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
						' SMB
						With .SmbMode
							.Host = source.SendConfiguration.AddressInfo.SmbMode.Host
							.User = source.SendConfiguration.AddressInfo.SmbMode.User
							.Password = source.SendConfiguration.AddressInfo.SmbMode.Password
							.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder

						End With
						'ボックスモード
						With .BoxMode
							.Name = source.SendConfiguration.AddressInfo.BoxMode.Name
							.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
						End With

						'FAXモード
						With .FaxMode
							.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
						End With

						' IFAX
						With .IfaxMode
							.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
						End With

						'SIPFAXモード
						With .SipFaxMode
							.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
						End With

						'SIP-IPAddress FAXモード
						With .IPAddressFaxMode
							.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
							.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
						End With

						' WebDavFolder
						With .WebDavMode
							.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
							.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
							.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
							.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
							.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
							.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
							.User = source.SendConfiguration.AddressInfo.WebDavMode.User
						End With

						' 表示のみ
						.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
						.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

						' Add S/MIME(送信アドレス帳)
						.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
						.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
						.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
						.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

						.SmimeData = source.SendConfiguration.AddressInfo.SmimeData

					End With
				End With

				' FAX情報
				With .FaxConfiguration
					.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
					' FAX共通設定
					With .FaxCommonMode
						.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
						With .CommLine
							.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
							.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
						End With
						.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
						.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
						.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
						With .InOutSide
							.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
							.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
						End With
						.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
						.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
					End With
					' FAX送信設定
					With .FaxSendMode
						.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
						.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
						.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
						.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
						.IdSend = source.FaxConfiguration.FaxSendMode.IdSend
						' 時刻指定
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

					'IFAX
					With .IfaxMode

						'Capability
						With .Capability
							.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

							With .ResolutionCapability
								' The V55 resolution flags are strings, so each one passes through
								' ChengeBoolean. Text that cannot be read as a Boolean throws
								' InvalidCastException and stops the conversion of the whole item.
								.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
								.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
								.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
								.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
								.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
							End With

							'Paper
							With .PaperCapability
								.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
								.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
								.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
							End With

							'Compression
							With .Compression
								.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
								.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
								.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
								.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
							End With

						End With

					End With
				End With
				' Assigned last, so the mapped source flag replaces the Registered mark on an item
				' reused by MoveCollection.
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
			End With

			Return dest

		End Function

		'V21とV20の"True"と V21の""への変換
		Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			' VB string comparison treats Nothing as equal to "", so a missing value also yields
			' False.
			If strParam = "" Then
				Return False
			Else
				' CType follows VB string-to-Boolean rules: "True" and "False" parse in any case,
				' numeric text gives False for zero and True otherwise ("0" gives False, "1" gives
				' True), and any other text throws InvalidCastException.
				Return CType(strParam, Boolean)
			End If
		End Function

		''' <summary>
		''' アドレス帳変換
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection) As DataObjectV521.Device.Address.CAbbrCollection
			' Unlike CreateCollection, every entry is converted, including NotRegistered ones, and
			' each goes through reflection instead of ConvertItem.
			Dim destList As New DataObjectV521.Device.Address.CAbbrCollection()
			For Each source As DataObjectV55.Device.Address.CAbbr In sourceList
				destList.Add(Convert(source))
			Next
			Return destList
		End Function

		''' <summary>
		''' アドレス帳変換
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CAbbr) As DataObjectV521.Device.Address.CAbbr
			Dim dest As New DataObjectV521.Device.Address.CAbbr
			' Defaults are applied first, so properties that Transfer does not set keep the values
			' SetDefault(True) gave them.
			dest.SetDefault(True)
			Dim obj As Object = dest
			' dest, not obj, is returned, so the result reflects only the changes Transfer makes
			' to this same instance.
			CTransferByReflection.Transfer(source, obj)
			' Assigned after the transfer, so this mapped value overrides anything Transfer copied
			' into EditFlag.
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
			Return dest
		End Function

	End Class

End Namespace
