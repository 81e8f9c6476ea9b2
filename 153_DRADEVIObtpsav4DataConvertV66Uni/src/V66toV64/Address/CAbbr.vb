' Converts CAbbr address entries from the V66 data objects into V64 ones, either one at a time or
' as collections. CreateCollection and MoveCollection pass only entries that IsEnableSendMode
' accepts to ConvertItem. ConvertItem copies fields by hand and either fills a new V64 entry or
' overwrites an existing one in place. The Convert overloads take another route: they start from
' SetDefault values, copy by reflection and filter nothing. Every path ends by mapping EditFlag
' through CCommon.GetEditFlag, so the V64 flag is never a raw copy of the V66 one.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV64.Common

Namespace V66toV64.Address
	Public Class CAbbr
		''' <summary>
		''' Return Only Saved SrcList
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CAbbrCollection
			' The collection is built fresh on each call, and an empty source gives an empty
			' result. Entries that IsEnableSendMode rejects are left out, so the result can be
			' shorter than the source and positions need not line up with it.
			Dim copiedList As New DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CAbbrCollection()

			'SendMode が 宛先・送信アクセスの場合に null の CAbbr が追加されないようにフィルタをかける
			For Each soruceItem As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr In sourceList
				If IsEnableSendMode(soruceItem) Then
					' Passing Nothing makes ConvertItem allocate a new V64 entry rather than
					' overwrite one.
					copiedList.Add(ConvertItem(soruceItem, Nothing))
				End If
			Next

			Return copiedList
		End Function

		'Definitions for The Moment
		''' <summary>
		''' Return moved Count 
		''' </summary>
		''' <param name="sourceList"></param>
		''' <param name="destList"></param>
		''' <param name="intStartIndex"></param>
		''' <returns></returns>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CAbbrCollection, _
		 ByVal intStartIndex As Integer) As Integer
			' Writes into an existing V64 list in place rather than building a new one; no entry
			' is added to or removed from destList.
			Dim sourceIndex As Integer
			Dim destIndex As Integer
			' indexArrayNo collects, in ascending order, the destList positions from intStartIndex
			' on whose V64 EditFlag is Appended or Registered. These are the only slots the method
			' will overwrite, and intCount is how many there are.
			Dim indexArrayNo() As Integer = Nothing
			Dim intCount As New Integer
			Dim intReturnCount As New Integer
			intCount = 0
			intReturnCount = 0

			' When intStartIndex is past the last destList position, nothing is scanned or moved
			' and 0 is returned. Example: destList has 5 entries, intStartIndex is 1, and
			' positions 1 to 4 are Registered, Appended, another flag and Registered; this gives
			' indexArrayNo {1, 2, 4} and intCount 3.
			If intStartIndex <= destList.Count - 1 Then
				For sourceIndex = intStartIndex To destList.Count - 1
					Select Case destList(sourceIndex).EditFlag
						Case DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended
							' ReDim Preserve grows the array by one element per match and keeps
							' the indices already stored.
							ReDim Preserve indexArrayNo(intCount)
							indexArrayNo(intCount) = sourceIndex
							intCount += 1
						Case DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered
							ReDim Preserve indexArrayNo(intCount)
							indexArrayNo(intCount) = sourceIndex
							intCount += 1
						Case Else
							''NOP()
					End Select
				Next
				' With no writable slots, the source list is not read at all.
				If intCount > 0 Then
					''UnityのEditFlagが更新されているindexに一致するUnineItemsをUnityに押し込む
					For Each sItem As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr In sourceList
						' Source items flagged None, OffLine or Delete with an accepted send mode
						' fill the collected slots in order: the first goes to indexArrayNo(0),
						' the next to indexArrayNo(1), and so on. Source items flagged New or
						' OnLine are not copied. Once every slot is filled, the remaining items
						' are not moved.
						Select Case sItem.EditFlag
							' Only source entries flagged Registered or Deleted, and with an
							' accepted send mode, are moved; Appended and every other flag fall to
							' the no-op branches. Continuing the example, if four source entries
							' qualify, the first three overwrite destList positions 1, 2 and 4,
							' and the fourth reaches Exit For, so 3 is returned.
							Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
								If IsEnableSendMode(sItem) Then
									If intReturnCount >= intCount Then Exit For
									' The item here is an existing, non-Nothing entry, so
									' ConvertItem overwrites that object's fields in place instead
									' of allocating a new one.
									ConvertItem(sItem, destList.Item(indexArrayNo(intReturnCount)))
									intReturnCount = intReturnCount + 1
								End If
							Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
								''NOP()
							Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
								''NOP()
							Case Else
								''NOP()
						End Select
					Next
				End If
			End If

			' The result is the number of destination slots overwritten, from 0 up to intCount.
			Return intReturnCount
		End Function

		''' <summary>
		''' 対応している宛先・送信アクセスのバージョンかチェックする
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks>引数sourceのSendModeがPCのとき Return Fale</remarks>
		Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr) As Boolean
			' Only the NotRegistered send mode returns False; every other value from
			' WhatIsMySendMode is accepted.
			Select Case source.WhatIsMySendMode()
				Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.SendModeType.NotRegistered
					Return False
				Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.SendModeType.NotRegistered
					Return False
				Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.SendModeType.NotRegistered
					Return False
				Case Else
					Return True
			End Select
		End Function

		''' <summary>
		''' Copies each field of source into dest by hand and allocates dest when it is Nothing.
		''' Because dest is ByRef, the caller's variable then refers to the new object, which is
		''' also returned. When dest already exists, its fields are overwritten and any nested
		''' object not reassigned here is reused as it is. CreateCollection passes Nothing here,
		''' while MoveCollection passes existing destList entries.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CAbbr

			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CAbbr()
			End If
			With dest
				.AbbrNo = source.AbbrNo
				.Name = source.Name
				.SearchKey = source.SearchKey
				.IsWellUse = source.IsWellUse
				.EnableCommunicationSetting = source.EnableCommunicationSetting

				' 2016/03/16 Add Start PG-008200
				.ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.Parameter.CReferLicence()
				.ReferLicence.UseReferLicence = "Level"
				.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
				.ReferLicence.ReferGroupNo = "0"
				' 2016/03/16 Add End PG-008200

				With .SendConfiguration
					.SendGroup = source.SendConfiguration.SendGroup

					With .NotificationMode
						.IsNotification = source.SendConfiguration.NotificationMode.IsNotification
						With .EmailMode
							.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
						End With
					End With

					With .EmailInfo
						.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo ' 2009/8/19 add
						.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo ' 2009/8/19 add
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
						' 2010/03/11 Add Start Fx-Net Collation
						With .WebDavMode
							.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
							.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
							.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
							.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
							.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
							.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
							.User = source.SendConfiguration.AddressInfo.WebDavMode.User
						End With
						' 2010/03/11 Add End
						.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo ' 2009/01/27 Add
						.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo ' 2009/01/27 Add
						.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo ' 2011/02/08 Add Start Fx-Net Collation '
						.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType ' 2011/02/18 Add Start '
						.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize ' 証明書サイズ '
						.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData ' 証明書 '
						.SmimeData = source.SendConfiguration.AddressInfo.SmimeData ' 2011/02/18 Add End '
					End With
				End With

				With .FaxConfiguration
					.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
					With .FaxCommonMode
						.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
						With .CommLine
							.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo ' 2011/02/18 Bug Fix
							.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
						End With
						.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
						.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF ' 2014/07/10 Bug Fix
						.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF ' 2011/2/14 Add '
						With .InOutSide
							.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
							.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
						End With
						.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
						.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck ' 2010/04/08 Bug Fix
					End With
					With .FaxSendMode
						.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
						.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
						.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend ' 2010/06/19 Bug Fix
						.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode ' 2009/10/05 Fx-Net Add Start 'Ver1.96 
						.IdSend = source.FaxConfiguration.FaxSendMode.IdSend ' 2010/04/19 E-24240対応 追加開始
						With .Timer
							.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
							With .TimeAccessValue
								.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
								.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
							End With
						End With
						' 2010/06/18 CHANGE START
						.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB '2009/07/06 Fx-Net Add Start
						.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD  '2009/07/07 Fx-Net Add Start Ver1_96
					End With
					With .IfaxMode
						With .Capability
							.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
							With .ResolutionCapability
								' The V66 resolution flags are strings and the V64 ones are
								' Boolean, so each flag goes through ChengeBoolean, which turns an
								' empty string into False.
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
					' 2010/06/18 CHANGE END
				End With

				' EditFlag is mapped rather than assigned because the V66 and V64 EEditFlag types
				' are different enums.
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)

			End With

			Return dest
		End Function

		''' 2016/06/15 Add Start PKeyデータ変換時にfalseに設定されるパラメータに対応
		Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			' CBool throws InvalidCastException on an empty string, so that case returns False
			' first. VB's = also treats Nothing as equal to "", so a Nothing argument returns
			' False too. Other text goes to CBool: "True", "False" and numeric strings such as "0"
			' (False) or "1" (True) convert, and anything else throws.
			If strParam = "" Then
				Return False
			End If
			Return CBool(strParam)
		End Function
		''' 2016/06/15 Add End PKeyデータ変換時にfalseに設定されるパラメータに対応

		''Definitions for ImplementingEntities
		Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CAbbrCollection
			' Unlike CreateCollection, this converts every source entry with no send-mode filter
			' and keeps the source order, so the result has the same count as the source.
			Dim copiedList As New DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CAbbrCollection()

			For Each soruceItem As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr In sourceList
				copiedList.Add(Convert(soruceItem))
			Next

			Return copiedList
		End Function

		''Definitions for ImplementingEntities
		Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CAbbr
			Dim obj As New DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CAbbr

			' SetDefault runs first, so the reflection copy overwrites the defaults rather than
			' the defaults overwriting the copied values.
			obj.SetDefault(True)

			'copy to dest from source
			CTransferByReflection.Transfer(source, obj)

			'convert when its properties are copied
			obj.EditFlag = CCommon.GetEditFlag(source.EditFlag)

			Return obj
		End Function

	End Class
End Namespace
