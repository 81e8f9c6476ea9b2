' Converts V65 abbreviated address entries into V72 ones, either by building a fresh V72
' collection or by writing into chosen slots of an existing one. CreateCollection and
' MoveCollection both skip entries whose send mode is NotRegistered, and both rely on ConvertItem,
' which copies each field by hand into the nested V72 objects and maps the edit flag.
' MoveCollection overwrites only destination entries already flagged Appended or Modified, from a
' start index onward, and returns how many it filled. The Convert overloads instead apply V72
' defaults and copy by reflection, converting every entry with no send mode filter.
Option Explicit On
Option Strict On

Namespace V65toV72.Address

Public Class CAbbr

	''' <summary>
	''' Passes Nothing as the destination, so ConvertItem creates a new V72 entry for each accepted
	''' source. Entries in NotRegistered send mode are dropped, so the result can be shorter than
	''' sourceList and is empty when none qualify.
	''' </summary>
	Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV65.Device.Address.CAbbrCollection) As DataObjectV72.Device.Address.CAbbrCollection

		Dim destColl As New DataObjectV72.Device.Address.CAbbrCollection()
		For Each tmpSource As DataObjectV65.Device.Address.CAbbr In sourceList
			If (IsEnableSendMode(tmpSource)) Then
				destColl.Add(ConvertItem(tmpSource, Nothing))

			End If
		Next
		Return destColl

	End Function

	''' <summary>
	''' Reuses existing destination slots instead of adding entries. It first records, in order, the
	''' indices from intStartIndex to the end of destList whose entries are Appended or Modified. It
	''' then pairs those slots one by one with source entries that are Modified, Appended or
	''' Registered and not in NotRegistered send mode. The return value is the number of slots
	''' overwritten, which is 0 when intStartIndex is at or past the end of destList or when no slot
	''' is flagged.
	''' </summary>
	Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV65.Device.Address.CAbbrCollection, ByRef destList As DataObjectV72.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

		Dim intIndexList() As Integer = Nothing
		Dim intCount As Integer = 0
		Dim intAbbrCount As Integer = 0

		' Search Add or Edit item 
		With destList

			If intStartIndex < .Count Then
				' Example: with five destination entries, intStartIndex 2, and entries 2 and 4
				' flagged Appended, intIndexList becomes {2, 4} and intCount becomes 2. If three
				' source entries qualify, the first fills slot 2, the second fills slot 4, the
				' third is left out, and 2 is returned.
				For i As Integer = intStartIndex To (.Count - 1)
					Select Case (.Item(i).EditFlag)
						Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
							' The array grows by one element per match, so its length always
							' equals intCount and intIndexList(intAbbrCount) stays in range below.
							ReDim Preserve intIndexList(intCount)
							intIndexList(intCount) = i
							intCount += 1
					End Select
				Next

				If intCount > 0 Then
					' Move Item to destList 
					For Each sourceItem As DataObjectV65.Device.Address.CAbbr In sourceList
						' Source entries with any other edit flag are passed over without using up
						' a slot.
						Select Case (sourceItem.EditFlag)
							Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered
								If (IsEnableSendMode(sourceItem)) Then
									' Once every slot found above is filled, the remaining accepted
									' source entries are not moved. The slot was just read, so it is
									' not Nothing and ConvertItem fills it in place. Its EditFlag is
									' replaced by the one derived from the source.
									If intAbbrCount >= intCount Then Exit For
									ConvertItem(sourceItem, .Item(intIndexList(intAbbrCount)))
									intAbbrCount += 1
								End If
						End Select
					Next
				End If
			End If

		End With

		Return intAbbrCount
	End Function

	''' <summary>
	''' Returns False only when the source reports the NotRegistered send mode and accepts every
	''' other mode. Both CreateCollection and MoveCollection use it as their filter.
	''' </summary>
	Private Shared Function IsEnableSendMode(ByVal source As DataObjectV65.Device.Address.CAbbr) As Boolean

		Dim compare As DataObjectV65.Device.Common.CEnumDefine.SendModeType = source.WhatIsMySendMode()
		If (compare = DataObjectV65.Device.Common.CEnumDefine.SendModeType.NotRegistered _
		     OrElse compare = DataObjectV65.Device.Common.CEnumDefine.SendModeType.NotRegistered OrElse compare = DataObjectV65.Device.Common.CEnumDefine.SendModeType.NotRegistered) Then
			Return False
		End If
		Return True

	End Function

	''' <summary>
	''' When dest is Nothing, a new V72 entry is created and, because dest is ByRef, also handed
	''' back through the argument; otherwise the given entry is filled in place and returned. Nested
	''' settings such as SendConfiguration and FaxConfiguration are written into the child objects
	''' dest already has, so any V72 field not copied here keeps the value dest held before.
	''' </summary>
	Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV65.Device.Address.CAbbr, ByRef dest As DataObjectV72.Device.Address.CAbbr) As DataObjectV72.Device.Address.CAbbr

		If (dest Is Nothing) Then
			dest = New DataObjectV72.Device.Address.CAbbr
		End If

		With dest
			.AbbrNo = source.AbbrNo
			.Name = source.Name
			.SearchKey = source.SearchKey
			.IsWellUse = source.IsWellUse
			.EnableCommunicationSetting = source.EnableCommunicationSetting

			' ReferLicence is replaced by a new object rather than filled in place. Only the
			' possible level comes from the source; the use mode is fixed to "Level" and the group
			' number to "0", and whatever dest held before is discarded.
			.ReferLicence = New DataObjectV72.Device.Address.Parameter.CReferLicence
			.ReferLicence.UseReferLicence = "Level"
			.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
			.ReferLicence.ReferGroupNo = "0"

			With .SendConfiguration
				.SendGroup = source.SendConfiguration.SendGroup

				With .NotificationMode
					.IsNotification = source.SendConfiguration.NotificationMode.IsNotification
					.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
				End With
				With .EmailInfo
					.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
					.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
				End With
				.TargetAddressType = source.SendConfiguration.TargetAddressType
				With .AddressInfo
					.SendMode = source.SendConfiguration.AddressInfo.SendMode
					.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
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
					.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
					.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
					.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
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
				With .IfaxMode.Capability
					.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
					With .ResolutionCapability
						' V65 holds these resolution flags as strings, and ChengeBoolean turns
						' each one into a Boolean, with an empty string giving False.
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
			' Set after all other fields, so the V72 edit flag always comes from the mapped V65
			' flag, including when MoveCollection overwrites an existing slot.
			.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

		End With

		Return dest

	End Function


	''' <summary>
	''' An empty string gives False; any other text goes through CBool, so text CBool cannot convert
	''' raises an InvalidCastException.
	''' </summary>
	Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

		If strParam = "" Then
			Return False
		End If
		Return CBool(strParam)

	End Function


#Region "[Before OriginalDevice Version]"

	''' <summary>
	''' Converts every source entry with no send mode filter, so the result has the same count and
	''' order as sourceList.
	''' </summary>
	Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV65.Device.Address.CAbbrCollection) As DataObjectV72.Device.Address.CAbbrCollection

		Dim destColl As New DataObjectV72.Device.Address.CAbbrCollection()
		For Each tmpSource As DataObjectV65.Device.Address.CAbbr In sourceList
			destColl.Add(Convert(tmpSource))
		Next
		Return destColl

	End Function

	Public Overloads Shared Function Convert(ByVal source As DataObjectV65.Device.Address.CAbbr) As DataObjectV72.Device.Address.CAbbr

		''Default
		Dim ret As New DataObjectV72.Device.Address.CAbbr
		' Defaults are applied before the reflective copy, so any V72 property the transfer does
		' not set keeps its default value.
		ret.SetDefault(True)

		''Conbvert
		CTransferByReflection.Transfer(source, CObj(ret))

		' Assigned after the transfer, so the mapped flag overrides any value the reflective copy
		' may have put in EditFlag.
		ret.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

		Return ret

	End Function

#End Region

End Class
End Namespace
