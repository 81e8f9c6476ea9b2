' Converts V4.0 address-book abbreviation entries into V5.3 entries field by field.
' CreateCollection builds a new collection and drops entries whose send mode IsEnableSendMode
' rejects. MoveCollection does not add entries; it overwrites existing destination entries, from a
' start index on, that are flagged Modified, filling them in order from valid source entries. Both
' paths go through ConvertItem. ConvertItem also sets fixed reference-licence values, turns V4.0
' string capability flags into Booleans and maps the edit flag through CCommon.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Visible.EnumDefine


Namespace V40toV53.Address
Public Class CAbbr

    ''' <summary>
    ''' Returns a new V5.3 collection in source order. Each accepted entry is converted into a fresh
    ''' object because ConvertItem receives Nothing. An empty source gives an empty collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection

        For Each source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr In sourceList
            ' Entries with send mode None or NotRegistered are left out, so the result can be
            ' shorter than the source.
            If IsEnableSendMode(source) = True Then
                destList.Add(ConvertItem(source, Nothing))
            End If
        Next

        Return destList
    End Function

    ''' <summary>
    ''' Overwrites destination slots in place and returns how many were filled. It works in two
    ''' passes: the first collects destination positions flagged Modified from intStartIndex on, and
    ''' the second pours eligible source entries into those positions in order.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        Dim i As Integer
        Dim intCopyCount As Integer
        ' Starts as Nothing and grows by one element for each matching destination position
        ' through ReDim Preserve; intTempDataIndex holds the number of positions collected.
        Dim tempDataIndexList() As Integer = Nothing
        Dim intTempDataIndex As Integer = 0

        Dim sourceItem As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr

        With destList
            '一旦データ移動有りのものがないか確認
            If intStartIndex < .Count Then
                'データを移動する場合
                For i = intStartIndex To .Count - 1
                    ' Only entries flagged Modified are recorded as targets. For example, with 5
                    ' entries, a start of 2 and entries 2 and 4 Modified, the list becomes {2, 4}
                    ' and intTempDataIndex is 2.
                    Select Case .Item(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve tempDataIndexList(intTempDataIndex)
                            tempDataIndexList(intTempDataIndex) = i
                            intTempDataIndex += 1
                    End Select
                Next

                ' With no target slots, the source is not read at all and the result stays 0.
                If intTempDataIndex > 0 Then
                    'データ移動がある場合
                    'sourceList
                    For Each sourceItem In sourceList
                        ' A source entry is a candidate only when flagged Registered, Appended or
                        ' Deleted, and it must also pass the send-mode check below.
                        Select Case sourceItem.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                                '有効なデータかチェック
                                If IsEnableSendMode(sourceItem) = True Then
                                    ' Stops as soon as every collected slot is filled, so extra
                                    ' valid source entries are ignored. For slots {2, 4} with
                                    ' eligible entries A, C and D, A goes to 2, C goes to 4, D is
                                    ' skipped and the result is 2.
                                    If intCopyCount >= intTempDataIndex Then Exit For
                                    ' The destination entry already exists, so ConvertItem
                                    ' overwrites its fields rather than replacing it; the return
                                    ' value is not needed.
                                    ConvertItem(sourceItem, .Item(tempDataIndexList(intCopyCount)))

                                    intCopyCount += 1
                                End If
                        End Select
                    Next
                End If
            End If
        End With

        ' Never exceeds the number of Modified slots collected. It is lower when fewer eligible
        ' source entries exist.
        Return intCopyCount
    End Function


    '送信宛先種別のチェック
    Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr) As Boolean
        ' Only the None and NotRegistered send modes are rejected; every other mode counts as
        ' sendable.
        Select Case source.WhatIsMySendMode()
            Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.SendModeType.None, _
                 DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
                'Add 20160605 送信設定が有効かのチェック追加 START
            Case Else
                Return True
                'Add 20160605 送信設定が有効かのチェック追加 END

        End Select
    End Function

    ''' <summary>
    ''' When dest is Nothing a new V5.3 entry is created and, because dest is ByRef, the caller's
    ''' variable receives it too. Otherwise the existing object is overwritten in place. Nested
    ''' parts other than ReferLicence are written into sub-objects that dest must already hold, not
    ''' created here.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr

        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr
        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting
            ' ReferLicence is replaced, not filled: its usage is fixed to "Level" and its group to
            ' "0", and only the permitted level comes from the source.
            .ReferLicence = New DataObjectV53.Device.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"
            'SendConfiguration
            With .SendConfiguration
                .SendGroup = source.SendConfiguration.SendGroup
                'NotificationMode
                With .NotificationMode
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With 'NotificationMode
                End With 'NotificationMode
                'EmailInfo
                With .EmailInfo
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                End With
                .TargetAddressType = source.SendConfiguration.TargetAddressType

                'AddressInfo
                With .AddressInfo
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode
                    'EmailMode
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                    End With
                    'FtpServerMode
                    With .FtpServerMode
                        .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                        ' Credentials are copied as stored in the V4.0 object, without any
                        ' conversion.
                        .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                        .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                        .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                        .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                        .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                        .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                    End With
                    'SmbMode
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
                    'IfaxMode
                    With .IfaxMode
                        .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                    End With

                    'SipFaxMode
                    With .SipFaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                    End With

                    'IPAddressFaxMode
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

                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                    'smimeSetting
                    'Add 2015/01/26 %I方式対応 宛先のS/MIME設定追加 START
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    ' These S/MIME fields are copied one by one into the existing SmimeSetting
                    ' object rather than sharing the source object.
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    'Add 2015/01/26 %I方式対応 宛先のS/MIME設定追加 END

                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With

            End With

            'FaxConfiguration
            With .FaxConfiguration
                ' Fax settings keep the V4.0 values; only the i-fax capability flags below change
                ' type.
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                With .FaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                    'CommLine
                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                    End With
                    .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                    .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                    .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                    'InOutsideSide
                    With .InOutSide
                        .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                        .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                    End With
                    .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                    .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                End With


                'FaxSendMode
                With .FaxSendMode
                    .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                    .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                    .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                    .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                    .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                    'Timer
                    With .Timer
                        .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                        'TimeAccessValue
                        With .TimeAccessValue
                            .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                            .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                        End With
                    End With
                End With

                ' TxSUB and TxPWD are set outside the FaxSendMode block but on the same
                ' FaxSendMode object.
                .FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB

                .FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD

                'IfaxMode
                With .IfaxMode

                    'Capability
                    With .Capability

                        ' V4.0 stores these capabilities as strings. ChengeBoolean treats an empty
                        ' string as False and passes other text to CBool, so text that is not a
                        ' Boolean raises an exception here.
                        .IsIfaxCapability = DataConvertV401.UnityToUnity.V40toV53.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)

                        'ResolutionCapability
                        With .ResolutionCapability
                            .IsResol200_100 = DataConvertV401.UnityToUnity.V40toV53.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = DataConvertV401.UnityToUnity.V40toV53.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = DataConvertV401.UnityToUnity.V40toV53.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = DataConvertV401.UnityToUnity.V40toV53.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = DataConvertV401.UnityToUnity.V40toV53.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                        End With

                        'PaperCapability
                        With .PaperCapability

                            ' Paper width and compression flags are already Boolean in V4.0 and
                            ' are copied directly.
                            .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                            .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                            .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                        End With

                        'Compression
                        With .Compression

                            .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                            .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                            .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                            .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                        End With

                    End With

                End With

            End With 'FaxCofiguration
            'EditFlagコンバート
            .EditFlag = DataConvertV401.UnityToUnity.V40toV53.Common.CCommon.GetEditFlag(source.EditFlag)

        End With 'dest

        ' Returns the same object that the caller's ByRef dest now refers to.
        Return dest
    End Function


End Class
End Namespace
