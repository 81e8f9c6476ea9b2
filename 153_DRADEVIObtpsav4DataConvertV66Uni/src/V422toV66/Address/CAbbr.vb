' Converts V422 abbreviated address entries into V66 ones, either as a new collection or by
' writing them into entries that already exist in a V66 collection. CreateCollection and
' MoveCollection both drop entries that IsEnableSendMode rejects, and both map fields by hand
' through ConvertItem. The Convert overloads instead copy every entry with a reflection-based
' transfer and apply no filter. Every path ends by mapping the V422 edit flag to its V66 value
' through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V422toV66.Common
Imports DataObjectV422 = DRADEVIO.bt.psa.v4.DataObjectV422
Imports DataObjectV66 = DRADEVIO.bt.psa.v4.DataObjectV66

Namespace V422toV66.Address
	''' <summary>
	''' Holds only shared functions and no state, so its calls need no set-up and no particular
	''' order.
	''' </summary>
	Public Class CAbbr

		''' <summary>
		''' オブジェクトの変換
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV422.Device.Address.CAbbrCollection) As DataObjectV66.Device.Address.CAbbrCollection
			' Starts empty, so an empty sourceList gives an empty collection.
			Dim destList As New DataObjectV66.Device.Address.CAbbrCollection()
			For Each source As DataObjectV422.Device.Address.CAbbr In sourceList
				'送信モードがシステム専用の場合は除外
				If IsEnableSendMode(source) Then
					' Passing Nothing makes ConvertItem build a new V66 entry, and the output
					' keeps the source order minus skipped entries; for example, three sources
					' with the second rejected give two entries.
					destList.Add(ConvertItem(source, Nothing))
				End If
			Next

			Return destList
		End Function

		''' <summary>
		''' オブジェクトの変換
		''' </summary>
		''' <param name="sourceList"></param>
		''' <param name="destList"></param>
		''' <param name="intStartIndex"></param>
		''' <returns></returns>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV422.Device.Address.CAbbrCollection, ByRef destList As DataObjectV66.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
			Dim i As Integer
			Dim cnt As Integer = 0
			' target holds the destList indices that may be overwritten and grows one slot at a
			' time; cnt is its length, and intConvIndex counts the slots already filled.
			Dim target() As Integer = Nothing
			Dim intConvIndex As Integer = 0

			With destList
				' The test is strict.
				If intStartIndex <= .Count - 1 Then
					For i = intStartIndex To .Count - 1
						' Only entries flagged Appended or Modified are collected as slots;
						' entries with other flags, such as Registered, are left untouched.
						Select Case .Item(i).EditFlag
							Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
								ReDim Preserve target(cnt)
								target(cnt) = i
								cnt += 1
							Case Else

						End Select
					Next
					' With no slot found, the source collection is not read at all.
					If cnt > 0 Then
						For Each source As DataObjectV422.Device.Address.CAbbr In sourceList
							Select Case source.EditFlag
								' Source entries with any other edit flag are skipped and use up
								' no slot.
								Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
									'送信モードがシステム専用の場合は除外
									If IsEnableSendMode(source) Then
										' Stops as soon as every slot is filled, so surplus source
										' entries are dropped. Example: a destList of 5 items,
										' intStartIndex 2, and flags Appended, Registered,
										' Modified at indices 2 to 4 give slots {2, 4}. The first
										' two accepted sources go to indices 2 and 4, and the
										' function returns 2.
										If intConvIndex >= cnt Then Exit For
										' When the slot holds an object, ConvertItem writes the
										' source fields into it rather than creating a new one, so
										' the change shows up in destList.
										ConvertItem(source, .Item(target(intConvIndex)))
										intConvIndex += 1
									End If
								Case Else

							End Select
						Next
					End If
				End If
			End With
			' Number of entries written, from 0 up to the number of slots found.
			Return intConvIndex
		End Function

		''' <summary>
		''' Decides whether an entry takes part in CreateCollection and MoveCollection: it is False
		''' only when WhatIsMySendMode is NotRegistered, and True for every other value.
		''' </summary>
		Private Shared Function IsEnableSendMode(ByVal source As DataObjectV422.Device.Address.CAbbr) As Boolean
			Dim blnReturn As Boolean = True
			'送信モードがシステム専用の場合は除外
			Select Case source.WhatIsMySendMode
				Case DataObjectV422.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
				DataObjectV422.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
				DataObjectV422.Device.Common.CEnumDefine.SendModeType.NotRegistered
					blnReturn = False
			End Select
			Return blnReturn
		End Function

		''' <summary>
		''' オブジェクトの変換
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		Shared Function ConvertItem(ByVal source As DataObjectV422.Device.Address.CAbbr, ByRef dest As DataObjectV66.Device.Address.CAbbr) As DataObjectV66.Device.Address.CAbbr

			' MoveCollection passes an existing entry to update, while CreateCollection passes
			' Nothing and gets a fresh object back through both the ByRef parameter and the return
			' value.
			If dest Is Nothing Then
				dest = New DataObjectV66.Device.Address.CAbbr()
			End If

			With dest
				.AbbrNo = source.AbbrNo
				.Name = source.Name
				.SearchKey = source.SearchKey
				.IsWellUse = source.IsWellUse
				.EnableCommunicationSetting = source.EnableCommunicationSetting

				' ReferLicence is always replaced, not updated. Only ReferPossibleLevel comes from
				' the source, while UseReferLicence is fixed to "Level" and ReferGroupNo to "0",
				' whatever the V422 entry held.
				.ReferLicence = New DataObjectV66.Device.Address.Parameter.CReferLicence()
				.ReferLicence.UseReferLicence = "Level"
				.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
				.ReferLicence.ReferGroupNo = "0"

				' Apart from ReferLicence, the nested objects are used as found on dest and are
				' not created here, so they must already exist on it. Only the listed fields are
				' copied, and any other field keeps its current value.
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

                ' Inside the AddressInfo block these are AddressInfo's own numbers, separate from
                ' the top-level AbbrNo set earlier.
                .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
				.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

				' The S/MIME setting is copied member by member into the existing SmimeSetting,
				' while SmimeData is assigned as a whole.
				.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
				.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
				.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
				.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

				.SmimeData = source.SendConfiguration.AddressInfo.SmimeData

				End With
				End With

				' Fax settings follow the same field-for-field copy: the network fax model, the
				' common line and options, the send options and the Internet fax capability.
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
					' V422 stores each resolution flag as a string, which ChengeBoolean turns into
					' a Boolean.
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
				' For a MoveCollection slot, the flag now holds the mapped source flag instead of
				' the Appended or Modified state that made it a slot.
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)
			End With

			Return dest
		End Function

		''' <summary>
		''' Empty or Nothing input gives False, because VB treats Nothing as equal to an empty
		''' string. Any other string goes through VB's string-to-Boolean conversion, which accepts
		''' "True" or "False" in any case and numeric text such as "0" or "1"; other text throws
		''' InvalidCastException.
		''' </summary>
		Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			If strParam = "" Then
				Return False
			Else
				Return CType(strParam, Boolean)
			End If
		End Function

		''' <summary>
		''' オブジェクトの変換
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		Public Shared Function Convert(ByVal sourceList As DataObjectV422.Device.Address.CAbbrCollection) As DataObjectV66.Device.Address.CAbbrCollection
			' Unlike CreateCollection, no entry is filtered by send mode, so the output has
			' exactly one entry per source entry.
			Dim objectListV66 As New DataObjectV66.Device.Address.CAbbrCollection()
			For Each objectV422 As DataObjectV422.Device.Address.CAbbr In sourceList
				objectListV66.Add(Convert(objectV422))
			Next

			Return objectListV66
		End Function

		''' <summary>
		''' オブジェクトの変換
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		Shared Function Convert(ByVal source As DataObjectV422.Device.Address.CAbbr) As DataObjectV66.Device.Address.CAbbr

			Dim dest As New DataObjectV66.Device.Address.CAbbr()

			' Defaults are set before the transfer, so whatever the transfer writes replaces them.
			dest.SetDefault(True)

			' Copies values through CTransferByReflection rather than through ConvertItem's
			' hand-written mapping.
			CTransferByReflection.Transfer(source, CType(dest, Object))

			' Set after the transfer so that the mapped flag overrides anything the transfer wrote
			' to EditFlag.
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

			Return dest
		End Function
	End Class
End Namespace
