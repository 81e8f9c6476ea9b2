' Converts device address-book and IP-filtering settings from the V521 data objects into the V55
' data objects. For speed-dial entries, CreateCollection builds a new list and MoveCollection
' overwrites existing destination slots. Both filter entries through IsEnableSendMode and copy
' fields with ConvertItem, while Convert copies every entry by reflection onto defaulted objects.
' Group entries and program keys are copied into fresh default-initialized objects, and each
' converted address item's edit flag is mapped through Common.CCommon.GetEditFlag. CIPFiltering
' appends converted admission and rejection address ranges to a given or newly created destination
' object.
Imports DRADEVIO.bt.psa.v4.DataObjectV55

Namespace V521toV55

#Region "Address"
	Namespace Address
#Region "CAbbr"
		Public Class CAbbr
			''' <summary>
			''' CAbbrコレクション変換
			''' </summary>
			Public Shared Function CreateCollection(ByVal sourceList As DataObjectV521.Device.Address.CAbbrCollection) As DataObjectV55.Device.Address.CAbbrCollection

				' Entries whose send mode IsEnableSendMode rejects are dropped, so the result can
				' be shorter than sourceList. An empty source yields an empty collection.
				Dim destList As New DataObjectV55.Device.Address.CAbbrCollection

				For Each source As DataObjectV521.Device.Address.CAbbr In sourceList
					If IsEnableSendMode(source) Then
						' Passing Nothing as the destination makes ConvertItem allocate a new V55
						' item for each kept entry.
						destList.Add(ConvertItem(source, Nothing))
					End If
				Next

				Return destList

			End Function

			''' <summary>
			''' CAbbrコレクション転送
			''' </summary>
			''' <param name="intStartIndex">宛先の格納開始インデックス</param>
			Public Shared Function MoveCollection(ByVal sourceList As DataObjectV521.Device.Address.CAbbrCollection, ByRef destList As DataObjectV55.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
				' ユニティー用変換処理

				Dim intDestIndexList() As Integer = Nothing
				' intDestIndexList and intDestIndexCnt record which destination slots may be
				' overwritten. intDestListIndex is the next slot to fill and also the count that
				' is returned.
				Dim intDestIndexCnt As Integer = 0
				Dim intDestListIndex As Integer = 0
				Dim sourceItem As DataObjectV521.Device.Address.CAbbr

				Dim work As DataObjectV55.Device.Address.CAbbrCollection
				' work refers to the same collection object as destList, so the items changed
				' below are changed for the caller; destList itself is not reassigned.
				work = destList
				With work
					'データなし時を考慮
					If intStartIndex < .Count Then
						'宛先位置確定
						For index As Integer = intStartIndex To .Count - 1
							' Only slots from intStartIndex onward flagged Appended or Registered
							' become targets, kept in ascending order. For example, with
							' intStartIndex 2 and flags Appended, Deleted, Registered, Modified at
							' indices 2 to 5, the list becomes {2, 4}.
							Select Case .Item(index).EditFlag
								Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended, _
										DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
								Case Else
									Continue For
							End Select
							'インデックス格納
							ReDim Preserve intDestIndexList(intDestIndexCnt)
							intDestIndexList(intDestIndexCnt) = index
							intDestIndexCnt += 1
						Next
						'データ格納
						If intDestIndexCnt > 0 Then
							' Source items are paired with the collected slots in order: the first
							' transferable item goes to the first slot, and so on.
							For Each sourceItem In sourceList
								' Once every collected slot is filled, the remaining source items
								' are not transferred.
								If intDestListIndex >= intDestIndexCnt Then
									Exit For
								End If
								' Only source items flagged Registered, Deleted or Modified are
								' candidates. Others, such as Appended, are skipped without using
								' up a slot.
								Select Case sourceItem.EditFlag
									Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered, _
											DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted, _
											DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified

										' Items whose send mode is rejected also leave the slot
										' pointer unchanged, so the next transferable item takes
										' that slot.
										If IsEnableSendMode(sourceItem) Then
											' Because the slot item already exists, ConvertItem
											' overwrites its fields instead of creating a new
											' object.
											ConvertItem(sourceItem, .Item(intDestIndexList(intDestListIndex)))
											' The counter returned to the caller stays 0 when
											' intStartIndex is at or beyond the end of destList or
											' no slot qualifies. It never exceeds the number of
											' collected slots.
											intDestListIndex += 1
										End If
								End Select
							Next
						End If
					End If
				End With

				' 転送した個数を返す
				Return intDestListIndex

			End Function

			''' <summary>
			''' 変換可能な送信機能を持っているか
			''' </summary>
			Private Shared Function IsEnableSendMode(ByVal source As DataObjectV521.Device.Address.CAbbr) As Boolean
				' Box, NotRegistered and None send modes are rejected. Every other value,
				' including any not listed here, is accepted.
				Select Case source.WhatIsMySendMode
					Case DataObjectV521.Device.Common.CEnumDefine.SendModeType.Box
						Return False
					Case DataObjectV521.Device.Common.CEnumDefine.SendModeType.NotRegistered
						Return False
					Case DataObjectV521.Device.Common.CEnumDefine.SendModeType.None
						Return False
				End Select
				Return True
			End Function

			''' <summary>
			''' [単体]
			''' </summary>
			''' <param name="source">変換元</param>
			''' <param name="dest">変換先</param>
			Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.Address.CAbbr, ByRef dest As DataObjectV55.Device.Address.CAbbr) As DataObjectV55.Device.Address.CAbbr

				' With a Nothing destination, a new item is created and handed back through the
				' ByRef parameter as well as the return value. Otherwise the existing item is
				' updated in place.
				If dest Is Nothing Then
					dest = New DataObjectV55.Device.Address.CAbbr
				End If

				' Nested sections other than ReferLicence are written through the destination's
				' existing sub-objects, so they must already exist on dest.
				With dest

					.AbbrNo = source.AbbrNo
					.Name = source.Name
					.SearchKey = source.SearchKey
					.IsWellUse = source.IsWellUse
					.EnableCommunicationSetting = source.EnableCommunicationSetting

					''参照ライセンス	■
					.ReferLicence = New DataObjectV55.Device.Address.Parameter.CReferLicence
					' ReferLicence is always replaced by a new object with fixed usage "Level" and
					' group "0"; only the permitted level comes from the source.
					.ReferLicence.UseReferLicence = "Level"
					.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
					.ReferLicence.ReferGroupNo = "0"

					'設定可能な項目はコピーする
					With .SendConfiguration
						.SendGroup = source.SendConfiguration.SendGroup

						''通知	■
						With .NotificationMode
							.IsNotification = source.SendConfiguration.NotificationMode.IsNotification
							''Eメール	■
							With .EmailMode
								.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
							End With
						End With

						''Eメール	■
						With .EmailInfo
							.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
							.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
						End With

						.TargetAddressType = source.SendConfiguration.TargetAddressType	'	追加

						''宛先情報	■
						With .AddressInfo
							.SendMode = source.SendConfiguration.AddressInfo.SendMode	'	Box含む

							'Eメール	■
							With .EmailMode
								.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
							End With

							''FTPサーバ	■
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

							'SMB	■
							With .SmbMode
								.Host = source.SendConfiguration.AddressInfo.SmbMode.Host
								.User = source.SendConfiguration.AddressInfo.SmbMode.User
								.Password = source.SendConfiguration.AddressInfo.SmbMode.Password
								.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
							End With

							'BOX	■
							With .BoxMode
								.Name = source.SendConfiguration.AddressInfo.BoxMode.Name
								.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
							End With

							'公開フォルダ	×
							'ファイル送信	×
							'RemoteA	×
							'RemoteB	×

							'FAX	■
							With .FaxMode
								.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
							End With

							'iFax	■
							With .IfaxMode
								.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
								''Capability	×
							End With

							'SIP-FAX	■
							With .SipFaxMode
								.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
							End With

							'IPアドレス	■
							With .IPAddressFaxMode
								.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
								.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
							End With

							'WEBDAV	■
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

					'FAX設定	■
					With .FaxConfiguration
						.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

						'送信コマンド	■
						With .FaxCommonMode
							.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

							'通信回線	■
							With .CommLine
								.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
								.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
							End With

							.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
							.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
							.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

							''不定形の読み取り・解像度　■
							With .InOutSide
								.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
								.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
							End With

							.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
							.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
						End With

						'送信モード	■
						With .FaxSendMode
							.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
							.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
							.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
							.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
							.IdSend = source.FaxConfiguration.FaxSendMode.IdSend
							''タイマー	■
							With .Timer
								.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
								''TimeAccessValue	■	
								With .TimeAccessValue
									.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
									.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
								End With
							End With
							.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
							.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
						End With

						'iFax宛先情報設定	■
						''Capability	■
						With .IfaxMode
							With .Capability
								.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
								''解像度	■
								With .ResolutionCapability
									' The source holds these resolution flags as strings while the
									' destination uses booleans, so each one goes through
									' ChengeBoolean.
									.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
									.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
									.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
									.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
									.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
								End With

								'給紙方向	■
								With .PaperCapability
									.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
									.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
									.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
								End With

								'圧縮・伸長	■
								With .Compression
									.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
									.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
									.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
									.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
								End With
							End With
						End With
					End With
					' The edit flag is mapped last through GetEditFlag rather than copied, because
					' the V521 and V55 enums are separate types.
					.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)	'	追加

				End With

				Return dest

			End Function

			''' <summary>
			''' An empty string maps to False. Any other value goes to CBool, so "True", "False" and
			''' numeric text such as "1" or "0" convert, and other text raises InvalidCastException.
			''' </summary>
			Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
				'Boolean -> StringNotNull理で設定された値に""を設定していればfalseとする
				If strParam = "" Then
					Return False
				End If
				Return CBool(strParam)
			End Function

			''' <summary>
			''' Unlike CreateCollection, this overload applies no send-mode filter, so the result
			''' has one item per source entry.
			''' </summary>
			Public Shared Function Convert(ByVal sourceList As DataObjectV521.Device.Address.CAbbrCollection) As Device.Address.CAbbrCollection

				Dim destList As New Device.Address.CAbbrCollection
				For Each source As DataObjectV521.Device.Address.CAbbr In sourceList
					destList.Add(Convert(source))
				Next

				Return destList

			End Function

			Public Shared Function Convert(ByVal source As DataObjectV521.Device.Address.CAbbr) As Device.Address.CAbbr

				Dim dest As New Device.Address.CAbbr
				' Defaults are applied first; CTransferByReflection.Transfer then copies from
				' source onto the defaulted object through obj.
				dest.SetDefault(True)
				Dim obj As Object = dest
				CTransferByReflection.Transfer(source, obj)
				' EditFlag is assigned after the transfer, so the mapped V55 flag is the value
				' that remains on the result.
				dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

				Return dest
			End Function


		End Class
#End Region

#Region "CGroupAbbr"
		Public Class CGroupAbbr

			''' <summary>
			''' Every group entry is converted in source order with no filtering.
			''' </summary>
			Public Shared Function Convert(ByVal sourceList As DataObjectV521.Device.Address.CGroupAbbrCollection) As Device.Address.CGroupAbbrCollection

				Dim destList As New Device.Address.CGroupAbbrCollection
				For Each source As DataObjectV521.Device.Address.CGroupAbbr In sourceList
					destList.Add(Convert(source))
				Next

				Return destList

			End Function

			Public Shared Function Convert(ByVal source As DataObjectV521.Device.Address.CGroupAbbr) As Device.Address.CGroupAbbr

				Dim dest As New Device.Address.CGroupAbbr
				' Defaults are set first, and the explicit assignments below then overwrite the
				' fields they name.
				dest.SetDefault(True)

				dest.GroupAbbrNo = source.GroupAbbrNo
				dest.Name = source.Name
				dest.SendGroup = source.SendGroup

				' Any default AbbrNoList is replaced by a new list that receives each member
				' number from the source in order. An empty source list leaves it empty.
				dest.AbbrNoList = New Device.Address.Parameter.CAbbrNoList
				Dim abbrNo As String
				For Each abbrNo In source.AbbrNoList
					dest.AbbrNoList.Add(abbrNo)
				Next

				dest.Model = source.Model
				' Unlike CAbbr.ConvertItem, all three ReferLicence values are taken from the
				' source, on the ReferLicence object that SetDefault left in place.
				dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
				dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
				dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
				dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

				Return dest
			End Function
		End Class
#End Region


#Region "CProgramKey"
		Public Class CProgramKey
			''' <summary>
			''' Every program key is converted in source order, one destination item per source
			''' item.
			''' </summary>
			Public Shared Function Convert(ByVal sourceList As DataObjectV521.Device.Address.CProgramKeyCollection) As Device.Address.CProgramKeyCollection

				Dim destList As New Device.Address.CProgramKeyCollection
				For Each source As DataObjectV521.Device.Address.CProgramKey In sourceList
					destList.Add(Convert(source))
				Next

				Return destList

			End Function

			Public Shared Function Convert(ByVal source As DataObjectV521.Device.Address.CProgramKey) As Device.Address.CProgramKey

				Dim obj As Object
				Dim dest As New Device.Address.CProgramKey
				' Follows the same pattern as CAbbr.Convert: defaults first, then the reflective
				' transfer, then the mapped edit flag.
				dest.SetDefault(True)
				obj = dest
				CTransferByReflection.Transfer(source, obj)
				dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

				Return dest
			End Function

		End Class
#End Region

	End Namespace

#End Region

End Namespace

Namespace V521toV55.Admin
#Region "Network"

#Region "CIPFiltering"
	''' <summary>
	''' Converts IP-filtering settings: the admission and rejection enable flags plus their
	''' address-range lists.
	''' </summary>
	Public Class CIPFiltering

		''' <summary>
		''' [単体]
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV55.Device.AdminSetting.Network.CIPFiltering) As Device.AdminSetting.Network.CIPFiltering

			' The counter i is reused by both loops below; each loop resets it to 0.
			Dim i As Integer = 0

			' Same convention as CAbbr.ConvertItem: a Nothing destination is replaced by a new
			' object returned through the ByRef parameter.
			If dest Is Nothing Then
				dest = New DataObjectV55.Device.AdminSetting.Network.CIPFiltering
			End If

			With dest

				'許可
				With .Admission
					.IsEnable = source.Admission.IsEnable

					' Ranges are appended to those already in the destination list. If the caller
					' passes a dest that already has ranges, the result holds both old and new
					' ones; an empty source list leaves it unchanged.
					For i = 0 To source.Admission.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
					Next i
				End With

				'拒否
				With .Rejection
					' The rejection list is handled exactly like the admission list, appending one
					' converted range per source range.
					.IsEnable = source.Rejection.IsEnable

					For i = 0 To source.Rejection.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
					Next i
				End With
			End With	'End of With dest

			Return dest

		End Function

		''' <summary>
		''' Despite its name, this copies a single range (Index, StartAddress, EndAddress) into a
		''' new V55 range object.
		''' </summary>
		Public Shared Function ConvertList(ByVal sourceList As DataObjectV521.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			Dim dest As New Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			With dest
				.Index = sourceList.Index
				.StartAddress = sourceList.StartAddress
				.EndAddress = sourceList.EndAddress
			End With

			Return dest

		End Function

	End Class

#End Region

#End Region

End Namespace
