' Converts V32 address book abbreviation entries into V54 ones, either as a new collection or by
' overwriting chosen slots of an existing V54 collection. CreateCollection and MoveCollection both
' pass each source entry through IsEnableSendMode and hand each entry that passes to ConvertItem,
' which copies the fields one by one into a new or given V54 entry. MoveCollection first scans the
' destination from intStartIndex for slots flagged Modified or Deleted. It then fills those slots
' in order with eligible source entries, keeping each slot's own AbbrNo. Every method is Shared
' and no state is kept between calls.
Imports System.Collections.Generic
Imports System.Linq

Namespace V32toV54.Address
	''' <summary>
	''' Converts address book abbreviation entries from the V32 model to the V54 model. Entries
	''' whose send mode the V54 model cannot hold are left out.
	''' </summary>
	Public Class CAbbr

		''' <summary>
		''' Builds a fresh V54 collection in source order, and each kept entry is a new object
		''' because ConvertItem gets Nothing as dest. A source of five entries, two of which fail
		''' IsEnableSendMode, yields a collection of three. An empty source yields an empty
		''' collection.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As  _
		DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection) As  _
		DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbrCollection
			Dim list As New DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address. _
			CAbbrCollection()
			Dim temp As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr
			' Rejected entries are simply skipped, so positions in the result need not match
			' positions in sourceList.
			For Each temp In sourceList
				If True = IsEnableSendMode(temp) Then
					list.Add(ConvertItem(temp, Nothing))
				End If
			Next
			Return list
		End Function

		''' <summary>
		''' Overwrites existing V54 entries in place rather than adding new ones, and returns how
		''' many slots were written. Example: dest has Count 5, intStartIndex is 2, and the flags at
		''' indexes 2 to 4 are Modified, Registered, Deleted. Slots 2 and 4 are collected and the
		''' first two eligible source entries fill them. A third eligible entry triggers Exit For,
		''' and the result is 2.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As  _
		DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection, ByRef  _
		destList As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address. _
		CAbbrCollection, ByVal intStartIndex As Integer) As Integer
			Dim i As Integer
			' Indexes of destination slots that may be overwritten, grown one element at a time
			' with ReDim Preserve; it stays Nothing when no slot qualifies.
			Dim intUpdateList() As Integer = Nothing
			Dim intUpdateListCount As Integer = 0
			' Counts slots already filled and doubles as the cursor into intUpdateList, so the
			' return value is the number of overwritten slots.
			Dim destUpdateListCount As Integer = 0
			Dim source As DRADEVIO.bt.psa.v3.DataObjectV32.Device. _
			Address.CAbbr
			Dim dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device. _
			Address.CAbbrCollection = destList
			' The update runs only when at least one dest entry lies at or after intStartIndex.
			If intStartIndex <= dest.Count - 1 Then
				' Only Modified and Deleted slots are collected; Registered, Appended and any
				' other flag fall to Case Else and are left untouched.
				For i = intStartIndex To dest.Count - 1
					Select Case dest.Item(i).EditFlag
						Case  _
						DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine. _
						EEditFlag.Modified, _
						DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine. _
						EEditFlag.Deleted
							ReDim Preserve intUpdateList(intUpdateListCount)
							intUpdateList(intUpdateListCount) = i
							intUpdateListCount += 1
						Case Else
					End Select

				Next
				If intUpdateListCount > 0 Then
					' Source entries are walked in order. Only Registered, Appended or Modified
					' entries that also pass IsEnableSendMode consume a slot, so a Deleted source
					' entry, or one whose send mode is rejected, never overwrites anything.
					For Each source In sourceList
						Select Case source.EditFlag
							Case  _
							DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine. _
							EEditFlag.Registered, _
							DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine. _
							EEditFlag.Appended, _
							DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine. _
							EEditFlag.Modified
								If True = IsEnableSendMode(source) Then
									' Stops once every collected slot is filled; any further
									' eligible source entries are ignored.
									If destUpdateListCount >= intUpdateListCount Then Exit For
									' The slot's AbbrNo is saved before ConvertItem overwrites it
									' with source.AbbrNo, and is put back just after. The slot
									' therefore keeps its own number while every other field comes
									' from the source entry: a slot holding 7 that is filled from
									' a source entry holding 12 ends with 7.
									Dim strAbbrNo As String = dest(intUpdateList(destUpdateListCount)).AbbrNo
									ConvertItem(source, dest(intUpdateList( _
									destUpdateListCount)))
									dest(intUpdateList(destUpdateListCount)).AbbrNo = strAbbrNo
									destUpdateListCount += 1
								End If
							Case Else
						End Select

					Next
				End If
			End If
			' Clears only the local alias; destList still refers to the caller's collection.
			dest = Nothing
			Return destUpdateListCount
		End Function

		''' <summary>
		''' Returns False when WhatIsMySendMode reports NotRegistered and True for any other send
		''' mode; both collection methods use it to decide whether an entry is converted at all.
		''' </summary>
		Private Shared Function IsEnableSendMode(ByVal source As  _
		DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr) As Boolean
			Select Case source.WhatIsMySendMode()
				Case  _
				DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine. _
				SendModeType.NotRegistered, _
				DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine. _
				SendModeType.NotRegistered, _
				DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine. _
				SendModeType.NotRegistered
					Return False
				Case Else
					Return True
			End Select
		End Function

		''' <summary>
		''' Copies one V32 entry field by field into dest, creating dest when it is Nothing, and
		''' returns that same object. dest is ByRef, so a caller passing a Nothing variable also
		''' gets the new entry back in that variable.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As  _
		DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr, ByRef dest As  _
		DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbr) As  _
		DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbr
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbr
			End If
			With dest
				.AbbrNo = source.AbbrNo
				.Name = source.Name
				.SearchKey = source.SearchKey
				.IsWellUse = source.IsWellUse
				.EnableCommunicationSetting = source.EnableCommunicationSetting
				' ReferLicence is replaced by a new object rather than filled in place, so any
				' reference licence already on dest is discarded. Only ReferPossibleLevel comes
				' from the source; UseReferLicence is fixed to Level and ReferGroupNo to 0.
				.ReferLicence = New  _
				DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.Parameter. _
				CReferLicence
				.ReferLicence.UseReferLicence = "Level"
				.ReferLicence.ReferPossibleLevel = source.ReferLicence. _
				ReferPossibleLevel
				.ReferLicence.ReferGroupNo = "0"
				' The nested send configuration objects are written into, not replaced, so they
				' must already exist on dest; each V32 sub-setting is copied property by property
				' onto the V54 property of the same name.
				With .SendConfiguration
					.SendGroup = source.SendConfiguration.SendGroup
					With .NotificationMode
						.IsNotification = source.SendConfiguration. _
						NotificationMode.IsNotification
						With .EmailMode
							.ToInfo = source.SendConfiguration. _
							NotificationMode.EmailMode.ToInfo
						End With
					End With
					With .EmailInfo
						.SubjectNo = source.SendConfiguration.EmailInfo. _
						SubjectNo
						.ContentsNo = source.SendConfiguration.EmailInfo. _
						ContentsNo
					End With
					.TargetAddressType = source.SendConfiguration. _
					TargetAddressType
					With .AddressInfo
						.SendMode = source.SendConfiguration.AddressInfo. _
						SendMode
						With .EmailMode
							.ToInfo = source.SendConfiguration.AddressInfo. _
							EmailMode.ToInfo
						End With
						With .FtpServerMode
							.User = source.SendConfiguration.AddressInfo. _
							FtpServerMode.User
							.Password = source.SendConfiguration. _
							AddressInfo.FtpServerMode.Password
							.Folder = source.SendConfiguration. _
							AddressInfo.FtpServerMode.Folder
							.Address = source.SendConfiguration. _
							AddressInfo.FtpServerMode.Address
							.PortNo = source.SendConfiguration.AddressInfo. _
							FtpServerMode.PortNo
							.IsProxy = source.SendConfiguration. _
							AddressInfo.FtpServerMode.IsProxy
							.IsAnonymous = source.SendConfiguration. _
							AddressInfo.FtpServerMode.IsAnonymous
							.IsPassive = source.SendConfiguration. _
							AddressInfo.FtpServerMode.IsPassive
						End With
						With .SmbMode
							.Host = source.SendConfiguration.AddressInfo. _
							SmbMode.Host
							.User = source.SendConfiguration.AddressInfo. _
							SmbMode.User
							.Password = source.SendConfiguration. _
							AddressInfo.SmbMode.Password
							.Folder = source.SendConfiguration.AddressInfo. _
							SmbMode.Folder
						End With
						With .BoxMode
							.Name = source.SendConfiguration.AddressInfo. _
							BoxMode.Name
							.BoxID = source.SendConfiguration.AddressInfo. _
							BoxMode.BoxID
						End With
						With .FaxMode
							.PhoneNumber = source.SendConfiguration. _
							AddressInfo.FaxMode.PhoneNumber
						End With
						With .IfaxMode
							.ToInfo = source.SendConfiguration.AddressInfo. _
							IfaxMode.ToInfo
						End With
						With .SipFaxMode
							.PhoneNumber = source.SendConfiguration. _
							AddressInfo.SipFaxMode.PhoneNumber
						End With
						With .IPAddressFaxMode
							.Host = source.SendConfiguration.AddressInfo. _
							IPAddressFaxMode.Host
							.PortNo = source.SendConfiguration.AddressInfo. _
							IPAddressFaxMode.PortNo
						End With
						With .WebDavMode
							.Address = source.SendConfiguration.AddressInfo. _
							WebDavMode.Address
							.Folder = source.SendConfiguration.AddressInfo. _
							WebDavMode.Folder
							.IsProxy = source.SendConfiguration.AddressInfo. _
							WebDavMode.IsProxy
							.IsSsl = source.SendConfiguration.AddressInfo. _
							WebDavMode.IsSsl
							.Password = source.SendConfiguration. _
							AddressInfo.WebDavMode.Password
							.PortNo = source.SendConfiguration.AddressInfo. _
							WebDavMode.PortNo
							.User = source.SendConfiguration.AddressInfo. _
							WebDavMode.User
						End With
						' AddressInfo carries its own AbbrNo and GroupAbbrNo, copied from the
						' source's AddressInfo independently of the entry-level AbbrNo set above.
						.AbbrNo = source.SendConfiguration.AddressInfo. _
						AbbrNo
						.GroupAbbrNo = source.SendConfiguration. _
						AddressInfo.GroupAbbrNo
						' The SmimeSetting fields are copied one by one, and SmimeData is assigned
						' as a single value.
						.SmimeSetting.AddressNo = source.SendConfiguration. _
						AddressInfo.SmimeSetting.AddressNo
						.SmimeSetting.AddressType = source.SendConfiguration. _
						AddressInfo.SmimeSetting.AddressType
						.SmimeSetting.CertSize = source.SendConfiguration. _
						AddressInfo.SmimeSetting.CertSize
						.SmimeSetting.CertData = source.SendConfiguration. _
						AddressInfo.SmimeSetting.CertData
						.SmimeData = source.SendConfiguration.AddressInfo. _
						SmimeData
					End With
				End With
				' Fax configuration is copied the same way, into the sub-objects dest already has.
				With .FaxConfiguration
					.NetworkFaxMode.Model = source.FaxConfiguration. _
					NetworkFaxMode.Model
					With .FaxCommonMode
						.FaxCapability = source.FaxConfiguration. _
						FaxCommonMode.FaxCapability
						With .CommLine
							.IsAutoInfo = source.FaxConfiguration. _
							FaxCommonMode.CommLine.IsAutoInfo
							.Line = source.FaxConfiguration.FaxCommonMode. _
							CommLine.Line
						End With
						.IsOverseas = source.FaxConfiguration.FaxCommonMode. _
						IsOverseas
						.IsEcmOFF = source.FaxConfiguration.FaxCommonMode. _
						IsEcmOFF
						.IsV34ModemOFF = source.FaxConfiguration. _
						FaxCommonMode.IsV34ModemOFF
						With .InOutSide
							.Enable = source.FaxConfiguration.FaxCommonMode. _
							InOutSide.Enable
							.Side = source.FaxConfiguration.FaxCommonMode. _
							InOutSide.Side
						End With
						.NumberOfOriginal = source.FaxConfiguration. _
						FaxCommonMode.NumberOfOriginal
						.IsCheck = source.FaxConfiguration.FaxCommonMode. _
						IsCheck
					End With
					With .FaxSendMode
						.IsQuickSend = source.FaxConfiguration. _
						FaxSendMode.IsQuickSend
						.IsPasswordSend = source.FaxConfiguration. _
						FaxSendMode.IsPasswordSend
						.IsPollingSend = source.FaxConfiguration. _
						FaxSendMode.IsPollingSend
						.IsFCode = source.FaxConfiguration.FaxSendMode. _
						IsFCode
						.IdSend = source.FaxConfiguration.FaxSendMode. _
						IdSend
						With .Timer
							.IsEnable = source.FaxConfiguration.FaxSendMode. _
							Timer.IsEnable
							With .TimeAccessValue
								.Hour = source.FaxConfiguration.FaxSendMode. _
								Timer.TimeAccessValue.Hour
								.Minute = source.FaxConfiguration. _
								FaxSendMode.Timer.TimeAccessValue.Minute
							End With
						End With
						.TxSUB = source.FaxConfiguration.FaxSendMode. _
						TxSUB
						.TxPWD = source.FaxConfiguration.FaxSendMode. _
						TxPWD
					End With
					With .IfaxMode
						With .Capability
							' The Ifax capability flag and the five resolution flags pass through
							' CCommon.ChengeBoolean, whereas the paper width and compression flags
							' below are assigned directly.
							.IsIfaxCapability = UnityToUnity.V32toV54.Common. _
							CCommon.ChengeBoolean(source.FaxConfiguration. _
							IfaxMode.Capability.IfaxCapability)
							With .ResolutionCapability
								.IsResol200_100 = UnityToUnity.V32toV54.Common. _
								CCommon.ChengeBoolean(source. _
								FaxConfiguration.IfaxMode.Capability. _
								ResolutionCapability.Resol200_100)
								.IsResol200_200 = UnityToUnity.V32toV54.Common. _
								CCommon.ChengeBoolean(source. _
								FaxConfiguration.IfaxMode.Capability. _
								ResolutionCapability.Resol200_200)
								.IsResol300_300 = UnityToUnity.V32toV54.Common. _
								CCommon.ChengeBoolean(source. _
								FaxConfiguration.IfaxMode.Capability. _
								ResolutionCapability.Resol300_300)
								.IsResol400_400 = UnityToUnity.V32toV54.Common. _
								CCommon.ChengeBoolean(source. _
								FaxConfiguration.IfaxMode.Capability. _
								ResolutionCapability.Resol400_400)
								.IsResol600_600 = UnityToUnity.V32toV54.Common. _
								CCommon.ChengeBoolean(source. _
								FaxConfiguration.IfaxMode.Capability. _
								ResolutionCapability.Resol600_600)
							End With
							With .PaperCapability
								.IsFaxOriginalWidth1 = source.FaxConfiguration. _
								IfaxMode.Capability.PaperCapability. _
								IsFaxOriginalWidth1
								.IsFaxOriginalWidth2 = source.FaxConfiguration. _
								IfaxMode.Capability.PaperCapability. _
								IsFaxOriginalWidth2
								.IsFaxOriginalWidth3 = source.FaxConfiguration. _
								IfaxMode.Capability.PaperCapability. _
								IsFaxOriginalWidth3
							End With
							With .Compression
								.IsMh = source.FaxConfiguration.IfaxMode. _
								Capability.Compression.IsMh
								.IsMr = source.FaxConfiguration.IfaxMode. _
								Capability.Compression.IsMr
								.IsMmr = source.FaxConfiguration.IfaxMode. _
								Capability.Compression.IsMmr
								.IsJbig = source.FaxConfiguration.IfaxMode. _
								Capability.Compression.IsJbig
							End With
						End With
					End With
				End With
				' The edit flag is mapped through CCommon.GetEditFlag because the V32 and V54
				' EEditFlag are different enums.
				.EditFlag = UnityToUnity.V32toV54.Common.CCommon. _
				GetEditFlag(source.EditFlag)
			End With
			' Returns the object it filled, which for a non-Nothing dest is the caller's own
			' entry. MoveCollection ignores this return value and relies on the in-place update.
			Return dest
		End Function

	End Class

End Namespace
