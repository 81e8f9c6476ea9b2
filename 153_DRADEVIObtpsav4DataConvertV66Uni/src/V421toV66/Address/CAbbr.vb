' Converts abbreviated-address records from the 4.2.1 data model into the 6.6 model. It can build
' a fresh collection or overwrite chosen slots of an existing 6.6 collection. CreateCollection and
' MoveCollection both filter source items through IsEnableSendMode and pass each remaining item to
' ConvertItem, which copies fields one by one and maps the edit flag through CCommon.GetEditFlag.
' MoveCollection only reuses destination entries flagged Modified or Deleted, so entries with any
' other flag are left as they are. The Convert overloads take a separate route: no send-mode
' filter, defaults set first, then a reflection-based transfer.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V421toV66.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address

Namespace V421toV66.Address
	Public Class CAbbr
		''' <summary>
		''' Convert list of software version 4.2.1Ss to version 6.6Ss luna
		''' </summary>
		''' <param name="sourceList"></param>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection
			Dim getList As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection

			For Each item As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr In sourceList
				' Items whose send mode IsEnableSendMode rejects are dropped, so the result can be
				' shorter than sourceList; an empty source gives an empty collection.
				If IsEnableSendMode(item) Then
					' Passing Nothing as dest makes ConvertItem build a new 6.6 item instead of
					' filling an existing one.
					getList.Add(ConvertItem(item, Nothing))
				End If
			Next

			Return getList
		End Function

		''' <summary>
		''' Move the converted list of software version 4.2.1s to version 6.6s luna
		''' </summary>
		''' <param name="sourceList"></param>
		''' <param name="destList"></param>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbrCollection, _
											ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection, _
											ByVal intStartIndex As Integer) As Integer
			Dim i As Integer
			Dim intCountOutput As Integer
			' intArray collects the destList indices that may be overwritten; it stays Nothing
			' until the first match and grows by one element per match through ReDim Preserve.
			Dim intArray() As Integer = Nothing
			intCountOutput = 0
			Dim cnt As Integer = 0

			With destList
				' A start index past the last entry skips all work, and the function returns 0.
				If intStartIndex <= .Count - 1 Then
					For i = intStartIndex To .Count - 1
						' Modified and Deleted have empty case bodies, so they fall out of the
						' Select and their index is recorded; any other flag skips the entry.
						Select Case .Item(i).EditFlag
							Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
							Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
							Case Else
								Continue For
						End Select

						ReDim Preserve intArray(intCountOutput)
						intArray(intCountOutput) = i
						intCountOutput += 1
					Next

					' Example: with 5 destination entries, intStartIndex 2 and flags Modified,
					' other, Deleted at indices 2, 3, 4, intArray becomes {2, 4}; if three source
					' items qualify, the first two overwrite slots 2 and 4, the third ends the
					' loop, and 2 is returned.
					If intCountOutput > 0 Then
						' Each source entry flagged ADD, NEW or MODIFY, with a send mode allowed
						' by IsEnableSendMode, takes the next collected slot. Once every slot is
						' filled, the remaining items are not moved.
						For Each item As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr In sourceList
							Select Case item.EditFlag
								Case DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended, _
										DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended, _
										DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
									If IsEnableSendMode(item) Then
										' The slot check comes after the send-mode test, so only
										' qualifying items use up the available slots.
										If cnt >= intCountOutput Then Exit For
										' ConvertItem writes the source AbbrNo into the slot, so
										' the slot's own number is saved here and restored
										' afterwards; the slot keeps its number while taking the
										' source's other data and a newly mapped edit flag.
										Dim strAbbrNo As String = .Item(intArray(cnt)).AbbrNo
										ConvertItem(item, .Item(intArray(cnt)))
										.Item(intArray(cnt)).AbbrNo = strAbbrNo
										cnt += 1
									End If
							End Select
						Next
					End If
				End If
			End With

			' The count returned is the number of slots overwritten, never more than the number of
			' Modified or Deleted entries found from intStartIndex on.
			Return cnt
		End Function

		''' <summary>
		''' Returns False for the Smb, Ftp, WebDav and NotRegistered send modes and True for any
		''' other value, so both collection builders above skip items that use those modes.
		''' </summary>
		Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr) As Boolean
			Dim retSendMode As Boolean = True

			Select Case source.WhatIsMySendMode
				Case DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.SendModeType.Smb, _
					DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
					DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.SendModeType.Ftp, _
					DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.SendModeType.WebDav, _
					DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.SendModeType.NotRegistered
					retSendMode = False
				Case Else
			End Select

			Return retSendMode
		End Function
		''' <summary>
		''' Convert software version 4.2.1Ss to version 6.6Ss luna
		''' </summary>
		''' <param name="source"></param>
		Public Shared Function ConvertItem( _
			ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr, _
			ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr

			' When dest is Nothing a new object is created, and because dest is ByRef the caller's
			' variable receives it as well; otherwise the existing object is filled in place, as
			' MoveCollection relies on.
			If dest Is Nothing Then
				'Create a new unit has been modified version 6.6 Luna
				dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr
			End If

			With dest
				.AbbrNo = source.AbbrNo

				.Name = source.Name
				.SearchKey = source.SearchKey
				.IsWellUse = source.IsWellUse
				.EnableCommunicationSetting = source.EnableCommunicationSetting

				' ReferLicence is always replaced, not copied: only ReferPossibleLevel comes from
				' the source, while UseReferLicence is fixed to "Level" and ReferGroupNo to "0".
				.ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.Parameter.CReferLicence
				.ReferLicence.UseReferLicence = "Level"
				.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
				.ReferLicence.ReferGroupNo = "0"
				'SendConfiguration
				With .SendConfiguration
					.SendGroup = source.SendConfiguration.SendGroup

					'NotificationMode
					With .NotificationMode
						.IsNotification = source.SendConfiguration.NotificationMode.IsNotification
						With .EmailMode
							.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
						End With
					End With

					'EmailInfo
					With .EmailInfo
						.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
						.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
					End With

					.TargetAddressType = source.SendConfiguration.TargetAddressType

					'AddressInfo
					With .AddressInfo
						.SendMode = source.SendConfiguration.AddressInfo.SendMode

						'EmailMode
						With .EmailMode
							.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
						End With

						'FtpServerMode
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

						'SmbMode
						With .SmbMode
							.Host = source.SendConfiguration.AddressInfo.SmbMode.Host
							.User = source.SendConfiguration.AddressInfo.SmbMode.User
							.Password = source.SendConfiguration.AddressInfo.SmbMode.Password
							.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
						End With

						'BoxMode
						With .BoxMode
							.Name = source.SendConfiguration.AddressInfo.BoxMode.Name
							.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
						End With

						'FaxMode
						With .FaxMode
							.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
						End With

						'IfaxMode
						With .IfaxMode
							.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
						End With

						'SipFaxMode
						With .SipFaxMode
							.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
						End With

						'IPAddressFaxMode
						With .IPAddressFaxMode
							.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
							.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
						End With

						'WebDavMode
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

				'FaxConfiguration
				With .FaxConfiguration
					.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

					'FaxCommonMode
					With .FaxCommonMode
						.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

						'CommLine
						With .CommLine
							.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
							.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
						End With

						.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
						.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
						.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
						' ECM may not stay off while the V34 modem is on. Example: a source with
						' IsEcmOFF True and IsV34ModemOFF False yields IsEcmOFF False; when
						' IsV34ModemOFF is True, the ECM value passes through unchanged.
						If .IsV34ModemOFF = False AndAlso .IsEcmOFF = True Then
							.IsEcmOFF = False
						End If

						'InOutSide
						With .InOutSide
							.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
							.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
						End With

						.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
						.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
					End With

					'FaxSendMode
					With .FaxSendMode
						.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
						.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
						.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
						.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
						.IdSend = source.FaxConfiguration.FaxSendMode.IdSend

						'Time
						With .Timer
							.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

							'TimeAccessValue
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
						'Capability
						With .Capability
							.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
							With .ResolutionCapability
								' The 4.2.1 resolution flags are strings; ChengeBoolean turns each
								' one into the Boolean the 6.6 model holds, with an empty value
								' meaning False.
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

				' The 4.2.1 edit flag is translated into the 6.6 enumeration; in MoveCollection
				' this replaces the Modified or Deleted flag the reused slot had before.
				.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V421toV66.Common.CCommon.GetEditFlag(source.EditFlag)

			End With

			Return dest
		End Function

		''' <summary>
		''' VB string equality treats Nothing as equal to String.Empty, so both Nothing and an empty
		''' string return False; other text goes through CBool, which accepts "True", "False" or a
		''' numeric string (zero gives False) and throws InvalidCastException for anything else.
		''' </summary>
		Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			If strParam = String.Empty Then
				Return False
			End If
			Return CBool(strParam)
		End Function

		''' <summary>
		''' Convert list of software version 4.2.1Ss to version 6.6Ss luna
		''' </summary>
		''' <param name="sourceList"></param>
		Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection
			Dim getList As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection

			' Unlike CreateCollection, every source item is converted whatever its send mode, and
			' each one goes through the reflection-based overload below.
			For Each item As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr In sourceList
				getList.Add(Convert(item))
			Next

			Return getList
		End Function


		''' <summary>
		''' Convert software version 4.2.1Ss to version 6.6Ss luna
		''' </summary>
		''' <param name="source"></param>
		Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr
			'Create a new unit has been modified version 6.6 Luna
			Dim getItem As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr
			Dim objGetItem As Object
			'Set the default value for all parameters when creating new
			getItem.SetDefault(True)

			objGetItem = getItem

			' The transfer runs on an object already filled with defaults; getItem and objGetItem
			' refer to the same instance, so changes made to that instance are seen through
			' getItem.
			CTransferByReflection.Transfer(source, objGetItem)

			' EditFlag is set after the transfer, so the item ends with the mapped 6.6 value
			' whatever the transfer wrote to that property.
			getItem.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V421toV66.Common.CCommon.GetEditFlag(source.EditFlag)

			Return getItem
		End Function
	End Class
End Namespace
