' Converts V512s abbreviated-address entries into V611 entries. The result goes either into a new
' collection or into free slots of an existing V611 collection. CreateCollection and
' MoveCollection both filter entries through IsEnableSendMode and map each one through
' ConvertItem. ConvertItem copies field by field and also maps the edit flag through
' CCommon.GetEditFlag. MoveCollection reuses V611 entries whose edit flag is Deleted or
' Registered, keeps their AbbrNo and reports how many it filled. The Convert overloads take a
' separate route: every entry, unfiltered, gets defaults, is copied by CTransferByReflection and
' then gets its mapped edit flag.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V512stoV611.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common

Namespace V512stoV611.Address

	Public Class CAbbr

#Region "機能名：..."

		''' <summary>
		''' Builds a new V611 collection with one converted entry for each source entry that passes
		''' IsEnableSendMode, in source order. Skipped entries leave no gap, so an empty or fully
		''' unregistered source gives an empty collection.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection

			Dim lstDest As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection

			Dim item As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr

			For Each item In sourceList
				If CAbbr.IsEnableSendMode(item) Then
					' Passing Nothing makes ConvertItem create a new V611 entry, which is the one
					' added here.
					lstDest.Add(CAbbr.ConvertItem(item, Nothing))
				End If
			Next

			Return lstDest

		End Function

#End Region

#Region "機能名：..."

		''' <summary>
		''' Writes converted source entries over reusable entries of destList from intStartIndex
		''' onward and returns how many it overwrote. Example: destList has 5 entries, indexes 2 to
		''' 4 are flagged Deleted, Appended and Registered, and intStartIndex is 2. The free slots
		''' are then {2, 4}. With three eligible source entries, the first two fill slots 2 and 4,
		''' the third is not moved, and 2 is returned. Entries change in place and none are added or
		''' removed.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbrCollection, _
 ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection, _
 ByVal intStartIndex As Integer) As Integer

			Dim iArray As Integer()
			Dim item As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr
			Dim i As Integer
			Dim intLun As Integer
			Dim intCnt As Integer

			' 配列を確保
			iArray = Nothing
			intLun = 0
			intCnt = 0

			' 変換先リストでクリア状態のものを把握する （状態が0と3は無視する）
			With destList
				' A start index past the last entry skips all the work, and the function returns
				' 0.
				If intStartIndex <= .Count - 1 Then
					For i = intStartIndex To .Count - 1
						Select Case .Item(i).EditFlag
							Case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted, _
							 DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered

								' 状態がクリア
								ReDim Preserve iArray(intLun)
								' iArray grows by one for each free slot and holds the indexes in
								' ascending order, so slots are filled front to back.
								iArray(intLun) = i
								intLun += 1
						End Select
					Next

					' クリア状態が一件あったら処理をする
					If intLun > 0 Then
						For Each item In sourceList
							' Only source entries flagged Appended, Modified or Registered are
							' moved. Entries with any other flag are passed over without using up
							' a slot.
							Select Case item.EditFlag
								Case DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended, _
								DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified, _
								DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered

									' Once every free slot is used, the loop keeps running but
									' writes nothing more, so remaining source entries are not
									' moved and are not counted.
									If intCnt < intLun AndAlso CAbbr.IsEnableSendMode(item) Then

										' ConvertItem overwrites AbbrNo with the source's value.
										' The slot's own number is saved here and put back
										' afterwards, so the reused entry keeps its AbbrNo while
										' taking the source's content.
										Dim strAbbrNo As String = .Item(iArray(intCnt)).AbbrNo
										' Members that ConvertItem does not assign keep whatever
										' the reused entry already held. The entry's edit flag
										' becomes the mapped source flag.
										Call CAbbr.ConvertItem(item, .Item(iArray(intCnt)))
										.Item(iArray(intCnt)).AbbrNo = strAbbrNo
										intCnt += 1
									End If
							End Select
						Next
					Else
					End If
				Else
				End If
			End With

			' The count can never exceed the number of free slots found. The caller can compare it
			' with the number of eligible source entries to see how many were left over.
			Return intCnt

		End Function

#End Region

#Region "機能名：..."

		''' <summary>
		''' Returns False only when the source's send mode is NotRegistered, and True for every
		''' other send mode value.
		''' </summary>
		Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr) As Boolean

			Select Case source.WhatIsMySendMode
				Case DataObjectV512s.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
				 DataObjectV512s.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
				 DataObjectV512s.Device.Common.CEnumDefine.SendModeType.NotRegistered
					Return False

				Case Else
					Return True

			End Select

		End Function

#End Region

#Region "機能名：..."

		''' <summary>
		''' Copies the listed V512s members onto dest and returns that same object, creating it
		''' first when dest is Nothing. Because dest is ByRef, a caller that passes a Nothing
		''' variable also gets the new entry back through that variable. A non-Nothing dest is
		''' filled in place, so any member not assigned below keeps its earlier value.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr

			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr
			Else
			End If

			With dest
				.AbbrNo = source.AbbrNo
				.Name = source.Name
				.SearchKey = source.SearchKey
				.IsWellUse = source.IsWellUse
				.EnableCommunicationSetting = source.EnableCommunicationSetting
				' 互換性処理
				' 5.16追加
				.ReferLicence = New DataObjectV611.Device.Address.Parameter.CReferLicence
				' UseReferLicence and ReferGroupNo are set to fixed values here rather than
				' copied, whereas CGroupAbbr.Convert copies all three reference-licence values
				' from its source.
				.ReferLicence.UseReferLicence = "Level" ' V615
				.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
				.ReferLicence.ReferGroupNo = "0" '5.16追加　V615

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
							.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
							.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
							.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
							.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
							.User = source.SendConfiguration.AddressInfo.WebDavMode.User
						End With

						' AddressInfo carries its own AbbrNo and GroupAbbrNo, which are copied
						' separately from the entry's top-level AbbrNo. MoveCollection restores
						' only the top-level one.
						.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
						.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
						' 追加 20120628_2 start
						.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo			'5.12変更
						' 追加 20120628_2 end

						.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType		'5.39追加（ここから）
						.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
						.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
						.SmimeData = source.SendConfiguration.AddressInfo.SmimeData													'5.39追加（ここまで）

					End With
				End With

				With .FaxConfiguration
					.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

					'2020.06.12 K-SD-37674
					With .FaxCommonMode
						.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

						With .CommLine
							.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
							.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
						End With

						.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
						.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
						.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
						' The check reads the destination values just copied, so it must stay
						' after both assignments. A source with both flags True ends with IsEcmOFF
						' True and IsV34ModemOFF False.
						If .IsV34ModemOFF = True AndAlso .IsEcmOFF = True Then .IsV34ModemOFF = False	'ECM-OFFの場合はV.34を無視する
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
								' The V512s resolution flags are strings and the V611 ones are
								' Booleans, so each is converted through ChengeBoolean.
								.IsResol200_100 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
								.IsResol200_200 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
								.IsResol300_300 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
								.IsResol400_400 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
								.IsResol600_600 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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

				' 編集状態を変換
				.EditFlag = DataConvertV611.UnityToUnity.V512stoV611.Common.CCommon.GetEditFlag(source.EditFlag)
			End With

			' The returned object is dest itself, whether newly created or reused.
			Return dest

		End Function

#End Region

		''' <summary>
		''' Turns a V512s flag string into a Boolean. Nothing or an empty string compares equal to
		''' "" in Visual Basic and gives False. Any other text goes to CBool: "True", "False" and
		''' numeric text such as "0" or "1" convert, while text such as "yes" raises an
		''' InvalidCastException.
		''' </summary>
		Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

			If strParam = "" Then
				Return False
			End If

			Return CBool(strParam)

		End Function

#Region "機能名：..."

		''' <summary>
		''' Converts every source entry through the reflection-based overload below. Unlike
		''' CreateCollection, it applies no send-mode filter, so the result has the same count as
		''' the source.
		''' </summary>
		Public Shared Function Convert(ByVal sourceList As DataObjectV512s.Device.Address.CAbbrCollection) As DataObjectV611.Device.Address.CAbbrCollection

			Dim lstDest As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection

			Dim item As DataObjectV512s.Device.Address.CAbbr

			For Each item In sourceList
				lstDest.Add(CAbbr.Convert(item))
			Next

			Return lstDest

		End Function

#End Region

#Region "機能名：..."

		''' <summary>
		''' SetDefault(True) runs first, so any member the reflection transfer does not set keeps
		''' its V611 default.
		''' </summary>
		Public Shared Function Convert(ByVal source As DataObjectV512s.Device.Address.CAbbr) As DataObjectV611.Device.Address.CAbbr

			Dim Dest As New DataObjectV611.Device.Address.CAbbr

			Dest.SetDefault(True)
			' Dest, not objDest, is returned, so the result relies on Transfer filling the
			' instance it is handed rather than pointing objDest at another object.
			Dim objDest As Object = Dest
			' The edit flag is assigned only after this transfer, so the value mapped by
			' GetEditFlag wins over anything the transfer copied into EditFlag.
			CTransferByReflection.Transfer(source, objDest)

			' 編集状態を変換
			Dest.EditFlag = DataConvertV611.UnityToUnity.V512stoV611.Common.CCommon.GetEditFlag(source.EditFlag)

			Return Dest
		End Function

#End Region

	End Class

End Namespace
