' Converts V40 address-book abbreviation entries into their V66 counterparts, either as a fresh
' collection or by writing them into reusable slots of an existing V66 list. CreateCollection and
' MoveCollection both filter sources through IsEnableSendMode and hand each kept item to
' ConvertItem, which copies it field by field into nested V66 objects. MoveCollection differs in
' reusing destination slots flagged Deleted or Modified and restoring each slot's own AbbrNo after
' the copy, so entry numbers in the target list stay put. The edit flag of each converted item is
' mapped through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V40toV66.Common

Namespace V40toV66.Address
Public Class CAbbr

    ''' <summary>
    ''' Builds a new V66 collection in source order, and an empty source yields an empty collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection
        Dim result As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection
        For Each source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr In sourceList
            'SmTaro設定は送信モードにより宛先を表示すべきでないため除外する
            If IsEnableSendMode(source) Then
                result.Add(ConvertItem(source, Nothing))
            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' Reuses existing slots of destList instead of appending. It first gathers the indices from
    ''' intStartIndex onward whose EditFlag is Deleted or Modified, then writes eligible sources
    ''' into those slots in order. It returns how many slots were filled, which is at most the
    ''' number of such slots. Example: with five items, intStartIndex 1, items 2 and 4 Deleted and
    ''' three eligible sources, list becomes {2, 4}. The first two sources land in items 2 and 4,
    ''' the third hits the limit, and the result is 2.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' Holds the indices of reusable slots; it stays Nothing when none are found, which is why
        ' the fill loop is guarded by intListCount.
        Dim list As Integer() = Nothing
        Dim i As Integer
        Dim intListCount As Integer = 0
        Dim intCount As Integer = 0

        With destList
            ' When intStartIndex is past the last item, including for an empty destList, nothing
            ' is touched and 0 is returned.
            If intStartIndex <= .Count - 1 Then
                'DeltaData.New追加対応時に、全Addressを0から調査するため、全て調査する必要がない
                For i = intStartIndex To .Count - 1
                    ' Only the destination's flags decide which slots are reusable; their contents
                    ' are not inspected.
                    Select Case .Item(i).EditFlag
                        Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' Grows the array by one element per hit and keeps earlier indices, so
                            ' list(0) to list(intListCount - 1) is in ascending order.
                            ReDim Preserve list(intListCount)
                            list(intListCount) = i
                            intListCount += 1
                        Case Else
                    End Select
                Next
                ' The slot count also acts as the cap: with no reusable slot, no source is
                ' examined at all and 0 is returned.
                If intListCount > 0 Then 'フラグのみ設定していく
                    For Each source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr In sourceList
                        ' Only sources flagged Registered or Appended are carried over; any other
                        ' flag is skipped and consumes no slot.
                        Select Case source.EditFlag
                            ' Only sources in state Unchanged, Created or Reset are carried over.
                            ' Other states, and entries with a hidden send mode, are skipped and
                            ' use no slot. Once every slot is filled, the remaining items are not
                            ' moved.
                            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                                If IsEnableSendMode(source) Then
                                    ' Checked after the send-mode filter, so only an eligible
                                    ' source can end the loop.
                                    If intCount >= intListCount Then Exit For
                                    ' ConvertItem overwrites AbbrNo with the source's number, so
                                    ' the slot's own number is saved here and written back
                                    ' afterwards; without this the slot would take the source's
                                    ' number.
                                    Dim strAbbrNo As String = .Item(list(intCount)).AbbrNo
                                    ' The slot object is updated in place, and its EditFlag also
                                    ' becomes the mapped source flag, replacing Deleted or
                                    ' Modified.
                                    ConvertItem(source, .Item(list(intCount)))
                                    .Item(list(intCount)).AbbrNo = strAbbrNo
                                    ' intCount advances only after a slot is filled, so it is both
                                    ' the next position in list and the final return value.
                                    intCount += 1
                                End If
                            Case Else
                        End Select
                    Next
                End If
            End If
        End With
        Return intCount
    End Function

    ''' <summary>
    ''' Returns False only when WhatIsMySendMode reports NotRegistered; every other send mode counts
    ''' as usable.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr) As Boolean
        Select Case source.WhatIsMySendMode()
            Case DataObjectV40.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV40.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV40.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case Else
                Return True
        End Select
    End Function

    ''' <summary>
    ''' Copies a V40 entry into dest, allocating a new V66 object when dest is Nothing, and returns
    ''' the same object that dest now refers to. Nested V66 parts such as SendConfiguration and
    ''' FaxConfiguration are written into rather than replaced, so they must already exist on dest;
    ''' only ReferLicence is created anew.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr
        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting
            ' A fresh ReferLicence discards whatever licence settings dest held before.
            .ReferLicence = New DataObjectV66.Device.Address.Parameter.CReferLicence
            ' UseReferLicence and ReferGroupNo are set to fixed values rather than copied; only
            ' ReferPossibleLevel comes from the source.
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            'Add SMB対応 start
            'SendConfiguration
            With .SendConfiguration
                .SendGroup = source.SendConfiguration.SendGroup
                With .NotificationMode
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo 'Name to Infoへの変換はあるメソッド内部では行っていない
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
                        .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo 'Name to Infoへの変換はあるメソッド内部では行っていない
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
                        .Name = source.SendConfiguration.AddressInfo.BoxMode.Name 'Name to Infoへの変換はあるメソッド内部では行っていない
                        .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                    End With
                    With .FaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                    End With
                    With .IfaxMode
                        .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo 'Name to Infoへの変換はあるメソッド内部では行っていない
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
                    ' AddressInfo carries its own AbbrNo, copied straight from the source;
                    ' MoveCollection restores only the top-level AbbrNo, so this one keeps the
                    ' source value in moved slots.
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                    ' The S/MIME fields are assigned one by one into the existing SmimeSetting,
                    ' while SmimeData is assigned as a whole value.
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With

            End With
            'Add SMB対応 End

            'Add Unity Model 20130717 Start
            With .FaxConfiguration
                ' Fax settings are copied into the existing FaxConfiguration parts in the same
                ' field-by-field way, and no V40 value is checked or defaulted.
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                With .FaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo 'Name to Infoへの変換はあるメソッド内部では行っていない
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
                        ' The Ifax capability and the five resolution values pass through
                        ' CCommon.ChengeBoolean, unlike the paper and compression flags below,
                        ' which are copied directly.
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
            'Add Unity Model 20130717 End

            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
        End With


        ' Callers that pass Nothing as a literal, as CreateCollection does, only get the new
        ' object through this return value.
        Return dest

    End Function

End Class
End Namespace
