' Converts address-book abbreviation entries from the V612 data model into V511s objects.
' CreateCollection builds a new collection from the source items that pass IsEnableSendMode.
' MoveCollection instead overwrites existing destination entries flagged Modified or Appended, at
' or after a start index, pairing them in order with eligible source items. Both paths go through
' ConvertItem, which copies fields by hand, fixes the referral licence values and reconciles the
' ECM and V34 flags. The separate Convert path starts from SetDefault and copies by reflection.
' Every path maps the edit flag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV511s.Common
Namespace V612toV511s.Address
	''' <summary> 
	''' Class for CAbbr conversion from Type string DataObjectV612.Device.Address.CAbbr 
	''' To DataObjectV511s.Device.Address.CAbbr
	''' </summary>
	Public Class CAbbr
		''' <summary>
		''' All members are Shared, so an instance holds no state and is not needed to call them.
		''' </summary>
		Public Sub New()
		End Sub
		''' <summary> 
		''' Convert to CAbbrCollection object from CAbbrCollection
		''' </summary>
		''' <param name="sourceList">Source of CAbbrCollection</param>
		''' <returns>Dest of CAbbrCollection </returns>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV612.Device.Address.CAbbrCollection) As DataObjectV511s.Device.Address.CAbbrCollection
			Dim listTemp = New DataObjectV511s.Device.Address.CAbbrCollection()
			For Each itemSource As DataObjectV612.Device.Address.CAbbr In sourceList
				' Items whose send mode is NotRegistered are skipped, so the result can be shorter
				' than the source; for example, 5 items with 2 NotRegistered give 3 converted
				' entries.
				If IsEnableSendMode(itemSource) Then
					' Passing Nothing as the destination makes ConvertItem allocate a fresh V511s
					' object for each kept item.
					listTemp.Add(ConvertItem(itemSource, Nothing))
				End If
			Next
			'Result
			Return listTemp
		End Function
		''' <summary>
		''' Convert to CAbbrCollection items
		''' </summary>
		''' <param name="sourceList">Source of DataObjectV612.Device.Address.CAbbr</param>
		''' <param name="destList">Dest of DataObjectV511s.Device.Address.CAbbrCollection</param>
		''' <param name="intStartIndex">Start convert position.</param>
		''' <returns>Number of CAbbr had converted</returns>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV612.Device.Address.CAbbrCollection, ByRef destList As DataObjectV511s.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
			Dim intUpdateIndex As Integer
			Dim aryIndexUpdate As Integer() = Nothing
			Dim i As Integer
			Dim intConvertCnt As Integer
			intConvertCnt = 0
			' i counts the source items matched to destination slots, and it is also the value
			' returned.
			i = 0
			With destList
				' When intStartIndex is past the last destination index, nothing is written and 0
				' is returned.
				If intStartIndex <= (.Count - 1) Then
					'Get UPDATE and ADD index
					For intUpdateIndex = intStartIndex To .Count - 1
						' Only Modified or Appended entries are collected, and their indices are
						' stored in ascending order; for example, with intStartIndex 2, Count 6
						' and flags Modified, Registered, Appended, Modified at 2 to 5,
						' aryIndexUpdate becomes {2, 4, 5} and intConvertCnt 3.
						Select Case .Item(intUpdateIndex).EditFlag
							Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended 'Update, add
								' The index array grows by one element per match; Preserve keeps
								' the indices already stored.
								ReDim Preserve aryIndexUpdate(intConvertCnt)
								aryIndexUpdate(intConvertCnt) = intUpdateIndex
								intConvertCnt += 1
							Case Else
								'nothing
						End Select
					Next
					' When no slot qualified, aryIndexUpdate is still Nothing; this guard keeps
					' the loop below from indexing it.
					If intConvertCnt > 0 Then
						'Convert from last to current position
						For Each itemSource As DataObjectV612.Device.Address.CAbbr In sourceList
							' Only source items whose edit flag is NotRegistered, Registered or
							' Modified are candidates; any other flag leaves the item unused and
							' does not consume a slot.
							Select Case itemSource.EditFlag
								Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NotRegistered, DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
									'Condition to dest
									If IsEnableSendMode(itemSource) AndAlso i < intConvertCnt Then
										' The existing destination object at the collected index
										' is passed in, so ConvertItem overwrites its fields
										' instead of creating a new entry.
										ConvertItem(itemSource, .Item(aryIndexUpdate(i)))
										i = i + 1
									End If
								Case Else
									'nothing
							End Select
						Next
					End If
				End If
			End With
			'Result
			Return i
		End Function
		''' <summary>
		''' Check option send mode is On 
		''' </summary>
		''' <param name="source">Item data</param>
		Private Shared Function IsEnableSendMode(ByVal source As DataObjectV612.Device.Address.CAbbr) As Boolean
			' Returns False only when the send mode is NotRegistered, and True for any other
			' value.
			Select Case source.WhatIsMySendMode
				Case DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
					 DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
					 DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
					 DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
					 DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered
					Return False
				Case Else
					Return True
			End Select
		End Function
		''' <summary>
		''' Convert to CAbbr object from CAbbr
		''' </summary>
		''' <param name="source">Source of CAbbr</param>
		''' <returns>Dest of CAbbr </returns>
		Public Shared Function ConvertItem(ByVal source As DataObjectV612.Device.Address.CAbbr, ByRef dest As DataObjectV511s.Device.Address.CAbbr) As DataObjectV511s.Device.Address.CAbbr
			' When no destination is supplied a new one is created, and because dest is ByRef the
			' caller's variable receives it as well as the return value.
			If dest Is Nothing Then
				dest = New DataObjectV511s.Device.Address.CAbbr
			End If
			With dest
				.AbbrNo = source.AbbrNo
				.Name = source.Name
				.SearchKey = source.SearchKey
				.IsWellUse = source.IsWellUse
				.EnableCommunicationSetting = source.EnableCommunicationSetting
				' ReferLicence is always replaced by a fresh object whose UseReferLicence is
				' "Level" and ReferGroupNo is "0"; only ReferPossibleLevel is taken from the
				' source.
				.ReferLicence = New DataObjectV511s.Device.Address.Parameter.CReferLicence
				.ReferLicence.UseReferLicence = "Level"
				.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
				.ReferLicence.ReferGroupNo = "0"

				' The nested With blocks from here on write into sub-objects that dest already
				' holds rather than replacing them, so those sub-objects must exist on dest.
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
					'ADDRESS INFO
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
						' The S/MIME setting is copied field by field into the destination's
						' existing SmimeSetting, while SmimeData is assigned directly.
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
					With .FaxCommonMode
						.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
						'Commline
						With .CommLine
							.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
							.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
						End With
						'IsOverSeas
						.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
						.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
						' IsEcmOFF is assigned before this line so the check below sees both
						' source values on the destination.
						.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
						'Adjust because of relationship V511s*
						If (Not .IsV34ModemOFF) AndAlso (.IsEcmOFF) Then
							' With the V34 modem on and ECM off, ECM is forced back on; for
							' example, source IsV34ModemOFF False and IsEcmOFF True give dest
							' IsEcmOFF False, while every other combination is copied unchanged.
							.IsEcmOFF = False
						End If
						With .InOutSide
							.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
							.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
						End With
						.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
						.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
					End With
					'Fax send mode
					With .FaxSendMode
						.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
						.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
						.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
						.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
						.IdSend = source.FaxConfiguration.FaxSendMode.IdSend
						'Timer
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
								' Source resolution capabilities are strings and the destination
								' ones are Booleans, so each goes through ChengeBoolean.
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
				' The edit flag is translated between the two enum types, not copied, and is set
				' last on dest.
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)
			End With
			Return dest
		End Function
		''' <summary>
		''' An empty string, or Nothing, which Visual Basic compares equal to "", gives False.
		''' Otherwise CType converts the text, accepting "True" or "False" in any case and numeric
		''' strings, where nonzero means True. Any other text throws InvalidCastException.
		''' </summary>
		Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			If strParam = "" Then
				Return False
			Else
				Return CType(strParam, Boolean)
			End If
		End Function
		''' <summary>
		''' Convert to CAbbrCollection object from CAbbrCollection
		''' </summary>
		''' <param name="sourceList">Source of CAbbrCollection</param>
		''' <returns>Dest of CAbbrCollection </returns>
		Public Shared Function Convert(ByVal sourceList As DataObjectV612.Device.Address.CAbbrCollection) As DataObjectV511s.Device.Address.CAbbrCollection
			' Unlike CreateCollection, this applies no send mode filter, so every source item
			' yields exactly one destination entry.
			Dim listTemp = New DataObjectV511s.Device.Address.CAbbrCollection()
			For Each itemSource As DataObjectV612.Device.Address.CAbbr In sourceList
				listTemp.Add(Convert(itemSource))
			Next
			'Result
			Return listTemp
		End Function
		''' <summary>
		''' Convert to CAbbr object from CAbbr
		''' </summary>
		''' <param name="source">Source of CAbbr</param>
		''' <returns>Dest of CAbbr </returns>
		Public Shared Function Convert(ByVal source As DataObjectV612.Device.Address.CAbbr) As DataObjectV511s.Device.Address.CAbbr
			Dim dest As New DataObjectV511s.Device.Address.CAbbr
			' Defaults are applied before the transfer so any property the reflection copy does
			' not write keeps the value SetDefault gave it.
			dest.SetDefault(True)
			CTransferByReflection.Transfer(source, CObj(dest))
			' EditFlag is set after the reflection copy so the mapped value replaces whatever the
			' transfer may have written there.
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
			Return dest
		End Function
	End Class
End Namespace
