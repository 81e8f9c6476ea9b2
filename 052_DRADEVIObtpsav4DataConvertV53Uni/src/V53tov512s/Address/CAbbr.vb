' Converts abbreviated address entries from the V53 data objects into V5.12 ones. ConvertItem
' copies one entry field by field, sets fixed refer-licence values, adjusts the ECM/V.34 pair,
' turns the resolution strings into Booleans and maps the edit flag. CreateCollection and
' MoveCollection take only entries whose send mode passes IsEnableSendMode. MoveCollection places
' them into free destination slots (Deleted or NotRegistered) and keeps each slot's own number.
' The Convert overloads instead build entries by reflection onto a defaulted object, with no
' send-mode filtering.
Imports SrcAddress = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DestAddress = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DestCommon = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common

Namespace V53tov512s.Address
	''' <summary>
	''' 	短縮宛先をコンバートします。
	''' </summary>
	''' <remarks>
	''' </remarks>
	Public Class CAbbr
		''' <summary>
		''' 	送信可能な短縮宛先のコレクションを作成します。
		''' </summary>
		''' <param name="sourceList">変換元</param>
		''' <returns>変換結果</returns>
		Public Shared Function CreateCollection(ByVal sourceList As SrcAddress.CAbbrCollection) As DestAddress.CAbbrCollection
			' Entries whose send mode is Box or None are dropped, so the result can be shorter
			' than the source and positions are not kept.
			Dim destList As New DestAddress.CAbbrCollection()

			For Each source As SrcAddress.CAbbr In sourceList
				If IsEnableSendMode(source) Then
					destList.Add(ConvertItem(source, Nothing))
				End If
			Next

			Return destList
		End Function

		''' <summary>
		''' 	短縮宛先を変換先の空き位置へ移動します。
		''' </summary>
		''' <param name="sourceList">変換元</param>
		''' <param name="destList">変換先</param>
		''' <param name="intStartIndex">開始位置</param>
		''' <returns>移動件数</returns>
		Public Shared Function MoveCollection(ByVal sourceList As SrcAddress.CAbbrCollection, ByRef destList As DestAddress.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
			' intIndexList holds the indexes of free destination slots, intDelCount their count,
			' and intMoveCount the number of entries placed.
			Dim intCount As Integer
			Dim intDelCount As Integer
			Dim intIndexList() As Integer = Nothing
			intDelCount = 0
			Dim intMoveCount As Integer = 0

			With destList
				' Nothing is moved when intStartIndex is beyond the last position of
				' destList; the result is then 0.
				If intStartIndex < .Count Then
					'空き位置を取得
					For intCount = intStartIndex To .Count - 1
						' A slot counts as free when it is flagged Deleted or NotRegistered, and
						' the array grows by one element per free slot.
						Select Case .Item(intCount).EditFlag
							Case DestCommon.CEnumDefine.EEditFlag.Deleted, DestCommon.CEnumDefine.EEditFlag.NotRegistered
								ReDim Preserve intIndexList(intDelCount)
								intIndexList(intDelCount) = intCount
								intDelCount += 1
						End Select
					Next

					' Without a free slot the source is not read and 0 is returned.
					If intDelCount > 0 Then
						For Each source As SrcAddress.CAbbr In sourceList
							Select Case source.EditFlag
								' Source entries are taken in order when they are Registered,
								' Appended or Modified and their send mode is allowed; Deleted and
								' other flags are skipped. Example: with free slots {2, 4} and
								' sources A (Registered, Fax), B (Deleted), C (Appended, Box), D
								' (Modified, Fax), A goes to slot 2 and D to slot 4, B and C are
								' skipped, and 2 is returned.
								Case SrcCommon.CEnumDefine.EEditFlag.Registered, SrcCommon.CEnumDefine.EEditFlag.Appended, SrcCommon.CEnumDefine.EEditFlag.Modified
									If IsEnableSendMode(source) Then
										' The slot limit is checked only for an entry that would
										' be placed, so skipped entries never end the loop.
										If intMoveCount >= intDelCount Then Exit For
										' ConvertItem overwrites AbbrNo with the source's number.
										' The slot's own number is saved here and put back
										' afterwards, so the destination numbering does not
										' change.
										Dim strAbbrNo As String = .Item(intIndexList(intMoveCount)).AbbrNo
										ConvertItem(source, .Item(intIndexList(intMoveCount)))
										.Item(intIndexList(intMoveCount)).AbbrNo = strAbbrNo
										intMoveCount += 1
									End If
							End Select
						Next
					End If
				End If
			End With

			Return intMoveCount
		End Function

		''' <summary>
		''' 	変換先で使用可能な送信モードか判定します。
		''' </summary>
		''' <param name="source">変換元</param>
		''' <returns>使用可能な場合True</returns>
		Private Shared Function IsEnableSendMode(ByVal source As SrcAddress.CAbbr) As Boolean
			' Only Box and None are refused. Fax, Ifax, SipFax, IPAddressFax, WebDav and every
			' other mode are accepted.
			Select Case source.WhatIsMySendMode()
				Case SrcCommon.CEnumDefine.SendModeType.Box, SrcCommon.CEnumDefine.SendModeType.None, SrcCommon.CEnumDefine.SendModeType.None, SrcCommon.CEnumDefine.SendModeType.None, SrcCommon.CEnumDefine.SendModeType.None
					Return False
				Case SrcCommon.CEnumDefine.SendModeType.Fax, SrcCommon.CEnumDefine.SendModeType.Ifax, SrcCommon.CEnumDefine.SendModeType.SipFax, SrcCommon.CEnumDefine.SendModeType.IPAddressFax, SrcCommon.CEnumDefine.SendModeType.WebDav
					Return True
				Case Else
					Return True
			End Select
		End Function

		''' <summary>
		''' 	短縮宛先をコンバートします。
		''' </summary>
		''' <param name="source">変換元</param>
		''' <param name="dest">変換先</param>
		''' <returns>変換結果</returns>
		Public Shared Function ConvertItem(ByVal source As SrcAddress.CAbbr, ByRef dest As DestAddress.CAbbr) As DestAddress.CAbbr
			' When dest is Nothing, a new entry is made and returned through ByRef. Otherwise the
			' given entry is filled in place, and its nested configuration objects must already
			' exist.
			If dest Is Nothing Then dest = New DestAddress.CAbbr()
			With dest
				.AbbrNo = source.AbbrNo
				.Name = source.Name
				.SearchKey = source.SearchKey
				.IsWellUse = source.IsWellUse
				.EnableCommunicationSetting = source.EnableCommunicationSetting
				' The refer licence is always rebuilt as level-based use, with the source's
				' possible level and group number "0". The source's other licence fields are not
				' used.
				.ReferLicence = New DestAddress.Parameter.CReferLicence()
				.ReferLicence.UseReferLicence = "Level"
				.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
				.ReferLicence.ReferGroupNo = "0"

				'送信設定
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
							.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
							.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
							.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
							.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
							.User = source.SendConfiguration.AddressInfo.WebDavMode.User
						End With
						.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
						.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
						.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
						.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
						.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
						.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
						.SmimeData = source.SendConfiguration.AddressInfo.SmimeData
					End With
				End With

				'ファクス設定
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
						' ECM off is kept only when the V.34 modem is also off. The test reads the
						' values just written to dest, so it must follow both copies. Example:
						' source IsEcmOFF True with IsV34ModemOFF False gives IsEcmOFF False; with
						' both True, both stay True.
						If Not .IsV34ModemOFF AndAlso .IsEcmOFF Then
							.IsEcmOFF = False
						End If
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
								' The source resolutions are strings, and ChengeBoolean turns each
								' one into a Boolean.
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

				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
			End With

			Return dest
		End Function

		''' <summary>
		''' 	文字列をBooleanに変換します。
		''' </summary>
		''' <param name="strParam">変換元</param>
		''' <returns>変換結果</returns>
		Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			' An empty string gives False, and so does Nothing, because VB compares Nothing as
			' equal to "".
			If strParam = "" Then
				Return False
			Else
				' CBool accepts "True" or "False" in any letter case, and numeric text, where
				' non-zero is True. Any other text throws InvalidCastException.
				Return CBool(strParam)
			End If
		End Function

		''' <summary>
		''' 	短縮宛先のコレクションをコンバートします。
		''' </summary>
		''' <param name="sourceList">変換元</param>
		''' <returns>変換結果</returns>
		Public Shared Function Convert(ByVal sourceList As SrcAddress.CAbbrCollection) As DestAddress.CAbbrCollection
			' Unlike CreateCollection, every entry is converted, Box and None included, through
			' the reflection-based overload below.
			Dim destList As New DestAddress.CAbbrCollection()

			For Each source As SrcAddress.CAbbr In sourceList
				destList.Add(Convert(source))
			Next

			Return destList
		End Function

		''' <summary>
		''' 	短縮宛先をコンバートします。
		''' </summary>
		''' <param name="source">変換元</param>
		''' <returns>変換結果</returns>
		Public Shared Function Convert(ByVal source As SrcAddress.CAbbr) As DestAddress.CAbbr
			Dim dest As New DestAddress.CAbbr()
			' Defaults are set before the transfer, so the transfer writes over a defaulted entry
			' rather than a blank one.
			dest.SetDefault(True)
			Dim objDest As Object = dest
			CTransferByReflection.Transfer(source, objDest)
			' The edit flag is set after the transfer, so the result carries the mapped value.
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

			Return dest
		End Function
	End Class
End Namespace
