' Converts V4.01 address book abbreviation entries to V5.3. There are two routes. The
' field-by-field ConvertItem is used by CreateCollection, which drops entries that
' IsEnableSendMode rejects, and by MoveCollection, which overwrites existing destination slots in
' place. The reflection-based Convert pair starts from V5.3 defaults, copies matching members and
' filters nothing. Both routes map the edit flag through CCommon.GetEditFlag.
Namespace V401toV53.Address
Public Class CAbbr

	''' <summary>
	''' Returns a new collection in source order. An empty source gives an empty collection.
	''' </summary>
	Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbrCollection _
							) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection

		Dim returnList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection

		For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbr In sourceList
			If IsEnableSendMode(sourceItem) Then
				' Passing Nothing makes ConvertItem build a fresh V5.3 entry for each kept item.
				returnList.Add(ConvertItem(sourceItem, Nothing))
			End If
		Next

		Return returnList

	End Function

	''' <summary>
	''' Reuses destination slots from intStartIndex onward whose flag is Modified or Deleted. They
	''' are overwritten in index order by source entries that are flagged Appended, Registered or
	''' Modified and that pass IsEnableSendMode. Returns how many slots were overwritten. Example:
	''' dest flags at indexes 2 to 4 are Modified, Registered and Deleted, with start 2, so slots 2
	''' and 4 are collected. With three qualifying source entries, the first two fill slots 2 and 4,
	''' the third is dropped, and 2 is returned.
	''' </summary>
	Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbrCollection _
							, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection _
							, ByVal intStartIndex As Integer
							) As Integer

		' intCheckArray holds the indexes of reusable destination slots and grows one element at a
		' time through ReDim Preserve. intCheckArrayIndex is its length. The array stays Nothing
		' when no slot qualifies, which is why the source loop is guarded by a count above zero.
		Dim intCheckArray As Integer() = Nothing
		Dim intCheckArrayIndex As Integer = 0

		' Counts the slots filled so far and is also the return value.
		Dim intArrayIndex As Integer = 0

		With destList

			' The comparison is strict, so when intStartIndex is beyond the last index, no slot
			' is collected and 0 is returned.
			If (intStartIndex < .Count) Then

				For i As Integer = intStartIndex To (.Count - 1)
					Select Case .Item(i).EditFlag
						Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, _
								DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted

							ReDim Preserve intCheckArray(intCheckArrayIndex)
							intCheckArray(intCheckArrayIndex) = i
							intCheckArrayIndex = intCheckArrayIndex + 1
					End Select
				Next

				If (intCheckArrayIndex > 0) Then

					For Each Item As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbr In sourceList
						Select Case Item.EditFlag

							Case DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, _
									DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered, _
									DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified

								' Once every collected slot is filled, the loop stops and the
								' remaining qualifying source entries are not moved.
								If (IsEnableSendMode(Item)) Then
									If intArrayIndex >= intCheckArrayIndex Then Exit For
									' The slot's own AbbrNo is saved before ConvertItem overwrites
									' it with the source number and is restored afterwards. The
									' slot therefore keeps its number while every other field,
									' including the edit flag, comes from the source.
									Dim strAbbrNo As String = .Item(intCheckArray(intArrayIndex)).AbbrNo
									ConvertItem(Item, .Item(intCheckArray(intArrayIndex)))
									.Item(intCheckArray(intArrayIndex)).AbbrNo = strAbbrNo
									intArrayIndex = intArrayIndex + 1
								End If

						End Select
					Next

				End If

			End If

		End With

		Return intArrayIndex

	End Function

	''' <summary>
	''' Rejects the None and NotRegistered send modes reported by WhatIsMySendMode; any other mode
	''' is accepted.
	''' </summary>
	Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbr) As Boolean
		Select Case source.WhatIsMySendMode()
			Case DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.SendModeType.None, _
				 DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
				 DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.SendModeType.NotRegistered

				Return False
		End Select

		Return True

	End Function

	''' <summary>
	''' Copies the V4.01 entry field by field into dest, creating dest when it is Nothing. Because
	''' dest is ByRef, the caller's variable receives that new object, and the same object is
	''' returned. Nested parts other than ReferLicence, such as SendConfiguration and
	''' FaxConfiguration, are written into whatever objects dest already holds, so they must exist
	''' on dest.
	''' </summary>
	Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbr _
				, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr _
				) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr

		If (dest Is Nothing) Then
			dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr
		End If

		With dest

			.AbbrNo = source.AbbrNo
			.Name = source.Name
			.SearchKey = source.SearchKey
			.IsWellUse = source.IsWellUse
			.EnableCommunicationSetting = source.EnableCommunicationSetting

			' ReferLicence is replaced with a fresh object in which only ReferPossibleLevel comes
			' from the source. UseReferLicence is fixed to "Level" and the group number to "0",
			' whatever the source held.
			.ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter.CReferLicence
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

					.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
					.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

					With .WebDavMode
						.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
						.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
						.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
						.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
						.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
						.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
						.User = source.SendConfiguration.AddressInfo.WebDavMode.User
					End With

					' The S/MIME setting is copied member by member into the existing object,
					' while SmimeData is assigned as a whole.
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
							' The V4.01 resolution flags are strings, so each one goes through
							' ChengeBoolean.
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

			' The edit flag is mapped last, after all data fields.
			.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

		End With

		Return dest

	End Function

	''' <summary>
	''' An empty string gives False instead of reaching CBool, which would throw on it. Other text
	''' goes to CBool, so "True" and "False" convert directly, and text CBool cannot read raises
	''' InvalidCastException.
	''' </summary>
	Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
		If (strParam = "") Then
			Return False
		End If
		Return CBool(strParam)
	End Function

	''' <summary>
	''' Converts every entry through the reflection path. Unlike CreateCollection, it applies no
	''' send-mode filter.
	''' </summary>
	Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection

		Dim returnList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection

		For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbr In sourceList
			returnList.Add(Convert(sourceItem))
		Next

		Return returnList

	End Function

	''' <summary>
	''' SetDefault(True) runs first so that members the reflection copy does not fill keep their
	''' V5.3 defaults. The edit flag is assigned after the transfer so the mapped V5.3 value wins
	''' over anything the transfer wrote.
	''' </summary>
	Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr

		Dim dst As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr

		dst.SetDefault(True)

		Dim objDst As Object = dst
		CTransferByReflection.Transfer(source, objDst)

		dst.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

		Return dst

	End Function

End Class
End Namespace
