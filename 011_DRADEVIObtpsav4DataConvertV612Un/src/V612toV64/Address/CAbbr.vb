' Converts V612 abbreviated address entries into V64 objects along two paths. CreateCollection and
' MoveCollection drop entries whose send mode is NotRegistered and copy fields one by one through
' ConvertItem. CreateCollection builds new items, while MoveCollection writes into existing
' Registered slots of a V64 collection. The Convert overloads instead convert every entry by
' resetting a new V64 item to defaults and transferring members by reflection. On both paths the
' edit flag goes through Common.CCommon.GetEditFlag instead of a direct copy.
Namespace V612toV64.Address
	Public Class CAbbr


#Region " Collection Convert Method "
		''' <summary>
		''' コレクションを新しいバージョンに変換する
		''' </summary>
		''' <param name="sourceList">変換元コレクション</param>
		''' <returns>変換後コレクション</returns>
		Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV612.Device.Address.CAbbrCollection) As DataObjectV64.Device.Address.CAbbrCollection

			' An empty source gives an empty collection, and filtered-out entries make the result
			' shorter than the source.
			Dim destList = New DataObjectV64.Device.Address.CAbbrCollection

			For Each source As DataObjectV612.Device.Address.CAbbr In sourceList

				If IsEnableSendMode(source) Then
					' Passing Nothing makes ConvertItem allocate a fresh V64 item and return it.
					destList.Add(ConvertItem(source, Nothing))
				End If

			Next

			Return destList

		End Function


		''' <summary>
		''' コレクションを新しいバージョンに置き換える
		''' </summary>
		''' <param name="sourceList">変換元コレクション</param>
		''' <param name="destList">変換後コレクション</param>
		''' <param name="intStartIndex">置き換え開始インデックス</param>
		''' <returns>置き換えた数</returns>
		Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV612.Device.Address.CAbbrCollection, _
														ByRef destList As DataObjectV64.Device.Address.CAbbrCollection, _
														ByVal intStartIndex As Integer) As Integer

			' intArrIndex collects the destination indexes that may be overwritten, intIndex
			' counts them, and intCount counts the source items actually written.
			Dim i As Integer
			Dim intIndex As Integer = 0
			Dim intArrIndex() As Integer = Nothing
			Dim intCount As Integer = 0

			' Slots are scanned only when intStartIndex is at most the last index. For example,
			' with 5 slots and a start of 2, slots 2 to 4 are checked.
			If intStartIndex <= destList.Count - 1 Then

				For i = intStartIndex To destList.Count - 1

					' Only slots whose EditFlag is Registered are recorded as targets; all other
					' slots are left untouched.
					Select Case destList(i).EditFlag
						Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered
							' The array grows by one element for each matching slot, so its length
							' always equals intIndex.
							ReDim Preserve intArrIndex(intIndex)
							intArrIndex(intIndex) = i
							intIndex += 1
					End Select

				Next i
				' With no target slots the source is never read and the method returns 0.
				If intIndex > 0 Then

					For Each source As DataObjectV612.Device.Address.CAbbr In sourceList

						' Source entries flagged Registered, Modified or Deleted are candidates;
						' entries with any other flag are skipped.
						Select Case source.EditFlag
							Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted

								' Candidates fill target slots in order until the slots run out.
								' For example, with targets at 1 and 3 and three qualifying
								' sources, the first goes to slot 1, the second to slot 3, the
								' third is dropped, and 2 is returned.
								If IsEnableSendMode(source) AndAlso intCount < intIndex Then
									' The slot already holds an object, so ConvertItem writes into
									' it rather than creating a new one.
									ConvertItem(source, destList(intArrIndex(intCount)))
									intCount += 1
								End If
						End Select

					Next

				End If

			End If

			' The result never exceeds the number of Registered slots found from intStartIndex
			' onward.
			Return intCount

		End Function
#End Region


		''' <summary>
		''' 送信可能範囲（グループ送信）にChangeされているか？
		''' </summary>
		Private Shared Function IsEnableSendMode(ByVal source As DataObjectV612.Device.Address.CAbbr) As Boolean

			''=== 送信可能範囲が「FAX送信・E-mail送信・フォルダー送信・フォルダー保存」 にChangeされている場合
			Select Case source.WhatIsMySendMode()
				' Only the NotRegistered send mode rejects an entry, and every other mode returns
				' True.
				Case DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered
					Return False

			End Select

			Return True

		End Function


		''' <summary>
		''' アイテムを新しいバージョンに置き換える
		''' </summary>
		''' <param name="source">変換元アイテム</param>
		''' <param name="dest">変換後アイテム</param>
		''' <returns>変換後アイテム</returns>
		Public Shared Function ConvertItem(ByVal source As DataObjectV612.Device.Address.CAbbr, _
										   ByRef dest As DataObjectV64.Device.Address.CAbbr) As DataObjectV64.Device.Address.CAbbr

			''' === 初期化 ===
			If dest Is Nothing Then dest = New DataObjectV64.Device.Address.CAbbr

			''' === コピー ===
			With dest
				' Top-level fields are copied straight over, overwriting whatever dest already
				' held.
				.AbbrNo = source.AbbrNo
				.Name = source.Name
				.SearchKey = source.SearchKey
				.IsWellUse = source.IsWellUse
				.EnableCommunicationSetting = source.EnableCommunicationSetting

				' ReferLicence is always replaced by a new object. Its usage is fixed to "Level"
				' and its group number to "0", and only ReferPossibleLevel comes from the source.
				.ReferLicence = New DataObjectV64.Device.Address.Parameter.CReferLicence
				.ReferLicence.UseReferLicence = "Level"
				.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
				.ReferLicence.ReferGroupNo = "0"

				' Unlike ReferLicence, these nested objects are reused as found on dest, so they
				' must be non-Nothing there for the assignments to succeed.
				With .SendConfiguration
					.SendGroup = source.SendConfiguration.SendGroup
					With .NotificationMode
						.IsNotification = source.SendConfiguration.NotificationMode.IsNotification
						With .EmailMode
							.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
						End With
					End With
					With .EmailInfo
						.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
						.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
					End With
					.TargetAddressType = source.SendConfiguration.TargetAddressType
					With .AddressInfo
						.SendMode = source.SendConfiguration.AddressInfo.SendMode
						With .EmailMode
							.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
						End With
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
						With .SmbMode
							.Host = source.SendConfiguration.AddressInfo.SmbMode.Host
							.User = source.SendConfiguration.AddressInfo.SmbMode.User
							.Password = source.SendConfiguration.AddressInfo.SmbMode.Password
							.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
						End With
						With .BoxMode
							.Name = source.SendConfiguration.AddressInfo.BoxMode.Name
							.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
						End With
						With .FaxMode
							.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
						End With
						With .IfaxMode
							.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
						End With
						With .SipFaxMode
							.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
						End With
						With .IPAddressFaxMode
							.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
							.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
						End With
						With .WebDavMode
							.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
							.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
							.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
							.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
							.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
							.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
							.User = source.SendConfiguration.AddressInfo.WebDavMode.User
						End With
						' The address-level AbbrNo and GroupAbbrNo are copied separately from the
						' entry-level AbbrNo set above.
						.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
						.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
						' S/MIME settings are copied field by field, while SmimeData below is
						' assigned as a whole value.
						.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
						.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
						.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
						.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
						.SmimeData = source.SendConfiguration.AddressInfo.SmimeData
					End With
				End With

				' The fax settings are copied member by member in the same nested way as the send
				' configuration.
				With .FaxConfiguration
					.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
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
					With .FaxSendMode
						.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
						.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
						.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
						.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
						.IdSend = source.FaxConfiguration.FaxSendMode.IdSend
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
					With .IfaxMode
						With .Capability
							.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
							With .ResolutionCapability
								' The source holds resolution flags as strings, and ChengeBoolean
								' maps them to Boolean, with an empty string giving False.
								.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
								.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
								.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
								.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
								.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
							End With
							With .PaperCapability
								.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
								.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
								.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
							End With
							With .Compression
								.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
								.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
								.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
								.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
							End With
						End With
					End With
				End With

				' The edit flag is mapped rather than copied because the V612 and V64 enums are
				' separate types.
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
			End With

			' The same object is set in dest and returned, so a caller can use either one.
			Return dest

		End Function


		''' <summary>
		''' 文字列をBooleanに変換する（空文字はFalse）
		''' </summary>
		Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

			' In Visual Basic, a Nothing string also compares equal to "", so both cases return
			' False here.
			If strParam = "" Then
				Return False
			End If

			' CBool accepts "True" or "False" in any case, or a numeric string where zero means
			' False. Any other text throws an InvalidCastException.
			Return CBool(strParam)

		End Function


		''' <summary>
		''' コレクションを新しいバージョンに変換する
		''' </summary>
		''' <param name="sourceList">変換元コレクション</param>
		''' <returns>変換後コレクション</returns>
		Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV612.Device.Address.CAbbrCollection) As DataObjectV64.Device.Address.CAbbrCollection

			' Unlike CreateCollection, this path applies no send-mode filter, so every source item
			' yields one output item in the same order.
			Dim destList As New DataObjectV64.Device.Address.CAbbrCollection

			For Each source As DataObjectV612.Device.Address.CAbbr In sourceList
				destList.Add(Convert(source))
			Next

			Return destList

		End Function


		''' <summary>
		''' アイテムを新しいバージョンに変換する
		''' </summary>
		''' <param name="source">変換元アイテム</param>
		''' <returns>変換後アイテム</returns>
		Public Overloads Shared Function Convert(ByVal source As DataObjectV612.Device.Address.CAbbr) As DataObjectV64.Device.Address.CAbbr

			' SetDefault(True) runs first so that members the transfer does not fill keep their
			' V64 defaults.
			Dim dest As New DataObjectV64.Device.Address.CAbbr

			''' === 初期化===
			dest.SetDefault(True)

			''' ===コピー===
			Dim objTarget As Object = dest
			' The reflection transfer copies the source's member values onto the new V64 item.
			CTransferByReflection.Transfer(source, objTarget)

			' Setting EditFlag after the transfer ensures the mapped value wins over anything the
			' transfer copied.
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

			Return dest
		End Function

	End Class

End Namespace
