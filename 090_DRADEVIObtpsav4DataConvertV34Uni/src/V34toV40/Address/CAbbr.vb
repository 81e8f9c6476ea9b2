' Converts V3.4 address abbreviations into V40 objects in two styles. CreateCollection and
' MoveCollection use the field-by-field ConvertItem and skip entries whose send mode
' IsEnableSendMode rejects; MoveCollection fills free slots of an existing V40 list instead of
' building a new one. The Convert overloads keep every entry and copy through defaults plus a
' reflection transfer. Both styles map the edit flag through CCommon.GetEditFlag, and ConvertItem
' relies on ChengeBoolean for the Ifax resolution flags.
Namespace V34toV40.Address
Public Class CAbbr
    ''' <summary>
    ''' Builds a new collection holding one ConvertItem result per source entry that passes
    ''' IsEnableSendMode, in source order. An empty source gives an empty collection, and a Nothing
    ''' sourceList makes For Each throw.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection) As DataObjectV40.Device.Address.CAbbrCollection
        Dim data As New DataObjectV40.Device.Address.CAbbrCollection

        For Each item As DataObjectV34.Device.Address.CAbbr In sourceList
            If IsEnableSendMode(item) = True Then
                ' Nothing as dest makes ConvertItem create a fresh V40 item for each entry.
                data.Add(ConvertItem(item, Nothing))
            End If
        Next item
        Return data
    End Function


    ''' <summary>
    ''' Reuses free slots of destList instead of appending: a slot is any item from intStartIndex on
    ''' whose edit flag is Deleted or NotRegistered. Eligible source entries fill those slots in
    ''' order, and the return value is how many were filled. Example: with Count 5, intStartIndex 1
    ''' and flags at 1 to 4 of Registered, Deleted, NotRegistered, Registered, the slots are {2, 3}.
    ''' With three eligible sources, the first two land in 2 and 3, the third is not moved, and 2 is
    ''' returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection, ByRef destList As DataObjectV40.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        Dim index As Integer
        Dim intIndexList() As Integer = Nothing
        Dim intCount As Integer = 0
        Dim intIndex As Integer = 0
        Dim item As DataObjectV34.Device.Address.CAbbr

        With destList
            ' With an empty list, or with intStartIndex beyond the last index, nothing is
            ' written and 0 is returned.
            If intStartIndex < .Count Then
                ' Collects the indices of reusable slots; the array grows by one with each ReDim
                ' Preserve and stays Nothing when none is found.
                For index = intStartIndex To .Count - 1
                    Select Case .Item(index).EditFlag
                        Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            ReDim Preserve intIndexList(intCount)
                            intIndexList(intCount) = index
                            intCount += 1
                    End Select
                Next index

                ' Without a free slot, no source entry is read.
                If intCount > 0 Then
                    For Each item In sourceList
                        Select Case item.EditFlag
                            ' Only Registered, Appended and NotRegistered source entries are
                            ' moved; any other edit flag is skipped.
                            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                                ' The intIndex check stops filling once all slots are used; later
                                ' source entries are passed over, not queued.
                                If IsEnableSendMode(item) = True AndAlso intIndex < intCount Then
                                    ' ConvertItem copies the source AbbrNo into the slot, so the
                                    ' slot's own AbbrNo is saved first and restored afterwards.
                                    ' The slot keeps its number and takes every other field,
                                    ' including the mapped edit flag, from the source.
                                    Dim strAbbrNo As String = .Item(intIndexList(intIndex)).AbbrNo
                                    ' dest is the existing slot item, so ConvertItem fills it in
                                    ' place instead of creating a new one.
                                    ConvertItem(item, .Item(intIndexList(intIndex)))
                                    .Item(intIndexList(intIndex)).AbbrNo = strAbbrNo
                                    intIndex += 1
                                End If
                        End Select
                    Next item
                End If
            End If
        End With
        ' intIndex counts filled slots, so it is 0 when nothing was moved.
        Return intIndex
    End Function

    ''' <summary>
    ''' Returns False only for the Box, WebDav and GroupAbbr send modes. The listed fax and SMB
    ''' modes, and any mode this Select does not name, return True.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV34.Device.Address.CAbbr) As Boolean
        Select Case source.WhatIsMySendMode()
            Case DataObjectV34.Device.Common.CEnumDefine.SendModeType.Box, DataObjectV34.Device.Common.CEnumDefine.SendModeType.WebDav, DataObjectV34.Device.Common.CEnumDefine.SendModeType.GroupAbbr
                Return False
            Case DataObjectV34.Device.Common.CEnumDefine.SendModeType.Fax, DataObjectV34.Device.Common.CEnumDefine.SendModeType.Ifax, DataObjectV34.Device.Common.CEnumDefine.SendModeType.SipFax, DataObjectV34.Device.Common.CEnumDefine.SendModeType.IPAddressFax, DataObjectV34.Device.Common.CEnumDefine.SendModeType.Smb
                Return True
            Case Else
                Return True
        End Select
    End Function

    ''' <summary>
    ''' Copies a V34 abbreviation field by field into dest, creating dest when it is Nothing;
    ''' because dest is ByRef, the caller's variable then holds the new object, which is also
    ''' returned. Existing sub-objects of dest, such as SendConfiguration and FaxConfiguration, are
    ''' written in place, while ReferLicence is always replaced.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.Address.CAbbr, ByRef dest As DataObjectV40.Device.Address.CAbbr) As DataObjectV40.Device.Address.CAbbr
        If dest Is Nothing Then dest = New DataObjectV40.Device.Address.CAbbr
        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting
            ' The reference licence is rebuilt rather than copied: the mode is fixed to "Level"
            ' and the group to "0", and only ReferPossibleLevel comes from the source.
            .ReferLicence = New DataObjectV40.Device.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"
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
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                    ' These writes go to the SmimeSetting object dest already holds, so it must
                    ' not be Nothing there.
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                End With
            End With
            ' Fax settings are copied member by member; only the Ifax resolution flags below need
            ' conversion.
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
                            ' ChengeBoolean turns each V34 value into a Boolean, and an empty
                            ' value becomes False.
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
            ' The edit flag is mapped through this direction's CCommon because the two formats
            ' use different enum types.
            .EditFlag = DataConvertV34.UnityToUnity.V34toV40.Common.CCommon.GetEditFlag(source.EditFlag)
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Returns False for an empty string, and also for Nothing, since VB compares Nothing equal to
    ''' "". Otherwise CBool parses the text: "True" or "false" in any case and numeric text such as
    ''' "1" (True) or "0" (False) are accepted, and other text like "yes" throws
    ''' InvalidCastException.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)
        End If
    End Function

    ''' <summary>
    ''' Converts every entry, without the send-mode filter that CreateCollection applies, using the
    ''' reflection-based Convert for each; an empty list gives an empty collection.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection) As DataObjectV40.Device.Address.CAbbrCollection
        Dim data As New DataObjectV40.Device.Address.CAbbrCollection

        For Each item As DataObjectV34.Device.Address.CAbbr In sourceList
            ' Convert(item) resolves to the single-item overload below.
            data.Add(Convert(item))
        Next item
        Return data
    End Function

    ''' <summary>
    ''' Builds a new V40 item by setting defaults first and then transferring matching members by
    ''' reflection, so whatever the transfer writes takes precedence over the defaults.
    ''' </summary>
    Public Shared Function Convert(ByVal source As DataObjectV34.Device.Address.CAbbr) As DataObjectV40.Device.Address.CAbbr
        Dim data As New DataObjectV40.Device.Address.CAbbr

        data.SetDefault(True)
        CTransferByReflection.Transfer(source, CType(data, Object))
        ' The edit flag is assigned after the transfer, so the mapped value is what the result
        ' holds.
        data.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        Return data
    End Function
End Class
End Namespace
