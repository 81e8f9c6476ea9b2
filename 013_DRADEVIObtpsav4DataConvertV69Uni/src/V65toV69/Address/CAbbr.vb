' Converts V65 address-book abbreviation entries into V69 ones in three ways. CreateCollection
' builds a fresh V69 collection, skipping entries whose send mode is not registered, and maps the
' rest field by field through ConvertItem. MoveCollection writes converted source entries over
' existing V69 entries that carry a Modified or Appended edit flag. It reuses ConvertItem with a
' non-null target, so fields ConvertItem does not set keep their old values. The Convert overloads
' apply V69 defaults and hand each object to CTransferByReflection.Transfer, with no send-mode
' filtering, and every path sets EditFlag through Common.CCommon.GetEditFlag.
Option Strict Off
Option Explicit On

Namespace V65toV69.Address
	''' <summary>
	''' Holds only shared functions and no fields, so its methods need no setup and can be called in
	''' any order.
	''' </summary>
	Public Class CAbbr

		''' <summary>
		''' Create the collection of sendconfiguration
		''' </summary>
		''' <param name="sourceList">sourceList</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV65.Device.Address.CAbbrCollection) As DataObjectV69.Device.Address.CAbbrCollection
			' The result can be shorter than sourceList because unregistered entries are dropped;
			' an empty source yields an empty collection.
			Dim dest As New DataObjectV69.Device.Address.CAbbrCollection

			For Each src As DataObjectV65.Device.Address.CAbbr In sourceList
				'add to collection
				If IsEnableSendMode(src) Then
                    ' Passing Nothing makes ConvertItem allocate a new V69 object, so each added
                    ' entry is a separate instance.
                    dest.Add(ConvertItem(src, Nothing))
                End If
			Next

			Return dest
		End Function

		''' <summary>
		''' Move sendconfiguration
		''' </summary>
		''' <param name="sourceList">sourceList</param>
		''' <param name="destList">destList</param>
		''' <param name="intStartIndex">intStartIndex</param>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV65.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV69.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' Overwrites existing V69 entries in place rather than adding new ones, and returns
            ' how many were overwritten. The result is 0 when intStartIndex is not below
            ' destList.Count or when no slot qualifies.
            Dim i As Integer
            ' intRet counts qualifying destination slots and is also the next free position in
            ' intArr; intMatch counts the slots actually overwritten and is the value returned.
            Dim intRet As Integer = 0
            ' Holds the destination indices that may be overwritten, in ascending order; it stays
            ' Nothing when no slot qualifies, which is why the second pass runs only when intRet >
            ' 0.
            Dim intArr As Integer() = Nothing
            Dim intMatch As Integer = 0

			' add count
			If intStartIndex <= destList.Count - 1 Then
				' Example: destList has 5 items, intStartIndex is 2, and the flags at positions 2,
				' 3 and 4 are Modified, some other flag and Appended; this loop leaves intArr =
				' {2, 4} and intRet = 2.
				For i = intStartIndex To destList.Count - 1
					Select Case destList(i).EditFlag
                        Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified, _
                        DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended

							' ReDim Preserve with upper bound intRet grows the array by exactly
							' one element for each qualifying slot and keeps the indices already
							' stored.
							ReDim Preserve intArr(intRet)
							intArr(intRet) = i
							intRet += 1
					End Select
                Next

                If intRet > 0 Then
                    ' Source entries are matched to slots purely by order: the first qualifying
                    ' source entry fills intArr(0), the next fills intArr(1), and so on.
                    ' Continuing the example, if three source entries qualify, the first two
                    ' overwrite positions 2 and 4, the third is ignored, and 2 is returned.
                    For Each src As DataObjectV65.Device.Address.CAbbr In sourceList
                        ' Only source entries flagged Modified or Appended take part; entries with
                        ' other flags are passed over without using a slot.
                        Select Case src.EditFlag
                            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified, _
                            DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Entries with an unregistered send mode are skipped without using
                                ' a slot, and once every slot is filled the remaining source
                                ' entries are ignored.
                                If IsEnableSendMode(src) AndAlso intMatch < intRet Then
                                    ' The target is an existing V69 object, so ConvertItem
                                    ' overwrites it in place instead of allocating; fields
                                    ' ConvertItem does not touch keep what the destination entry
                                    ' already held.
                                    ConvertItem(src, destList.Item(intArr(intMatch)))
                                    intMatch = intMatch + 1
                                End If
                        End Select
                    Next
                End If
            End If
            ' intMatch never exceeds intRet, so the return value is at most the number of
            ' qualifying slots found from intStartIndex onward.
            Return intMatch
        End Function

        ''' <summary>
        ''' Only a NotRegistered result from WhatIsMySendMode excludes an entry; every other send
        ''' mode counts as enabled, so both CreateCollection and MoveCollection filter on this
        ''' single value.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV65.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case DataObjectV65.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                                            DataObjectV65.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                                            DataObjectV65.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
			End Select

			Return True
		End Function

		''' <summary>
		''' change sendconfiguration
		''' </summary>
		''' <param name="source">source</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DataObjectV65.Device.Address.CAbbr, ByRef dest As DataObjectV69.Device.Address.CAbbr) As DataObjectV69.Device.Address.CAbbr
            ' A supplied dest is modified and returned as the same object, and because dest is
            ' ByRef a newly allocated object also reaches the caller's variable.
            If dest Is Nothing Then
                dest = New DataObjectV69.Device.Address.CAbbr
            End If

            With dest
                ' Identity fields are copied straight across; Option Strict Off lets any differing
                ' property types convert implicitly at run time.
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is replaced with a new object instead of being updated, so licence
                ' settings already on an overwritten dest are discarded. Only ReferPossibleLevel
                ' comes from the source, while UseReferLicence and ReferGroupNo get fixed string
                ' values.
                .ReferLicence = New DataObjectV69.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' SendConfiguration, FaxConfiguration and their nested parts are written into but
                ' never created here, so dest must already hold non-null instances of them.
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
                        'EmailMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With
                        'FTPserver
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
                        'SMBserver
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With
                        'BoxMode
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With
                        'FaxMode
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With
                        'IFaxMode
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With
                        'SIP FaxMode
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With
                        'IPAddress FaxMode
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
                        'commonInfo
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        'SMIME setting
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                ' Fax settings are copied member by member, including the network fax Model;
                ' members not listed keep the values dest already had.
                With .FaxConfiguration
                    ' added for Model
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    'CommonMode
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
                    'SendMode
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
                    'Ifax Capability
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            'Resolution Capability
                            With .ResolutionCapability
                                ' The V65 resolution capabilities are strings while V69 uses
                                ' Boolean flags, so each one goes through ChengeBoolean, where an
                                ' empty value becomes False.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            'Paper Capability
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

                ' EditFlag is set last, after all content is written, and goes through GetEditFlag
                ' because the V65 and V69 flag enums are distinct types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Empty is checked first because CBool throws InvalidCastException on an empty string; a
        ''' Nothing string also compares equal to "" here and gives False. Any other text must be
        ''' something CBool accepts, such as True, False or a number, where "0" gives False and any
        ''' other number gives True.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' Unlike CreateCollection, this overload converts every entry, including those with an
        ''' unregistered send mode, so output and input counts are always equal.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV65.Device.Address.CAbbrCollection) As DataObjectV69.Device.Address.CAbbrCollection
            Dim dest As New DataObjectV69.Device.Address.CAbbrCollection

            For Each src As DataObjectV65.Device.Address.CAbbr In sourceList
                dest.Add(Convert(src))
            Next

            Return dest
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV65.Device.Address.CAbbr) As DataObjectV69.Device.Address.CAbbr
            Dim dest As New DataObjectV69.Device.Address.CAbbr

            ' Defaults are applied before the transfer, so any V69 property the transfer leaves
            ' unset still holds its default value.
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            ' EditFlag is assigned after the transfer, so the mapped flag is what remains whatever
            ' the transfer wrote to that property.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
