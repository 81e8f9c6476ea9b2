' Converts address-book entries from the V422 data objects into V611 data objects.
' CreateCollection builds a new V611 collection from every entry whose send mode is not
' NotRegistered. MoveCollection instead writes qualifying V422 entries over existing V611 entries
' whose edit flag is Appended or Modified. Both of these pass each entry through ConvertItem,
' which copies fields by hand. The Convert overloads take a separate path: each new entry gets
' SetDefault and CTransferByReflection, with no send-mode filter, and every path ends by mapping
' the edit flag through Common.CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address

Namespace V422toV611.Address
    '/*++
    '
    ' Description:
    '   This module provides all the utility functions related with Address Book conversion
    '
    '--*/
    Public Class CAbbr
        '/*++
        ' * Name: CreateCollection
        ' *
        ' * Description
        ' *	copy V422 AbbrCollection to V611 AbbrCollection by addding items
        ' *
        ' * Arguments:
        ' *	sourceList : source AbbrCollection (V422)
        ' *
        ' * Return Value:
        ' *	created V611 AbbrCollection.
        ' *--*/
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV422.Device.Address.CAbbrCollection) _
            As DataObjectV611.Device.Address.CAbbrCollection
            ' The collection is always new, so an empty source yields an empty collection. Entries
            ' are added in source order, and those rejected by IsEnableSendMode are dropped, so
            ' positions in the result need not match positions in the source.
            Dim dest As New DataObjectV611.Device.Address.CAbbrCollection
            For Each soAbbr As DataObjectV422.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(soAbbr) Then
                    ' Passing Nothing makes ConvertItem allocate a fresh V611 entry each time, so
                    ' no two added items share an object.
                    dest.Add(ConvertItem(soAbbr, Nothing))
                End If
            Next
            Return dest
        End Function
        '/*++
        ' * Name: MoveCollection
        ' *
        ' * Description
        ' *	move V422 AbbrCollection to V611 AbbrCollection
        ' *  notice : check execute customisze to CAbbrCollection
        ' *
        ' * Arguments:
        ' *     sourceList : source AbbrCollection (V422)
        ' *	destList : destination AbbrCollection (V611)
        ' *
        ' * Return Value:
        ' *	moved item count.
        ' *--*/
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV422.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV611.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            Dim j As Integer
            ' Holds the destList positions, in ascending order, whose entries may be overwritten.
            ' It stays Nothing until the first match and grows one slot at a time, with j holding
            ' its length.
            Dim intFindIndexs() As Integer = Nothing
            j = 0
            ' Counts the source entries actually written into destList and is the return value; it
            ' never exceeds j.
            Dim intCount As Integer = 0
            Dim soAbbr As DataObjectV422.Device.Address.CAbbr
            ' destList is passed ByRef but never reassigned here. All changes are made to its
            ' existing items in place and nothing is added or removed, so its Count is unchanged.
            With destList
                '---executed items search start
                If intStartIndex < .Count Then
                    ' Only positions from intStartIndex onward are scanned, and when intStartIndex
                    ' is at or past Count the method does nothing and returns 0. Example: with
                    ' Count 5 and intStartIndex 2, if entries 2 and 4 are flagged Appended or
                    ' Modified, intFindIndexs becomes {2, 4} and j = 2.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' ReDim Preserve keeps the earlier indexes while extending the
                                ' array so that index j is valid.
                                ReDim Preserve intFindIndexs(j)
                                intFindIndexs(j) = i
                                j = j + 1
                            Case Else
                        End Select
                    Next
                    '---executed items search end
                    If j > 0 Then
                        ' Runs only when at least one slot was found, taking source entries in
                        ' collection order. Continuing the example, the first two qualifying
                        ' entries land at positions 2 and 4 and the result is 2, however many more
                        ' source entries qualify.
                        For Each soAbbr In sourceList
                            ' Only source entries whose EditFlag is one of the listed values are
                            ' candidates. Any other flag falls to the empty Case Else and is
                            ' skipped without using a slot.
                            Select Case soAbbr.EditFlag
                                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered, _
                            DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                            DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
                                    '---move EditFlag=0,1,3 items to destList
                                    If IsEnableSendMode(soAbbr) AndAlso intCount < j Then
                                        ' Each qualifying source entry takes the next recorded
                                        ' position in order. The slot entry is not Nothing, so
                                        ' ConvertItem fills that existing object in place. This
                                        ' includes its EditFlag, which replaces the Add or _Update
                                        ' value that selected the slot. Qualifying source entries
                                        ' beyond the recorded positions are not moved.
                                        ConvertItem(soAbbr, .Item(intFindIndexs(intCount)))
                                        ' Advancing only after a write means a rejected source
                                        ' entry never uses up a slot.
                                        intCount = intCount + 1
                                    End If
                                Case Else
                            End Select
                        Next
                    End If
                End If
            End With
            ' Returns the number of overwritten slots: 0 when no slot was found or no source entry
            ' qualified.
            Return intCount
        End Function
        '/*++
        ' * Name: IsEnableSendMode
        ' *
        ' * Description
        ' *	check enable or disable Abbr
        ' *
        ' * Arguments:
        ' *     Source : Abbr (V422)
        ' *
        ' * Return Value:
        ' *	ture : enable mode
        ' *	false : fault privilege Error
        ' *--*/
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV422.Device.Address.CAbbr) As Boolean
            ' Only the NotRegistered send mode reported by the entry makes it ineligible. Any
            ' other value, including ones not named here, returns True.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV422.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV422.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV422.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function
        '/*++
        ' * Name: ConvertItem
        ' *
        ' * Description
        ' *	convert V422 CAbbr data to V611 CAbbr data
        ' *
        ' * Arguments:
        ' *     source : V422 CAbbr
        ' *	dest : V611 CAbbr
        ' *
        ' * Return Value:
        ' *	set V611 CAbbr data to Return.
        ' *--*/
        Public Shared Function ConvertItem(ByVal source As DataObjectV422.Device.Address.CAbbr, ByRef dest As DataObjectV611.Device.Address.CAbbr) As DataObjectV611.Device.Address.CAbbr
            ' When dest is Nothing a new entry is created, and because dest is ByRef the caller's
            ' variable is set to it. Otherwise the given object is updated in place, so the
            ' returned object and dest are the same instance.
            If dest Is Nothing Then
                dest = New DataObjectV611.Device.Address.CAbbr
            End If
            ' Nested objects such as SendConfiguration, FaxConfiguration and their members are
            ' written into, not created. They must therefore already exist on both dest and
            ' source, since a Nothing member at any level raises a NullReferenceException.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is the one nested object replaced outright, so any licence settings
                ' dest held before are discarded. Only the level comes from the source, while the
                ' use mode is fixed to Level and the group number to 0.
                .ReferLicence = New DataObjectV611.Device.Address.Parameter.CReferLicence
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
                                ' The V422 resolution flags are read as strings and passed through
                                ' ChengeBoolean. An empty or Nothing flag therefore becomes False
                                ' rather than failing the conversion.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100) 'CBool()を除く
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
                ' The edit flag is set last and is not copied as is but mapped from the V422 flag
                ' type by Common.CCommon.GetEditFlag.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With
            Return dest
        End Function
        '/*++
        ' * Name: ChengeBoolean
        ' *
        ' * Description
        ' *	1. convert string boolean value to boolean value.
        ' *  2. if specified string is empty, it assume false.
        ' *
        ' * Arguments:
        ' *	strParam : string boolean value
        ' *
        ' * Return Value:
        ' *	Boolean value.
        ' *--*/
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Comparing with = "" also matches Nothing, because Visual Basic string comparison
            ' treats Nothing as an empty string, so both give False.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts True or False in any letter case, and numeric text where 0 gives
                ' False and any other number gives True. Any other text throws an
                ' InvalidCastException, which ConvertItem does not catch.
                Return CBool(strParam)
            End If
        End Function

        '**************************************
        ' V422 → V611
        '**************************************
        Public Shared Function Convert(ByVal sourceList As DataObjectV422.Device.Address.CAbbrCollection) _
                             As DataObjectV611.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, this overload converts every source entry with no
            ' IsEnableSendMode filter, so result positions match source positions one to one.
            Dim dest As New DataObjectV611.Device.Address.CAbbrCollection
            For Each soAbbr As DataObjectV422.Device.Address.CAbbr In sourceList
                dest.Add(Convert(soAbbr))
            Next
            Return dest
        End Function
        Public Shared Function Convert(ByVal source As DataObjectV422.Device.Address.CAbbr) As DataObjectV611.Device.Address.CAbbr
            Dim dest As New DataObjectV611.Device.Address.CAbbr
            ' SetDefault runs before the transfer, so whatever the transfer writes is applied
            ' after the defaults.
            dest.SetDefault(True)
            ' The entry is handed over through an Object variable, and dest keeps its own
            ' reference to the original instance whatever Transfer does with destWk.
            Dim destWk As Object = dest
            CTransferByReflection.Transfer(source, destWk)
            ' Setting EditFlag after the transfer makes the mapped value replace whatever the
            ' transfer left in that property.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
