' Converts address-book data from the V50 object model into the V421 model for three kinds of
' entry: CAbbr, CGroupAbbr and CProgramKey. CAbbr has two routes. ConvertItem copies each field
' explicitly and serves CreateCollection, which builds a fresh list, and MoveCollection, which
' overwrites edited slots of an existing V421 list in place. Convert instead starts from V421
' defaults and copies through CTransferByReflection. CreateCollection and MoveCollection both drop
' entries whose send mode is None. Each single-item converter sets the edit flag last, mapped
' through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV421.Common

Namespace V50toV421.Address

	Public Class CAbbr

		''' <summary>
		''' Builds a new V421 list holding only entries whose send mode is not None, in source
		''' order, each converted by ConvertItem into a new object; an empty source yields an empty
		''' list.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbrCollection
			Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbrCollection
			Dim source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr
			For Each source In sourceList
				If (IsEnableSendMode(source) = True) Then
					destList.Add(CAbbr.ConvertItem(source))
				End If
			Next
			Return destList
		End Function

		''' <summary>
		''' Overwrites existing destination entries instead of adding any: slots from intStartIndex
		''' onward that are flagged Appended or Modified receive qualifying source entries in order.
		''' Example: dest flags at 0..3 are Registered, Appended, Modified, Appended and
		''' intStartIndex is 1, so slots 1, 2 and 3 are collected; with five qualifying source
		''' entries, the first three overwrite slots 1, 2 and 3 and 3 is returned.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection, _
											  ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbrCollection, _
											  ByVal intStartIndex As Integer) As Integer

			Dim editIndex As Integer
			' Stays Nothing until the first collected slot; it is read only when editFlagCount >
			' 0.
			Dim editFlagList() As Integer = Nothing
			Dim editFlagCount As Integer = 0
			Dim destIndex As Integer = 0
			' When intStartIndex is past the last index, or the list is empty, nothing is scanned
			' and 0 is returned.
			If intStartIndex <= destList.Count - 1 Then
				For editIndex = intStartIndex To destList.Count - 1
					'非公開データ以外ならリストにいれる
					With destList.Item(editIndex)
						' Only slots already flagged Appended or Modified become write targets;
						' slots with any other flag are left untouched.
						Select Case .EditFlag
							Case DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
								' The array grows by one element per hit, so it ends with exactly
								' editFlagCount indexes in ascending order.
								ReDim Preserve editFlagList(editFlagCount)
								editFlagList(editFlagCount) = editIndex
								editFlagCount = editFlagCount + 1
							Case DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
								ReDim Preserve editFlagList(editFlagCount)
								editFlagList(editFlagCount) = editIndex
								editFlagCount = editFlagCount + 1
						End Select
					End With
				Next
				If editFlagCount > 0 Then
					Dim sourceData As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr
					For Each sourceData In sourceList
						Select Case sourceData.EditFlag
							' A source entry qualifies when it is Appended, Modified or Registered
							' and its send mode is not None.
							Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
								' Writing stops once every collected slot is used; later
								' qualifying source entries are dropped and do not count in the
								' result.
								If (IsEnableSendMode(sourceData) = True) AndAlso destIndex < editFlagCount Then
									' Because an existing item is passed as dest, ConvertItem
									' writes into that object rather than creating a new one.
									CAbbr.ConvertItem(sourceData, destList.Item(editFlagList(destIndex)))
									destIndex = destIndex + 1
								End If
						End Select
					Next
				End If
			End If
			' Equals the smaller of the collected slot count and the qualifying source count, or 0
			' if nothing was scanned.
			Return destIndex
		End Function

		Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr) As Boolean
			' Returns False only for SendModeType.None. None is caught by the first Case, so its
			' later listing never applies, and every other value, named or not, returns True.
			Select Case source.WhatIsMySendMode
				Case bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.SendModeType.None, bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.SendModeType.None, bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.SendModeType.None
					Return False
				Case bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.SendModeType.Ftp, bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.SendModeType.IPAddressFax, bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.SendModeType.Email, bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.SendModeType.Box, bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.SendModeType.Fax, bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.SendModeType.Ifax, bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.SendModeType.None
					Return True
				Case Else
					Return True
			End Select
		End Function

		''' <summary>
		''' Copies a V50 entry field by field into dest and returns it. A new dest is created only
		''' when none is passed; since dest is ByRef, a newly created object also reaches the caller
		''' through the argument.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr, Optional ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr = Nothing) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr

			'データ設定（それ以外の設定）
			'変換先インスタンスが存在しない場合、インスタンスを生成する
			If (dest Is Nothing) Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr
			End If

			' The nested objects of dest (SendConfiguration, FaxConfiguration and their children)
			' are written into, not created, so they must already exist on dest; only ReferLicence
			' is replaced.
			With dest
				.AbbrNo = source.AbbrNo
				.Name = source.Name
				.SearchKey = source.SearchKey
				.IsWellUse = source.IsWellUse
				.EnableCommunicationSetting = source.EnableCommunicationSetting

				' ReferLicence is rebuilt rather than copied: UseReferLicence is always "Level"
				' and ReferGroupNo always "0", and only ReferPossibleLevel comes from the source.
				.ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.Parameter.CReferLicence
				.ReferLicence.UseReferLicence = "Level"
				.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
				.ReferLicence.ReferGroupNo = "0"
				'データ設定（送信条件）
				With .SendConfiguration
					'データ設定（宛先情報）
					.SendGroup = source.SendConfiguration.SendGroup
					With .NotificationMode
						.IsNotification = source.SendConfiguration.NotificationMode.IsNotification
						With .EmailMode
							.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
						End With
					End With
				End With

				'データ設定（Eメール件名・Eメール本文）
				With .SendConfiguration.EmailInfo
					.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
					.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
				End With

				'データ設定（アドレス種別）
				.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType


				'データ設定（詳細アドレス）
				With .SendConfiguration.AddressInfo


					' The send mode is copied as is, None included, so entries converted without
					' the CreateCollection filter keep it.
					.SendMode = source.SendConfiguration.AddressInfo.SendMode

					With .EmailMode
						.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
					End With

					'　FtpServer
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

					'　SmbServer
					With .SmbMode
						.Host = source.SendConfiguration.AddressInfo.SmbMode.Host
						.User = source.SendConfiguration.AddressInfo.SmbMode.User
						.Password = source.SendConfiguration.AddressInfo.SmbMode.Password
						.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
					End With

					'　PrivateFolder
					With .BoxMode
						.Name = source.SendConfiguration.AddressInfo.BoxMode.Name
						.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
					End With
					'　Fax
					With .FaxMode
						.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
					End With

					'　Ifax
					With .IfaxMode
						.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
					End With

					'　SipFax
					With .SipFaxMode
						.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
					End With

					'　IPAddressFax
					With .IPAddressFaxMode
						.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
						.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
					End With

					'　WEBDAV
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


			'データ設定（FAX・ネットワークファクス情報）
			With dest.FaxConfiguration
				'データ設定（ファクスの種類）
				.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

				'データ設定（FAX共通設定）
				With .FaxCommonMode
					.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
					With .CommLine
						.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
						.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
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

				'データ設定（FAX送信設定）
				With .FaxSendMode

					.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
					.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
					.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
					.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
					.IdSend = source.FaxConfiguration.FaxSendMode.IdSend
					' Timer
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
						'Capability(Bool)
						.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
						With .ResolutionCapability
							' V50 holds the resolution capabilities as strings; ChengeBoolean
							' turns each into a Boolean, with an empty value meaning False.
							.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
							.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
							.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
							.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
							.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
						End With
						With .PaperCapability
							'Capability
							.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
							.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
							.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
						End With


						With .Compression
							'Compression
							.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
							.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
							.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
							.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
						End With
					End With
				End With
			End With

			'その他
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
			' This is the object passed in, when one was given, so MoveCollection can ignore the
			' return value.
			Return dest
		End Function

		''' <summary>
		''' Gives False for an empty string, and also for Nothing, because VB treats Nothing as
		''' equal to "". Any other text goes through CBool, which accepts "True" or "False" in any
		''' case or a numeric string (non-zero is True) and throws InvalidCastException for anything
		''' else.
		''' </summary>
		Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			Dim blnBoolean As Boolean
			If strParam = "" Then
				blnBoolean = False
			Else
				blnBoolean = CBool(strParam)
			End If
			Return blnBoolean
		End Function


		''' <summary>
		''' Converts every entry, with no send-mode filter, through the reflection-based Convert
		''' rather than ConvertItem.
		''' </summary>
		Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbrCollection
			Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbrCollection
			Dim source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr
			For Each source In sourceList
				destList.Add(CAbbr.Convert(source))
			Next
			Return destList
		End Function

		Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr
			Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr
			' Defaults are applied first, so any property the transfer does not fill keeps its
			' V421 default.
			dest.SetDefault(True)
			' Transfer takes the target as Object, hence the CType.
			CTransferByReflection.Transfer(source, CType(dest, Object))
			' Set after the transfer, so the mapped flag replaces whatever EditFlag holds at this
			' point.
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
			Return dest
		End Function

	End Class

    ''' <summary>
    ''' Converts group entries by explicit field copy, with no send-mode filtering.
    ''' </summary>
    Public Class CGroupAbbr

        ''' <summary>
        ''' Every group is converted in source order; an empty source gives an empty list.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CGroupAbbrCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CGroupAbbrCollection
            Dim source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbr
            For Each source In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function


        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CGroupAbbr
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CGroupAbbr
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new list is built and each number string is appended in source order, so dest's
            ' list is separate from the source's.
            dest.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.Parameter.CAbbrNoList()
            Dim tmp As String
            For Each tmp In source.AbbrNoList
                dest.AbbrNoList.Add(tmp)
            Next

            dest.Model = source.Model
            ' Unlike CAbbr.ConvertItem, all three ReferLicence values are copied from the source
            ' here.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class

    ''' <summary>
    ''' Follows the same defaults-then-reflection pattern as CAbbr.Convert and converts every key,
    ''' with no filtering.
    ''' </summary>
    Public Class CProgramKey

        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CProgramKeyCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CProgramKeyCollection
            Dim source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKey
            For Each source In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CProgramKey
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CProgramKey
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CType(dest, Object))
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class

End Namespace
