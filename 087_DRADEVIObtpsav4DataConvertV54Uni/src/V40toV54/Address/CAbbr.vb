' Converts v4.0 address book entries into v5.4 entries, in one of two ways. CreateCollection
' builds a new collection from every source entry whose send mode passes IsEnableSendMode.
' MoveCollection instead overwrites existing destination slots flagged Registered or
' NotRegistered, starting at a given index, and keeps each slot's own number. Both routes go
' through ConvertItem, which copies field by field. It uses CCommon for the edit flag and for
' string-to-Boolean capability values.
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV54
Namespace V40toV54.Address
''' <summary>
''' Converts v4.0 address book entries to v5.4. Entries whose send mode v5.4 cannot take are
''' dropped, and every other field is carried across one by one.
''' </summary>
Public Class CAbbr
    ' v5.4 CAbbrCollection
    ' CAbbr.AbbrNo
    ' CAbbr.EditFlag
    ' CAbbr.EnableCommunicationSetting 
    ' CAbbr.Name
    ' CAbbr.FaxConfiguration
    ' CAbbr.FaxConfiguration.FaxCommonMode
    ' CAbbr.FaxConfiguration.FaxCommonMode.CoverPage
    ' CAbbr.FaxConfiguration.FaxCommonMode.FaxCapability 
    ' CAbbr.FaxConfiguration.FaxCommonMode.InOutSide
    ' CAbbr.FaxConfiguration.FaxCommonMode.IsCheck
    ' CAbbr.FaxConfiguration.FaxCommonMode.IsEcmOFF
    ' CAbbr.FaxConfiguration.FaxCommonMode.IsEncryption
    ' CAbbr.FaxConfiguration.FaxCommonMode.IsOverseas
    ' CAbbr.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
    ' CAbbr.FaxConfiguration.FaxCommonMode.NumberOfOriginal
    ' CAbbr.FaxConfiguration.FaxSendMode
    ' CAbbr.FaxConfiguration.FaxSendMode.IdSend
    ' CAbbr.FaxConfiguration.FaxSendMode.IsFCode
    ' CAbbr.FaxConfiguration.FaxSendMode.IsPasswordSend
    ' CAbbr.FaxConfiguration.FaxSendMode.IsPollingSend
    ' CAbbr.FaxConfiguration.FaxSendMode.IsQuickSend
    ' CAbbr.FaxConfiguration.FaxSendMode.Timer
    ' CAbbr.FaxConfiguration.FaxSendMode.TxPWD
    ' CAbbr.FaxConfiguration.FaxSendMode.TxSUB
    ' CAbbr.FaxConfiguration.IfaxMode
    ' CAbbr.FaxConfiguration.IfaxMode.Capability. 
    ' CAbbr.FaxConfiguration.IfaxMode.Capability.Compression
    ' CAbbr.FaxConfiguration.IfaxMode.Capability.IfaxCapability
    ' CAbbr.FaxConfiguration.IfaxMode.Capability.PaperCapability
    ' CAbbr.FaxConfiguration.IfaxMode.Capability.ResolutionCapability
    ' CAbbr.FaxConfiguration.NetworkFaxMode
    ' CAbbr.FaxConfiguration.NetworkFaxMode.Model
    ' CAbbr.ReferLicence
    ' CAbbr.ReferLicence.ReferPossibleLevel
    ' CAbbr.ReferLicence.UseReferLicence
    ' CAbbr.SearchKey
    ' CAbbr.SendConfiguration
    ' CAbbr.SendConfiguration.AddressInfo
    ' CAbbr.SendConfiguration.AddressInfo.AbbrNo
    ' CAbbr.SendConfiguration.AddressInfo.BoxMode
    ' CAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID
    ' CAbbr.SendConfiguration.AddressInfo.BoxMode.Name
    ' CAbbr.SendConfiguration.AddressInfo.EmailMode
    ' CAbbr.SendConfiguration.AddressInfo.EmailMode.ToInfo
    ' CAbbr.SendConfiguration.AddressInfo.FaxMode
    ' CAbbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
    ' CAbbr.SendConfiguration.AddressInfo.FtpServerMode
    ' CAbbr.SendConfiguration.AddressInfo.FtpServerMode.Address
    ' CAbbr.SendConfiguration.AddressInfo.FtpServerMode.Folder
    ' CAbbr.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
    ' CAbbr.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
    ' CAbbr.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
    ' CAbbr.SendConfiguration.AddressInfo.FtpServerMode.Password
    ' CAbbr.SendConfiguration.AddressInfo.FtpServerMode.PortNo
    ' CAbbr.SendConfiguration.AddressInfo.FtpServerMode.User
    ' CAbbr.SendConfiguration.AddressInfo.GroupAbbrNo
    ' CAbbr.SendConfiguration.AddressInfo.IfaxMode
    ' CAbbr.SendConfiguration.AddressInfo.IfaxMode.ToInfo
    ' CAbbr.SendConfiguration.AddressInfo.IPAddressFaxMode
    ' CAbbr.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
    ' CAbbr.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
    ' CAbbr.SendConfiguration.AddressInfo.SendMode
    ' CAbbr.SendConfiguration.AddressInfo.SipFaxMode
    ' CAbbr.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
    ' CAbbr.SendConfiguration.AddressInfo.SmbMode
    ' CAbbr.SendConfiguration.AddressInfo.SmbMode.Folder
    ' CAbbr.SendConfiguration.AddressInfo.SmbMode.Host
    ' CAbbr.SendConfiguration.AddressInfo.SmbMode.Password
    ' CAbbr.SendConfiguration.AddressInfo.SmbMode.User
    ' CAbbr.SendConfiguration.AddressInfo.SmimeData
    ' CAbbr.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
    ' CAbbr.SendConfiguration.AddressInfo.SmimeSetting.AddressType
    ' CAbbr.SendConfiguration.AddressInfo.SmimeSetting.CertData
    ' CAbbr.SendConfiguration.AddressInfo.SmimeSetting.CertSize
    ' CAbbr.SendConfiguration.AddressInfo.WebDavMode
    ' CAbbr.SendConfiguration.AddressInfo.WebDavMode.Address
    ' CAbbr.SendConfiguration.AddressInfo.WebDavMode.Folder
    ' CAbbr.SendConfiguration.AddressInfo.WebDavMode.IsProxy
    ' CAbbr.SendConfiguration.AddressInfo.WebDavMode.IsSsl
    ' CAbbr.SendConfiguration.AddressInfo.WebDavMode.Password
    ' CAbbr.SendConfiguration.AddressInfo.WebDavMode.PortNo
    ' CAbbr.SendConfiguration.AddressInfo.WebDavMode.User
    ' CAbbr.SendConfiguration.NotificationMode
    ' CAbbr.SendConfiguration.NotificationMode.EmailMode
    ' CAbbr.SendConfiguration.NotificationMode.EmailMode.ToInfo
    ' CAbbr.SendConfiguration.NotificationMode.IsNotification
    ' CAbbr.SendConfiguration.SendGroup
    ' CAbbr.SendConfiguration.TargetAddressType

    '----------------------------------------------------------------------
    ' 機能: ｢アドレス帳アドレス一覧」を一括変換する
    '----------------------------------------------------------------------
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV40.Device.Address.CAbbrCollection) As DataObjectV54.Device.Address.CAbbrCollection
        ' The result starts empty, so an empty source list yields an empty collection.
        Dim table As New DataObjectV54.Device.Address.CAbbrCollection
        ' Source order is kept. A skipped entry leaves no gap, so positions in the result need not
        ' match positions in sourceList.
        For Each bbr As DataObjectV40.Device.Address.CAbbr In sourceList
            '送信モードがFaxタイマー送信、Fax Pass ID送信、SMTPサーバー(未対応)のものは
            '選択させない
            If (IsEnableSendMode(bbr) = True) Then
                ' Passing Nothing makes ConvertItem allocate a new v5.4 entry for each kept item.
                table.Add(ConvertItem(bbr, Nothing))
            End If
        Next
        ' The count of the result equals the number of source entries for which IsEnableSendMode
        ' returned True.
        Return table
    End Function
    ''' <summary>
    ''' Fills reusable slots of destList, from intStartIndex onward, with converted source entries
    ''' and returns how many were filled. Example: destList flags [Modified, NotRegistered,
    ''' Registered, Deleted, NotRegistered] with intStartIndex 1 give reset = {1, 2, 4}. If only two
    ''' source entries qualify, they go into slots 1 and 2, slot 4 is left untouched, and the result
    ''' is 2.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV40.Device.Address.CAbbrCollection, _
                                          ByRef destList As DataObjectV54.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        Dim i As Integer
        Dim Cont As Integer = 0
        ' reset(-1) declares an empty array. Cont tracks how many of its elements have been
        ' filled.
        Dim reset(-1) As Integer
        ' Serves both as the position in reset of the next slot to fill and as the count returned
        ' at the end.
        Dim ConvertedIndex As Integer = 0
        ' Slots are scanned only when intStartIndex is at most destList.Count - 1. A start
        ' beyond the last index returns 0 without touching destList.
        If (intStartIndex <= (destList.Count - 1)) Then
            'resetフラグが設定されている値を取得
            For i = intStartIndex To destList.Count - 1
                '全て選択かresetされているもので、該当するものを取得
                If (destList(i).EditFlag = DataObjectV54.Device.Common.CEnumDefine.EEditFlag.NotRegistered) _
                Or (destList(i).EditFlag = DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered) _
                Then
                    ' Grows the array by exactly one element and keeps the earlier indexes, so
                    ' reset holds the qualifying slot indexes in ascending order.
                    ReDim Preserve reset(Cont)
                    reset(Cont) = i
                    Cont += 1
                End If
            Next
            '設定されているフラグをオリジナルにして
            If (Cont > 0) Then
                ' Slots are handed out in source order. The first qualifying source entry goes
                ' into the lowest qualifying slot at or after intStartIndex.
                For Each bbr As DataObjectV40.Device.Address.CAbbr In sourceList
                    '空白以外のものを割り当てる(送信モードが扱えないものは除く)
                    Select Case bbr.EditFlag
                        ' Only source entries flagged Registered or Modified are moved. Appended,
                        ' Deleted, NotRegistered and the error flags fall to Case Else and are
                        ' skipped.
                        Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, _
                        DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, _
                        DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                            '送信モードがFaxタイマー送信、Fax Pass ID送信、SMTPサーバー(未対応)のものは
                            '選択させない
                            If (IsEnableSendMode(bbr) = True) Then
                                ' The existing slot object is passed in, so ConvertItem overwrites
                                ' it rather than creating a new one. reset has only Cont elements,
                                ' so the move stops once they are used.
                                If ConvertedIndex >= Cont Then Exit For
                                ' ConvertItem overwrites the top-level AbbrNo with the source's
                                ' number, so the slot's own number is saved here. It is written
                                ' back after the copy, and the entry therefore stays at its
                                ' destination number.
                                Dim strAbbrNo As String = destList(reset(ConvertedIndex)).AbbrNo
                                ' The ByRef argument is an indexed element, so Visual Basic writes
                                ' the object back into the same slot after the call. Because the
                                ' object is not Nothing, ConvertItem changes it in place.
                                ConvertItem(bbr, destList(reset(ConvertedIndex)))
                                ' Restores the slot number. Only the top-level AbbrNo is restored;
                                ' SendConfiguration.AddressInfo.AbbrNo keeps the value copied from
                                ' the source.
                                destList(reset(ConvertedIndex)).AbbrNo = strAbbrNo
                                ConvertedIndex += 1
                            End If
                        ' Entries with other edit flags are ignored and use up no slot.
                        Case Else
                    End Select
                Next
            End If
        End If
        ' Zero when intStartIndex is past the last slot, when no slot is Registered or
        ' NotRegistered, or when no source entry qualifies. Otherwise it is at most the number of
        ' qualifying slots.
        Return ConvertedIndex
    End Function

    ''' <summary>
    ''' Reads the entry's send mode through WhatIsMySendMode. It returns False only when that mode
    ''' is NotRegistered, and True for every other mode.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV40.Device.Address.CAbbr) As Boolean
        Dim stSendMode As DataObjectV40.Device.Common.CEnumDefine.SendModeType = source.WhatIsMySendMode()
        Select Case stSendMode
            Case DataObjectV40.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
            DataObjectV40.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
            DataObjectV40.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case Else
                Return True
        End Select

    End Function

    ''' <summary>
    ''' dest is ByRef. When the caller passes Nothing, a new v5.4 entry is created and assigned back
    ''' to the caller's variable, and it is also returned. When dest already exists, its nested
    ''' objects are written in place. Properties this method does not assign keep whatever values
    ''' the existing object already held.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.Address.CAbbr, _
                                       ByRef dest As DataObjectV54.Device.Address.CAbbr) As DataObjectV54.Device.Address.CAbbr
        ' This branch runs for every call from CreateCollection, which always passes Nothing.
        If (dest Is Nothing) Then
            dest = New DataObjectV54.Device.Address.CAbbr
        End If
        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting
            'CAbbr.ReferLicence
            .ReferLicence = New DataObjectV54.Device.Address.Parameter.CReferLicence
            ' ReferLicence is replaced with a new object above rather than edited. The mode is set
            ' to "Level" and the group number to "0" whatever the source held. Only
            ' ReferPossibleLevel comes from the source.
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            'CAbbr.SendConfiguration
            With .SendConfiguration
                ' The nested With blocks reach through the existing sub-objects of both source and
                ' dest. If any sub-object on either side is Nothing, a NullReferenceException
                ' stops the conversion partway, leaving dest partly written.
                .SendGroup = source.SendConfiguration.SendGroup
                'CAbbr.SendConfiguration.NotificationMode
                With .NotificationMode
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                    'CAbbr.SendConfiguration.NotificationMode.EmailMode
                    With .EmailMode
                        ' Copies the notification address as-is, so IsNotification and the address
                        ' stay paired as they were in the source.
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                End With
                With .EmailInfo
                    ' The e-mail subject and body are carried as numbers, unchanged.
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                End With
                .TargetAddressType = source.SendConfiguration.TargetAddressType
                With .AddressInfo
                    ' SendMode is copied unchanged. Every mode block below is copied whatever
                    ' SendMode is, so settings for inactive modes carry across too.
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode
                    'CAbbr.SendConfiguration.AddressInfo.EmailMode
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                    End With
                    'CAbbr.SendConfiguration.AddressInfo.FtpServerMode
                    With .FtpServerMode
                        ' The FTP user and password are copied as plain property values, together
                        ' with the folder, address, port and connection options.
                        .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                        .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                        .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                        .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                        .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                        .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                        .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                    End With
                    'CAbbr.SendConfiguration.AddressInfo.SmbMode
                    With .SmbMode
                        ' The SMB host, user, password and folder are copied as-is, with no check
                        ' of their contents.
                        .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                        .User = source.SendConfiguration.AddressInfo.SmbMode.User
                        .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                    End With
                    'CAbbr.SendConfiguration.AddressInfo.BoxMode
                    With .BoxMode
                        ' The box name and BoxID pass across unchanged.
                        .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                        .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                    End With
                    'CAbbr.SendConfiguration.AddressInfo.FaxMode
                    With .FaxMode
                        ' The fax number, the Internet-fax address and the SIP number below are
                        ' each copied unchanged.
                        .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                    End With
                    'CAbbr.SendConfiguration.AddressInfo.IfaxMode
                    With .IfaxMode
                        .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                    End With
                    'CAbbr.SendConfiguration.AddressInfo.SipFaxMode
                    With .SipFaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                    End With
                    'CAbbr.SendConfiguration.AddressInfo.IPAddressFaxMode
                    With .IPAddressFaxMode
                        ' The IP-address fax host and port are copied as separate values.
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With
                    'CAbbr.SendConfiguration.AddressInfo.WebDavMode
                    With .WebDavMode
                        ' Every WebDAV field is copied one to one, including the SSL and proxy
                        ' switches.
                        .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                        .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                    End With

                    ' This is the address-level number, separate from the top-level AbbrNo. The
                    ' group number that follows is copied the same way.
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                    ' The certificate size and data are copied as separate values. Nothing here
                    ' checks that CertSize matches the length of CertData.
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                End With
            End With

            'CAbbr.FaxConfiguration
            With .FaxConfiguration
                'CAbbr.FaxConfiguration.NetworkFaxMode
                With .NetworkFaxMode
                    ' The network fax model is copied unchanged.
                    .Model = source.FaxConfiguration.NetworkFaxMode.Model
                End With
                'CAbbr.FaxConfiguration.FaxCommonMode
                With .FaxCommonMode
                    ' Common fax settings, including the line and the side options, are copied
                    ' value for value.
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                    End With
                    ' The overseas, ECM-off and V.34-off switches pass across unchanged.
                    .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                    .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                    .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                    With .InOutSide
                        .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                        .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                    End With
                    ' The number of originals and the check setting are copied directly.
                    .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                    .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                End With
                'CAbbr.FaxConfiguration.FaxSendMode
                With .FaxSendMode
                    ' The fax send switches, ID send and the TxSUB and TxPWD values carry across
                    ' as they are.
                    .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                    .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                    .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                    .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                    .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                    With .Timer
                        ' The timer's enable switch, hour and minute are copied individually, with
                        ' no range check on the hour or minute.
                        .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                        With .TimeAccessValue
                            .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                            .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                        End With
                    End With
                    .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                    .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                End With
                'CAbbr.FaxConfiguration.IfaxMode
                With .IfaxMode
                    'CAbbr.FaxConfiguration.IfaxMode.Capability
                    With .Capability
                        'CAbbr.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                        .IsIfaxCapability = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
                        'CAbbr.FaxConfiguration.IfaxMode.Capability.ResolutionCapability
                        With .ResolutionCapability
                            ' The v4.0 capabilities are strings and the v5.4 ones are Booleans, so
                            ' each passes through ChengeBoolean. "" gives False and "1" gives
                            ' True. Text that CBool cannot read throws, leaving dest partly
                            ' converted. IfaxCapability above is converted the same way.
                            .IsResol200_100 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                        End With
                        'CAbbr.FaxConfiguration.IfaxMode.Capability.PaperCapability
                        With .PaperCapability
                            ' The paper width and compression flags are already Booleans in v4.0
                            ' and are copied without conversion.
                            .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                            .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                            .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                        End With
                        'CAbbr.FaxConfiguration.IfaxMode.Capability.Compression
                        With .Compression
                            .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                            .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                            .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                            .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                        End With
                    End With
                End With
            End With

            ' The edit flag is set last. In MoveCollection this replaces the slot's Registered or
            ' NotRegistered flag with the source's Registered or Modified.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        End With

        ' This is the same object as dest after the call, whether it was passed in or created
        ' here.
        Return dest

    End Function


End Class
End Namespace
