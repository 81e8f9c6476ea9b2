' Converts V71 address-book abbreviated entries into the V61 format. CreateCollection and
' MoveCollection both filter through IsEnableSendMode, dropping entries whose send mode is
' NotRegistered, and both call ConvertItem. ConvertItem copies send, fax and I-fax settings field
' by field and resets reference licensing to level mode. MoveCollection differs by reusing deleted
' slots in an existing V61 list while keeping each slot's own number. The two Convert overloads
' form a separate path that converts every entry without filtering, using a reflection transfer
' onto a defaulted object.
Imports system.Collections.Generic

Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV61.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV61.Device.Common

Namespace V71toV61.Address

Public Class CAbbr

	''' <summary>
	''' CAbbrコレクション変換処理(全件リスト変換)
	''' </summary>
	''' <param name="sourceList">変換元リスト</param>
	''' <returns>変換後リスト</returns>
	''' <remarks></remarks>
	Public Shared Function CreateCollection(sourceList As DataObjectV71.Device.Address.CAbbrCollection) As DataObjectV61.Device.Address.CAbbrCollection

		Dim destList As New DataObjectV61.Device.Address.CAbbrCollection

		For Each source As DataObjectV71.Device.Address.CAbbr In sourceList
			'送信モードではなくなったアドレスはコレクションから取り除く
			If IsEnableSendMode(source) Then
				' Entries with no send mode are dropped, so the result can be shorter than the
				' source and positions do not line up with it.
				destList.Add(ConvertItem(source, Nothing))
			End If
		Next source

		Return destList

	End Function

	''' <summary>
	''' CAbbrコレクション移送処理(更新リストの単純移送)
	''' </summary>
	''' <param name="sourceList">変換元リスト</param>
	''' <param name="destList">更新リスト</param>
	''' <param name="intStartIndex">リスト先頭インデックスNo</param>
	''' <returns>リスト件数</returns>
	''' <remarks></remarks>
	Public Shared Function MoveCollection(sourceList As DataObjectV71.Device.Address.CAbbrCollection, ByRef destList As DataObjectV61.Device.Address.CAbbrCollection, intStartIndex As Integer) As Integer

		' intIndexOrig walks destList from intStartIndex to its end.
		Dim intIndexOrig As Integer
		Dim intCount As Integer = 0
		' intArr holds the destList indexes of reusable slots, and intCount is its length.
		Dim intArr() As Integer = Nothing
		Dim intIndexSource As Integer = 0

		' Nothing is moved and 0 is returned when intStartIndex is past the last index.
		If intStartIndex < destList.Count Then
			For intIndexOrig = intStartIndex To destList.Count - 1
				'対象はDestにあって、SourceにないAddress(元となったAddressが削除された)。
				'またはお気にいり一覧で、かつ送信モードでなくなったAddressがあった場合。
				Select Case destList(intIndexOrig).EditFlag
					' Only entries from intStartIndex onward flagged Deleted become reusable
					' slots, recorded in ascending index order.
					Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted,
						DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted
						ReDim Preserve intArr(intCount)
						intArr(intCount) = intIndexOrig
						intCount = intCount + 1
				End Select
			Next
			If intCount > 0 Then
				For Each source As DataObjectV71.Device.Address.CAbbr In sourceList
					Select Case source.EditFlag
						' Source entries flagged Appended or Modified that still have a send mode
						' fill the slots in source order. Any other entry uses no slot.
						Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended,
								DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified,
								DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
							If IsEnableSendMode(source) Then
								'【VISDMパラ対策】
								'動的配列のインデックスに+1を加算し、
								'配列の要素を作成する場合、VISDMのコードチェックでエラーになる
								'一時データに格納してから、配列に格納するようにする
								If intIndexSource >= intCount Then Exit For
								' Example: with slots {3, 7} and three qualifying source entries,
								' the first two rewrite positions 3 and 7, and the third reaches
								' the slot limit and ends the loop, so 2 is returned.
								Dim item As DataObjectV61.Device.Address.CAbbr = destList(intArr(intIndexSource))
								' The slot's own AbbrNo is saved because ConvertItem overwrites it
								' with the source's number. Restoring it afterwards keeps the
								' entry at its existing number.
								Dim strAbbrNo As String = item.AbbrNo
								ConvertItem(source, item)
								item.AbbrNo = strAbbrNo
								' Writes the updated item back to the same index it was read from.
								destList(intArr(intIndexSource)) = item
								intIndexSource = intIndexSource + 1
							End If
					End Select
				Next
			End If
		End If
		' Returns the number of slots filled. This is 0 when no Deleted slot exists or no source
		' entry qualifies.
		Return intIndexSource

	End Function

	''' <summary>
	''' 送信モードであるか否か
	''' </summary>
	''' <returns>送信モードであればTrue</returns>
	Private Shared Function IsEnableSendMode(ByVal source As DataObjectV71.Device.Address.CAbbr) As Boolean

		' Only NotRegistered counts as having no send mode; every other value returns True.
		Select Case source.WhatIsMySendMode
			Case DataObjectV71.Device.Common.CEnumDefine.SendModeType.NotRegistered,
					DataObjectV71.Device.Common.CEnumDefine.SendModeType.NotRegistered,
					DataObjectV71.Device.Common.CEnumDefine.SendModeType.NotRegistered
				Return False

			Case Else
				Return True
		End Select

	End Function

	''' <summary>
	''' アイテム変換処理
	''' </summary>
	''' <param name="source">変換元</param>
	''' <param name="dest">変換先(項目を追加する場合)</param>
	''' <returns></returns>
	Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.Address.CAbbr, ByRef dest As DataObjectV61.Device.Address.CAbbr) As DataObjectV61.Device.Address.CAbbr

		' Creates a new entry when none is given. Otherwise the given entry is updated in place,
		' and through ByRef the caller's variable refers to the same object.
		If dest Is Nothing Then
			dest = New DataObjectV61.Device.Address.CAbbr()
		End If

		With dest
			.AbbrNo = source.AbbrNo
			.Name = source.Name
			.SearchKey = source.SearchKey
			.IsWellUse = source.IsWellUse
			.EnableCommunicationSetting = source.EnableCommunicationSetting

			' Reference licensing is rebuilt rather than copied. The mode is fixed to "Level" and
			' the group number to "0"; only the permitted level comes from the source.
			.ReferLicence = New DataObjectV61.Device.Address.Parameter.CReferLicence
			.ReferLicence.UseReferLicence = "Level"
			.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
			.ReferLicence.ReferGroupNo = "0"

			' Settings for every destination kind (mail, FTP, SMB, box, fax, I-fax, SIP fax,
			' IP-address fax and WebDAV) are copied whichever send mode is active.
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
					.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
					.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
					' The S/MIME values are written into the target's existing S/MIME sub-object.
					.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
					.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
					.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
					.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
					.SmimeData = source.SendConfiguration.AddressInfo.SmimeData
				End With
			End With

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
							' The V71 resolution flags are strings while the V61 ones are
							' Booleans, so each value passes through ChengeBoolean.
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

			'編集区分変換
			.EditFlag = CCommon.GetEditFlag(source.EditFlag)
		End With

		Return dest
	End Function

	''' <summary>
	''' 文字列を論理値に変換します。
	''' </summary>
	''' <param name="strParam"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Private Shared Function ChengeBoolean(strParam As String) As Boolean
		' An empty string compares equal to "" and yields False; in Visual Basic, Nothing also
		' compares equal to "". Any other value goes to CBool, which accepts "True"/"False" text
		' or numbers (nonzero means True) and throws InvalidCastException for anything else.
		If strParam = "" Then
			Return False
		End If

		Return CBool(strParam)

	End Function

	''' <summary>
	''' CAbbrコレクション変換処理
	''' </summary>
	''' <param name="sourceList">変換元</param>
	''' <returns></returns>
	Public Shared Function Convert(sourceList As DataObjectV71.Device.Address.CAbbrCollection) As DataObjectV61.Device.Address.CAbbrCollection
		' Unlike CreateCollection, this converts every entry, including those with no send mode,
		' so source order and count are kept.
		Dim dest As New DataObjectV61.Device.Address.CAbbrCollection()

		For Each item As DataObjectV71.Device.Address.CAbbr In sourceList
			dest.Add(Convert(item))
		Next

		Return dest
	End Function

	''' <summary>
	''' CAbbr変換処理
	''' </summary>
	''' <param name="source">変換元</param>
	''' <returns></returns>
	Public Shared Function Convert(source As DataObjectV71.Device.Address.CAbbr) As DataObjectV61.Device.Address.CAbbr
		Dim dest As New DataObjectV61.Device.Address.CAbbr()
		' Defaults are set before the reflection transfer, so any member the transfer does not
		' write keeps its default value.
		dest.SetDefault(True)

		'リフレクションデータ移送
		Dim obj As Object = dest
		' Members are copied by reflection from the V71 object into the V61 one. The edit flag is
		' then set explicitly through CCommon.GetEditFlag, because the two EEditFlag enums are
		' separate types.
		CTransferByReflection.Transfer(source, obj)

		'編集区分変換
		dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

		Return dest
	End Function

End Class

End Namespace
