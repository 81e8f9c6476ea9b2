' Converts V71 one-touch address entries into V66 ones along two paths. CreateCollection builds a
' fresh V66 list, and MoveCollection writes into reusable slots of an existing one. Both paths
' skip entries that IsEnableSendMode rejects and fill each V66 entry field by field through
' ConvertItem, which maps the edit flag with CCommon.GetEditFlag. The Convert overloads instead
' take every entry, start from SetDefault(True) and copy through CTransferByReflection.Transfer.
' MoveCollection keeps the AbbrNo each overwritten slot already held, while CreateCollection takes
' AbbrNo from the source.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address
Imports DV71 = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address
Imports DV66C = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports DV71C = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common


Namespace V71toV66.Address
''' <summary>
''' Converts address book one-touch entries from the V71 model to the V66 model. Entries whose send
''' mode IsEnableSendMode rejects are never carried over.
''' </summary>
Public Class CAbbr

	''' <summary>
	''' ワンタッチオブジェクトリストを生成する。
	''' </summary>
	''' <param name="sourceList">コピー元オブジェクト</param>
	''' <returns>コピー先オブジェクト</returns>
	Public Shared Function CreateCollection(ByVal sourceList As DV71.CAbbrCollection) As CAbbrCollection
		' The result keeps source order minus rejected entries, and an empty source gives an empty
		' collection; passing Nothing to ConvertItem makes it allocate a new V66 entry for each
		' kept source.
		Dim ret As New CAbbrCollection

		For Each source As DV71.CAbbr In sourceList
			' An entry whose send mode is NotRegistered is dropped, so for three sources where the
			' second is unregistered the result holds two entries and is shorter than the V71
			' list.
			If IsEnableSendMode(source) Then
				ret.Add(ConvertItem(source, Nothing))
			End If
		Next

		Return ret
	End Function


	''' <summary>
	''' ワンタッチオブジェクトリストを統合する.
	''' </summary>
	''' <param name="sourceList">コピー元オブジェクト</param>
	''' <param name="destList">コピー先オブジェクトの参照渡し</param>
	''' <param name="intStartIndex">開始インデックス</param>
	''' <returns>作成、削除、更新を行った数</returns>
	Public Shared Function MoveCollection(ByVal sourceList As DV71.CAbbrCollection, ByRef destList As CAbbrCollection, ByVal intStartIndex As Integer) As Integer
		' increment counts the slots overwritten so far; it is both the position in
		' updateIndexList for the next write and the value returned.
		Dim increment As Integer = 0
		'更新データが存在するかの判定に使う
		Dim updateIndexList() As Integer = Nothing
		' updateIndex counts the collected slots and is the next free position in updateIndexList,
		' which starts as Nothing and grows one element per match.
		Dim updateIndex As Integer = 0

		'更新データ数をリストに抜き出す
		If intStartIndex < destList.Count Then
			' Nothing is scanned unless intStartIndex is below destList.Count; in every other
			' case the function returns 0 and destList is left unchanged.
			For index As Integer = intStartIndex To destList.Count - 1

				' Only slots flagged Deleted or Registered can be reused. Example: with
				' destList.Count 10 and intStartIndex 5, if only items 6 and 8 carry those flags,
				' updateIndexList becomes {6, 8} and updateIndex 2; slots before intStartIndex are
				' never looked at.
				Select Case destList.Item(index).EditFlag
					Case DV66C.CEnumDefine.EEditFlag.Deleted, DV66C.CEnumDefine.EEditFlag.Registered
						'更新作成
						ReDim Preserve updateIndexList(updateIndex)
						updateIndexList(updateIndex) = index
						updateIndex += 1
				End Select
			Next

			' With no reusable slot the source list is not walked at all and 0 is returned.
			If updateIndex > 0 Then
				For Each source As DV71.CAbbr In sourceList
					' Only sources flagged Registered, Appended or Modified are candidates, and
					' they are taken in list order, so the first eligible source fills the lowest
					' collected slot.
					Select Case source.EditFlag
						Case DV71C.CEnumDefine.EEditFlag.Registered, DV71C.CEnumDefine.EEditFlag.Appended, DV71C.CEnumDefine.EEditFlag.Modified
							If IsEnableSendMode(source) Then
								' The array holds exactly updateIndex entries, so eligible sources
								' beyond the collected slots are not moved. Continuing the example,
								' two eligible sources go to slots 6 and 8 and the function
								' returns 2.
								If increment >= updateIndex Then Exit For
								' ConvertItem overwrites AbbrNo with the source's number, so the
								' slot's own AbbrNo is saved here and written back afterwards; the
								' moved entry keeps its place in destList while every other field,
								' EditFlag included, comes from the source.
								Dim strAbbrNo As String = destList(updateIndexList(increment)).AbbrNo
								' The existing V66 object is passed in, so ConvertItem fills it in
								' place instead of allocating a new one.
								ConvertItem(source, destList(updateIndexList(increment)))
								destList(updateIndexList(increment)).AbbrNo = strAbbrNo
								increment += 1
							End If
					End Select
				Next
			End If
		End If
		Return increment
	End Function

	''' <summary>
	''' 有効な宛先種別か判定する
	''' </summary>
	''' <param name="source">判定対象</param>
	''' <returns>有効な宛先種別であれば、True。それ以外、False。</returns>
	Private Shared Function IsEnableSendMode(ByVal source As DV71.CAbbr) As Boolean
		' Only the NotRegistered send mode is rejected; any other value WhatIsMySendMode returns
		' counts as a valid destination type.
		Select Case source.WhatIsMySendMode()
			Case DV71C.CEnumDefine.SendModeType.NotRegistered, DV71C.CEnumDefine.SendModeType.NotRegistered, DV71C.CEnumDefine.SendModeType.NotRegistered
				Return False

			Case Else
				Return True
		End Select
	End Function


	''' <summary>
	''' アイテムを変換する
	''' </summary>
	''' <param name="source">変換元オブジェクト</param>
	''' <param name="dest">変換後オブジェクトの参照</param>
	''' <returns>変換後オブジェクト</returns>
	Public Shared Function ConvertItem(ByVal source As DV71.CAbbr, ByRef dest As DataObjectV66.Device.Address.CAbbr) As DataObjectV66.Device.Address.CAbbr
		' When dest is Nothing a new V66 entry is created and, since dest is ByRef, handed back to
		' the caller as well as returned; otherwise the given entry is overwritten in place and
		' its sub-objects other than ReferLicence are reused.
		If dest Is Nothing Then dest = New DataObjectV66.Device.Address.CAbbr

		With dest
			.AbbrNo = source.AbbrNo
			.Name = source.Name
			.SearchKey = source.SearchKey
			.IsWellUse = source.IsWellUse
			.EnableCommunicationSetting = source.EnableCommunicationSetting
			' ReferLicence is always replaced by a new object: the V71 ReferPossibleLevel is kept,
			' but UseReferLicence is forced to "Level" and ReferGroupNo to "0" whatever the source
			' held.
			.ReferLicence = New DataObjectV66.Device.Address.Parameter.CReferLicence
			.ReferLicence.UseReferLicence = "Level"
			.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
			.ReferLicence.ReferGroupNo = "0"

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
					' SendMode and every per-mode address block are copied regardless of which
					' mode is active, so fields for unused modes carry over unchanged.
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
					.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
					.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
					.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
					.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
					.SmimeData = source.SendConfiguration.AddressInfo.SmimeData
				End With
			End With

			' FaxConfiguration
			With .FaxConfiguration
				With .NetworkFaxMode
					.Model = source.FaxConfiguration.NetworkFaxMode.Model
				End With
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
							' In V71 these resolution flags are strings and in V66 they are
							' Booleans. ChengeBoolean converts each one.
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
			' EditFlag is mapped last through CCommon.GetEditFlag, so Registered, Appended,
			' Modified and Deleted keep their meaning and any other V71 value becomes the V66
			' enum's zero value.
			.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
		End With

		Return dest
	End Function

	''' <summary>
	''' Turns a V71 resolution flag string into a Boolean. An empty string gives False, and so does
	''' Nothing, because VB string comparison treats it as empty. Other text goes through VB's
	''' String-to-Boolean conversion: "True" or "false" in any case and numeric text (nonzero is
	''' True) convert, and anything else throws InvalidCastException.
	''' </summary>
	Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
		If strParam = "" Then
			Return False
		End If
		Return CType(strParam, Boolean)
	End Function

	''' <summary>
	''' Unlike CreateCollection this keeps every source entry, including ones with a NotRegistered
	''' send mode, so order and count match the source.
	''' </summary>
	Public Shared Function Convert(ByVal sourceList As DV71.CAbbrCollection) As CAbbrCollection
		Dim ret As New CAbbrCollection

		For Each source As DV71.CAbbr In sourceList
			ret.Add(Convert(source))
		Next

		Return ret

	End Function


	Public Shared Function Convert(ByVal source As DV71.CAbbr) As DataObjectV66.Device.Address.CAbbr
		Dim ret As New DataObjectV66.Device.Address.CAbbr
		' SetDefault(True) runs first so any property the transfer does not set keeps the value
		' SetDefault gave it, and EditFlag is assigned after the transfer so the mapped value is
		' the one kept.
		ret.SetDefault(True)
		CTransferByReflection.Transfer(source, ret)
		ret.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

		Return ret
	End Function
End Class
End Namespace
