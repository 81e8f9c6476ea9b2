' Converts V71 abbreviation address entries into V421 ones, either as a new collection or by
' overwriting editable entries already in a V421 list. CreateCollection and MoveCollection both
' screen each source entry with IsEnableSendMode and pass the ones that pass to ConvertItem.
' ConvertItem copies fields one by one and fills some licence values with fixed text. The Convert
' overloads take a separate route: they start from SetDefault values, copy by reflection and do no
' send mode screening. Every path maps the edit flag through CCommon.GetEditFlag, and the class
' keeps no state, so its shared methods can be called in any order.
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV421.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common
Namespace V71toV421.Address
	Public Class CAbbr
		''' <summary>
		''' The abbr collectionを作成
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV71.Device.Address.CAbbrCollection) As CAbbrCollection

			' An empty source list yields an empty collection. Entries rejected by
			' IsEnableSendMode are dropped, so the result can be shorter than the source and its
			' indexes need not match.
			Dim ret As New CAbbrCollection()

			For Each i As DataObjectV71.Device.Address.CAbbr In sourceList
				'転送先は送信モードが対応していないと対象外
				If IsEnableSendMode(i) Then
					' Passing Nothing makes ConvertItem build a fresh V421 entry, so no values
					' from an earlier object carry into the new one.
					ret.Add(ConvertItem(i, Nothing))
				End If
			Next

			Return ret
		End Function
		''' <summary>
		'''Add a new Iten absoluteIndex says Insert position.Destlist's This value adopted from top.
		''' </summary>
		''' <param name="sourceList"></param>
		''' <param name="destList"></param>
		''' <param name="intStartIndex">destList Item Start Index</param>
		''' <returns>Added data count</returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV71.Device.Address.CAbbrCollection, ByRef destList As CAbbrCollection, ByVal intStartIndex As Integer) As Integer
			' Holds the destination indexes that may be overwritten, in ascending order. It stays
			' Nothing until the first writable slot is found, and addedIndex is both its length
			' and the next free position.
			Dim arrayList() As Integer = Nothing
			Dim addedIndex As Integer = 0
			Dim targetIndex As Integer = 0
			Dim itemCount As Integer

			' Nothing is moved and 0 is returned when intStartIndex is past the last index.
			If intStartIndex < destList.Count Then

				' 開始Index以降で編集できるIndexのListを作成する
				For itemCount = intStartIndex To destList.Count - 1
					' Only Appended and Modified destination entries count as writable slots.
					' Entries with any other flag, Registered included, are left untouched, even
					' though Registered source entries may be written into slots.
					Select Case destList.Item(itemCount).EditFlag
						Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended,
							 DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
							'この時点で領域を確保する
							ReDim Preserve arrayList(addedIndex)
							arrayList(addedIndex) = itemCount
							addedIndex = addedIndex + 1
					End Select
				Next

				' このTypeだけでfor each後、処理
				If addedIndex > 0 Then
					' Example: five destination entries, intStartIndex 2, and flags Modified,
					' Registered, Appended at indexes 2 to 4 give the slots {2, 4}. The first two
					' eligible source entries overwrite indexes 2 and 4 in source order, and a
					' third eligible one ends the loop.
					For Each i As DataObjectV71.Device.Address.CAbbr In sourceList
						Select Case i.EditFlag
							Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended,
								 DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified,
								 DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
								If IsEnableSendMode(i) Then
									' This check comes after the send mode test, so only eligible
									' entries use up slots. Once every slot is filled, the
									' remaining source entries are ignored.
									If targetIndex >= addedIndex Then Exit For
									' The existing destination entry is passed in, so when it is
									' not Nothing ConvertItem overwrites its fields instead of
									' creating a new entry. Fields that ConvertItem does not
									' assign keep their earlier values.
									ConvertItem(i, destList(arrayList(targetIndex)))
									targetIndex = targetIndex + 1
								End If
						End Select
					Next
				End If
			End If

			' Returns the number of destination entries overwritten, which is never more than the
			' writable slots found. It is 0 when intStartIndex is not below destList.Count or when
			' no slot was writable.
			Return targetIndex

		End Function
		''' <summary>
		''' V4V6のAbbr.Convert対象判定(V4、V6系は変換を行わない)
		''' </summary>
		''' <param name="source"></param>
		''' <returns>True:変換; False:変換しない</returns>
		''' <remarks></remarks>
		Private Shared Function IsEnableSendMode(ByVal source As DataObjectV71.Device.Address.CAbbr) As Boolean
			' Only the send mode reported by the source decides: NotRegistered gives False and
			' every other value gives True.
			Dim strMode As DataObjectV71.Device.Common.CEnumDefine.SendModeType = source.WhatIsMySendMode

			Select Case strMode
				Case DataObjectV71.Device.Common.CEnumDefine.SendModeType.NotRegistered,
					 DataObjectV71.Device.Common.CEnumDefine.SendModeType.NotRegistered,
					 DataObjectV71.Device.Common.CEnumDefine.SendModeType.NotRegistered

					Return False
			End Select

			Return True
		End Function

		''' <summary>
		''' Covert a item
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.Address.CAbbr, ByRef dest As DataObjectV421.Device.Address.CAbbr) As DataObjectV421.Device.Address.CAbbr

			' Because dest is ByRef, a new entry created here is also stored in the caller's
			' variable. A dest that is not Nothing is updated in place.
			If dest Is Nothing Then dest = New DataObjectV421.Device.Address.CAbbr()
			Dim s As DataObjectV421.Device.Address.CAbbr = dest

			s.AbbrNo = source.AbbrNo
			s.Name = source.Name
			s.SearchKey = source.SearchKey
			s.IsWellUse = source.IsWellUse
			s.EnableCommunicationSetting = source.EnableCommunicationSetting
			'Refer先の文字を設定
			s.ReferLicence = New DataObjectV421.Device.Address.Parameter.CReferLicence()
			s.ReferLicence.UseReferLicence = "Level"

			s.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
			s.ReferLicence.ReferGroupNo = "0"
			' Unlike ReferLicence, the send configuration is not replaced. ss refers to the
			' destination's current object, so everything written through ss lands on s, and
			' sub-fields not listed here keep whatever they held.
			Dim ss As DataObjectV421.Device.Address.Parameter.CSendConfiguration = s.SendConfiguration
			ss.SendGroup = source.SendConfiguration.SendGroup

			With ss.NotificationMode
				.IsNotification = source.SendConfiguration.NotificationMode.IsNotification
				With .EmailMode
					.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
				End With
			End With
			With ss.EmailInfo
				.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
				.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
			End With
			ss.TargetAddressType = source.SendConfiguration.TargetAddressType
			With ss.AddressInfo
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

				'この２またパラメータはAddressInfoに配置される
				.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
				.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
				' The S/MIME values are assigned one by one onto the destination's existing
				' SmimeSetting object rather than replacing it.
				.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
				.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
				.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
				.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
				.SmimeData = source.SendConfiguration.AddressInfo.SmimeData
			End With
			With s.FaxConfiguration
				.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

				With .FaxCommonMode
					.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

					With .CommLine
						.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
						.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
						'V6固有値ならCommLineはNoneに変換する
						If (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3")) OrElse (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4")) Then
							.CommLine = "None"
						End If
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
							' Each resolution value goes through ChengeBoolean, so an empty value
							' becomes False instead of reaching CBool.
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
			' The edit flag is set last and mapped through CCommon.GetEditFlag instead of copied,
			' because the V71 and V421 edit flags are different enum types.
			s.EditFlag = CCommon.GetEditFlag(source.EditFlag)

			' Returns the same object that dest now holds, so callers can use either the return
			' value or their own variable.
			Return dest
		End Function
		''' <summary>
		''' 文字列をBooleanへ変換
		''' </summary>
		''' <param name="strParam"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			' Example: Nothing or "" gives False without calling CBool, because VB string
			' comparison treats Nothing as equal to "". "True" or "1" gives True. Text that CBool
			' cannot read, such as "abc", raises InvalidCastException.
			Dim ret As Boolean

			If strParam = "" Then
				ret = False
			Else
				ret = CBool(strParam)
			End If

			Return ret

		End Function
		''' <summary>
		''' Convert for delete dellException
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function Convert(ByVal sourceList As DataObjectV71.Device.Address.CAbbrCollection) As CAbbrCollection

			' Unlike CreateCollection, every source entry is converted with no send mode
			' screening, and the result keeps the source order and count.
			Dim ret As New CAbbrCollection()

			For Each i As DataObjectV71.Device.Address.CAbbr In sourceList
				ret.Add(Convert(i))
			Next

			Return ret
		End Function
		''' <summary>
		'''  Convert for delete dellException
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function Convert(ByVal source As DataObjectV71.Device.Address.CAbbr) As DataObjectV421.Device.Address.CAbbr

			Dim ret As New DataObjectV421.Device.Address.CAbbr()
			' Defaults are applied before the reflection transfer, so values written by Transfer
			' take precedence over them.
			ret.SetDefault(True)

			CTransferByReflection.Transfer(source, CObj(ret))
			' EditFlag is assigned after Transfer so the value mapped by CCommon.GetEditFlag
			' replaces whatever the transfer left there.
			ret.EditFlag = CCommon.GetEditFlag(source.EditFlag)

			Return ret
		End Function
	End Class
End Namespace
