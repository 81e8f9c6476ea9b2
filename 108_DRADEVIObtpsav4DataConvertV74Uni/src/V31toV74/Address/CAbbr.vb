' Converts V31 address-book abbreviation entries into the V74 model, either by building a new
' collection or by overwriting chosen entries of an existing one. CreateCollection and
' MoveCollection both filter each source entry through IsEnableSendMode and pass the entries that
' remain to ConvertItem, which does the field-by-field copy. CreateCollection passes Nothing, so
' ConvertItem allocates a fresh V74 entry. MoveCollection passes an existing destination entry, so
' that entry's fields are overwritten in place. In both paths the V31 edit flag is translated
' through CCommon.GetEditFlag as the last step of the conversion.
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V31toV74.Common

Namespace V31toV74.Address
    Public Class CAbbr

        ''' <summary>
        ''' Builds a new V74 collection, in source order, with one freshly allocated entry for each
        ''' source entry that passes IsEnableSendMode; skipped entries leave no gap. An empty source
        ''' gives an empty collection, and sourceList must not be Nothing because For Each
        ''' dereferences it. For example, four source entries of which one reports NotRegistered
        ''' give a three-entry result.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V31.Device.Address.CAbbrCollection) As V74.Device.Address.CAbbrCollection
            Dim tmpAbbr As V31.Device.Address.CAbbr
            Dim destList As New V74.Device.Address.CAbbrCollection
            '////////////////////////////
            'リスト
            '////////////////////////////
            For Each tmpAbbr In sourceList
                '送信モードがドライバ・ドライバ指定、サーバー指定の場合のデータは本処理で作成対象外
                If IsEnableSendMode(tmpAbbr) = False Then Continue For
                ' Passing Nothing makes ConvertItem create the entry, so no destination object is
                ' reused.
                destList.Add(ConvertItem(tmpAbbr, Nothing))
            Next
            Return destList
        End Function


        ''' <summary>
        ''' Overwrites destination entries at or after intStartIndex whose EditFlag is Modified, in
        ''' ascending order. The new values come from converted source entries whose EditFlag is
        ''' Registered, Modified or Deleted and whose send mode passes IsEnableSendMode. The return
        ''' value is the number of entries written. For example, take a destList of five entries
        ''' with Modified at indexes 2 and 4, intStartIndex 1, and three qualifying source entries.
        ''' idxList becomes {2, 4}, the first two source entries go to indexes 2 and 4, the third is
        ''' dropped, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V31.Device.Address.CAbbrCollection, ByRef destList As V74.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim tmpAbbr As V31.Device.Address.CAbbr
            ' Holds the destination indexes that may be overwritten, in ascending order. It stays
            ' Nothing when none qualify, which is why its use is guarded by idxListCnt.
            Dim idxList() As Integer = Nothing
            Dim idxListCnt As Integer = 0
            ' Counts the source entries written so far and also gives the position in idxList of
            ' the next slot to fill.
            Dim intCnt As Integer = 0
            ' Runs only when intStartIndex is below destList.Count. Otherwise nothing
            ' is written and 0 is returned.
            If intStartIndex < destList.Count Then
                For i As Integer = intStartIndex To destList.Count - 1
                    Select Case destList(i).EditFlag
                        Case V74.Device.Common.CEnumDefine.EEditFlag.Modified, V74.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' Grows the array by one element while keeping the earlier indexes, so
                            ' idxList always holds exactly idxListCnt entries.
                            ReDim Preserve idxList(idxListCnt)
                            idxList(idxListCnt) = i
                            idxListCnt += 1
                    End Select
                Next

                ' With no eligible slot, the source list is not enumerated at all and 0 is
                ' returned.
                If idxListCnt > 0 Then
                    For Each tmpAbbr In sourceList
                        Select Case tmpAbbr.EditFlag
                            Case V31.Device.Common.CEnumDefine.EEditFlag.Registered, V31.Device.Common.CEnumDefine.EEditFlag.Modified, V31.Device.Common.CEnumDefine.EEditFlag.Deleted
                                '送信モードがドライバ・ドライバ指定、サーバー指定の場合のデータは本処理で作成対象外
                                If IsEnableSendMode(tmpAbbr) = False Then Continue For
                                ' The slot's EditFlag is replaced by the source's translated flag.
                                ' Qualifying items beyond the last slot are not converted.
                                If intCnt >= idxListCnt Then Exit For
                                ' The existing destination object is passed, so ConvertItem writes
                                ' into it instead of allocating a new one; fields that ConvertItem
                                ' does not assign keep their previous values.
                                ConvertItem(tmpAbbr, destList(idxList(intCnt)))
                                intCnt += 1
                        End Select
                    Next
                End If
            End If

            Return intCnt
        End Function

        ''' <summary>
        ''' Returns False only when the entry's WhatIsMySendMode reports NotRegistered; every other
        ''' send mode counts as convertible. Both collection builders use it to drop entries before
        ''' conversion.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As V31.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case V31.Device.Common.CEnumDefine.SendModeType.NotRegistered,
                     V31.Device.Common.CEnumDefine.SendModeType.NotRegistered,
                     V31.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function
        ''' <summary>
        ''' Copies every mapped field from source into dest, creating dest when it is Nothing.
        ''' Because dest is ByRef, the caller's variable also receives the new object, and the same
        ''' object is returned. source and all of its nested setting objects are dereferenced
        ''' without checks, so each must be non-null.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V31.Device.Address.CAbbr, ByRef dest As V74.Device.Address.CAbbr) As V74.Device.Address.CAbbr
            If (dest Is Nothing) Then dest = New V74.Device.Address.CAbbr
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is replaced with a new object rather than updated, so any previous
                ' values on dest are discarded. Only the refer level comes from the source; the
                ' use mode is fixed to "Level" and the group number to "0".
                .ReferLicence = New V74.Device.Address.Parameter.CReferLicence()
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' Unlike ReferLicence, the nested send-configuration objects are not recreated.
                ' Values are written into the objects dest already holds, so those objects must
                ' already exist on a newly constructed V74 entry.
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        .EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With

                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        .EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo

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

                        .FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber

                        .IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo

                        .SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        ' The S/MIME setting fields and the SmimeData block are assigned from the
                        ' source as they are, without conversion.
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                ' Fax settings follow the same pattern: the nested objects on dest are kept and
                ' their fields are overwritten.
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
                            ' The iFax capability and resolution values pass through
                            ' CCommon.ChengeBoolean to fill the V74 Is-prefixed properties, while
                            ' the paper width and compression flags below are assigned directly.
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

                ' The edit flag is translated through CCommon.GetEditFlag rather than copied,
                ' because the V31 and V74 EEditFlag enumerations are separate types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With
            ' Returning dest as well lets CreateCollection add the result directly without going
            ' through the ByRef variable.
            Return dest
        End Function
    End Class
End Namespace
