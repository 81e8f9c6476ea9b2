' Converts address-book entries from the V512s data objects into V53 data objects, by two routes.
' CreateCollection and MoveCollection go through ConvertItem, which copies each field by hand and
' adjusts a few on the way, and both skip entries that IsEnableSendMode rejects. MoveCollection
' does not add entries: it writes converted entries into existing destination slots marked
' Registered or Deleted, and each slot keeps its own AbbrNo. The Convert overloads start from
' SetDefault(True), copy by reflection and apply no send-mode filter. On every route the edit flag
' is mapped through CCommon.GetEditFlag as the last step.
Imports System

Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V512stoV53.Common

Namespace V512stoV53.Address
	Public Class CAbbr

		''' <summary>
		''' CAbbrCollectionクラスを生成します.
		''' </summary>
		''' <param name="sourceList">生成元のCAbbrCollectionクラス.</param>
		''' <returns>生成したCAbbrCollectionクラス.</returns>
		Overloads Public Shared Function CreateCollection(ByVal sourceList As DataObjectV512s.Device.Address.CAbbrCollection) As DataObjectV53.Device.Address.CAbbrCollection
			' Builds a new list in source order but drops entries rejected by IsEnableSendMode, so
			' the result may be shorter than the source; an empty source gives an empty list.
			Dim destList As New DataObjectV53.Device.Address.CAbbrCollection
			For Each source As DataObjectV512s.Device.Address.CAbbr In sourceList
				If IsEnableSendMode(source) Then
					' Passing Nothing makes ConvertItem create a fresh CAbbr instead of filling an
					' existing one.
					destList.Add(ConvertItem(source, Nothing))
				End If
			Next

			Return destList
		End Function

		''' <summary>
		''' データをコピーする
		''' </summary>
		''' <param name="sourceList"></param>
		''' <param name="destList"></param>
		''' <param name="intStartIndex"></param>
		''' <returns>コピーしたデータ数</returns>
		Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV512s.Device.Address.CAbbrCollection, ByRef destList As DataObjectV53.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
			' Works in two passes. The first records the destination indexes from intStartIndex
			' onward whose EditFlag is Registered or Deleted. The second walks the source and
			' writes each enabled Appended, Modified or Deleted entry into the next recorded slot,
			' in order. calIdx keeps its default of 0 until used; it counts the slots filled and
			' is the return value.
			Dim intIdx As Integer
			Dim intList As Integer()
			Dim intListCnt As Integer
			Dim calIdx As Integer

			' The index array starts as Nothing, and ReDim Preserve grows it by one element for
			' each free slot found.
			intList = Nothing ' V.1.29
			intListCnt = 0

			With destList
				' When intStartIndex is past the last item, or the list is empty, nothing is
				' scanned and 0 is returned.
				If intStartIndex <= .Count - 1 Then
					For intIdx = intStartIndex To .Count - 1
						Select Case .Item(intIdx).EditFlag
							Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
								'削除データの場合
								ReDim Preserve intList(intListCnt)
								intList(intListCnt) = intIdx
								intListCnt += 1
							Case Else
								'何もしない
								Continue For
						End Select
					Next

					' Example: the destination has five items, intStartIndex is 1, and items 1 and
					' 3 are Registered or Deleted, so intList is {1, 3}. The source holds an
					' enabled Appended entry, then an entry with another flag, then an enabled
					' Modified entry. The Appended entry goes to slot 1, the second entry is
					' skipped, the Modified entry goes to slot 3, and 2 is returned.
					If intListCnt > 0 Then
						For Each oldItem As DataObjectV512s.Device.Address.CAbbr In sourceList
							Select Case oldItem.EditFlag
								Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted
									' Once every recorded slot is used (calIdx reaches
									' intListCnt), the remaining source entries are ignored, so
									' changes beyond the free slots are not carried over.
									If calIdx < intListCnt AndAlso IsEnableSendMode(oldItem) Then
										'編集後、ホストでコピーする
										Dim strAbbrNo As String = .Item(intList(calIdx)).AbbrNo
										ConvertItem(oldItem, .Item(intList(calIdx)))
										.Item(intList(calIdx)).AbbrNo = strAbbrNo
										calIdx += 1
									End If
								Case Else
									'何もしない
							End Select
						Next
					End If

				End If
			End With

			Return calIdx

		End Function

		''' <summary>
		''' Global=NOなので、sendモード=送信しない、削除にデータは変換机する。
		''' </summary>
		'''<param name="source"></param>
		''' <returns></returns>
		Private Shared Function IsEnableSendMode(ByVal source As DataObjectV512s.Device.Address.CAbbr) As Boolean
			' Decides which entries CreateCollection and MoveCollection convert: a send mode of
			' NotRegistered gives False and the entry is skipped, and any other mode gives True.
			Select Case source.WhatIsMySendMode()
				Case DataObjectV512s.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV512s.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV512s.Device.Common.CEnumDefine.SendModeType.NotRegistered
					Return False
				Case Else
					Return True
			End Select
		End Function

		''' <summary>
		''' CAbbrクラスを複写します.
		''' </summary>
		''' <param name="source">生成元のCAbbrクラス.</param>
		''' <param name="dest">生成したCAbbrクラスの参照.</param>
		''' <returns>コピーされたCAbbrクラス.</returns>
		Public Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.Address.CAbbr, _
		  ByRef dest As DataObjectV53.Device.Address.CAbbr) As DataObjectV53.Device.Address.CAbbr

			' With a Nothing dest a new CAbbr is created. Because dest is ByRef, the caller's
			' variable receives it as well as the return value; otherwise the given object is
			' filled in place.
			If dest Is Nothing Then
				dest = New DataObjectV53.Device.Address.CAbbr
			End If
			With dest
				.AbbrNo = source.AbbrNo
				.Name = source.Name
				.SearchKey = source.SearchKey
				.IsWellUse = source.IsWellUse
				.EnableCommunicationSetting = source.EnableCommunicationSetting
				' ReferLicence is replaced with a new object rather than copied: the use mode is
				' fixed to "Level" and the group number to "0", and only the possible level comes
				' from the source.
				.ReferLicence = New DataObjectV53.Device.Address.Parameter.CReferLicence
				.ReferLicence.UseReferLicence = "Level"
				.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
				.ReferLicence.ReferGroupNo = "0"
				' The remaining sections write into the sub-objects that dest already holds; only
				' ReferLicence is replaced.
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
						'V.1.47
						.SendMode = source.SendConfiguration.AddressInfo.SendMode
						With .EmailMode
							.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
						End With
						With .FtpServerMode
							.User = source.SendConfiguration.AddressInfo.FtpServerMode.User
							.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
							'V.1.65
							.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder

							.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address ' V.1.13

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
						'V.1.72
						With .WebDavMode
							.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
							.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
							.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
							.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
							.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
							.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
							.User = source.SendConfiguration.AddressInfo.WebDavMode.User
						End With

						' V.1.49 smime
						.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
						.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
						.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
						.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
						.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
						.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
						.SmimeData = source.SendConfiguration.AddressInfo.SmimeData
						' V.1.49 smime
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
						' After copying, the pair ECM off plus V34 modem off is not kept. When
						' both are True, IsV34ModemOFF is reset to False, so a source with both
						' flags True yields IsEcmOFF True and IsV34ModemOFF False.
						.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
						'==========================================================================================
						'   ECM/V34Modem の２つチェックボックスについて
						'     一時對應。
						If .IsV34ModemOFF AndAlso .IsEcmOFF Then
							'V3.4 Modem をONにする
							.IsV34ModemOFF = False
						End If
						'==========================================================================================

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
								' The source resolution flags are strings and pass through
								' ChengeBoolean, so an empty string becomes False.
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
				' The edit flag is mapped between the V512s and V53 enum types instead of being
				' copied directly.
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)
			End With

			Return dest

		End Function

		''' <summary>
		''' パラメータをBooleanに変換する
		''' </summary>
		''' <param name="strParam"></param>
		''' <returns></returns>
		Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

			' An empty string gives False without reaching CBool, and so does Nothing, because VB
			' compares it equal to "".
			If strParam = "" Then Return False

			' CBool accepts "True" or "False" in any letter case and numeric text, where nonzero
			' means True; any other text throws InvalidCastException.
			Return CBool(strParam)

		End Function

		'----------------------------------------------------------------------
		' 機能：変換用クラス（←UnityV5.12上限）：アドレス帳（常用）
		' 引数：Source               RDドキュメントクラス（CAbbrCollection）
		' 戻値：CAbbr::Collection  「アドレス帳（常用）」クラス
		' 機能説明：「アドレス帳（常用）」を生成する。
		' 備考：
		' 作成日：08/04/07
		'----------------------------------------------------------------------
		Overloads Public Shared Function Convert(ByVal sourceList As DataObjectV512s.Device.Address.CAbbrCollection) As DataObjectV53.Device.Address.CAbbrCollection
			' Unlike CreateCollection, this converts every entry, including those with send mode
			' NotRegistered, through the reflection-based item Convert.
			Dim destList As New DataObjectV53.Device.Address.CAbbrCollection

			For Each source As DataObjectV512s.Device.Address.CAbbr In sourceList
				destList.Add(Convert(source))
			Next

			Return destList

		End Function

		'----------------------------------------------------------------------
		' 機能：変換用クラス（UnityV5.12上限←）：アドレス帳（常用）
		' 引数：Source   RDドキュメントクラス（CAbbr）
		' 戻値：CAbbr  「アドレス帳（常用）」クラス
		' 機能説明：「アドレス帳（常用）」クラスを生成する。
		' 備考：
		' 作成日：08/04/07
		'----------------------------------------------------------------------
		Overloads Public Shared Function Convert(ByVal source As DataObjectV512s.Device.Address.CAbbr) As DataObjectV53.Device.Address.CAbbr
			Dim dest As New DataObjectV53.Device.Address.CAbbr

			' Defaults are applied first, so any property that the reflection transfer does not
			' set keeps its default value.
			dest.SetDefault(True)

			' V.1.30 共通粒度対応
			'   戻値をオブジェクトで持つ
			'   CAbbr int doubleなど一部技法があるため
			Dim objDest As Object = dest
			CTransferByReflection.Transfer(source, objDest)

			' EditFlag is assigned after the transfer, so the mapped value replaces anything the
			' reflection copy wrote there.
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

			Return dest
		End Function

	End Class
End Namespace
