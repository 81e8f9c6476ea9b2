' Converts V322 address-book abbreviation entries into their V74 form. CreateCollection builds a
' new V74 collection from the source entries that pass IsEnableSendMode. MoveCollection does not
' build a collection: it writes qualifying source entries into existing destination entries
' flagged as appended or modified, and returns how many it filled. Both paths pass each entry
' through ConvertItem, which fills a caller-supplied V74 object in place or creates one when
' handed Nothing. ConvertItem ends by mapping the edit flag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V322toV74.Common

Namespace V322toV74.Address
    Public Class CAbbr

        ''' <summary>
        ''' Returns a new collection and leaves sourceList untouched. Source order is kept among the
        ''' entries that pass the filter, and an empty source gives an empty collection. The caller
        ''' in CConvertDevice checks for a missing collection before calling, because the For Each
        ''' loop would fail on Nothing.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV322.Device.Address.CAbbrCollection) As DataObjectV74.Device.Address.CAbbrCollection

            Dim destList As New DataObjectV74.Device.Address.CAbbrCollection
            Dim iAbbrList As DataObjectV322.Device.Address.CAbbr
            For Each iAbbrList In sourceList
                ' Entries whose send mode IsEnableSendMode rejects are dropped, not converted into
                ' blank entries, so the result can have fewer items than the source.
                If IsEnableSendMode(iAbbrList) Then
                    ' Passing Nothing makes ConvertItem allocate a fresh V74 entry each time, so
                    ' no entry is shared between the two collections.
                    destList.Add(ConvertItem(iAbbrList, Nothing))
                End If
            Next
            Return destList

        End Function


        ''' <summary>
        ''' Unlike CreateCollection, this never adds or removes destination items; it only
        ''' overwrites existing ones. Example: destList has 5 items, intStartIndex is 2, and items 2
        ''' and 4 are Appended or Modified. AddList becomes {2, 4}. If three source entries qualify,
        ''' the first fills item 2, the second fills item 4, the third is skipped, and the method
        ''' returns 2.
        ''' </summary>
        Public Shared Function MoveCollection( _
                                        ByVal sourceList As DataObjectV322.Device.Address.CAbbrCollection, _
                                        ByRef destList As DataObjectV74.Device.Address.CAbbrCollection, _
                                        ByVal intStartIndex As Integer) As Integer
            Dim iAbbrList As DataObjectV322.Device.Address.CAbbr
            ' Starts as Nothing and grows by one element per match through ReDim Preserve, so it
            ' holds qualifying destination indices in ascending order and is only read when iCount
            ' is above zero.
            Dim AddList() As Integer = Nothing
            Dim iCount As Integer = 0
            ' Serves both as the cursor into AddList and as the count returned to the caller, so
            ' the two always agree.
            Dim index As Integer = 0
            Dim i As Integer

            With destList
                ' Nothing is written unless intStartIndex is below Count, that is, unless at
                ' least one destination entry lies at or after intStartIndex.
                If intStartIndex < .Count Then
                    For i = intStartIndex To .Count - 1
                        ' Only Appended and Modified destination entries count as writable slots;
                        ' entries with any other flag are left exactly as they are.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve AddList(iCount)
                                AddList(iCount) = i
                                iCount = iCount + 1
                        End Select
                    Next
                    ' With no writable slot the source list is never read and the method returns
                    ' 0.
                    If iCount > 0 Then
                        For Each iAbbrList In sourceList
                            ' Only Registered or Deleted source entries are candidates; an entry
                            ' with any other flag is skipped without using up a slot.
                            Select Case iAbbrList.EditFlag
                                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' AndAlso tests the send mode first, so after every slot is
                                    ' used, later candidates are still checked by IsEnableSendMode
                                    ' but are never converted.
                                    If IsEnableSendMode(iAbbrList) AndAlso index < iCount Then
                                        ' Each qualifying entry takes the next collected slot, and
                                        ' qualifying source entries beyond the last slot are not
                                        ' moved. The slot object is updated in place, and
                                        ' its Add or Edit flag is replaced by the mapped source
                                        ' flag. Fields that ConvertItem does not set keep the
                                        ' slot's earlier values.
                                        ConvertItem(iAbbrList, .Item(AddList(index)))
                                        ' Advances only after a successful write, so a rejected
                                        ' candidate does not leave a slot unfilled.
                                        index = index + 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With
            ' Number of destination slots actually overwritten, from 0 up to the number of
            ' Appended or Modified entries at or after intStartIndex.
            Return index
        End Function

        ''' <summary>
        ''' Returns False when WhatIsMySendMode reports Ifax or NotRegistered and True for every
        ''' other send mode. Both collection methods use it to decide which entries to carry over.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV322.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case DataObjectV322.Device.Common.CEnumDefine.SendModeType.Ifax, _
                     DataObjectV322.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV322.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' dest is ByRef, so when the caller passes a variable holding Nothing, that variable also
        ''' receives the new object that is returned. Every nested object is read from source and
        ''' written on dest without null checks, so both sides must already hold their sub-objects
        ''' or the copy throws.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.Address.CAbbr, _
                                           ByRef dest As DataObjectV74.Device.Address.CAbbr) As DataObjectV74.Device.Address.CAbbr

            ' When dest already exists, properties this method does not assign keep their current
            ' values rather than being reset.
            If dest Is Nothing Then dest = New DataObjectV74.Device.Address.CAbbr
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is always replaced by a new object, discarding whatever dest held.
                ' Only the possible level comes from the source; the use mode is fixed to "Level"
                ' and the group number to "0".
                .ReferLicence = New DataObjectV74.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                ' SendConfiguration is updated in place rather than replaced, so it must already
                ' exist on dest.
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        .EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                    'V2.8対応
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With
                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    With .AddressInfo
                        ' The send mode is copied next to every per-protocol block below, so all
                        ' modes' settings are carried over, not only the one SendMode selects.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        .EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        With .FtpServerMode
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            ' FTP, SMB and WebDAV passwords are copied unchanged from the source
                            ' fields.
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

                        .FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        .IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        'V2.3.0対応 SIPFAX用データの追加
                        .SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        'V3.1対応 IPアドレスファクス用データの追加（取込）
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
                        '追加 V3.2
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        ' V3.4対応 個別送信宛先所属グループ追加
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        ' V4.0対応 S/MIME設定において外部証明書情報設定追加
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        ' V4.1対応個別宛先送信設定の移行
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With
                End With

                ' The fax settings are copied field by field in the same way; the fax line, ECM,
                ' modem and timer values move across unchanged.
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
                            ' The Ifax capability and resolution values pass through
                            ' CCommon.ChengeBoolean before landing in the Is-prefixed V74
                            ' properties. The paper-width and compression flags below are assigned
                            ' directly.
                            .IsIfaxCapability = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)

                            With .ResolutionCapability
                                .IsResol200_100 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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

                ' Set last, after all content, and mapped through CCommon.GetEditFlag rather than
                ' copied. In MoveCollection this is the value that replaces the slot's earlier
                ' flag.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With

            ' The same reference that dest now holds, whether it was supplied or newly created.
            Return dest

        End Function


    End Class
End Namespace
