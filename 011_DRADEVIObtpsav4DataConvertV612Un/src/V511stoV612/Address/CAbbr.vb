'***********************************************************
' General program abbreviation definition (V511s → V612)
' 2016.02.23
'***********************************************************
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V511stoV612.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common

Namespace V511stoV612.Address

	''' <summary>
	''' Converts address book entries. Entries whose send mode is UserAuth, AccessoryUserAuth or
	''' OpenAPI are dropped by CreateCollection and MoveCollection only; both Convert overloads take
	''' every entry.
	''' </summary>
	Public Class CAbbr

		''' <summary>
		''' Create a CAbbr collection of V612 from a CAbbr collection of V511s. Transfer all of the data in the CAbbr collection of V511s set in the CAbbr collection of V612.
		''' </summary>
		''' <param name="sourceList">Source collection(V511s)</param>
		''' <returns>Collection after conversion with V612</returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(sourceList As DataObjectV511s.Device.Address.CAbbrCollection) As DataObjectV612.Device.Address.CAbbrCollection
			' An empty source gives an empty collection. Skipped entries leave no gap, so the
			' destination can be shorter than the source.
			Dim destList As New DataObjectV612.Device.Address.CAbbrCollection
			For Each srcItem As DataObjectV511s.Device.Address.CAbbr In sourceList
				If IsEnableSendMode(srcItem) = True Then
					destList.Add(ConvertItem(srcItem, Nothing))
				End If
			Next
			Return destList
		End Function

		''' <summary>
		''' Transfers data from the CAbbr collection of V511s selected from intStartIndex index to the CAbbr collection belonging to V612 which is suitable for the sequential order.
		''' </summary>
		''' <param name="sourceList">CAbbr List before conversion for V511s</param>
		''' <param name="destList">CAbbr List after conversion for V612</param>
		''' <param name="intStartIndex">The start number of the CAbbr collection of destList</param>
		''' <returns>Number of items for migration in the CAbbr collection of V612</returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(sourceList As DataObjectV511s.Device.Address.CAbbrCollection, ByRef destList As DataObjectV612.Device.Address.CAbbrCollection, intStartIndex As Integer) As Integer
			Const intNotFound As Integer = 0
			Dim intCnt As Integer
			Dim intListNo() As Integer = Nothing
			Dim intIndex As Integer = 0
			Dim intAddressCount As Integer = 0

			' Nothing is changed and 0 is returned unless intStartIndex is at most
			' destList.Count - 1. For example, with 5 entries, start 4 goes ahead and start 5 does
			' not.
			If intStartIndex <= destList.Count - 1 Then
				For intCnt = intStartIndex To destList.Count - 1
					' Only slots flagged Delete or Overwrite can be reused. Their indexes are
					' collected in ascending order and filled in that order.
					Select Case destList(intCnt).EditFlag
						Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
							'Target for transfer
						Case Else
							Continue For
					End Select
					' The array grows by one element for every free slot found.
					ReDim Preserve intListNo(intIndex)
					intListNo(intIndex) = intCnt
					intIndex += 1
				Next
				If intIndex > intNotFound Then
					' Qualifying source entries beyond the slots found are not moved.
					For Each sorceItem As DataObjectV511s.Device.Address.CAbbr In sourceList
						Select Case sorceItem.EditFlag
							' Only Delete, Update and Write source entries are moved. Other edit
							' flags are ignored and do not use a slot.
							Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered
								If IsEnableSendMode(sorceItem) = True AndAlso intAddressCount < intIndex Then
									' The existing slot object is passed in, so it is overwritten
									' in place rather than replaced.
									Dim strAbbrNo As String = destList(intListNo(intAddressCount)).AbbrNo
									ConvertItem(sorceItem, destList(intListNo(intAddressCount)))
									destList(intListNo(intAddressCount)).AbbrNo = strAbbrNo
									intAddressCount += 1
								End If
						End Select
					Next
				End If
			End If
			' This counts converted entries, not slots found. For example, 4 free slots and 2
			' qualifying entries returns 2.
			Return intAddressCount
		End Function

		''' <summary>
		''' Check the necessity of migration in some CAbbr
		''' </summary>
		''' <param name="source">Target of the check</param>
		''' <returns>Necessity of migration</returns>
		''' <remarks></remarks>
		Private Shared Function IsEnableSendMode(source As DataObjectV511s.Device.Address.CAbbr) As Boolean
			' The three listed modes are refused; every other send mode, including any added later
			' to the enum, is kept.
			Select Case source.WhatIsMySendMode()
				Case DataObjectV511s.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV511s.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV511s.Device.Common.CEnumDefine.SendModeType.NotRegistered
					'No inheritance to the destination(V612)
					Return False
				Case Else
					'Transfer to the destination(V612)
					Return True
			End Select
		End Function

		''' <summary>
		''' Convert all of the data in the CAbbr of V511s to set within the CAbbr of V612. 
		''' </summary>
		''' <param name="source">V511s instance</param>
		''' <param name="dest">V612 instance</param>
		''' <returns>Instance after conversion with V612</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(source As DataObjectV511s.Device.Address.CAbbr, ByRef dest As DataObjectV612.Device.Address.CAbbr) As DataObjectV612.Device.Address.CAbbr
			' A new entry is created only when dest is Nothing; otherwise the given entry's fields
			' are overwritten.
			If dest Is Nothing Then dest = New DataObjectV612.Device.Address.CAbbr
			With dest
				.AbbrNo = source.AbbrNo
				.Name = source.Name
				.SearchKey = source.SearchKey
				.IsWellUse = source.IsWellUse
				.EnableCommunicationSetting = source.EnableCommunicationSetting
				' Any ReferLicence already in dest is discarded. UseReferLicence and ReferGroupNo
				' are always set to these fixed values, and only ReferPossibleLevel comes from the
				' source.
				.ReferLicence = New CReferLicence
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
						'Confirmation of the exclusive control of the colligation item in V34
						If .IsV34ModemOFF AndAlso .IsEcmOFF Then
							' This must follow both assignments above. When ECM and V34 are both
							' switched off in the source, the result is ECM off with V34 left on.
							.IsV34ModemOFF = False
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
								' Empty or Nothing strings become False, so an unset resolution is
								' stored as not supported.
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
				' The edit flag goes through CCommon.GetEditFlag because the V511s and V612
				' EEditFlag enums are different types.
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)
			End With
			Return dest
		End Function

		''' <summary>
		''' For the conversion of boolean, transfer the null string with the false
		''' </summary>
		''' <param name="strParam"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Private Shared Function ChengeBoolean(strParam As String) As Boolean
			' In Visual Basic, = treats Nothing as equal to "", so Nothing also returns False.
			If strParam = "" Then
				Return False
			Else
				' This accepts "True"/"False" in any case and numeric strings, where 0 is False.
				' Any other text throws InvalidCastException.
				Return CType(strParam, Boolean)
			End If
		End Function


		''' <summary>
		''' Create a CAbbr collection in V612 from a CAbbr collection in V511s. Transfer all of the data of the CAbbr collection under V511s to a CAbbr collection suitable for V612.
		''' </summary>
		''' <param name="sourceList">Source collection(V511s)</param>
		''' <returns>Collection after conversion with V612</returns>
		''' <remarks></remarks>
		Public Shared Function Convert(sourceList As DataObjectV511s.Device.Address.CAbbrCollection) As DataObjectV612.Device.Address.CAbbrCollection
			' Unlike CreateCollection, this does no send-mode filtering; every entry is converted
			' in order.
			Dim destList As New DataObjectV612.Device.Address.CAbbrCollection
			For Each srcItem As DataObjectV511s.Device.Address.CAbbr In sourceList
				destList.Add(Convert(srcItem))
			Next
			Return destList
		End Function

		''' <summary>
		''' Convert all of the data in the CAbbr of V511s to set within the CAbbr of V612. 
		''' </summary>
		''' <param name="source">V511s instance</param>
		''' <returns>Instance after conversion with V612</returns>
		''' <remarks></remarks>
		Public Shared Function Convert(source As DataObjectV511s.Device.Address.CAbbr) As DataObjectV612.Device.Address.CAbbr
			'Set the default value
			Dim dest As New DataObjectV612.Device.Address.CAbbr
			' Defaults are set before the transfer so that copied values overwrite them. Members
			' the transfer does not reach keep their defaults.
			dest.SetDefault(True)

			'Convert all items under CAbbr of V612
			CTransferByReflection.Transfer(source, CType(dest, Object))

			'Set in dest without using reflection.
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

			' EditFlag is assigned after the transfer, so the mapped value is the one returned.
			Return dest
		End Function

	End Class

End Namespace
