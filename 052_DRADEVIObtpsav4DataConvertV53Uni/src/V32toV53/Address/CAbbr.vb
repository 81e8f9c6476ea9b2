' Converts abbreviated-address entries from the V32 data objects into the V53 ones, either as a
' new collection or by overwriting chosen slots of an existing V53 collection. CreateCollection
' and MoveCollection both screen each source entry with IsEnableSendMode, so entries whose send
' mode is None or Ifax are never carried over. Both hand the per-entry copy to ConvertItem.
' ConvertItem writes field by field into a given destination or a new object, fixes the
' reference-licence mode and group, and maps the edit flag through CCommon.GetEditFlag.
' MoveCollection keeps the destination's own AbbrNo on each slot it reuses.
#Region "using"
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
#End Region

Namespace V32toV53.Address

	''' <summary>
	''' Has only shared members and no fields, so no state is kept between calls and the methods may
	''' be called in any order.
	''' </summary>
	Public Class CAbbr

		''' <summary>
		''' 要素の変換
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As V3.DataObjectV32.Device.Address.CAbbrCollection) As V4.DataObjectV53.Device.Address.CAbbrCollection

			' The result starts empty and grows only by entries that pass the send-mode check, so
			' an empty source, or one holding only None or Ifax entries, yields an empty
			' collection rather than Nothing.
			Dim returnValue As New V4.DataObjectV53.Device.Address.CAbbrCollection

			For Each xmlItem As V3.DataObjectV32.Device.Address.CAbbr In sourceList
				If CAbbr.IsEnableSendMode(xmlItem) = True Then
					' Passing Nothing as the destination makes ConvertItem allocate a new V53
					' entry, which is appended in source order.
					returnValue.Add(CAbbr.ConvertItem(xmlItem, Nothing))
				End If
			Next

			Return returnValue
		End Function

		''' <summary>
		''' 要素の変換
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection( _
			ByVal sourceList As V3.DataObjectV32.Device.Address.CAbbrCollection, _
			ByRef destList As V4.DataObjectV53.Device.Address.CAbbrCollection, _
			ByVal intStartIndex As Integer) As Integer

			' Destination indices chosen for reuse, grown one element at a time with ReDim
			' Preserve and later read in the same ascending order.
			Dim intRemoveItemArray() As Integer = Nothing
			' Number of collected slots; it bounds how many source entries the second loop may
			' convert.
			Dim intDeleteCount As Integer = 0
			' Next slot to fill and also the return value, so the caller learns how many slots
			' were overwritten, not an index.
			Dim intIndex As Integer = 0

			With destList
				' Runs only when intStartIndex is below Count. Otherwise nothing in destList
				' is changed and 0 is returned.
				If intStartIndex < .Count Then
					' Example: with Count 5, intStartIndex 2 and flags Deleted, Appended,
					' Registered at indices 2 to 4, slots {2, 4} are collected and intDeleteCount
					' becomes 2.
					For i As Integer = intStartIndex To .Count - 1
						Select Case .Item(i).EditFlag
							Case V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted, V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
								ReDim Preserve intRemoveItemArray(intDeleteCount)
								intRemoveItemArray(intDeleteCount) = i
								intDeleteCount += 1
						End Select
					Next

					If intDeleteCount > 0 Then
						' Source entries are matched to slots purely by order, the first
						' qualifying entry going to the lowest collected slot; with slots {2, 4},
						' the first two Registered or Modified entries with an enabled send mode
						' fill them, a third ends the loop, and 2 is returned.
						For Each xmlItem As V3.DataObjectV32.Device.Address.CAbbr In sourceList
							Select Case xmlItem.EditFlag
								Case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered, V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified, V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
									If CAbbr.IsEnableSendMode(xmlItem) = True Then
										' Stops once every collected slot has been used; the
										' remaining source entries are not converted.
										If intIndex >= intDeleteCount Then Exit For
										' ConvertItem copies source.AbbrNo over the slot's number,
										' so the slot's own number is saved here and written back
										' after the call, keeping the destination's numbering.
										Dim strAbbrNo As String = .Item(intRemoveItemArray(intIndex)).AbbrNo
										' Passing an existing entry makes ConvertItem overwrite
										' its fields instead of creating a new object; slots not
										' collected above keep their data.
										CAbbr.ConvertItem(xmlItem, .Item(intRemoveItemArray(intIndex)))
										.Item(intRemoveItemArray(intIndex)).AbbrNo = strAbbrNo
										intIndex += 1
									End If
							End Select
						Next
					End If
				End If
			End With

			Return intIndex
		End Function

		''' <summary>
		''' Sbscriberの送信モードの判定
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Private Shared Function IsEnableSendMode(ByVal source As V3.DataObjectV32.Device.Address.CAbbr) As Boolean
			' Decides by the entry's own WhatIsMySendMode: None or Ifax give False and every other
			' value gives True, so those entries are dropped by both collection methods.
			Select Case source.WhatIsMySendMode
				Case V3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.None, V3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.Ifax, V3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.None
					Return False
				Case Else
					Return True
			End Select
		End Function

		''' <summary>
		''' 要素の変換
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem( _
			ByVal source As V3.DataObjectV32.Device.Address.CAbbr, _
			ByRef dest As V4.DataObjectV53.Device.Address.CAbbr) As V4.DataObjectV53.Device.Address.CAbbr

			' A null destination is replaced by a new object; because dest is ByRef, the caller's
			' variable also receives it.
			If dest Is Nothing Then
				dest = New V4.DataObjectV53.Device.Address.CAbbr
			End If

			With dest
				.AbbrNo = source.AbbrNo
				.Name = source.Name
				.SearchKey = source.SearchKey
				.IsWellUse = source.IsWellUse
				.EnableCommunicationSetting = source.EnableCommunicationSetting
				' ReferLicence is always replaced by a fresh object: its mode is fixed to Level
				' and its group to 0, and only the level value comes from the source.
				.ReferLicence = New V4.DataObjectV53.Device.Address.Parameter.CReferLicence
				.ReferLicence.UseReferLicence = "Level"
				.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
				.ReferLicence.ReferGroupNo = "0"
				' From here on, values are copied one to one into the destination's nested
				' objects, so every nested object on both sides must be non-null.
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
							' The V32 capability and resolution values go through
							' CCommon.ChengeBoolean to fill the V53 flags with the Is prefix,
							' while the paper and compression flags below are copied directly.
							.IsIfaxCapability = UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
							With .ResolutionCapability
								.IsResol200_100 = UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
								.IsResol200_200 = UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
								.IsResol300_300 = UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
								.IsResol400_400 = UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
								.IsResol600_600 = UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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
				' The edit flag is mapped last, through CCommon.GetEditFlag, so a reused slot
				' takes the state of its source entry.
				.EditFlag = UnityToUnity.V32toV53.Common.CCommon.GetEditFlag(source.EditFlag)
			End With

			' Returns the same object held in dest, whether it was passed in or created above.
			Return dest
		End Function

	End Class

End Namespace
