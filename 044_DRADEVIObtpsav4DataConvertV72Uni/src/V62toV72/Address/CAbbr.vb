Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common


Namespace V62toV72.Address
	''' <summary>
	''' Converts address-book entries from the V62 objects to V72 ones. CreateCollection and
	''' MoveCollection drop entries whose send mode is BLIMITED, ALIMITED or NONE. Convert keeps
	''' every entry.
	''' </summary>
	Public Class CAbbr

		''' <summary>
		''' Builds a new V72 collection from fresh objects. Entries with an unsupported send mode
		''' are skipped, so the result can be shorter than the source and positions need not match.
		''' An empty source gives an empty collection.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As bt.psa.v4.DataObjectV62.Device.Address.CAbbrCollection) As bt.psa.v4.DataObjectV72.Device.Address.CAbbrCollection
			Dim destList As bt.psa.v4.DataObjectV72.Device.Address.CAbbrCollection = New bt.psa.v4.DataObjectV72.Device.Address.CAbbrCollection

			For Each source As bt.psa.v4.DataObjectV62.Device.Address.CAbbr In sourceList
				'処理不能
				If (Not (IsEnableSendMode(source))) Then
					Continue For
				End If

				' Passing Nothing makes ConvertItem create the target object.
				destList.Add(ConvertItem(source, Nothing))
			Next

			Return destList
		End Function

		''' <summary>
		''' Writes source entries into existing slots of destList that are marked Delete or
		''' DeleteLocal, from intStartIndex onward. It returns how many slots were overwritten.
		''' Nothing is added or removed, so the collection size never changes. It returns 0 when no
		''' freed slot is found.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As bt.psa.v4.DataObjectV62.Device.Address.CAbbrCollection, ByRef destList As bt.psa.v4.DataObjectV72.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
			Dim editIndexes As Integer() = Nothing
			Dim cnt As Integer = 0
			Dim cnt_destList As Integer = 0

			If intStartIndex < destList.Count() Then
				For i As Integer = intStartIndex To destList.Count() - 1
					Select Case destList(i).EditFlag
						Case bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted, bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
							' The array grows by one per freed slot, so editIndexes holds slot
							' positions in ascending order. For example, deleted slots at 3 and 7
							' give {3, 7}.
							ReDim Preserve editIndexes(cnt)
							editIndexes(cnt) = i
							cnt += 1
					End Select
				Next

				' Only sources flagged None, New or Edited are moved. Deleted sources and those
				' with an unsupported send mode use no slot.
				If (cnt > 0) Then
					For Each source As bt.psa.v4.DataObjectV62.Device.Address.CAbbr In sourceList
						Select Case source.EditFlag
							Case EEditFlag.Registered, EEditFlag.Appended, EEditFlag.Modified
								'処理不能
								If ((Not (IsEnableSendMode(source)))) Then
									Continue For
								End If
								' Each moved source takes the next freed slot in order. Once all
								' cnt slots in editIndexes are filled, the remaining eligible
								' sources are not moved. The slot object is overwritten in place, so
								' properties ConvertItem does not set keep the deleted entry's
								' values.
								If cnt_destList >= cnt Then Exit For
								Dim strAbbrNo As String = destList(editIndexes(cnt_destList)).AbbrNo
								ConvertItem(source, destList(editIndexes(cnt_destList)))
								destList(editIndexes(cnt_destList)).AbbrNo = strAbbrNo
								cnt_destList += 1
						End Select
					Next

				End If
			End If

			' For example, 2 eligible sources and 5 freed slots return 2, and the other 3 slots
			' stay deleted.
			Return cnt_destList
		End Function

		''' <summary>
		''' Returns False for BLIMITED, ALIMITED and NONE, and True for any other send mode.
		''' </summary>
		Private Shared Function IsEnableSendMode(ByVal source As bt.psa.v4.DataObjectV62.Device.Address.CAbbr) As Boolean
			Select Case source.WhatIsMySendMode
				Case SendModeType.NotRegistered, SendModeType.NotRegistered, SendModeType.NONE
					Return False
				Case Else
					Return True
			End Select

		End Function

		''' <summary>
		''' Copies an entry field by field into dest, creating dest when it is Nothing, and returns
		''' it. Nested objects of dest such as SendConfiguration and FaxConfiguration are written
		''' through, not replaced, so they must already exist on dest.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As bt.psa.v4.DataObjectV62.Device.Address.CAbbr, ByRef dest As bt.psa.v4.DataObjectV72.Device.Address.CAbbr) As bt.psa.v4.DataObjectV72.Device.Address.CAbbr
			If (dest Is Nothing) Then
				dest = New bt.psa.v4.DataObjectV72.Device.Address.CAbbr
			End If

			With dest

				.AbbrNo = source.AbbrNo
				.Name = source.Name
				.SearchKey = source.SearchKey
				.IsWellUse = source.IsWellUse
				.EnableCommunicationSetting = source.EnableCommunicationSetting

				' ReferLicence is always replaced. Only the refer level comes from the source; the
				' use mode is fixed to "Level" and the refer group to "0", whatever the source
				' held.
				.ReferLicence = New bt.psa.v4.DataObjectV72.Device.Address.Parameter.CReferLicence
				.ReferLicence.UseReferLicence = "Level"
				.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
				.ReferLicence.ReferGroupNo = "0"

				With .SendConfiguration
					.SendGroup = source.SendConfiguration.SendGroup


					'CNotificationMode 'NotificationMode from v4.DataObjectV62.Device.Address.Parameter 
					'*VB NotificationMode.IsNotification
					'*VB NotificationMode.EmailMode.ToInfo

					With .NotificationMode
						.IsNotification = source.SendConfiguration.NotificationMode.IsNotification

						.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
					End With


					With .EmailInfo
						.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
						.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
					End With

					.TargetAddressType = source.SendConfiguration.TargetAddressType

					'CAddressInfo 'AddressInfo from v4.DataObjectV62.Device.Address.Parameter 
					'*VB AddressInfo.SendMode
					'*VB AddressInfo.EmailMode.ToInfo

					With .AddressInfo
						.SendMode = source.SendConfiguration.AddressInfo.SendMode

						.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo


						' CFtpServerMode 'FtpServerMode from v4.DataObjectV62.Device.Address.Parameter 
						' *VB FtpServerMode.User
						' *VB FtpServerMode.Password
						' *VB FtpServerMode.Folder
						' *VB FtpServerMode.Address
						' *VB FtpServerMode.PortNo
						' *VB FtpServerMode.IsProxy
						' *VB FtpServerMode.IsAnonymous
						' *VB FtpServerMode.IsPassive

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


						' CSmbMode 'SmbMode from v4.DataObjectV62.Device.Address.Parameter 
						' *VB SmbMode.Host
						' *VB SmbMode.User
						' *VB SmbMode.Password
						' *VB SmbMode.Folder
						With .SmbMode
							.Host = source.SendConfiguration.AddressInfo.SmbMode.Host
							.User = source.SendConfiguration.AddressInfo.SmbMode.User
							.Password = source.SendConfiguration.AddressInfo.SmbMode.Password
							.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
						End With


						' CBoxMode 'BoxMode from v4.DataObjectV62.Device.Address.Parameter 
						' *VB BoxMode.Name
						' *VB BoxMode.BoxID
						With .BoxMode
							.Name = source.SendConfiguration.AddressInfo.BoxMode.Name
							.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
						End With


						' CFaxMode 'FaxMode from v4.DataObjectV62.Device.Address.Parameter 
						' *VB FaxMode.PhoneNumber
						.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber


						' CIfaxMode 'IfaxMode from v4.DataObjectV62.Device.Address.Parameter 
						' *VB IfaxMode.ToInfo
						.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo


						' CSipFaxMode 'SipFaxMode from v4.DataObjectV62.Device.Address.Parameter 
						' *VB SipFaxMode.PhoneNumber
						.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber


						' CIPAddressFaxMode 'IPAddressFaxMode from v4.DataObjectV62.Device.Address.Parameter 
						' *VB IPAddressFaxMode.Host
						' *VB IPAddressFaxMode.PortNo
						With .IPAddressFaxMode
							.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
							.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
						End With


						' CWebDavMode 'WebDavMode from v4.DataObjectV62.Device.Address.Parameter 
						' *VB WebDavMode.Address
						' *VB WebDavMode.Folder
						' *VB WebDavMode.IsProxy
						' *VB WebDavMode.IsSsl
						' *VB WebDavMode.Password
						' *VB WebDavMode.PortNo
						' *VB WebDavMode.User
						With .WebDavMode
							.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
							.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
							.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
							.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
							.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
							.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
							.User = source.SendConfiguration.AddressInfo.WebDavMode.User
						End With

						' プロパティ値の移行
						' *VB AddressInfo.AbbrNo
						' *VB AddressInfo.GroupAbbrNo
						' *VB AddressInfo.SmimeSetting.AddressNo
						' *VB AddressInfo.SmimeSetting.AddressType
						' *VB AddressInfo.SmimeSetting.CertSize
						' *VB AddressInfo.SmimeSetting.CertData
						' *VB AddressInfo.SmimeData
						.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
						.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
						.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
						.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
						.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
						.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
						.SmimeData = source.SendConfiguration.AddressInfo.SmimeData

					End With
				End With    'SendConfiguration

				'CFaxConfiguration 'FaxConfiguration from v4.DataObjectV62.Device.Address 
				'*VB FaxConfiguration.NetworkFaxMode.Model
				'*VB FaxConfiguration.FaxCommonMode.FaxCapability
				'*VB FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
				'*VB FaxConfiguration.FaxCommonMode.CommLine.Line
				'*VB FaxConfiguration.FaxCommonMode.IsOverseas
				'*VB FaxConfiguration.FaxCommonMode.IsEcmOFF
				'*VB FaxConfiguration.FaxCommonMode.IsV34ModemOFF
				'*VB FaxConfiguration.FaxCommonMode.InOutSide.Enable
				'*VB FaxConfiguration.FaxCommonMode.InOutSide.Side
				'*VB FaxConfiguration.FaxCommonMode.NumberOfOriginal
				'*VB FaxConfiguration.FaxCommonMode.IsCheck
				'*VB FaxConfiguration.FaxSendMode.IsQuickSend
				'*VB FaxConfiguration.FaxSendMode.IsPasswordSend
				'*VB FaxConfiguration.FaxSendMode.IsPollingSend
				'*VB FaxConfiguration.FaxSendMode.IsFCode
				'*VB FaxConfiguration.FaxSendMode.IdSend
				'*VB FaxConfiguration.FaxSendMode.Timer.IsEnable
				'*VB FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
				'*VB FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
				'*VB FaxConfiguration.FaxSendMode.TxSUB
				'*VB FaxConfiguration.FaxSendMode.TxPWD
				'*VB FaxConfiguration.IfaxMode.Capability.IfaxCapability
				'*VB FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100
				'*VB FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200
				'*VB FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300
				'*VB FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400
				'*VB FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600
				'*VB FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
				'*VB FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
				'*VB FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
				'*VB FaxConfiguration.IfaxMode.Capability.Compression.IsMh
				'*VB FaxConfiguration.IfaxMode.Capability.Compression.IsMr
				'*VB FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
				'*VB FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
				With .FaxConfiguration

					With .NetworkFaxMode
						.Model = source.FaxConfiguration.NetworkFaxMode.Model
					End With


					' CFaxCommonMode 'FaxCommonMode from v4.DataObjectV62.Device.Address.Parameter 
					' *VB FaxCommonMode.FaxCapability
					' *VB FaxCommonMode.CommLine.IsAutoInfo
					' *VB FaxCommonMode.CommLine.Line
					' *VB FaxCommonMode.IsOverseas
					' *VB FaxCommonMode.IsEcmOFF
					' *VB FaxCommonMode.IsV34ModemOFF
					' *VB FaxCommonMode.InOutSide.Enable
					' *VB FaxCommonMode.InOutSide.Side
					' *VB FaxCommonMode.NumberOfOriginal
					' *VB FaxCommonMode.IsCheck
					With .FaxCommonMode
						.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

						' CCommLine 'CommLine from v4.DataObjectV62.Device.Address.Parameter 
						' *VB CommLine.IsAutoInfo
						' *VB CommLine.Line
						With .CommLine
							.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
							.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
						End With
						.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
						.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
						.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

						' CInOutSide 'InOutSide from v4.DataObjectV62.Device.Address.Parameter 
						' *VB InOutSide.Enable
						' *VB InOutSide.Side
						With .InOutSide
							.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
							.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
						End With


						.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
						.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
					End With


					' CFaxSendMode 'FaxSendMode from v4.DataObjectV62.Device.Address.Parameter 
					' *VB FaxSendMode.IsQuickSend
					' *VB FaxSendMode.IsPasswordSend
					' *VB FaxSendMode.IsPollingSend
					' *VB FaxSendMode.IsFCode
					' *VB FaxSendMode.IdSend
					' *VB FaxSendMode.Timer.IsEnable
					' *VB FaxSendMode.Timer.TimeAccessValue.Hour
					' *VB FaxSendMode.Timer.TimeAccessValue.Minute
					' *VB FaxSendMode.TxSUB
					' *VB FaxSendMode.TxPWD
					With .FaxSendMode
						.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
						.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
						.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
						.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
						.IdSend = source.FaxConfiguration.FaxSendMode.IdSend

						' CTimer 'Timer from v4.DataObjectV62.Device.Address.Parameter 
						' *VB Timer.IsEnable
						' *VB Timer.TimeAccessValue.Hour
						' *VB Timer.TimeAccessValue.Minute
						With .Timer
							.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

							' CTimeAccessValue 'TimeAccessValue from v4.DataObjectV62.Device.Address.Parameter 
							' *VB TimeAccessValue.Hour
							' *VB TimeAccessValue.Minute
							With .TimeAccessValue
								.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
								.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
							End With
						End With
						.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
						.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
					End With


					' CIfaxMode 'IfaxMode from v4.DataObjectV62.Device.Address 
					' *VB IfaxMode.Capability.IfaxCapability
					' *VB IfaxMode.Capability.ResolutionCapability.Resol200_100
					' *VB IfaxMode.Capability.ResolutionCapability.Resol200_200
					' *VB IfaxMode.Capability.ResolutionCapability.Resol300_300
					' *VB IfaxMode.Capability.ResolutionCapability.Resol400_400
					' *VB IfaxMode.Capability.ResolutionCapability.Resol600_600
					' *VB IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
					' *VB IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
					' *VB IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
					' *VB IfaxMode.Capability.Compression.IsMh
					' *VB IfaxMode.Capability.Compression.IsMr
					' *VB IfaxMode.Capability.Compression.IsMmr
					' *VB IfaxMode.Capability.Compression.IsJbig
					With .IfaxMode

						' CCapability 'Capability from v4.DataObjectV62.Device.Address.Parameter 
						' *VB Capability.IfaxCapability
						' *VB Capability.ResolutionCapability.Resol200_100
						' *VB Capability.ResolutionCapability.Resol200_200
						' *VB Capability.ResolutionCapability.Resol300_300
						' *VB Capability.ResolutionCapability.Resol400_400
						' *VB Capability.ResolutionCapability.Resol600_600
						' *VB Capability.PaperCapability.IsFaxOriginalWidth1
						' *VB Capability.PaperCapability.IsFaxOriginalWidth2
						' *VB Capability.PaperCapability.IsFaxOriginalWidth3
						' *VB Capability.Compression.IsMh
						' *VB Capability.Compression.IsMr
						' *VB Capability.Compression.IsMmr
						' *VB Capability.Compression.IsJbig
						With .Capability
							.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

							' CResolutionCapability 'ResolutionCapability from v4.DataObjectV62.Device.Address.Parameter 
							' *VB ResolutionCapability.Resol200_100
							' *VB ResolutionCapability.Resol200_200
							' *VB ResolutionCapability.Resol300_300
							' *VB ResolutionCapability.Resol400_400
							' *VB ResolutionCapability.Resol600_600
							With .ResolutionCapability
								' The V62 resolution flags are strings and the V72 ones Boolean,
								' so each goes through ChengeBoolean.
								.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
								.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
								.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
								.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
								.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
							End With


							' CPaperCapability 'PaperCapability from v4.DataObjectV62.Device.Address.Parameter 
							' *VB PaperCapability.IsFaxOriginalWidth1
							' *VB PaperCapability.IsFaxOriginalWidth2
							' *VB PaperCapability.IsFaxOriginalWidth3
							With .PaperCapability
								.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
								.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
								.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
							End With


							' CCompression 'Compression from v4.DataObjectV62.Device.Address.Parameter 
							' *VB Compression.IsMh
							' *VB Compression.IsMr
							' *VB Compression.IsMmr
							' *VB Compression.IsJbig
							With .Compression
								.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
								.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
								.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
								.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
							End With
						End With
					End With
				End With    'FaxConfiguration
				' Set last, and mapped through GetEditFlag rather than copied.
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
			End With

			Return dest

		End Function

		''' <summary>
		''' Empty or Nothing gives False, since VB string equality treats Nothing as empty. Other
		''' values go through CBool, which accepts "True" or "False" in any case and numeric strings
		''' (nonzero is True), and throws InvalidCastException for anything else.
		''' </summary>
		Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

			If strParam = "" Then
				Return False
			Else
				Return CBool(strParam)
			End If

		End Function

		''' <summary>
		''' Unlike CreateCollection, this keeps every entry regardless of send mode. It copies by
		''' reflection instead of using the explicit field list in ConvertItem.
		''' </summary>
		Public Shared Function Convert(ByVal sourceList As bt.psa.v4.DataObjectV62.Device.Address.CAbbrCollection) As bt.psa.v4.DataObjectV72.Device.Address.CAbbrCollection
			Dim destList As bt.psa.v4.DataObjectV72.Device.Address.CAbbrCollection = New bt.psa.v4.DataObjectV72.Device.Address.CAbbrCollection

			For Each source As bt.psa.v4.DataObjectV62.Device.Address.CAbbr In sourceList
				destList.Add(Convert(source))
			Next

			Return destList
		End Function


		Public Shared Function Convert(ByVal source As bt.psa.v4.DataObjectV62.Device.Address.CAbbr) As bt.psa.v4.DataObjectV72.Device.Address.CAbbr
			Dim dest As New bt.psa.v4.DataObjectV72.Device.Address.CAbbr
			' Defaults come first, so any property the transfer leaves unset holds its default
			' value.
			dest.SetDefault(True)
			CTransferByReflection.Transfer(source, CObj(dest))
			' Set after the transfer so the mapped edit flag is the final value.
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
			Return dest
		End Function
	End Class
End Namespace
