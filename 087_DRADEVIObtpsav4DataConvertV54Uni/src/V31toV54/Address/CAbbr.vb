' Copies v3.1 address book entries into v5.4 entries field by field and maps their edit flags
' through the shared converter. CreateCollection builds each kept entry as a new v5.4 object.
' MoveCollection writes eligible entries over existing v5.4 slots flagged Appended or Modified and
' returns how many it wrote. Both paths end in ConvertItem, which replaces the reference licence
' with a level-based one and passes the Internet fax capability values through ChengeBoolean.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address
Namespace V31toV54.Address
''' <summary>
''' Copies address book entries from the v3.1 objects into v5.4 objects. IsEnableSendMode rejects
''' the same entries on both the create path and the in-place update path.
''' </summary>
Public Class CAbbr

#Region "Create Collection"
    ''' <summary>
    ''' Convert CAbbrCollection
    ''' </summary>
    ''' <param name="sourceList">CAbbrCollection of Version3.1</param>
    ''' <returns>CAbbrCollection of Version 5.4</returns>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV31.Device.Address.CAbbrCollection) As DataObjectV54.Device.Address.CAbbrCollection

        ' The result has one entry per kept source entry, in source order, and an empty source
        ' gives an empty collection.
        Dim dest As New CAbbrCollection
        For Each item As DataObjectV31.Device.Address.CAbbr In sourceList
            If IsEnableSendMode(item) Then
                ' Passing Nothing makes ConvertItem build a fresh v5.4 entry for each kept source
                ' item.
                dest.Add(ConvertItem(item, Nothing))
            End If
        Next

        Return dest
    End Function

    'add for notice0090(ABB00010): Confirm Editting information before button registered in a shortcut.

    ''' <summary>
    ''' Add address data
    ''' </summary>
    ''' <param name="sourceList">source List(v3.1)</param>
    ''' <param name="destList">dest List(v5.4) </param>
    ''' <param name="intStartIndex">Start index </param>
    ''' <returns>Next Index</returns>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV31.Device.Address.CAbbrCollection, _
                                         ByRef destList As CAbbrCollection, _
                                         ByVal intStartIndex As Integer _
                                         ) As Integer

        ' dest holds the positions of the writable v5.4 slots and intchangedIndexToAdd is how many
        ' were found. countAbbr counts the source entries written so far and becomes the result.
        Dim intIndex As Integer
        Dim intchangedIndexToAdd As Integer
        Dim dest() As Integer = Nothing
        Dim countAbbr As Integer = 0
        Dim emArray As CEnumDefine.EEditFlag
        ' Work is done only when intStartIndex is at most destList.Count - 1, so at least one
        ' entry lies from the start index on. Otherwise 0 is returned and destList is untouched.
        If intStartIndex <= destList.Count - 1 Then
            ' Only slots flagged Appended or Modified are collected, in index order. For example,
            ' with flags Registered, Appended, Modified, Registered and a start index of 1, dest
            ' becomes 1 and 2.
            For intIndex = intStartIndex To destList.Count - 1
                emArray = destList(intIndex).EditFlag
                If emArray = CEnumDefine.EEditFlag.Appended OrElse emArray = CEnumDefine.EEditFlag.Modified Then
                    ' The array grows by one element per match and keeps the positions found
                    ' earlier.
                    ReDim Preserve dest(intchangedIndexToAdd)
                    dest(intchangedIndexToAdd) = intIndex
                    intchangedIndexToAdd += 1
                End If
            Next intIndex
            ' When no slot qualifies, the source is not walked at all and 0 is returned.
            If intchangedIndexToAdd > 0 Then
                ' Source entries are matched to slots purely by order: the nth eligible source
                ' entry goes to the nth collected slot, whatever the AbbrNo of either.
                For Each item As DataObjectV31.Device.Address.CAbbr In sourceList
                    '' Not sending ( delete ) 
                    Select Case item.EditFlag
                        ' Entries with any other flag are skipped and use up no slot. The move
                        ' stops once the collected slots are used.
                        Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered, _
                            DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The send mode check comes before the slot check, so an entry that
                            ' fails it never ends the walk.
                            If IsEnableSendMode(item) Then
                                ' The check comes before the conversion. With two collected slots
                                ' and three eligible entries, the third ends the walk and 2 is
                                ' returned.
                                If countAbbr >= intchangedIndexToAdd Then Exit For
                                ' ConvertItem overwrites the existing slot object in place,
                                ' including its edit flag, so the slot now carries the source
                                ' entry's mapped flag.
                                ConvertItem(item, destList(dest(countAbbr)))
                                countAbbr += 1
                            End If
                        Case Else
                    End Select

                Next
            End If
        End If
        ' The result ranges from 0 up to the number of collected slots.
        Return countAbbr
    End Function
    'end add
    ''' <summary>
    ''' Execute check that is available to convert to CAbbr in the destination
    ''' </summary>
    ''' <param name="source">CAbbr of Version3.1</param>
    ''' <returns>If false, the item is not converted</returns>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV31.Device.Address.CAbbr) As Boolean
        ' Only a NotRegistered send mode rejects an entry.
        Select Case source.WhatIsMySendMode()
            Case DataObjectV31.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV31.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV31.Device.Common.CEnumDefine.SendModeType.NotRegistered
                '' whether deleting abbreviation number when converting CAbbr
                Return False
            ' Any value not matched above is accepted.
            Case Else
                Return True
        End Select
    End Function
#End Region

#Region "ConvertItem"
    ''' <summary>
    ''' Convert CAbbr
    ''' </summary>
    ''' <param name="source">CAbbr of Version3.1</param>
    ''' <param name="dest">CAbbr of Version 5.4</param>
    ''' <returns>CAbbr of Version 5.4</returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV31.Device.Address.CAbbr, _
                                       ByRef dest As DataObjectV54.Device.Address.CAbbr _
                                       ) As DataObjectV54.Device.Address.CAbbr

        ' dest is ByRef, so a caller passing a variable set to Nothing gets the new entry back
        ' through that variable as well as the return value. A given entry is filled in place and
        ' keeps any fields not assigned below.
        If dest Is Nothing Then dest = New DataObjectV54.Device.Address.CAbbr

        With dest
            ' Top-level fields are copied straight across. The sub-objects below are reached
            ' through the dest entry's existing ones, except ReferLicence, which is replaced.
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting
            ' The reference licence is rebuilt as a new object on each call, so nothing from an
            ' existing slot's licence survives. Only the possible level comes from the source, and
            ' the group number is fixed to "0".
            .ReferLicence = New Parameter.CReferLicence
            '' always press "Level" then reflect "ReferPossibleLevel" and "MaxReferPossibleLevel" value
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"
            ' The send configuration is copied member by member into the dest's existing
            ' sub-objects. This covers the notification, e-mail, FTP, SMB, box, fax, Internet fax,
            ' SIP fax and IP address fax targets plus the S/MIME data, whatever send mode is set.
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
                    ' The S/MIME certificate size and data are copied as separate fields, so the
                    ' size is taken from the source rather than computed from the data.
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                End With
            End With

            ' Fax settings follow the same pattern and copy the common, send and Internet fax
            ' groups into the dest's existing objects.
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
                            ' The timer's hour and minute are copied as separate values with no
                            ' range check.
                            .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                            .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                        End With
                    End With
                    .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                    .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD

                End With
                With .IfaxMode
                    With .Capability
                        ' The capability and resolution flags pass through ChengeBoolean rather
                        ' than being assigned directly.
                        .IsIfaxCapability = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
                        With .ResolutionCapability
                            .IsResol200_100 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                        End With
                        With .PaperCapability
                            ' Paper width and compression flags need no conversion and are copied
                            ' as they are.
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
            ' The flag is mapped last, after all field copies, so a MoveCollection slot ends up
            ' with the source entry's mapped flag rather than its own Appended or Modified one.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        End With

        ' The object that was filled is returned, whether it was passed in or created above.
        Return dest
    End Function
#End Region

End Class
End Namespace
