' Converts address abbreviation entries from the V613 model into the V31 model. CreateCollection
' and MoveCollection pass only entries with a registered send mode, as judged by IsEnableSendMode,
' to ConvertItem. ConvertItem copies the send, fax and i-fax settings field by field and uses
' ChengeBoolean for the resolution flags. MoveCollection reuses slots of an existing V31 list and
' keeps each slot's own AbbrNo, while CreateCollection builds a new list. The two Convert
' overloads take a different path: they convert every entry, with no send-mode filter, through
' CTransferByReflection.Transfer onto a defaulted object.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV31.Common

Namespace V613toV31.Address
	''' <summary>
	''' Address Abbr Conversion
	''' </summary>
	Public Class CAbbr
		''' <summary>
		''' Address Abbr Conversion Method
		''' </summary>
		Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbrCollection) _
		 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection

			Dim destList As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection


			'Item Check
			For Each disItem As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbr In sourceList
				' Entries whose send mode is NotRegistered are dropped, so the result can hold
				' fewer entries than sourceList. Each kept entry becomes a new V31 object because
				' ConvertItem gets Nothing.
				If IsEnableSendMode(disItem) Then
					destList.Add(ConvertItem(disItem, Nothing))
				End If
			Next

			Return destList

		End Function

		''' <summary>
		''' Address Abbr Conversion Method
		''' </summary>
		''' <param name="sourceList">oldData</param>
		''' <param name="destList">newData</param>
		''' <returns>success count</returns>
		Shared Function MoveCollection(
			ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbrCollection _
			, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection _
			, ByVal intStartIndex As Integer _
		) As Integer

			' Overwrites existing destList entries instead of adding new ones. The slots are the
			' indexes from intStartIndex on whose EditFlag is Delete or Update. Returns how many
			' slots were overwritten. When intStartIndex is past the last index of destList,
			' nothing changes and 0 is returned.
			Dim deleteOrEidtOldEntities As Integer() = Nothing   'all delete or update old Entities index
			Dim deleteOrEidtOldEntitiesCount As Integer = 0      'all delete or update old Entities index count
			Dim successCount As Integer = 0

			'## find
			If intStartIndex <= (destList.Count - 1) Then

				For index = intStartIndex To destList.Count - 1
					Select Case destList(index).EditFlag
						Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted _
						   , DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
							' The index array grows by one element per matching slot, so it holds
							' deleteOrEidtOldEntitiesCount indexes in ascending order. It stays
							' Nothing when no slot matches.
							ReDim Preserve deleteOrEidtOldEntities(deleteOrEidtOldEntitiesCount)
							deleteOrEidtOldEntities(deleteOrEidtOldEntitiesCount) = index
							deleteOrEidtOldEntitiesCount += 1
						Case Else
					End Select
				Next

				''## replace
				If deleteOrEidtOldEntitiesCount > 0 Then
					For Each disItem As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbr In sourceList

						'## Delete/Update/Create of Old Item
						Select Case disItem.EditFlag

							' A source entry takes a slot only when its flag is Registered,
							' Deleted or Appended and its send mode is registered; an entry
							' failing either test uses no slot. Example: slots are {3, 7}, and the
							' source entries are A (Registered, sending), B (Registered,
							' NotRegistered send mode), C (Deleted, sending) and D (Registered,
							' sending). A fills slot 3, B is skipped, C fills slot 7, D reaches
							' the Exit For, and 2 is returned.
							Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered _
							   , DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted _
							   , DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended                 '@@@ not use EEditFlag.Appended, Extracter to make only data of EEditFlag.none

								' ##Delete/Update and enable send mode, to be replaced with the old one
								If IsEnableSendMode(disItem) Then
									If successCount >= deleteOrEidtOldEntitiesCount Then Exit For
									' ConvertItem writes source.AbbrNo into the slot, so the
									' slot's own AbbrNo is saved first and written back
									' afterwards. The slot keeps its number, and only its contents
									' and EditFlag change.
									Dim strAbbrNo As String = destList(deleteOrEidtOldEntities(successCount)).AbbrNo
									ConvertItem(disItem, destList(deleteOrEidtOldEntities(successCount)))
									destList(deleteOrEidtOldEntities(successCount)).AbbrNo = strAbbrNo
									successCount += 1
								End If

						End Select
					Next
				End If

			End If

			Return successCount

		End Function


		''' <summary>
		''' whether abbr is enable send mode
		''' </summary>
		''' <param name="source">source item</param>
		''' <returns>result</returns>
		Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbr) As Boolean


			' Returns False only for SendModeType.NotRegistered and True for every other send
			' mode. An entry with no registered send mode is therefore never converted by
			' CreateCollection or MoveCollection.
			Select Case source.WhatIsMySendMode

				Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.SendModeType.NotRegistered _
					 , DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.SendModeType.NotRegistered _
					 , DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.SendModeType.NotRegistered
					Return False

				Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.SendModeType.NotRegistered
					Return False

				Case Else
					Return True

			End Select


		End Function


		''' <summary>
		''' Address Abbr Conversion Method
		''' </summary>
		Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbr _
			, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr) _
		 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr

			' Fills dest in place and returns it, creating a new V31 entry when dest is Nothing;
			' the ByRef parameter also hands that new object back to the caller. Members not
			' assigned below keep whatever dest already held, which matters when MoveCollection
			' reuses a slot.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr
			End If
			With dest

				'Abbr Common Information
				.AbbrNo = source.AbbrNo
				.Name = source.Name
				.SearchKey = source.SearchKey
				.IsWellUse = source.IsWellUse

				'XD-0453 : Add EnableCommunicationSetting property
				.EnableCommunicationSetting = source.EnableCommunicationSetting

				'Abbr Refer Information (V6)
				.ReferLicence = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.Parameter.CReferLicence
				' ReferLicence is replaced by a new object on each call, so only
				' ReferPossibleLevel comes from the source. The usage and the group number are set
				' the same way whatever the V613 values are.
				.ReferLicence.UseReferLicence = "Level" 'Fix Value
				.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
				.ReferLicence.ReferGroupNo = "0" 'Fix Value

				'Send Information
				With .SendConfiguration

					'Send Group
					.SendGroup = source.SendConfiguration.SendGroup

					'Notification Mode
					With .NotificationMode

						.IsNotification = source.SendConfiguration.NotificationMode.IsNotification

						'Email Mode
						With .EmailMode

							.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo

						End With

					End With

					'EmailInfo
					With .EmailInfo

						.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
						.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo

					End With

					'Target Address Type
					.TargetAddressType = source.SendConfiguration.TargetAddressType

					'Address Abbreviation Information
					With .AddressInfo

						' Send Mode
						.SendMode = source.SendConfiguration.AddressInfo.SendMode

						'Email Mode
						With .EmailMode
							.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
						End With

						'Ftp Mode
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

						'Smb Mode
						With .SmbMode
							.Host = source.SendConfiguration.AddressInfo.SmbMode.Host
							.User = source.SendConfiguration.AddressInfo.SmbMode.User
							.Password = source.SendConfiguration.AddressInfo.SmbMode.Password
							.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
						End With

						'Box Mode
						With .BoxMode
							.Name = source.SendConfiguration.AddressInfo.BoxMode.Name
							.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
						End With

						'Fax Mode
						With .FaxMode
							.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
						End With

						'Ifax Mode
						With .IfaxMode
							.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
						End With

						'Sip Fax Mode
						With .SipFaxMode
							.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
						End With

						'IP FAX Mode
						With .IPAddressFaxMode
							.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
							.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
						End With

						.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
						.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

						.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
						.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
						.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
						.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData


					End With

				End With

				'Fax Configuration
				With .FaxConfiguration
					'Fax Model
					.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

					'FaxCommonMode
					With .FaxCommonMode
						.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

						'Comm Line
						With .CommLine

							.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
							.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line

							' Line is first copied as is. When it equals "Line3" or "Line4", this
							' double-negated condition is True and the CommLine member of this
							' CommLine object is set to "None"; otherwise that member is left
							' untouched. Example: Line "Line3" gives CommLine "None", while Line
							' "Line1" leaves it as it was.
							If ((Not source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3")) AndAlso (Not source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4"))) = False Then
								.CommLine = "None"

							End If

						End With

						.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
						.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
						.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

						'InOutSide
						With .InOutSide

							.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
							.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side

						End With

						.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
						.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

					End With

					'Fax Send Mode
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

					'Ifax Mode
					With .IfaxMode

						'Capability
						With .Capability

							.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

							'Resolution Capability
							With .ResolutionCapability

								' The V613 resolution values are strings, and ChengeBoolean
								' converts each one so that an empty value maps to False instead
								' of reaching CBool.
								.IsResol200_100 = ChengeBoolean( _
									source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)

								.IsResol200_200 = ChengeBoolean( _
									source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)

								.IsResol300_300 = ChengeBoolean( _
									source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)

								.IsResol400_400 = ChengeBoolean( _
									source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)

								.IsResol600_600 = ChengeBoolean( _
									source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)

							End With

							'Paper Capability
							With .PaperCapability

								.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
								.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
								.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3

							End With

							'Compression
							With .Compression
								.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
								.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
								.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
								.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig

							End With

						End With

					End With

				End With

				' EditFlag is mapped last through CCommon.GetEditFlag, because the V613 and V31
				' flag enums are different types.
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)


			End With

			Return dest

		End Function

		''' <summary>
		''' FAX Ifax True False Convert Method
		''' </summary>
		Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			' VB string equality treats Nothing as equal to "", so Nothing also returns False. Any
			' other text goes to CBool, which accepts "True" or "False" in any letter case and
			' numeric strings (zero gives False, any other number gives True). CBool throws
			' InvalidCastException for anything else.
			If (strParam = "") Then
				Return False
			Else
				Return CBool(strParam)
			End If
		End Function

		''' <summary>
		''' Address Abbr Conversion Method
		''' </summary>
		Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbrCollection) _
		 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection

			' Unlike CreateCollection, this converts every source entry, including those whose
			' send mode is NotRegistered. Each entry goes through the reflection-based single-item
			' Convert rather than ConvertItem.
			Dim destList As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection

			For Each disItem As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbr In sourceList

				destList.Add(Convert(disItem))

			Next

			Return destList

		End Function

		''' <summary>
		''' Address Abbr Conversion Method
		''' </summary>
		Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbr) _
		 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr

			Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr
			' SetDefault(True) runs before the transfer, so any member the transfer does not set
			' keeps its default value.
			dest.SetDefault(True)

			' CObj(dest) passes the object reference, so the transfer fills the same dest object
			' that this method then returns.
			CTransferByReflection.Transfer(source, CObj(dest))

			' EditFlag is set after the transfer, so it always holds the value mapped by
			' CCommon.GetEditFlag, overriding whatever the transfer left there.
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

			Return dest

		End Function

	End Class
End Namespace
