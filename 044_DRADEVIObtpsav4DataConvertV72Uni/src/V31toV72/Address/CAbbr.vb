' Converts address-book entries from the V31 device data model into V72 objects. CreateCollection
' builds a fresh V72 collection, keeping only entries that pass IsEnableSendMode. MoveCollection
' instead reuses V72 slots flagged Appended and overwrites them in order with V31 entries flagged
' Appended or Modified. Both paths hand each kept entry to ConvertItem, which copies the fields
' one by one into a new or given V72 object and ends by mapping the edit flag through
' CCommon.GetEditFlag. The class holds no fields and every member is Shared, so calls share no
' state.
Namespace V31toV72.Address
    Public Class CAbbr

        ''' <summary>
        ''' Builds a new V72 collection in source order, with Nothing passed as dest so that
        ''' ConvertItem allocates each element. An empty source gives an empty collection, and a
        ''' Nothing sourceList raises NullReferenceException in the For Each.
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbrCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbrCollection
            For Each source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr In sourceList
                ' Entries whose send mode is None or NotRegistered are dropped, so the result can
                ' be shorter than sourceList and its indexes need not line up with the source.
                If IsEnableSendMode(source) Then
                    destList.Add(ConvertItem(source, Nothing))
                End If
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Listの移行を行う
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbrCollection, intStartIndex As Integer) As Integer
            ' intReturn counts the slots overwritten so far and also serves as the read position
            ' in intIndexArray. intDetArray is the number of matching destination slots found.
            Dim intReturn As Integer = 0
            Dim intIndexArray As Integer() = Nothing
            Dim intDetArray As Integer = 0
            ' When intStartIndex is not below destList.Count, nothing is touched and 0 is
            ' returned.
            If intStartIndex < destList.Count Then
                ' First pass: record, in ascending order, the index of each destination entry at
                ' or after intStartIndex whose EditFlag is Appended. ReDim Preserve grows the
                ' array by one element per match.
                For idx As Integer = intStartIndex To destList.Count - 1
                    Select Case destList(idx).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                            ReDim Preserve intIndexArray(intDetArray)
                            intIndexArray(intDetArray) = idx
                            intDetArray += 1
                    End Select
                Next

                ' Second pass: walk the source in order and pair the n-th qualifying source entry
                ' with the n-th recorded slot. Example: slots {2, 4} and sources A (Modified,
                ' sendable), B (unflagged), C (Appended, NotRegistered), D (Appended, sendable)
                ' put A into destList(2) and D into destList(4), and the call returns 2.
                If intDetArray > 0 Then
                    For Each source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr In sourceList
                        Select Case source.EditFlag
                            Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                                If IsEnableSendMode(source) Then
                                    ' Stops once every recorded slot is filled, so surplus
                                    ' qualifying source entries are ignored. If the sources run
                                    ' out first, the remaining slots keep their old contents and
                                    ' the return value is below intDetArray.
                                    If intReturn >= intDetArray Then Exit For
                                    ' The existing destination object is passed, so ConvertItem
                                    ' overwrites its fields in place, EditFlag included, instead
                                    ' of allocating a new one. The return value is not used.
                                    ConvertItem(source, destList(intIndexArray(intReturn)))
                                    intReturn += 1
                                End If
                        End Select
                    Next
                End If
            End If

            ' The result is the number of destination entries overwritten, from 0 up to the count
            ' of Appended slots found.
            Return intReturn
        End Function

        ''' <summary>
        ''' Returns False for the send modes None and NotRegistered and True for every other value
        ''' of WhatIsMySendMode.
        ''' </summary>
        Private Shared Function IsEnableSendMode(source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.None, _
                     DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
            End Select
            Return True
        End Function

        ''' <summary>
        ''' Itemの移行を行う
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbr
            ' A new object is made only when dest is Nothing; otherwise the caller's instance is
            ' updated and also returned. The nested objects on dest (SendConfiguration,
            ' FaxConfiguration and their children) are written into, not created, so they must
            ' already exist. Every nested source object is read without a null check.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbr()

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is the one nested object replaced here rather than filled in.
                ' UseReferLicence and ReferGroupNo get the fixed values shown, and only
                ' ReferPossibleLevel comes from the source.
                .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.Parameter.CReferLicence()
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                '送信先情報
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup

                    '通知モード
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        .EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With

                    '件名
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    '送信先アドレス
                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    '送信情報
                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        .EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        'FTPサーバー情報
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
                        'SMB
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
                        'IPアドレスFax
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        'ABBRNO
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        'GROUP ABBRNO
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                'FAX設定
                With .FaxConfiguration
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    '共通設定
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
                    'FAXモード送信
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
                    'iFAX送信
                    With .IfaxMode.Capability
                        ' The V31 iFAX capability and resolution values go through
                        ' CCommon.ChengeBoolean to fill the V72 Is-prefixed flags. The paper-width
                        ' and compression flags below are assigned directly.
                        .IsIfaxCapability = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V31toV72.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
                        'iFAX性能(解像度)
                        With .ResolutionCapability
                            .IsResol200_100 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V31toV72.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V31toV72.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V31toV72.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V31toV72.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V31toV72.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                        End With
                        'iFAX性能(原稿サイズ幅)
                        With .PaperCapability
                            .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                            .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                            .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                        End With
                        'iFAX性能(圧縮方式)
                        With .Compression
                            .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                            .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                            .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                            .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                        End With
                    End With
                End With

                ' EditFlag is mapped through CCommon.GetEditFlag because the V31 and V72 EEditFlag
                ' enumerations are separate types. As a result, a slot overwritten by
                ' MoveCollection takes the source's flag instead of keeping Appended.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V31toV72.Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            Return dest
        End Function

    End Class
End Namespace
