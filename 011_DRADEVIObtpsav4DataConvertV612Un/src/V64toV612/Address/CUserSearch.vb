' Converts address-book data from the V64 object model to the V612 model: single destination
' entries, group entries and program keys. Each class pairs a list-level function, which builds a
' new V612 collection one source item at a time, with an item-level function that does the
' copying. The item-level functions copy either field by field or by a reflection-based transfer
' over defaults. Every item-level conversion ends by mapping the edit flag through the common
' helper. CAbbr also filters entries by send mode and can write into destination items that
' already exist.
Imports V64 = DRADEVIO.bt.psa.v4.DataObjectV64
Imports V612 = DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V64toV612.Address

	''' <summary>
	''' 宛先情報データ変換処理クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CAbbr

		''' <summary>
		''' No 7  データ変換処理
		''' </summary>
		''' <param name="sourceList">ソースコレクション</param>
		''' <returns>変換後のコレクション</returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As V64.Device.Address.CAbbrCollection) As V612.Device.Address.CAbbrCollection

			' A new destination collection is built, so the source collection is only read.
			Dim destList As New V612.Device.Address.CAbbrCollection

			For Each source As V64.Device.Address.CAbbr In sourceList
				'宛先設定のみコンバートを各行うから除く
				Dim dest As V612.Device.Address.CAbbr = Nothing
				' Entries whose send mode is NotRegistered are skipped, so the result can be
				' shorter than the source. For example, 4 source entries with one unregistered
				' give 3 converted entries.
				If CAbbr.IsEnableSendMode(source) Then
					' dest is Nothing here, so ConvertItem creates a new V612 entry for each kept
					' source item, and entries are added in source order.
					destList.Add(CAbbr.ConvertItem(source, dest))
				End If

			Next

			Return destList

		End Function

		''' <summary>
		''' No 12  カテゴリ範囲移送
		''' </summary>
		''' <param name="sourceList">移送元コレクション</param>
		''' <param name="destList">移送先コレクション</param>
		''' <param name="intStartIndex">移送先開始インデックス</param>
		''' <returns>移送した件数</returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(ByVal sourceList As V64.Device.Address.CAbbrCollection, _
												 ByRef destList As V612.Device.Address.CAbbrCollection, _
												 ByVal intStartIndex As Integer) As Integer

			' i scans destList, intCount counts the target slots collected in intIndex, and j
			' counts the slots that have been filled.
			Dim i, j, intCount As Integer
			Dim intIndex() As Integer = Nothing
			Dim sourceData As V64.Device.Address.CAbbr
			intCount = 0
			j = 0

			With destList
				' With a start index beyond the last index, nothing is collected and 0 is
				' returned.
				If intStartIndex <= .Count - 1 Then
					' Only destination items flagged Appended or Modified become target slots.
					' Items with any other flag are never overwritten.
					For i = intStartIndex To .Count - 1
						Select Case (.Item(i).EditFlag)
							Case V612.Device.Common.CEnumDefine.EEditFlag.Appended _
									, V612.Device.Common.CEnumDefine.EEditFlag.Modified
								' The array grows by one for each match, so intIndex holds exactly
								' intCount indices in ascending order.
								ReDim Preserve intIndex(intCount)
								intIndex(intCount) = i
								intCount += 1
						End Select
					Next i

					' Example: destList has 5 items, intStartIndex is 2, and items 2 to 4 are
					' flagged Appended, Registered and Modified. Then intIndex is {2, 4}. The
					' first two eligible source items go into items 2 and 4, and the function
					' returns 2.
					If intCount > 0 Then
						For Each sourceData In sourceList

							' Registered source items qualify as well as Appended and Modified
							' ones. Items with other flags, or with send mode NotRegistered, are
							' passed over without using up a slot.
							Select Case (sourceData.EditFlag)
								Case V64.Device.Common.CEnumDefine.EEditFlag.Registered _
									, V64.Device.Common.CEnumDefine.EEditFlag.Appended _
									, V64.Device.Common.CEnumDefine.EEditFlag.Modified
									'宛先設定のみコンバートを各行うから除く
									If CAbbr.IsEnableSendMode(sourceData) AndAlso j < intCount Then
										' The existing destination item is passed in, so
										' ConvertItem overwrites its fields instead of creating a
										' new entry. Eligible source items left over once all
										' slots are filled are ignored.
										CAbbr.ConvertItem(sourceData, .Item(intIndex(j)))
										j += 1
									End If
							End Select
						Next
					End If
				End If
			End With

			' The result is the smaller of the number of eligible source items and intCount. Slots
			' beyond j keep their previous contents.
			Return j

		End Function

		''' <summary>
		''' Returns False only when the send mode is NotRegistered; every other mode counts as
		''' enabled. Both CreateCollection and MoveCollection use it to decide which entries to
		''' convert.
		''' </summary>
		Private Shared Function IsEnableSendMode(ByVal source As V64.Device.Address.CAbbr) As Boolean

			Select Case source.WhatIsMySendMode()
				Case V64.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
						V64.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
						V64.Device.Common.CEnumDefine.SendModeType.NotRegistered
					Return False
				Case Else
					Return True
			End Select

		End Function

		''' <summary>
		''' 宛先情報データの変換
		''' </summary>
		''' <param name="source">変換前の宛先情報アイテム</param>
		''' <param name="dest">変換後の宛先情報アイテム</param>
		''' <returns>変換後の宛先情報アイテム</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As V64.Device.Address.CAbbr, _
											ByRef dest As V612.Device.Address.CAbbr) As V612.Device.Address.CAbbr

			' Because dest is ByRef, a Nothing argument is replaced by the new entry in the
			' caller's variable too. An existing object is modified in place, and that same object
			' is returned.
			If dest Is Nothing Then
				dest = New V612.Device.Address.CAbbr()
			End If

			' The nested settings objects of dest are written into directly rather than created
			' here, so they must already exist on dest.
			With dest
				.AbbrNo = source.AbbrNo
				.Name = source.Name
				.SearchKey = source.SearchKey
				.IsWellUse = source.IsWellUse
				.EnableCommunicationSetting = source.EnableCommunicationSetting

				'参照ライセンス追加
				.ReferLicence = New V612.Device.Address.Parameter.CReferLicence()
				' ReferLicence is replaced, not copied. UseReferLicence is fixed to "Level" and
				' ReferGroupNo to "0", and only the level comes from the source. CGroupAbbr, by
				' contrast, copies all three values.
				.ReferLicence.UseReferLicence = "Level"
				.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
				.ReferLicence.ReferGroupNo = "0"

				'Send設定
				With .SendConfiguration
					.SendGroup = source.SendConfiguration.SendGroup

					'Notification
					With .NotificationMode
						.IsNotification = source.SendConfiguration.NotificationMode.IsNotification

						'Notification * EMail
						With .EmailMode
							.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
						End With
					End With

					'メール情報設定
					With .EmailInfo
						.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
						.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
					End With

					.TargetAddressType = source.SendConfiguration.TargetAddressType

					'アドレス情報
					With .AddressInfo
						.SendMode = source.SendConfiguration.AddressInfo.SendMode

						'Information * EMailMode
						With .EmailMode
							.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
						End With

						'Information * FtpServerMode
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

						'Information * SmbMode
						With .SmbMode
							.Host = source.SendConfiguration.AddressInfo.SmbMode.Host
							.User = source.SendConfiguration.AddressInfo.SmbMode.User
							.Password = source.SendConfiguration.AddressInfo.SmbMode.Password
							.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
						End With

						'Information * BoxMode
						With .BoxMode
							.Name = source.SendConfiguration.AddressInfo.BoxMode.Name
							.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
						End With

						'Information * FaxMode
						With .FaxMode
							.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
						End With

						'Information * IfaxMode
						With .IfaxMode
							.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
						End With

						'Information * SipFaxMode
						With .SipFaxMode
							.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
						End With

						'Information * IPAddressFaxMode
						With .IPAddressFaxMode
							.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
							.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
						End With

						'Information * WebDav
						With .WebDavMode
							.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
							.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
							.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
							.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
							.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
							.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
							.User = source.SendConfiguration.AddressInfo.WebDavMode.User
						End With

						.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
						.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

						' v4.21で追加
						'Information * Smime
						.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
						.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
						.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
						.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
						.SmimeData = source.SendConfiguration.AddressInfo.SmimeData
					End With
				End With


				'Fax設定
				With .FaxConfiguration
					'FaxNetwork
					.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

					'Fax Common
					With .FaxCommonMode
						.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

						'Fax Common * CommLine
						With .CommLine
							.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
							.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
						End With

						.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
						.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
						.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

						'Fax Common * InOutSide
						With .InOutSide
							.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
							.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
						End With

						.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
						.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
					End With

					'Fax SendMode
					With .FaxSendMode
						.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
						.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
						.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
						.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
						.IdSend = source.FaxConfiguration.FaxSendMode.IdSend

						'Fax SendMode * Timer
						With .Timer
							.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

							'Fax SendMode * TimeAccessValue
							With .TimeAccessValue
								.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
								.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
							End With
						End With

						.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
						.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
					End With

					'IfaxMode
					With .IfaxMode
						'IfaxMode * Capability
						With .Capability
							.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

							'IfaxMode * Capabilitytity * ResolutionCapability
							With .ResolutionCapability
								' The source holds the resolution capabilities as strings, and
								' ChengeBoolean turns each one into the Boolean the destination
								' expects.
								.IsResol200_100 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
								.IsResol200_200 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
								.IsResol300_300 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
								.IsResol400_400 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
								.IsResol600_600 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
							End With

							'IfaxMode * Capabilitytity * PaperCapability
							With .PaperCapability
								.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
								.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
								.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
							End With

							'IfaxMode * Capabilitytity * Compression
							With .Compression
								.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
								.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
								.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
								.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
							End With
						End With
					End With
				End With

				' The edit flag is mapped by GetEditFlag rather than assigned directly, because
				' the two models declare separate EEditFlag enums.
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
			End With

			Return dest
		End Function


		Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

			' An empty string gives False instead of reaching CBool. CBool accepts "True" or
			' "False" in any case and numeric text, where nonzero is True, so "1" gives True and
			' "0" gives False. Any other text makes CBool throw InvalidCastException.
			If strParam = "" Then
				Return False
			Else
				Return CBool(strParam)
			End If

		End Function


		''' <summary>
		''' Unlike CreateCollection, this does not filter: every source entry, whatever its send
		''' mode, is converted by the reflection-based Convert.
		''' </summary>
		Public Shared Function Convert(ByVal sourceList As V64.Device.Address.CAbbrCollection) As V612.Device.Address.CAbbrCollection

			Dim destList As New V612.Device.Address.CAbbrCollection

			For Each source As V64.Device.Address.CAbbr In sourceList
				destList.Add(CAbbr.Convert(source))
			Next

			Return destList
		End Function

		Public Shared Function Convert(ByVal source As V64.Device.Address.CAbbr) As V612.Device.Address.CAbbr

			Dim dest As New V612.Device.Address.CAbbr
			' Defaults are set first, so properties that the reflection transfer does not fill
			' keep their default values. The transfer then overwrites the matching properties.
			dest.SetDefault(True)
			CTransferByReflection.Transfer(source, CObj(dest))
			' The edit flag is set after the transfer, so the mapped value replaces anything the
			' transfer wrote there.
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
			Return dest
		End Function


	End Class

	''' <summary>
	''' グループ宛先情報データ変換処理クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CGroupAbbr

		Public Shared Function Convert(ByVal sourceList As V64.Device.Address.CGroupAbbrCollection) As V612.Device.Address.CGroupAbbrCollection

			Dim destList As New V612.Device.Address.CGroupAbbrCollection

			For Each source As V64.Device.Address.CGroupAbbr In sourceList
				destList.Add(CGroupAbbr.Convert(source))
			Next

			Return destList
		End Function

		Public Shared Function Convert(ByVal source As V64.Device.Address.CGroupAbbr) As V612.Device.Address.CGroupAbbr

			Dim dest As New V612.Device.Address.CGroupAbbr()
			dest.SetDefault(True)
			dest.GroupAbbrNo = source.GroupAbbrNo
			dest.Name = source.Name
			dest.SendGroup = source.SendGroup
			' A fresh AbbrNoList is filled with each number in source order, so the destination
			' does not share the source list object.
			dest.AbbrNoList = New V612.Device.Address.Parameter.CAbbrNoList()

			For Each strAbbrNo As String In source.AbbrNoList
				dest.AbbrNoList.Add(strAbbrNo)
			Next
			dest.Model = source.Model

			'v4.06で追加
			dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
			' All three licence values are copied unchanged here, unlike CAbbr.ConvertItem, which
			' forces the use mode and group number.
			dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
			dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

			Return dest
		End Function
	End Class

	''' <summary>
	''' Follows the same pattern as CAbbr.Convert: defaults are set, properties are copied by
	''' reflection, and the edit flag is mapped last.
	''' </summary>
	Public Class CProgramKey
		Public Shared Function Convert(ByVal sourceList As V64.Device.Address.CProgramKeyCollection) As V612.Device.Address.CProgramKeyCollection

			Dim destList As New V612.Device.Address.CProgramKeyCollection

			For Each source As V64.Device.Address.CProgramKey In sourceList
				destList.Add(CProgramKey.Convert(source))
			Next

			Return destList
		End Function

		Public Shared Function Convert(ByVal source As V64.Device.Address.CProgramKey) As V612.Device.Address.CProgramKey

			Dim dest As New V612.Device.Address.CProgramKey()
			dest.SetDefault(True)
			CTransferByReflection.Transfer(source, CObj(dest))
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
			Return dest
		End Function
	End Class
End Namespace
