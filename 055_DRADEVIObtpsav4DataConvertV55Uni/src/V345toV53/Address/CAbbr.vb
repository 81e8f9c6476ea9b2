' Converts V345 abbreviated address entries into V53 ones, either by building a new collection or
' by overwriting slots of an existing one. CreateCollection and MoveCollection both filter entries
' through IsEnableSendMode. Both then map each entry with ConvertItem, which copies the send, fax
' and Ifax settings field by field and maps the edit flag last. MoveCollection reuses destination
' items already flagged Appended or Modified, so it writes into objects the caller holds. The
' Convert overloads take a separate path: they start from defaults, copy by reflection and apply
' no send-mode filter.
Imports SourceAddress = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address
Imports DestAddress = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports SourceEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine
Imports DestEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine

Namespace V345toV53.Address
	''' <summary>
	''' Address
	''' </summary>
	Public Class CAbbr
		''' <summary>
		''' Create Instance
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As SourceAddress.CAbbrCollection) As DestAddress.CAbbrCollection
			' A fresh destination collection is built, so rejected entries are simply absent
			' rather than left as placeholders, and an empty source yields an empty collection.
			Dim AbbrCollection As New DestAddress.CAbbrCollection
			For Each AbbrInstance As SourceAddress.CAbbr In sourceList
				If IsEnableSendMode(AbbrInstance) Then
					' Passing Nothing makes ConvertItem create a new destination object, which is
					' returned and added here.
					AbbrCollection.Add(ConvertItem(AbbrInstance, Nothing))
				End If
			Next
			Return AbbrCollection
		End Function
		''' <summary>
		''' Move Collection
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As SourceAddress.CAbbrCollection, ByRef destList As DestAddress.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

			Dim index As Integer
			' Holds the destination indices that may be overwritten; it stays Nothing until the
			' first one is found, and tmp counts its entries.
			Dim sourceIndex() As Integer = Nothing
			Dim tmp As Integer = 0
			' Counts the destination slots actually overwritten, and it is also the value returned
			' to the caller.
			Dim destIndex As Integer = 0
			'Aloocate Index Only Use Overwrite and AddnewItem
			With destList
				'Extand if only list secondary not full
				If (intStartIndex < .Count) Then
					'Allocata INDEX
					For index = intStartIndex To .Count - 1
						' Only slots flagged Add or Overwrite at or after intStartIndex are
						' reused. The scan runs only when intStartIndex is within the list,
						' so for an empty list or a start past the end nothing is written and
						' 0 is returned.
						Select Case .Item(index).EditFlag
							Case DestEnumDefine.EEditFlag.Appended, DestEnumDefine.EEditFlag.Modified
								' The array grows by one element per eligible slot and keeps the
								' earlier indices, so sourceIndex(0) to sourceIndex(tmp - 1) list
								' the slots in ascending order.
								ReDim Preserve sourceIndex(tmp)
								sourceIndex(tmp) = index
								tmp = tmp + 1
							Case Else
								'Do nothing
						End Select
					Next

					'Replace Item
					If tmp > 0 Then
						' Source entries fill slots in order: the first qualifying entry goes to
						' sourceIndex(0), the next to sourceIndex(1). Qualifying entries beyond
						' the tmp collected slots are not copied.
						For Each List As SourceAddress.CAbbr In sourceList
							Select Case List.EditFlag
								' Source entries flagged Deleted are written too, and ConvertItem
								' carries their flag over through GetEditFlag, so the overwritten
								' slot takes on the mapped flag.
								Case SourceEnumDefine.EEditFlag.Appended, SourceEnumDefine.EEditFlag.Deleted, SourceEnumDefine.EEditFlag.Modified
									If IsEnableSendMode(List) Then
										' Example: with intStartIndex 2 and eligible slots 2 and
										' 4, tmp is 2. The first two qualifying source entries
										' overwrite items 2 and 4, a third one ends the loop here,
										' and 2 is returned.
										If destIndex >= tmp Then Exit For
										' The existing destination item is passed in, so
										' ConvertItem overwrites its fields in place instead of
										' creating a new object.
										ConvertItem(List, .Item(sourceIndex(destIndex)))
										destIndex = destIndex + 1
									End If
								Case Else
									'None
							End Select
						Next
					End If
				End If
			End With

			Return destIndex
		End Function
		''' <summary>
		''' Check SendMode
		''' if sendMode is CarrierInfomation return disable
		''' </summary>
		Private Shared Function IsEnableSendMode(ByVal source As SourceAddress.CAbbr) As Boolean
			' The entry is rejected only when its send mode is NotRegistered, and every other send
			' mode passes.
			Select Case source.WhatIsMySendMode
				Case SourceEnumDefine.SendModeType.NotRegistered, SourceEnumDefine.SendModeType.NotRegistered, SourceEnumDefine.SendModeType.NotRegistered
					Return False
				Case Else
					Return True
			End Select
		End Function
		''' <summary>
		''' ChangeItem
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As SourceAddress.CAbbr, ByRef dest As DestAddress.CAbbr) As DestAddress.CAbbr
			' socket and dest refer to the same object, so every assignment below also lands in
			' the returned object and, when the caller passed an existing item, in that item.
			Dim socket As DestAddress.CAbbr
			' When dest is Nothing a new object is created, and because dest is ByRef the caller's
			' variable receives it.
			If dest Is Nothing Then dest = New DestAddress.CAbbr
			socket = dest
			With socket
				.AbbrNo = source.AbbrNo
				.Name = source.Name
				.SearchKey = source.SearchKey
				.IsWellUse = source.IsWellUse
				.EnableCommunicationSetting = source.EnableCommunicationSetting

				'ReferLicence
				.ReferLicence = New DestAddress.Parameter.CReferLicence
				.ReferLicence.UseReferLicence = "Level"
				.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
				.ReferLicence.ReferGroupNo = "0"

				' Unlike ReferLicence, the nested settings objects from here on are written into
				' rather than replaced, so they must already exist on dest, or a
				' NullReferenceException is thrown.
				With .SendConfiguration
					.SendGroup = source.SendConfiguration.SendGroup

					'NotificationMode
					With .NotificationMode
						.IsNotification = source.SendConfiguration.NotificationMode.IsNotification
						'EmailMode
						With .EmailMode
							.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
						End With
					End With
					'EmailInfo
					With .EmailInfo
						.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
						.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
					End With
					'SendMode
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
							.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
							.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
							.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
							.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
							.User = source.SendConfiguration.AddressInfo.WebDavMode.User
						End With
						'Other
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
					'NetworkFaxMode
					.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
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

					'IfaxMode
					With .IfaxMode
						With .Capability
							.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
							With .ResolutionCapability
								' The source stores these resolution flags as strings, so each one
								' goes through ChengeBoolean, which turns an empty value into
								' False.
								.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
								.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
								.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
								.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
								.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
							End With

							'Paper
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
				' The edit flag is mapped last, after all the settings, so the destination records
				' the source's edit state.
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
			End With
			Return dest
		End Function
		''' <summary>
		''' Converts a string to Boolean. An empty string gives False, and in Visual Basic Nothing
		''' compares equal to it, so Nothing also gives False. True or False text in any case is
		''' parsed, numeric text gives True when nonzero, and any other text throws
		''' InvalidCastException.
		''' </summary>
		Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			If strParam = String.Empty Then
				Return False
			Else
				Return CType(strParam, Boolean)
			End If
		End Function
		''' <summary>
		''' ChangeCollection
		''' </summary>
		Public Shared Function Convert(ByVal sourceList As SourceAddress.CAbbrCollection) As DestAddress.CAbbrCollection
			' Every source entry is converted in order with no send-mode filter, unlike
			' CreateCollection and MoveCollection.
			Dim list As New DestAddress.CAbbrCollection

			For Each socket As SourceAddress.CAbbr In sourceList
				list.Add(Convert(socket))
			Next

			Return list
		End Function
		''' <summary>
		''' ChangeInstance
		''' </summary>
		Public Shared Function Convert(ByVal source As SourceAddress.CAbbr) As DestAddress.CAbbr
			Dim instance As New DestAddress.CAbbr
			' Defaults are set first, so any member that the reflective transfer does not write
			' keeps its default value.
			instance.SetDefault(True)
			CTransferByReflection.Transfer(source, CType(instance, Object))
			' EditFlag is assigned after the transfer, so the mapped flag is the final value
			' whatever the transfer copied.
			instance.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
			Return instance
		End Function
	End Class
End Namespace
