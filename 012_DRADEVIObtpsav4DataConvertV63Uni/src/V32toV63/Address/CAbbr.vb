' Converts One Touch address entries from the V32 data objects into V63 data objects. It can
' either build a fresh V63 collection or overwrite existing slots of a V63 collection in place.
' CreateCollection and MoveCollection both filter source entries through IsEnableSendMode, then
' hand the field-by-field mapping to ConvertItem, which fills a V63 entry from a V32 one.
' CreateCollection lets ConvertItem allocate each new entry, while MoveCollection passes in an
' existing destination entry to overwrite, so the destination's slot positions are kept. All
' members are Shared and work only on their arguments, so no state is kept between calls.
Namespace V32toV63.Address
    ''' <summary>
    ''' One Touch情報を格納するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr
        ''' <summary>
        ''' Convert処理
        ''' </summary>
        ''' <param name="sourceList">変換元データ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbrCollection
            ' A new collection is returned on every call, and an empty sourceList gives an empty
            ' collection rather than Nothing.
            Dim resultList As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbrCollection
            ' Unlike MoveCollection, this loop does not look at source.EditFlag, so the send mode
            ' alone decides whether an entry is kept.
            For Each source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr In sourceList
                '非送信モードの場合は、Listに追加しない
                If IsEnableSendMode(source) = True Then
                    ' Passing Nothing makes ConvertItem create a new V63 entry, so each added item
                    ' is a fresh object. The output keeps source order, with skipped entries
                    ' closed up: sources A, B, C where B has a NotRegistered send mode give the
                    ' two-item result A, C.
                    resultList.Add(ConvertItem(source, Nothing))
                End If
            Next
            Return resultList
        End Function

        ''' <summary>
        ''' One TouchデータをMoveする
        ''' (Move処理)
        ''' </summary>
        ''' <param name="sourceList">Source Collection</param>
        ''' <param name="destList">Dest Collection</param>
        ''' <param name="intStartIndex">MoveSource位置</param>
        ''' <returns>Device移動数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            'Listにおける、該当のWellUseデバイス番号
            Dim intDestIndexNo As Integer = 0


            Dim intDeviceIndex As Integer = 0   '有効Deviceのみを扱うIndex値
            ' destIndexNo holds the destList positions that may be overwritten, in ascending
            ' order. It starts as Nothing and grows by one element for each matching slot.
            Dim destIndexNo() As Integer = Nothing

            intDestIndexNo = 0

            'Tagetデバイス番号Indexを格納
            intDeviceIndex = 0
            With destList
                ' An empty destList, or a start index past its end, skips all copying, and 0
                ' is returned.
                If intStartIndex <= .Count - 1 Then
                    ' The scan runs from intStartIndex to the end, so slots before intStartIndex
                    ' are never touched.
                    For i = intStartIndex To .Count - 1
                        ' Only destination slots whose EditFlag is Registered are collected as
                        ' targets. A slot with any other flag is left out of the move.
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' ReDim Preserve extends the array by one while keeping the
                                ' earlier positions. intDestIndexNo is both the next write
                                ' position and the count of target slots found so far.
                                ReDim Preserve destIndexNo(intDestIndexNo)
                                destIndexNo(intDestIndexNo) = i
                                intDestIndexNo += 1
                            Case Else
                        End Select
                    Next i
                    ' With no target slots, the source is not read at all and 0 is returned.
                    If intDestIndexNo > 0 Then
                        For Each Source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr In sourceList
                            ' A source entry is copied only when its EditFlag is Registered or
                            ' Modified and its send mode passes IsEnableSendMode. Other entries
                            ' are skipped without using up a slot.
                            Select Case Source.EditFlag
                                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                                    '使用可能な送信モードを持つデバイスのみ
                                    If IsEnableSendMode(Source) Then
                                        'DestのDeviceにSourceのDeviceをコピー
                                        If intDeviceIndex >= intDestIndexNo Then Exit For
                                        ' Qualifying source entries fill the target slots in
                                        ' order, pairing the n-th qualifying source with
                                        ' destIndexNo(n), and the check just above ends the loop
                                        ' once every slot is filled. Example: destList has 5
                                        ' items, intStartIndex is 2, and items 2 and 4 are
                                        ' Registered, so destIndexNo is {2, 4}. With three
                                        ' qualifying sources, the first goes to item 2, the second
                                        ' to item 4, and the third triggers Exit For.
                                        ConvertItem(Source, .Item(destIndexNo(intDeviceIndex)))
                                        intDeviceIndex += 1
                                    End If
                            End Select
                        Next
                    End If
                Else
                    'Nothing
                End If
            End With
            ' intDeviceIndex counts the slots actually overwritten, so in the example above the
            ' result is 2. It is never more than the number of Registered slots found.
            Return (intDeviceIndex)
        End Function
        ''' <summary>
        ''' 実機で使用可能な送信モード、削除可能な送信モードでない場合はFalseを返す
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <returns>True：使用可、False：使用不可</returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr) As Boolean
            ' Entries whose send mode is NotRegistered are rejected; every other value returned by
            ' WhatIsMySendMode counts as usable.
            Select Case source.WhatIsMySendMode()
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Convert処理
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換後データ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr
            ' When dest is supplied, its existing object is filled in place. When dest is Nothing,
            ' the new object is assigned back through the ByRef parameter and also returned.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is always replaced by a new object rather than updated, so any
                ' referral settings dest already held are discarded.
                .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.Parameter.CReferLicence
                ' Only ReferPossibleLevel comes from the source. UseReferLicence is always set to
                ' "Level" and ReferGroupNo to "0", whatever the source entry holds.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' The nested With blocks expect dest.SendConfiguration and its sub-objects, and
                ' the matching source objects, to be already set. Only ReferLicence is created in
                ' this method.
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
                        ' Every address mode below is copied whatever SendMode says, so the
                        ' settings of unused modes carry over too.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With
                        With .FtpServerMode
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            ' The FTP and SMB passwords are copied exactly as the source holds
                            ' them, with no conversion.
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
                        ' These AbbrNo and GroupAbbrNo values belong to AddressInfo. They are
                        ' copied separately from the entry's own AbbrNo set at the top.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        With .SmimeSetting
                            .AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                            .AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                            .CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                            ' CertSize is taken from the source as it is, not worked out again
                            ' from CertData.
                            .CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        End With
                    End With

                End With
                ' The network fax model, the common fax line and send options, and the timer time
                ' are copied field for field.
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
                            ' The Ifax capability and resolution values go through
                            ' CCommon.ChengeBoolean to become the V63 Is... properties. The paper
                            ' and compression flags below are copied directly.
                            .IsIfaxCapability = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V32toV63.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
                            With .ResolutionCapability
                                .IsResol200_100 = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V32toV63.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V32toV63.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V32toV63.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V32toV63.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V32toV63.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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
                ' The edit flag is mapped by CCommon.GetEditFlag because the V32 and V63 flags are
                ' different enum types. In MoveCollection this overwrites the flag of the slot
                ' that was picked as a target.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V32toV63.Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            ' The returned object is the same one now held in dest.
            Return dest
        End Function
    End Class
End Namespace
