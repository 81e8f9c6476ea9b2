' Converts address-book abbreviation entries from the PSA 64 data objects to the PSA 72 ones, one
' item at a time or as whole collections. CreateCollection and MoveCollection filter source
' entries through IsEnableSendMode and copy each kept entry field by field with ConvertItem.
' CreateCollection puts the copies in a new collection, while MoveCollection writes them into
' reusable slots of an existing one. Convert copies every entry instead, starting from a defaulted
' PSA 72 object and a reflection-based transfer. Every path ends by mapping the edit flag through
' CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V64toV72.Common

Namespace V64toV72.Address

	''' <summary>
	''' Every member is Shared and the class keeps no fields, so the conversions share no state and
	''' may be called in any order.
	''' </summary>
	Public Class CAbbr

#Region "Function"

		''' <summary>
		''' Create new collection from 64 collection.
		''' Each element of PSA 64 collection whose send mode is enabled is converted and added to the PSA 72 collection.
		''' </summary>
		''' <param name="sourceList">The input PSA 64 collection.</param>
		''' <returns>The new PSA 72 collection</returns>
		Public Shared Function CreateCollection(sourceList As DataObjectV64.Device.Address.CAbbrCollection) As DataObjectV72.Device.Address.CAbbrCollection
			' An empty source gives an empty collection, and entries whose send mode is
			' NotRegistered are dropped, so the result may be shorter than sourceList.
			Dim result As New DataObjectV72.Device.Address.CAbbrCollection
			For Each tmpdata As DataObjectV64.Device.Address.CAbbr In sourceList
				If IsEnableSendMode(tmpdata) Then
					' Nothing is passed as dest, so ConvertItem builds a fresh PSA 72 object and
					' returns it for adding.
					result.Add(ConvertItem(tmpdata, Nothing))
				End If '/* /* If IsEnableSendMode */ */
			Next '/* /* For Each tmpdata */ */
			Return result
		End Function '/* /* CreateCollection */ */


		''' <summary>
		''' Move objects from PSA 64 collection to PSA 72 collection.
		''' </summary>
		''' <param name="sourceList">The input PSA 64 collection.</param>
		''' <param name="destList">The output PSA 72 collection.</param>
		''' <param name="intStartIndex">The start index of new elements.</param>
		''' <returns>intMoveIndex – Count of new elements in collection</returns>
		Public Shared Function MoveCollection(sourceList As DataObjectV64.Device.Address.CAbbrCollection,
											  ByRef destList As DataObjectV72.Device.Address.CAbbrCollection,
											  intStartIndex As Integer) As Integer

			' intAddIndex grows by one element per matching row through ReDim Preserve and stays
			' Nothing when no row qualifies; intAddItemCnt holds its length.
			Dim intAddIndex() As Integer = Nothing
			Dim intAddItemCnt As Integer = 0
			Dim intMoveIndex As Integer = 0
			Dim intIndex As Integer

			With destList
				' When intStartIndex is at or past the end of destList, nothing is scanned and 0
				' is returned.
				If intStartIndex < destList.Count Then
					' collect indexes of added or unused rows
					For intIndex = intStartIndex To destList.Count - 1
						' Only rows flagged Added or Registered from intStartIndex on become
						' slots, and rows with other flags are left untouched. For example, with
						' five rows, intStartIndex 2 and flags Added, Modified, Registered at rows
						' 2, 3 and 4, the slots are 2 and 4.
						Select Case destList(intIndex).EditFlag
							Case CEnumDefine.EEditFlag.Added, CEnumDefine.EEditFlag.Registered
								ReDim Preserve intAddIndex(intAddItemCnt)
								intAddIndex(intAddItemCnt) = intIndex
								intAddItemCnt = intAddItemCnt + 1
						End Select
					Next
					' convert rows into the collected positions
					If intAddItemCnt > 0 Then
						Dim tmpdata As DataObjectV64.Device.Address.CAbbr
						For Each tmpdata In sourceList
							' Only source entries flagged Registered, Modified or Deleted that
							' also have an enabled send mode are moved. They go in source order
							' into the slots, in ascending index order.
							Select Case tmpdata.EditFlag
								Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted
									If IsEnableSendMode(tmpdata) Then
										' Stops once every slot is filled. Continuing the example,
										' three eligible source entries fill slots 2 and 4, the
										' third is not moved, and 2 is returned.
										If intMoveIndex >= intAddItemCnt Then Exit For
										' The existing element is passed as dest, so when it is
										' not Nothing, ConvertItem overwrites its fields in place
										' instead of creating a new object.
										ConvertItem(tmpdata, .Item(intAddIndex(intMoveIndex)))
										intMoveIndex = intMoveIndex + 1
									End If 'IsEnableSendMode
							End Select
						Next
					End If 'intAddItemCnt
				End If 'intStartIndex
			End With 'destList
			' The count of filled slots tells the caller how many source entries were placed; it
			' never exceeds the number of qualifying slots.
			Return intMoveIndex
		End Function '/* /* MoveCollection */ */


		''' <summary>
		''' Check SendModeType
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		Private Shared Function IsEnableSendMode(source As DataObjectV64.Device.Address.CAbbr) As Boolean
			' Returns False only for NotRegistered; every other send mode counts as enabled.
			Select Case source.WhatIsMySendMode
				Case DataObjectV64.Device.Common.CEnumDefine.SendModeType.NotRegistered
					Return False
				Case DataObjectV64.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV64.Device.Common.CEnumDefine.SendModeType.NotRegistered
					Return False
				Case Else
					Return True
			End Select '/* /* source.WhatIsMySendMode */ */
		End Function '/* /* IsEnableSendMode */ */

		''' <summary>
		''' Convert PSA64 object to PSA72 object.
		''' </summary>
		''' <param name="source">PSA64 object to convert.</param>
		''' <param name="dest">PSA72 object to pass result.</param>
		''' <returns>dest object.</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(source As DataObjectV64.Device.Address.CAbbr,
									 ByRef dest As DataObjectV72.Device.Address.CAbbr) As DataObjectV72.Device.Address.CAbbr

			' create dest object if arg dest is null.
			If dest Is Nothing Then
				' Only a Nothing dest gets a new object; otherwise the caller's object is reused
				' and also returned.
				dest = New DataObjectV72.Device.Address.CAbbr
			End If

			' Nested members such as SendConfiguration and FaxConfiguration are written into
			' dest's existing sub-objects, so they must be non-null on dest. Only ReferLicence is
			' replaced with a new object.
			With dest
				' AbbrNo
				.AbbrNo = source.AbbrNo

				' Name
				.Name = source.Name

				' SearchKey
				.SearchKey = source.SearchKey

				' IsWellUse
				.IsWellUse = source.IsWellUse

				' EnableCommunicationSetting
				.EnableCommunicationSetting = source.EnableCommunicationSetting

				' ReferLicence
				.ReferLicence = New DataObjectV72.Device.Address.Parameter.CReferLicence
				' ReferLicence is not copied as a whole. The use mode is fixed to "Level" and the
				' group number to "0", and only the possible level comes from the source.
				.ReferLicence.UseReferLicence = "Level"
				.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
				.ReferLicence.ReferGroupNo = "0"

				' SendConfiguration
				With .SendConfiguration
					' SendGroup()
					.SendGroup = source.SendConfiguration.SendGroup
					' NotificationMode
					With .NotificationMode
						.IsNotification = source.SendConfiguration.NotificationMode.IsNotification
						' EmailMode
						.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
					End With
					' EmailInfo
					With .EmailInfo
						.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
						.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
					End With
					' TargetAddressType
					.TargetAddressType = source.SendConfiguration.TargetAddressType
					With .AddressInfo
						' SendMode
						.SendMode = source.SendConfiguration.AddressInfo.SendMode

						' EmailMode
						.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo

						' FtpServerMode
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
						' SmbMode
						With .SmbMode
							.Host = source.SendConfiguration.AddressInfo.SmbMode.Host
							.User = source.SendConfiguration.AddressInfo.SmbMode.User
							.Password = source.SendConfiguration.AddressInfo.SmbMode.Password
							.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
						End With
						' BoxMode
						With .BoxMode
							.Name = source.SendConfiguration.AddressInfo.BoxMode.Name
							.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
						End With

						' FaxMode
						.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber

						' IfaxMode
						.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo

						' SipFaxMode
						.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber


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

						' AbbrNo
						.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo

						' GroupAbbrNo
						.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

						' SmimeSetting
						.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
						.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
						.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
						.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

						' SmimeData
						.SmimeData = source.SendConfiguration.AddressInfo.SmimeData
					End With
				End With


				' FaxConfiguration
				With .FaxConfiguration
					' NetworkFaxMode
					.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
					' FaxCommonMode
					With .FaxCommonMode
						.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
						' CommLine
						With .CommLine
							.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
							.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
						End With
						.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
						.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
						.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

						' InOutSide
						With .InOutSide
							.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
							.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
						End With
						.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
						.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
					End With
					' FaxSendMode
					With .FaxSendMode
						.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
						.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
						.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
						.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
						.IdSend = source.FaxConfiguration.FaxSendMode.IdSend
						' Timer
						With .Timer
							.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
							' TimeAccessValue
							With .TimeAccessValue
								.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
								.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
							End With
						End With
						.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
						.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
					End With

					' IfaxMode Capability
					With .IfaxMode.Capability
						.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

						' ResolutionCapability
						With .ResolutionCapability
							' The PSA 64 resolution flags are strings while PSA 72 expects
							' Boolean, so each goes through ChengeBoolean, and an empty value
							' becomes False.
							.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
							.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
							.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
							.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
							.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
						End With

						' PaperCapability
						With .PaperCapability
							.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
							.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
							.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
						End With

						' Compression
						With .Compression
							.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
							.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
							.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
							.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
						End With
					End With
				End With


				' EditFlag
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)
			End With

			' Returns the same object held in dest, which as a ByRef argument also reaches the
			' caller's variable.
			Return dest
		End Function '/* /* ConvertItem */ */


		''' <summary>
		''' Change String to Boolean
		''' </summary>
		''' <param name="strParam"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Private Shared Function ChengeBoolean(strParam As String) As Boolean
			' In Visual Basic a Nothing string also equals "", so a missing value returns False
			' instead of reaching CBool.
			If strParam = "" Then
				Return False
			Else
				' CBool accepts "True" or "False" in any case, and numeric text where zero gives
				' False and any other number gives True. Any other text throws
				' InvalidCastException.
				Return CBool(strParam)
			End If
		End Function


		''' <summary>
		''' Convert the PSA 64 object to the PSA 72 object.
		''' </summary>
		''' <param name="sourceList">The input PSA 64 collection.</param>
		''' <returns>The converted PSA 72 collection.</returns>
		Public Shared Function Convert(sourceList As DataObjectV64.Device.Address.CAbbrCollection) As DataObjectV72.Device.Address.CAbbrCollection
			' Unlike CreateCollection, every entry is converted with no send-mode filter, and the
			' single-item Convert overload is used instead of ConvertItem.
			Dim result As New DataObjectV72.Device.Address.CAbbrCollection
			For Each tmpAbbr As DataObjectV64.Device.Address.CAbbr In sourceList
				result.Add(Convert(tmpAbbr))
			Next '/* /* For Each tmpAbbr */ */
			Return result
		End Function '/* /* Convert */ */

		''' <summary>
		''' Convert the PSA 64 object to the PSA 72 object.
		''' </summary>
		''' <param name="source">The input PSA 64 object.</param>
		''' <returns>The converted PSA 72 object.</returns>
		Public Shared Function Convert(source As DataObjectV64.Device.Address.CAbbr) As DataObjectV72.Device.Address.CAbbr
			Dim result As New DataObjectV72.Device.Address.CAbbr
			' Defaults are set first, so any member the transfer leaves unwritten keeps its PSA 72
			' default value.
			result.SetDefault(True)
			CTransferByReflection.Transfer(source, CObj(result))
			' Assigned after the transfer, so the mapped edit flag is the value kept, whatever the
			' transfer wrote to EditFlag.
			result.EditFlag = CCommon.GetEditFlag(source.EditFlag)
			Return result
		End Function '/* /* Convert */ */

#End Region

	End Class '/* /* CAbbr */ */

End Namespace '/* /* DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V64toV72.Address */ */
