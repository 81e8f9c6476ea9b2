' Converts V3.0 address-book abbreviation entries into V7.1 entries, either as a fresh collection
' or by writing into existing V7.1 entries. CreateCollection and MoveCollection both filter their
' sources through IsEnableSendMode and hand each kept entry to ConvertItem, which copies it field
' by field and maps its edit flag. CreateCollection passes Nothing, so ConvertItem builds a new
' object. MoveCollection passes an existing slot of the destination list, so that object is
' refilled in place and keeps its own AbbrNo. MoveCollection targets only destination entries
' marked MODIFIED or Deleted at or after the start index.
Namespace V30toV71.Address
    Public Class CAbbr
        ''' <summary>
        ''' Builds a new V7.1 collection in source order and skips entries whose send mode is not
        ''' usable. For example, four sources where one reports mode None give three results.
        ''' sourceList must not be Nothing, because For Each over it would throw; DataDatatoV71
        ''' checks this before calling.
        ''' </summary>
        Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection

            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection
            For Each source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr In sourceList
                'V3.0 송신지가 가는 송신인지 체크
                If IsEnableSendMode(source) Then
                    ' Passing Nothing makes ConvertItem allocate a new V7.1 entry, so every added
                    ' entry is a new object.
                    destList.Add(ConvertItem(source, Nothing))
                End If
            Next

            Return destList
        End Function
        ''' <summary>
        ''' Overwrites editable slots of an existing V7.1 list with eligible V3.0 entries and
        ''' returns how many slots were written. The first pass records the indexes of entries
        ''' flagged MODIFIED or Deleted; the second pass walks the sources and fills those indexes
        ''' in order. Example: destList has five entries, intStartIndex is 1, and entries 1 and 3
        ''' are flagged. Three eligible sources then fill slots 1 and 3, the third source is
        ''' dropped, and 2 is returned.
        ''' </summary>
        Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' intEditCnt counts the recorded slots and intEditIndex holds their positions; the
            ' array stays Nothing until the first match.
            Dim intEditCnt As Integer = 0
            Dim intEditIndex() As Integer = Nothing

            Dim intCnt As Integer = 0
            ' intRtn is both the position in intEditIndex of the next slot to fill and, at the
            ' end, the number of slots written.
            Dim intRtn As Integer = 0
            With destList
                ' Nothing is done, and 0 is returned, unless intStartIndex is below Count.
                If intStartIndex < .Count Then
                    ' The scan runs to the end of the list, so every entry from intStartIndex
                    ' onward is a candidate, not just a fixed window.
                    For intCnt = intStartIndex To .Count - 1
                        Select Case .Item(intCnt).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.MODIFIED _
                            , DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted

                                ' ReDim Preserve grows the array by one element per match and
                                ' keeps the indexes already stored.
                                ReDim Preserve intEditIndex(intEditCnt)
                                intEditIndex(intEditCnt) = intCnt
                                intEditCnt += 1
                        End Select
                    Next

                    ' With no recorded slot, the sources are never read and 0 is returned.
                    If intEditCnt > 0 Then
                        For Each source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr In sourceList
                            ' V3.0 entries with any edit flag other than these three are skipped
                            ' and use up no slot.
                            Select Case source.EditFlag
                                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered _
                                    , DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended _
                                    , DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.MODIFIED
                                    '送信者が、送信できる送信者のみ更新
                                    If IsEnableSendMode(source) AndAlso intRtn < intEditCnt Then
                                        ' The slot is not Nothing, so ConvertItem fills that
                                        ' object in place. Its EditFlag is replaced by the
                                        ' source's mapped flag. Eligible sources take slots in
                                        ' order. Once every collected slot is used, the remaining
                                        ' sources are not written.
                                        Dim strAbbrNo As String = .Item(intEditIndex(intRtn)).AbbrNo
                                        ConvertItem(source, .Item(intEditIndex(intRtn)))
                                        .Item(intEditIndex(intRtn)).AbbrNo = strAbbrNo
                                        ' Moving to the next recorded index only after a
                                        ' successful write keeps slots filled in ascending list
                                        ' order.
                                        intRtn += 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With

            Return intRtn
        End Function

        ''' <summary>
        ''' Decides eligibility from the mode that WhatIsMySendMode reports. NotRegistered and None
        ''' make an entry ineligible, and every other mode counts as able to send.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As Boolean
            Dim Mode As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType = source.WhatIsMySendMode()
            Select Case Mode
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.None

                    Return False
                Case Else
                    Return True

            End Select
        End Function
        ''' <summary>
        ''' Copies one V3.0 entry into dest, creating dest when it is Nothing, and returns that same
        ''' object. Because dest is ByRef, a caller's Nothing variable is also set to the new
        ''' object. ReferLicence is the only nested object allocated here; the other nested settings
        ''' objects are written into as they stand, so they must already exist on dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is replaced rather than filled, so any earlier values on a reused
                ' destination are discarded. UseReferLicence and ReferGroupNo get fixed values,
                ' and only ReferPossibleLevel comes from the source.
                .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"


                ' The nested send-settings objects are reused, not recreated, so a refilled slot
                ' keeps any values this method never writes, such as those under WebDavMode.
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
                        'V3.0 WebDAV設定はない
                        With .WebDavMode
                        End With
                    End With

                End With

                ' Fax settings are copied one field at a time into the existing nested objects.
                ' Values such as the timer hour and minute pass through unchanged, with no range
                ' adjustment.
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
                    ' The internet-fax capability and resolution values are passed through
                    ' ChengeBoolean before being stored, while the paper width and compression
                    ' flags are copied directly.
                    With .IfaxMode.Capability
                        .IsIfaxCapability = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V30toV71.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
                        With .ResolutionCapability
                            .IsResol200_100 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V30toV71.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V30toV71.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V30toV71.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V30toV71.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V30toV71.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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
                ' The edit flag is translated by GetEditFlag rather than assigned directly,
                ' because the two versions declare their EEditFlag enumerations in separate
                ' namespaces.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V30toV71.Common.CCommon.GetEditFlag(source.EditFlag)

            End With
            Return dest
        End Function

    End Class
End Namespace
