' Converts V40 address-book abbreviation entries into V50 ones. CreateCollection builds a new V50
' list, while MoveCollection writes converted data into entries already present in a V50 list.
' Both skip V40 entries whose send mode IsEnableSendMode rejects, and both hand each kept entry to
' ConvertItem. ConvertItem copies basic, authentication, send and fax settings field by field into
' the destination and maps the edit flag last, creating the destination only when none is given.
' MoveCollection pairs source and destination entries purely by order, so the nth qualifying
' source entry lands in the nth qualifying destination slot.
Option Strict Off
Option Explicit On 
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50

Namespace V40toV50.Address
#Region "CAbbr"
	''' <summary>
    ''' Class from CAbbr to CAbbr conversion
	''' </summary>
	Public Class CAbbr

#Region "Method"

		''' <summary>
		''' From CAbbrList to CAbbrList conversion
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As V40.Device.Address.CAbbrCollection) As V50.Device.Address.CAbbrCollection

			' A new list is returned on each call. An empty source gives an empty list, and the
			' source order is kept for entries that pass the filter.
			Dim destList As New V50.Device.Address.CAbbrCollection
            For Each sourceItem As V40.Device.Address.CAbbr In sourceList
                ' Passing Nothing makes ConvertItem create a fresh V50 entry. Entries whose send
                ' mode is None are dropped, so the result can be shorter than the source.
                If IsEnableSendMode(sourceItem) Then destList.Add(ConvertItem(sourceItem, Nothing))
            Next

			Return destList
		End Function

		''' <summary>
		''' Coping function from CAbbrList[]
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As V40.Device.Address.CAbbrCollection, ByRef destList As V50.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

			' intDestList records the indexes of destination entries that may be overwritten, and
			' intDestCount counts them. intAbbrIndex counts how many have been filled so far and
			' becomes the return value.
			Dim intDestList() As Integer = Nothing
			Dim intDestCount As Integer = 0
			Dim intAbbrIndex As Integer = 0
			Dim intResult As Integer

			With destList
				Dim intIndex As Integer
				' A start index at or past the end of the list leaves everything untouched, and
				' the function returns 0.
				If intStartIndex < .Count Then
					For intIndex = intStartIndex To .Count - 1
						' Only destination entries flagged Appended or Modified become targets;
						' Continue For skips all others.
						Select Case .Item(intIndex).EditFlag
							Case V50.Device.Common.CEnumDefine.EEditFlag.Appended, V50.Device.Common.CEnumDefine.EEditFlag.Modified
							Case Else
								Continue For
						End Select
                        ' The index array grows by one slot per match, and Preserve keeps the
                        ' earlier slots. For example, with five entries, a start index of 2 and
                        ' Appended flags only at 2 and 4, the array ends as {2, 4} and
                        ' intDestCount is 2.
                        ReDim Preserve intDestList(intDestCount)
						intDestList(intDestCount) = intIndex
						intDestCount = intDestCount + 1
					Next

					' When no destination entry qualifies, the source is not walked at all.
					If intDestCount > 0 Then
						For Each sourceItem As V40.Device.Address.CAbbr In sourceList
							Select Case sourceItem.EditFlag
								Case V40.Device.Common.CEnumDefine.EEditFlag.Appended, V40.Device.Common.CEnumDefine.EEditFlag.Modified, V40.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' A source entry is converted only if it is Appended or
                                    ' Modified, its send mode is not None, and a target slot
                                    ' remains. Continuing the example, three such source entries
                                    ' fill slots 2 and 4 in order, the third is ignored, and the
                                    ' function returns 2.
                                    If IsEnableSendMode(sourceItem) AndAlso intAbbrIndex < intDestCount Then
                                        ' The target is not Nothing, so ConvertItem overwrites the
                                        ' fields of the existing destination object instead of
                                        ' creating a new one.
                                        ConvertItem(sourceItem, .Item(intDestList(intAbbrIndex)))
                                        intAbbrIndex = intAbbrIndex + 1
                                    End If
							Case Else
							End Select
						Next
					End If
				End If
			End With
			' The count returned is the number of destination entries overwritten, not the number
			' of source entries examined.
			intResult = intAbbrIndex
			Return intResult
		End Function

		''' <summary>
		''' Whether the send mode of the CAbbr can be converted
		''' </summary>
		Private Shared Function IsEnableSendMode(ByVal source As V40.Device.Address.CAbbr) As Boolean
			Dim blnResult As Boolean

			' Only the None send mode returns False. Fax, Ifax, IPAddressFax, SipFax, WebDav and
			' every other mode return True.
			Select Case source.WhatIsMySendMode()
				Case V40.Device.Common.CEnumDefine.SendModeType.None, V40.Device.Common.CEnumDefine.SendModeType.None, V40.Device.Common.CEnumDefine.SendModeType.None
					blnResult = False
				Case V40.Device.Common.CEnumDefine.SendModeType.Fax, V40.Device.Common.CEnumDefine.SendModeType.Ifax, V40.Device.Common.CEnumDefine.SendModeType.IPAddressFax, V40.Device.Common.CEnumDefine.SendModeType.SipFax, V40.Device.Common.CEnumDefine.SendModeType.WebDav
					blnResult = True
				Case Else
					blnResult = True
			End Select

			Return blnResult
		End Function

		''' <summary>
		''' From CAbbr to CAbbr conversion
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As V40.Device.Address.CAbbr, ByRef dest As V50.Device.Address.CAbbr) As V50.Device.Address.CAbbr
			' A new V50 entry is created only when the caller passes Nothing. Because dest is
			' ByRef, the caller's variable then refers to the new object, which is also returned.
			If dest Is Nothing Then dest = New V50.Device.Address.CAbbr()

			With dest
                '基本情報
                .AbbrNo = source.AbbrNo
                .Name = source.Name

                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                '認証機能設定
                .ReferLicence = New V50.Device.Address.Parameter.CReferLicence
                ' ReferLicence is replaced with a new instance on every call, so any earlier value
                ' on dest is discarded. UseReferLicence and ReferGroupNo are set to fixed strings
                ' whatever the source holds, and only ReferPossibleLevel comes from the V40 entry.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                '送信機能設定
                With .SendConfiguration
                    ' From here the nested With blocks write into the sub-objects dest already
                    ' holds. Unlike ReferLicence, none of them is replaced.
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
                        ' Settings for every address mode below are copied regardless of which
                        ' SendMode is set, so the destination also keeps values for modes it does
                        ' not use.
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

                        ' This AbbrNo belongs to AddressInfo and is separate from the entry's own
                        ' AbbrNo set at the top.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        ' The S/MIME number, type, size and certificate data are copied one by one
                        ' into the existing SmimeSetting, while SmimeData is assigned as a whole.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData


                    End With
                End With

                ''FAXコンフィグレーション情報
                With .FaxConfiguration
                    ' Fax configuration is copied one property at a time, including the timer hour
                    ' and minute and the transmit subaddress and password.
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
                            ' The V40 Ifax capability values are passed through
                            ' Common.CCommon.ChengeBoolean before being stored in the V50
                            ' Is-prefixed properties. The paper and compression flags below are
                            ' copied directly without it.
                            .IsIfaxCapability = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)

                            With .ResolutionCapability
                                .IsResol200_100 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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

				' The V40 edit flag is translated through Common.CCommon.GetEditFlag instead of
				' being copied, and it is set after all other fields.
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
			End With

			Return dest
		End Function

#End Region

    End Class
#End Region
End Namespace
