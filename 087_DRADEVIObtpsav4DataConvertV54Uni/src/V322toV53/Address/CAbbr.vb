' Converts address-book abbreviation entries from the V322 data model to the V53 model, either by
' building a fresh V53 collection or by writing converted entries into existing V53 slots.
' CreateCollection and MoveCollection both filter source entries through IsEnableSendMode and hand
' each remaining entry to ConvertItem, which does the field-by-field copy. CreateCollection lets
' ConvertItem allocate each target, while MoveCollection passes an existing target so that its
' fields are overwritten in place. ConvertItem ends by mapping the edit flag, so after conversion
' the target's flag follows the source.
Imports System
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V322toV53.Common.CCommon

Namespace V322toV53.Address
	Public Class CAbbr
		''' <summary>
		''' Builds a new V53 collection with one converted entry for each source entry whose send
		''' mode is usable. Entries are added in source order and the others are dropped, so an
		''' empty source, or one holding only NotRegistered entries, gives an empty collection.
		''' Passing Nothing as the target makes ConvertItem create each new entry.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV322.Device.Address.CAbbrCollection) As DataObjectV53.Device.Address.CAbbrCollection
			Dim dest As New DataObjectV53.Device.Address.CAbbrCollection

			For Each source As DataObjectV322.Device.Address.CAbbr In sourceList
				If IsEnableSendMode(source) = True Then
					dest.Add(ConvertItem(source, Nothing))
				End If
			Next

			Return dest
		End Function

		''' <summary>
		''' Reuses existing destination slots instead of adding new ones. It first records which
		''' destination entries from intStartIndex onward are flagged Appended or Modified, then
		''' fills those slots in order with converted source entries, and returns how many source
		''' entries were written. Example: a destination of 5 entries, start 1, entries 1 and 3
		''' flagged Appended, and three eligible sources. The first goes to slot 1, the second to
		''' slot 3, the third stops the loop, and 2 is returned.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV322.Device.Address.CAbbrCollection, ByRef destList As DataObjectV53.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
			Dim i As Integer
			Dim intDestCount As Integer
			' Grows by one element for each matching slot through ReDim Preserve. It stays Nothing
			' when no slot matches, which is why it is read only when intUpdateCount is above
			' zero.
			Dim arrayUpdateIndex() As Integer = Nothing
			Dim intUpdateCount As Integer = 0
			' Counts the source entries written so far. It also serves as the next position in
			' arrayUpdateIndex and as the return value.
			Dim intSourceIndex As Integer = 0

			With destList
				' Runs only when intStartIndex is at most Count - 1. With a start beyond the last
				' entry, nothing is changed and 0 is returned.
				If intStartIndex <= .Count - 1 Then
					For i = intStartIndex To .Count - 1
						' Slots with any other flag are left untouched and are not counted.
						Select Case .Item(i).EditFlag
							Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
								ReDim Preserve arrayUpdateIndex(intUpdateCount)
								arrayUpdateIndex(intUpdateCount) = i
								intUpdateCount = intUpdateCount + 1
						End Select
					Next

					If intUpdateCount > 0 Then

						' Source entries are taken in their own order. Only those flagged
						' Appended, Registered or Modified are considered, and of those only the
						' ones with a usable send mode take a slot.
						For Each source As DataObjectV322.Device.Address.CAbbr In sourceList
							Select Case source.EditFlag
								Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
									' 送信モードが利用可能かチェックを行う。
									' Check whether usable transmission mode.
									If IsEnableSendMode(source) = True Then
										' The move stops once all slots are used. The slot's
										' fields, including EditFlag, are overwritten from the
										' source.
										If intSourceIndex >= intUpdateCount Then Exit For
										' The slot is not Nothing, so ConvertItem writes into that
										' existing object instead of allocating a new one.
										ConvertItem(source, .Item(arrayUpdateIndex(intSourceIndex)))
										intSourceIndex = intSourceIndex + 1
									End If
								' Entries with other edit flags are skipped without using up a
								' slot.
								Case Else
							End Select
						Next
					End If
				End If
			End With

			Return intSourceIndex
		End Function

		''' <summary>
		''' Returns False when the source reports the NotRegistered send mode and True for every
		''' other mode. Both public collection methods use it to decide which entries are converted.
		''' </summary>
		Private Shared Function IsEnableSendMode(ByVal source As DataObjectV322.Device.Address.CAbbr) As Boolean
			Select Case source.WhatIsMySendMode()
				Case DataObjectV322.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
					DataObjectV322.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
					DataObjectV322.Device.Common.CEnumDefine.SendModeType.NotRegistered
					Return False

				Case Else
					Return True
			End Select
		End Function

		''' <summary>
		''' Copies every setting of one V322 entry onto a V53 entry and returns that entry. When
		''' dest is Nothing a new entry is created, and because dest is ByRef the caller's variable
		''' receives it; otherwise the passed entry is overwritten in place.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.Address.CAbbr, ByRef dest As DataObjectV53.Device.Address.CAbbr) As DataObjectV53.Device.Address.CAbbr

			' 引数のチェック
			' Check argument
			If dest Is Nothing Then
				dest = New DataObjectV53.Device.Address.CAbbr()
			End If

			' The nested objects reached below (SendConfiguration, FaxConfiguration and their
			' children) are used as they are and never created here, so they must already exist on
			' dest. ReferLicence is the exception: it is replaced by a new object on each call,
			' with UseReferLicence fixed to "Level" and ReferGroupNo fixed to "0" whatever the
			' source holds. Only ReferPossibleLevel comes from the source.
			With dest
				' AbbrNo
				.AbbrNo = source.AbbrNo

				' Name
				.Name = source.Name

				' SearchKey
				.SearchKey = source.SearchKey

				' IsWellUse
				.IsWellUse = source.IsWellUse

				' EnableCommunicationSetting
				.EnableCommunicationSetting = source.EnableCommunicationSetting


				' 利用権
				' Permission Level
				.ReferLicence = New DataObjectV53.Device.Address.Parameter.CReferLicence
				' UseReferLicence
				.ReferLicence.UseReferLicence = "Level"

				' ReferPossibleLevel
				.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel

				' ReferGroupNo
				.ReferLicence.ReferGroupNo = "0"

				' Every address mode (email, FTP, SMB, box, fax, iFax, SIP fax, IP address fax,
				' WebDAV) is copied whichever SendMode is selected, so the settings of inactive
				' modes carry over too.
				With .SendConfiguration
					' SendGroup
					.SendGroup = source.SendConfiguration.SendGroup

					' NotificationMode.EmailMode.IsNotification
					With .NotificationMode
						.IsNotification = source.SendConfiguration.NotificationMode.IsNotification

						'NotificationMode.EmailMode.ToInfo[]
						With .EmailMode
							.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
						End With
					End With

					' EmailInfo.SubjectNo
					' EmailInfo.ContentsNo
					With .EmailInfo
						.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
						.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
					End With

					.TargetAddressType = source.SendConfiguration.TargetAddressType

					With .AddressInfo
						' SendMode
						.SendMode = source.SendConfiguration.AddressInfo.SendMode

						' EmailMode.ToInfo[]
						With .EmailMode
							.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
						End With

						' FtpServer.User
						' FtpServer.Password
						' FtpServer.Folder
						' FtpServer.Address
						' FtpServer.PortNo
						' FtpServer.IsProxy
						' FtpServer.IsAnonymous
						' FtpServer.IsPassive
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

						' ServerInfo.Host
						' ServerInfo.User
						' ServerInfo.Password
						' ServerInfo.Folder
						With .SmbMode
							.Host = source.SendConfiguration.AddressInfo.SmbMode.Host
							.User = source.SendConfiguration.AddressInfo.SmbMode.User
							.Password = source.SendConfiguration.AddressInfo.SmbMode.Password
							.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
						End With

						' Storage.Name
						' Storage.BoxID
						With .BoxMode
							.Name = source.SendConfiguration.AddressInfo.BoxMode.Name
							.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
						End With

						' FaxGroup3.Address
						With .FaxMode
							.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
						End With

						' ifax.ToInfo
						With .IfaxMode
							.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
						End With

						' SipFax.Address
						With .SipFaxMode
							.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
						End With

						' IpAddressFax.Host
						' IpAddressFax.PortNo
						With .IPAddressFaxMode
							.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
							.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
						End With


						' WebDav.IsSsl
						' WebDav.IsProxy
						' WebDav.User
						' WebDav.Password
						' WebDav.Address
						' WebDav.PortNo
						' WebDav.Folder
						With .WebDavMode
							.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
							.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
							.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
							.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
							.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
							.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
							.User = source.SendConfiguration.AddressInfo.WebDavMode.User
						End With

						' These numbers belong to the AddressInfo block and are copied separately
						' from the entry's own AbbrNo set above.
						.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
						.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
						.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
						.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
						.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
						.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
						.SmimeData = source.SendConfiguration.AddressInfo.SmimeData
					End With
				End With

				' ファクス設定
				' Fax Configuration
				With .FaxConfiguration
					' Networkファクスモード
					' Network fax mode
					.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

					' 共通設定
					' Common setting
					With .FaxCommonMode
						' 機種毎機能
						' Capability for each model
						.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

						' 回線種別
						' Communication line type
						With .CommLine
							.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
							.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
						End With

						' 海外宛て送信
						' Overseas transmission
						.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas

						' ECM禁止
						' Disable ECM
						.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF

						' V.34モデム禁止
						' Disable V.34 modem
						.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

						' 片面/両面取込
						' Simplex/duplex scan
						With .InOutSide
							.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
							.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
						End With

						' 原稿枚数
						' Number of original
						.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal

						' Networkファクス設定時の原稿読取完了通知
						' Network fax original scan end notification
						.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
					End With

					' FAX送信モード
					' Fax transmit mode
					With .FaxSendMode
						' 原稿蓄積機能
						' Quick send mode
						.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend

						' パスワード送信
						' Password send mode
						.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend

						' ポーリング送信
						' Polling send mode
						.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend

						' F-Code設定
						' F-Code setting
						.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode

						' ID送信
						' ID send mode
						.IdSend = source.FaxConfiguration.FaxSendMode.IdSend

						' 自動
						' Auto
						With .Timer
							.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
							With .TimeAccessValue
								.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
								.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
							End With
						End With

						' Password for Confidential transmission to master box
						.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
						.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
					End With

					' iFaxモード
					' iFax mode
					With .IfaxMode
						' 機種毎機能
						' Capability for each model
						With .Capability
							' The iFax capability and resolution values pass through ChengeBoolean
							' into the Is-prefixed properties, while the paper-size and
							' compression flags below are assigned directly.
							.IsIfaxCapability = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
							'機種毎機能-解像度機種別機能
							'Resolution capability
							With .ResolutionCapability
								' 200×100 dpi <Normal>
								.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)

								' 200×200 dpi <Fine>
								.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)

								' 300×300 dpi <Superfine>
								.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)

								' 400×400 dpi <Ultrafine>
								.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)

								' 600×600 dpi <Ultrafine>
								.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)

							End With


							'機種毎機能-用紙サイズ機種別機能
							'Paper Size Capability
							With .PaperCapability

								' B4 LEF
								.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
								' A3 LEF
								.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
								' It is more than A4.
								.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3

							End With


							' 機種毎機能-転送方法機種別機能
							' Compression capability
							With .Compression
								' MH
								.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh

								' MR
								.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr

								' MMR
								.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr

								' JBIG
								.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig

							End With
						End With
					End With
				End With

				' EditFlag
				.EditFlag = GetEditFlag(source.EditFlag)

			End With

			' When a target was passed in, this is the same object the caller supplied.
			Return dest
		End Function

	End Class
End Namespace
