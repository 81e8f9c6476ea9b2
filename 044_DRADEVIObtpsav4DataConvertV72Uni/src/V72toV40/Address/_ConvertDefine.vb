' Converts V72 address book data into V40 objects: CAbbr handles abbreviated entries, CGroupAbbr
' handles groups and CProgramKey handles program keys. Each single-item Convert starts from
' SetDefault(True) and maps EditFlag through the V40 CCommon.GetEditFlag. CAbbr also offers
' CreateCollection and MoveCollection, whose send-mode filter rejects WebDav as well as
' NotRegistered; MoveCollection reuses destination slots flagged Deleted or NotRegistered. Option
' Strict Off allows late binding and implicit narrowing conversions throughout the file.
Option Strict Off
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4

Namespace V72toV40.Address

	''' <summary>
	''' CreateCollection and MoveCollection filter through IsEnableSendMode and fill entries through
	''' ConvertItem. The Convert overloads do neither and rely on the reflection transfer instead.
	''' </summary>
	Public Class CAbbr

		''' <summary>
		''' Returns a new collection holding one converted entry per source that passes
		''' IsEnableSendMode, in source order. An empty sourceList gives an empty collection.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV72.Device.Address.CAbbrCollection) As DataObjectV40.Device.Address.CAbbrCollection

			Dim destAbbrCollection As New DataObjectV40.Device.Address.CAbbrCollection()

			For Each sourceAbbr As DataObjectV72.Device.Address.CAbbr In sourceList

				If IsEnableSendMode(sourceAbbr) Then
					' Nothing is passed for dest, so ConvertItem creates the object and its return
					' value is what gets added.
					destAbbrCollection.Add(ConvertItem(sourceAbbr, Nothing))
				End If

			Next

			Return destAbbrCollection

		End Function

		''' <summary>
		''' Overwrites reusable entries of destList from intStartIndex onward with qualifying
		''' sources and returns how many were written. destList is ByRef, but this method only
		''' changes its items, never the variable itself.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV72.Device.Address.CAbbrCollection, _
											  ByRef destList As DataObjectV40.Device.Address.CAbbrCollection, _
											  ByVal intStartIndex As Integer) As Integer

			Dim i As Integer
			' Holds the number of reusable slots found, which is also the next free position in
			' intArrayIndex.
			Dim intStartNoIndex As Integer
			Dim intArrayIndex As Integer() = Nothing
			intStartNoIndex = 0	'Nextコレクション要素数
			Dim intMoveCount As Integer = 0	'移行した数
			' The scan runs only when intStartIndex is at most the last index. With an empty
			' destList, nothing is moved and 0 is returned.
			If intStartIndex < destList.Count Then

				'開始インデックスが、現在のコレクション要素数より小さい場合
				For i = intStartIndex To destList.Count - 1

					' A slot is reusable when its V40 EditFlag is Deleted or NotRegistered. Slots
					' with any other flag are left alone.
					Select Case destList(i).EditFlag
						Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted, _
							 DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
							' Grows the index array by one per match and keeps earlier entries.
							' The first ReDim Preserve creates the array from Nothing.
							ReDim Preserve intArrayIndex(intStartNoIndex)
							intArrayIndex(intStartNoIndex) = i
							intStartNoIndex += 1
					End Select

				Next

				' Worked example: destList holds 5 items, intStartIndex is 0 and only item 2 is
				' Deleted, so intArrayIndex is {2}. The first Registered, Appended or Modified
				' source that passes IsEnableSendMode fills item 2, the next such source exits the
				' loop, and 1 is returned.
				If intStartNoIndex > 0 Then
					'おくれるデータが、存在する場合

					For Each sourceAbbr As DataObjectV72.Device.Address.CAbbr In sourceList

						Select Case sourceAbbr.EditFlag
							Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered, _
								 DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, _
								 DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified

								If IsEnableSendMode(sourceAbbr) Then
									' Tested before indexing, so intMoveCount never exceeds the
									' number of recorded slots. Later qualifying sources are not
									' moved.
									If intMoveCount >= intStartNoIndex Then Exit For
									' The slot's own AbbrNo is saved because ConvertItem copies
									' the source's AbbrNo over it, and it is written back right
									' after. All other converted values, including EditFlag, stay
									' as taken from the source.
									Dim strAbbrNo As String = destList(intArrayIndex(intMoveCount)).AbbrNo
									ConvertItem(sourceAbbr, destList(intArrayIndex(intMoveCount)))
									destList(intArrayIndex(intMoveCount)).AbbrNo = strAbbrNo
									intMoveCount += 1
								End If

						End Select

					Next

				End If

			End If
			Return intMoveCount

		End Function

		''' <summary>
		''' Rejects entries whose send mode is NotRegistered or WebDav, so CreateCollection and
		''' MoveCollection never carry WebDav entries into V40 collections. The Convert overloads do
		''' not call it.
		''' </summary>
		Private Shared Function IsEnableSendMode(ByVal source As DataObjectV72.Device.Address.CAbbr) As Boolean

			Select Case source.WhatIsMySendMode()

				Case DataObjectV72.Device.Common.CEnumDefine.SendModeType.NotRegistered
					Return False
				Case DataObjectV72.Device.Common.CEnumDefine.SendModeType.NotRegistered
					Return False
				Case DataObjectV72.Device.Common.CEnumDefine.SendModeType.WebDav
					Return False
				Case Else
					Return True

			End Select

		End Function

		''' <summary>
		''' Fills dest field by field. When dest is Nothing, a new object is created, stored back
		''' through the ByRef parameter and returned. Nested configuration objects of dest are
		''' written into, not created, so they must already exist.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.Address.CAbbr, ByRef dest As DataObjectV40.Device.Address.CAbbr) As DataObjectV40.Device.Address.CAbbr
			If dest Is Nothing Then
				dest = New DataObjectV40.Device.Address.CAbbr()
			End If

			With dest
				.AbbrNo = source.AbbrNo
				.Name = source.Name
				.SearchKey = source.SearchKey
				.IsWellUse = source.IsWellUse
				.EnableCommunicationSetting = source.EnableCommunicationSetting
				' ReferLicence is rebuilt. UseReferLicence is fixed to "Level" and ReferGroupNo to
				' "0", and only ReferPossibleLevel comes from the source.
				.ReferLicence = New DataObjectV40.Device.Address.Parameter.CReferLicence()
				.ReferLicence.UseReferLicence = "Level"
				.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel				'CF2-2076対応(2608から2625へ仕様変更)
				.ReferLicence.ReferGroupNo = "0"

				'送信設定
				With .SendConfiguration

					.SendGroup = source.SendConfiguration.SendGroup

					'通知モード
					With .NotificationMode
						.IsNotification = source.SendConfiguration.NotificationMode.IsNotification

						'E-Mail
						With .EmailMode

							.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo

						End With

					End With

					With .EmailInfo
						.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
						.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
					End With

					.TargetAddressType = source.SendConfiguration.TargetAddressType

					'アドレス
					With .AddressInfo

						.SendMode = source.SendConfiguration.AddressInfo.SendMode

						'E-Mail
						With .EmailMode

							.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo

						End With

						'ftp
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

						'SMB
						With .SmbMode

							.Host = source.SendConfiguration.AddressInfo.SmbMode.Host
							.User = source.SendConfiguration.AddressInfo.SmbMode.User
							.Password = source.SendConfiguration.AddressInfo.SmbMode.Password
							.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder

						End With

						'Box
						With .BoxMode

							.Name = source.SendConfiguration.AddressInfo.BoxMode.Name
							.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID

						End With

						'Fax
						With .FaxMode

							.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber

						End With

						'I-FAX
						With .IfaxMode

							.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo

						End With

						'SipFax
						With .SipFaxMode

							.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

						End With

						'IPAddressFaxMode
						With .IPAddressFaxMode

							.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
							.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo

						End With

						'WebDav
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

				'Fax情報の設定
				With .FaxConfiguration

					.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model		'CF2-2076(2185WM対応)

					'FaxCommon情報の設定
					With .FaxCommonMode
						.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

						'使用回線の設定
						With .CommLine

							.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
							.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
							' The comparison is exact and case-sensitive, so only "Line3" and
							' "Line4" match. Equals is called on the source value, so that value
							' must not be Nothing.
							If (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") = True) _
							OrElse (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") = True) Then
								.CommLine = "None"		'3,4に設定されている場合、Noneにする（CF2-2049 2012.02.23）
							End If

						End With

						.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
						.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
						.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

						'ADFモード
						With .InOutSide
							.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
							.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side        'CF2-1979(2160MFP,MINI)
						End With

						.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
						.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

					End With

					'送信方式の設定
					With .FaxSendMode

						.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
						.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
						.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
						.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode							'CF2-1687対応
						.IdSend = source.FaxConfiguration.FaxSendMode.IdSend					'CF2-1630対応

						'タイマー設定
						With .Timer

							.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

							'時間設定
							With .TimeAccessValue

								.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
								.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute

							End With

						End With

						.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
						.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD

					End With

					'i-FAX設定
					With .IfaxMode

						'Capability設定
						With .Capability

							.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

							'解像度設定
							With .ResolutionCapability

								' Resolution flags arrive as strings. ChengeBoolean maps an empty
								' value to False and parses the rest, and text that CBool cannot
								' read throws.
								.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)	'一覧から使用するためへ変更
								.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
								.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
								.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
								.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)

							End With

							'原稿幅の設定
							With .PaperCapability

								.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
								.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
								.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3

							End With

							'圧縮方式設定
							With .Compression

								.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
								.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
								.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
								.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig

							End With

						End With

					End With

				End With

				' EditFlag is the last value written. It is mapped through the V40
				' CCommon.GetEditFlag rather than copied, because the V72 and V40 flags are
				' separate enum types.
				.EditFlag = DataConvertV72.UnityToUnity.V72toV40.Common.CCommon.GetEditFlag(source.EditFlag)
			End With

			Return dest

		End Function

		''' <summary>
		''' Returns False for "" and for Nothing, which VB's = operator treats as equal to "".
		''' Otherwise CBool reads "True" or "False" in any letter case, or a number where nonzero is
		''' True, and throws InvalidCastException for other text.
		''' </summary>
		Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			If strParam = "" Then
				Return False
			Else
				Return CBool(strParam)
			End If
		End Function

		''' <summary>
		''' Converts every entry with no send-mode filter, so the result has the same count and
		''' order as sourceList.
		''' </summary>
		Public Shared Function Convert(ByVal sourceList As DataObjectV72.Device.Address.CAbbrCollection) As DataObjectV40.Device.Address.CAbbrCollection
			Dim destList As New DataObjectV40.Device.Address.CAbbrCollection()

			For Each src As DataObjectV72.Device.Address.CAbbr In sourceList
				destList.Add(Convert(src))
			Next
			Return destList
		End Function

		Public Shared Function Convert(ByVal source As DataObjectV72.Device.Address.CAbbr) As DataObjectV40.Device.Address.CAbbr
			Dim dest As New DataObjectV40.Device.Address.CAbbr
			' Defaults come first, so any member the transfer leaves alone keeps its default
			' value. EditFlag is overwritten after the transfer with the mapped value.
			dest.SetDefault(True)
			' CType(dest, Object) passes an expression, so Transfer cannot replace the dest
			' variable even through a ByRef parameter. It can only change the instance.
			CTransferByReflection.Transfer(source, CType(dest, Object))

			dest.EditFlag = DataConvertV72.UnityToUnity.V72toV40.Common.CCommon.GetEditFlag(source.EditFlag)

			Return dest
		End Function

	End Class

	''' <summary>
	''' Converts group entries by explicit member copies rather than by the reflection transfer.
	''' </summary>
	Public Class CGroupAbbr

		Public Shared Function Convert(ByVal sourceList As DataObjectV72.Device.Address.CGroupAbbrCollection) As DataObjectV40.Device.Address.CGroupAbbrCollection
			Dim destList As New DataObjectV40.Device.Address.CGroupAbbrCollection()

			For Each sourceItem As DataObjectV72.Device.Address.CGroupAbbr In sourceList
				destList.Add(Convert(sourceItem))
			Next

			Return destList
		End Function

		Public Shared Function Convert(ByVal source As DataObjectV72.Device.Address.CGroupAbbr) As DataObjectV40.Device.Address.CGroupAbbr

			Dim dest As New DataObjectV40.Device.Address.CGroupAbbr()
			' Defaults are set before copying. ReferLicence below is written into the defaulted
			' object rather than replaced, so SetDefault must leave one in place.
			dest.SetDefault(True)

			dest.GroupAbbrNo = source.GroupAbbrNo
			dest.Name = source.Name
			dest.SendGroup = source.SendGroup

			'グループに含まれるAbbrの追加
			dest.AbbrNoList = New DataObjectV40.Device.Address.Parameter.CAbbrNoList()

			' Each abbreviation number is added to the new list in source order. An empty source
			' list leaves an empty AbbrNoList that is not Nothing.
			For Each basicAbbrNo As String In source.AbbrNoList

				dest.AbbrNoList.Add(basicAbbrNo)

			Next

			dest.Model = source.Model
			' Unlike CAbbr.ConvertItem, all three ReferLicence values come from the source.
			dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
			dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
			dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

			dest.EditFlag = DataConvertV72.UnityToUnity.V72toV40.Common.CCommon.GetEditFlag(source.EditFlag)

			Return dest

		End Function

	End Class

	''' <summary>
	''' Program keys use the same pattern as CAbbr.Convert: defaults, then the reflection transfer,
	''' then the mapped EditFlag.
	''' </summary>
	Public Class CProgramKey

		Public Shared Function Convert(ByVal sourceList As DataObjectV72.Device.Address.CProgramKeyCollection) As DataObjectV40.Device.Address.CProgramKeyCollection
			Dim destList As New DataObjectV40.Device.Address.CProgramKeyCollection()

			For Each src As DataObjectV72.Device.Address.CProgramKey In sourceList
				destList.Add(Convert(src))
			Next
			Return destList
		End Function

		Public Shared Function Convert(ByVal source As DataObjectV72.Device.Address.CProgramKey) As DataObjectV40.Device.Address.CProgramKey
			Dim dest As New DataObjectV40.Device.Address.CProgramKey
			dest.SetDefault(True)
			CTransferByReflection.Transfer(source, CType(dest, Object))
			' Set after the transfer, so the mapped flag is the final EditFlag.
			dest.EditFlag = DataConvertV72.UnityToUnity.V72toV40.Common.CCommon.GetEditFlag(source.EditFlag)
			Return dest
		End Function

	End Class

End Namespace
