' Converts abbreviated-address records, meaning the address-book entries, from the V4.21 data
' objects to the V5.3 ones. There are three paths. CreateCollection builds a new list of fresh
' items and drops entries whose send mode fails IsEnableSendMode. MoveCollection overwrites slots
' that already exist in a destination list. Convert copies every entry through a reflection-based
' transfer. CreateCollection and MoveCollection both go through ConvertItem, which copies fields
' one by one. ConvertItem always fixes the reference-licence type, can adjust the ECM flag, and
' turns the resolution strings into Booleans through ChengeBoolean.
Imports SrcAddress = DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address
Imports DestAddress = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports SrcEnum = DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine

Namespace V421toV53.Address


Public Class CAbbr
	' ////////////////////////////////////////////////////////////////
	'
	'　機能：略称情報コレクションのインスタンスをユニティV4.21の情報から生成する．
    '　引数：sourceList　ユニティV4.21略称情報コレクション
    '　戻値：destList  ユニティV5.3略称情報コレクション
	' 　
	' ////////////////////////////////////////////////////////////////
	Public Shared Function CreateCollection(ByVal sourceList As SrcAddress.CAbbrCollection) As DestAddress.CAbbrCollection
		' Items rejected by IsEnableSendMode are never added, so the result can be shorter than
		' sourceList, and an empty source gives an empty collection.
		Dim destList As New DestAddress.CAbbrCollection
        For Each itemSource As SrcAddress.CAbbr In sourceList
            ' 送信不可なメールならスルーする
            If IsEnableSendMode(itemSource) = True Then
                ' Passing Nothing as dest makes ConvertItem create a new V5.3 item instead of
                ' overwriting one.
                destList.Add(ConvertItem(itemSource, Nothing))
            End If
        Next

		Return destList
	End Function

	' ////////////////////////////////////////////////////////////////
	'
	'　機能：フラグ付きでユニティV4.21の情報をコピーする
	'　引数：sourceList    ユニティV4.21 source
	'　　　：destList      ユニティV5.3 Dest
	'　　　：intStartIndex 開始Index
	' 　
	'　戻値：コピーした件数
	' 　
	' ////////////////////////////////////////////////////////////////
	Public Shared Function MoveCollection(ByVal sourceList As SrcAddress.CAbbrCollection, ByRef destList As DestAddress.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
		Dim i, n As Integer
		' Holds the destination positions that will be overwritten; it stays Nothing until the
		' first matching item is found.
		Dim intIndex() As Integer = Nothing

		'初期化
		n = 0
		' Counts the slots actually filled, and this count is the return value.
		Dim inCnt = 0

		With destList
			'配列切取り
			If intStartIndex <= .Count - 1 Then
				' Scans only from intStartIndex to the end, so items before the start index are
				' never touched.
				For i = intStartIndex To .Count - 1
					Select Case .Item(i).EditFlag
						Case EEditFlag.Appended, EEditFlag.Modified
							' ReDim Preserve grows the array by one slot and keeps the positions
							' already recorded.
							ReDim Preserve intIndex(n)
							intIndex(n) = i
							n += 1
						Case Else
					End Select
				Next

				' With no Appended or Modified slots, the source list is not read at all.
				If n > 0 Then
					'コレクションにデータセット
					For Each itemSource As SrcAddress.CAbbr In sourceList
						' Only Registered and Deleted source items are candidates, and skipped
						' items do not use up a slot.
						Select Case itemSource.EditFlag
							Case SrcEnum.EEditFlag.Registered, SrcEnum.EEditFlag.Registered, SrcEnum.EEditFlag.Deleted
                                ' The inCnt < n guard stops writing once every collected slot is
                                ' filled, so any further qualifying source items are dropped.
                                If IsEnableSendMode(itemSource) = True AndAlso inCnt < n Then
                                    ' The slot item is not Nothing, so ConvertItem overwrites its
                                    ' fields in place, and its EditFlag is replaced by the mapped
                                    ' source flag.
                                    ConvertItem(itemSource, .Item(intIndex(inCnt)))

                                    inCnt += 1
                                End If
						End Select
					Next
				End If
			End If
		End With

		' Example: the destination has 5 items, intStartIndex is 2, and items 2 and 4 are
		' Modified, so intIndex is {2, 4}. Three qualifying source items arrive; the first two
		' fill slots 2 and 4, the third is ignored, and the method returns 2.
		Return inCnt
	End Function

	' ////////////////////////////////////////////////////////////////
	'
	'　機能：送信可能なモードかを返す
	'　引数：source		ユニティV4.21
	'　戻値：True  ：可能
	'　　　：False ：不可
	' ////////////////////////////////////////////////////////////////
	Private Shared Function IsEnableSendMode(ByVal source As SrcAddress.CAbbr) As Boolean
        ' Any send mode that matches the case list below makes the item unsendable; every other
        ' mode falls through to True.
        Select Case source.WhatIsMySendMode()
            Case SrcEnum.SendModeType.NotRegistered, SrcEnum.SendModeType.NotRegistered, SrcEnum.SendModeType.NotRegistered, _
                 SrcEnum.SendModeType.NotRegistered, SrcEnum.SendModeType.NotRegistered
                '送信不可なメールなのでスルーする
                Return False
            Case Else
        End Select

		Return True
	End Function

	' ////////////////////////////////////////////////////////////////
	'
	'　機能：略称情報をコピーする．
	'　引数：source		ユニティV4.21略称情報
	'　戻値：dest		ユニティV5.3略称情報
	' ////////////////////////////////////////////////////////////////
	Public Shared Function ConvertItem(ByVal source As SrcAddress.CAbbr, ByRef dest As DestAddress.CAbbr) As DestAddress.CAbbr
		' When an existing object is passed in, it is reused and overwritten, so any property not
		' assigned below keeps its earlier value.
		If dest Is Nothing Then
			dest = New DestAddress.CAbbr
		End If

		With dest
			.AbbrNo = source.AbbrNo
			.Name = source.Name
			.SearchKey = source.SearchKey
			.IsWellUse = source.IsWellUse
			.EnableCommunicationSetting = source.EnableCommunicationSetting
			' A new ReferLicence object replaces the old one. UseReferLicence is always "Level"
			' and ReferGroupNo is always "0", and only the permitted level comes from the source.
			.ReferLicence = New DestAddress.Parameter.CReferLicence
			.ReferLicence.UseReferLicence = "Level"
			.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
			.ReferLicence.ReferGroupNo = "0"

			' The nested setting objects are written through, not created here, so they must
			' already exist on both source and dest.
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
					' All of the per-mode blocks below are copied whatever SendMode is selected.
					.SendMode = source.SendConfiguration.AddressInfo.SendMode

					'Emailモード
					With .EmailMode
						.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
					End With

					'Ftpserverモード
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

					'Smbモード
					With .SmbMode
						.Host = source.SendConfiguration.AddressInfo.SmbMode.Host
						.User = source.SendConfiguration.AddressInfo.SmbMode.User
						.Password = source.SendConfiguration.AddressInfo.SmbMode.Password
						.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
					End With

					'Boxモード
					With .BoxMode
						.Name = source.SendConfiguration.AddressInfo.BoxMode.Name
						.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
					End With

					'Faxモード
					With .FaxMode
						.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
					End With

					'Ifaxモード
					With .IfaxMode
						.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
					End With

					'SIPFaxモード
					With .SipFaxMode
						.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
					End With

					'IPAddressFaxモード
					With .IPAddressFaxMode
						.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
						.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
					End With

					'WebDAVモード
					With .WebDavMode
						.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
						.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
						.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
						.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
						.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
						.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
						.User = source.SendConfiguration.AddressInfo.WebDavMode.User
					End With

					'共通
					.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
					.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                    '暗号化
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

				End With
			End With

			'-----------------------------------------
			'ファックス設定
			'-----------------------------------------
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
	                ' ECM-off is kept only when the V34 modem is also off. For example, IsEcmOFF
	                ' True with IsV34ModemOFF False gives IsEcmOFF False, while both True stays
	                ' True.
	                If .IsV34ModemOFF = False Then
	                    If .IsEcmOFF = True Then
	                        .IsEcmOFF = False
	                    End If
	                End If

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
					'適合性判定機能
					With .Capability
						.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

						'解像度
						With .ResolutionCapability
							' The V4.21 resolution flags are strings, and ChengeBoolean turns an
							' empty value into False.
							.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
							.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
							.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
							.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
							.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
						End With

						'用紙幅
						With .PaperCapability
							.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
							.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
							.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
						End With

						'圧縮方式
						With .Compression
							.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
							.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
							.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
							.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
						End With
					End With
				End With
			End With

			'-----------------------------------------
			'共通項目
			'-----------------------------------------
			.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
		End With

		' The same object is returned that dest now refers to, so callers can use either one.
		Return dest
	End Function

	' ////////////////////////////////////////////////////////////////
	'
	'　機能：文字列をBoolean型に変換する
	'　引数：strParam   : 変換文字列
	'　戻値：変換結果
	' ////////////////////////////////////////////////////////////////
	Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
		' An empty string gives False, and so does Nothing, because VB's string = treats Nothing
		' as "". This keeps CBool from ever seeing empty input.
		If strParam = "" Then
			Return False
		End If

		' CBool accepts "True" or "False" in any case and numeric text, where nonzero means True;
		' any other text throws InvalidCastException.
		Return CBool(strParam)
	End Function

	' ////////////////////////////////////////////////////////////////
	'
	'　機能：略称コレクションをユニティV5.3に変換する．
	'　引数：sourceList ：ユニティV4.21略称コレクション
	'　戻り値：destList ：ユニティV5.3略称コレクション
	' 
	' ////////////////////////////////////////////////////////////////
	Public Shared Function Convert(ByVal sourceList As SrcAddress.CAbbrCollection) As DestAddress.CAbbrCollection
		' Unlike CreateCollection, no send-mode filter is applied here, so every item is converted
		' and kept in source order.
		Dim destList As New DestAddress.CAbbrCollection
		For Each itemSource As SrcAddress.CAbbr In sourceList
			destList.Add(Convert(itemSource))
		Next

		Return destList
	End Function

	' ////////////////////////////////////////////////////////////////
	'
	'　機能：略称情報をユニティV5.3にコピーする．
	'　引数：source ：ユニティV4.21略称情報
	'　戻り値：dest：ユニティV5.3略称情報
	' 
	' ////////////////////////////////////////////////////////////////
	Public Shared Function Convert(ByVal source As SrcAddress.CAbbr) As DestAddress.CAbbr
		Dim dest As New DestAddress.CAbbr
		' Defaults are set first, so any property the transfer leaves alone keeps its V5.3
		' default.
		dest.SetDefault(True)

		Dim objDest As Object = dest
		' EditFlag is assigned again after this call, so its final value comes from GetEditFlag
		' whatever the transfer wrote.
		CTransferByReflection.Transfer(source, objDest)

		'-----------------------------------------
		'共通項目
		'-----------------------------------------
		dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

		Return dest
	End Function

End Class
End Namespace
