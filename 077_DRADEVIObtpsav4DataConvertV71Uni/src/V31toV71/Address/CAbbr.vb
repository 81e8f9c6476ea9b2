' Converts address-book abbreviation entries from the V31 data objects to the V71 ones.
' CreateCollection builds a fresh V71 collection, while MoveCollection overwrites entries already
' in a V71 collection. Both run each source entry through IsEnableSendMode as a filter and through
' ConvertItem for the field copy. ConvertItem fills either a new entry or one the caller supplies,
' so the two collection paths share one mapping. Entries whose send mode is NotRegistered are
' never carried over by either collection method.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common

Namespace V31toV71.Address
''' <summary>
''' Holds only shared functions and keeps no state of its own, so its methods can be called in any
''' order.
''' </summary>
Public Class CAbbr
    ''' <summary>
    ''' Returns a new collection with one converted entry for each source entry that passes
    ''' IsEnableSendMode, kept in source order. Entries reported as NotRegistered are dropped, so
    ''' the result can be shorter than sourceList, and an empty source gives an empty collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection

        For Each Source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr In sourceList
            If IsEnableSendMode(Source) = True Then
                dest.Add(ConvertItem(Source))
            End If
        Next

        Return dest
    End Function

    ''' <summary>
    ''' Overwrites existing destination entries instead of appending. Only slots at or after
    ''' intStartIndex whose EditFlag is Appended or Modified are reused, and qualifying source
    ''' entries fill them in order. The result is the number of slots overwritten. Example: with 5
    ''' entries, intStartIndex 2 and slots 2 and 4 flagged, the slot list is {2, 4}. If the first
    ''' and third source entries qualify, they land in slots 2 and 4 and the result is 2.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' Grows by one for each matching slot through ReDim Preserve. It stays Nothing when no
        ' slot matches, which is why its use below is guarded by j > 0.
        Dim editIndexList() As Integer = Nothing
        Dim i As Integer
        ' Ends up as the number of collected slots, and so is the upper bound for sumAbbr.
        Dim j As Integer = 0
        ' Counts the slots filled so far. It also serves as the index of the next slot in
        ' editIndexList and as the return value.
        Dim sumAbbr As Integer = 0
        ' Runs only when intStartIndex is at or below the last index of destList; otherwise nothing is
        ' touched and 0 is returned.
        If intStartIndex <= destList.Count - 1 Then
            For i = intStartIndex To destList.Count - 1
                ' A slot with any other edit flag is not collected, so it keeps its current
                ' content.
                Select Case destList.Item(i).EditFlag
                    Case DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                        ReDim Preserve editIndexList(j)
                        editIndexList(j) = i
                        j = j + 1
                End Select
            Next

            If j > 0 Then
                ' Source entries are matched to slots purely by their order, not by AbbrNo or any
                ' other key.
                For Each source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr In sourceList
                    Select Case source.EditFlag
                        ' This CEnumDefine is the V31 enum brought in by the Imports at the top,
                        ' unlike the fully qualified V71 enum tested on destList above.
                        Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                            If IsEnableSendMode(source) = True Then
                                ' Because a non-Nothing destination is passed, ConvertItem writes
                                ' into the object already held in destList instead of creating
                                ' one, so the collection is not resized.
                                ConvertItem(source, destList.Item(editIndexList(sumAbbr)))
                                sumAbbr = sumAbbr + 1
                                ' Stops once every collected slot is used. If fewer source entries
                                ' qualify, the loop simply ends, the remaining slots keep their
                                ' old values, and the result is below j.
                                If sumAbbr >= j Then Exit For
                            End If
                    End Select
                Next
            End If
        End If

        Return sumAbbr
    End Function

    '*****************************************************************************************************************
    ' MFPのジョブで有効な送信モードの判定
    ' 引数：
    '    source:判定するソースデータ
    '*****************************************************************************************************************
    Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr) As Boolean
        ' The decision rests only on the value returned by the entry's WhatIsMySendMode; no other
        ' field affects the filter.
        Dim model As CEnumDefine.SendModeType

        model = source.WhatIsMySendMode()

        ' ユニークファンクションの場合は統合しない
        Select Case model
            ' Only NotRegistered yields False; any other send mode value falls into Case Else and
            ' passes.
            Case CEnumDefine.SendModeType.NotRegistered, _
                 CEnumDefine.SendModeType.NotRegistered, _
                 CEnumDefine.SendModeType.NotRegistered
                Return False
            Case Else
                Return True
        End Select
    End Function

    '*****************************************************************************************************************
    ' 個別データの変換処理
    ' 引数にセットされているdest(Destinationオブジェクト)を処理後に返す
    ' 引数：
    '    source:変換元データのitem
    '    dest:変換先オブジェクト
    '*****************************************************************************************************************
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr, _
                                       Optional ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr = Nothing) As _
                                       DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr


        ' A supplied destination, as MoveCollection passes, is filled in place and the same
        ' reference is returned. Otherwise a new entry is created and also handed back through the
        ' ByRef argument.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr
        End If

        ' The nested sub-objects below (SendConfiguration, FaxConfiguration and their parts) are
        ' written to, not created, so the destination must already hold them. Only ReferLicence is
        ' replaced with a new object.
        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting


            'リファーアズ
            .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            ' 送信機能モード
            With .SendConfiguration
                .SendGroup = source.SendConfiguration.SendGroup
                ' 通知・宛先選択
                With .NotificationMode
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                    .EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                End With
                ' 件名/本文
                With .EmailInfo
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                End With
                ' 宛先種別
                .TargetAddressType = source.SendConfiguration.TargetAddressType
                ' 宛先情報
                With .AddressInfo
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode
                    ' 電子メール 宛先情報
                    .EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                    ' ファイルサーバー 宛先情報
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
                    ' SMB 宛先情報
                    With .SmbMode
                        .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                        .User = source.SendConfiguration.AddressInfo.SmbMode.User
                        .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                    End With
                    ' Box 宛先情報
                    With .BoxMode
                        .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                        .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                    End With
                    ' FAX 宛先情報
                    .FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                    ' IFAX 宛先情報
                    .IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                    ' SIP Fax
                    .SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                    ' IP Address Fax
                    With .IPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With
                    ' 短縮宛先番号
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    ' グループ短縮宛先番号
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                    ' S/MIME宛先情報
                    ' 証明書
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    ' 暗号化アクティベート
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With
            End With

            ' ファクス機能モード
            With .FaxConfiguration
                ' ネットワークファクス
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                ' ファクス情報（共通）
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
                ' FAX送信情報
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
                ' IFAX情報
                With .IfaxMode.Capability
                    ' The IFAX capability and resolution values pass through CCommon.ChengeBoolean
                    ' to fill the Is-prefixed V71 members. The paper and compression flags below
                    ' are copied directly.
                    .IsIfaxCapability = UnityToUnity.V31toV71.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
                    With .ResolutionCapability
                        .IsResol200_100 = UnityToUnity.V31toV71.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                        .IsResol200_200 = UnityToUnity.V31toV71.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                        .IsResol300_300 = UnityToUnity.V31toV71.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                        .IsResol400_400 = UnityToUnity.V31toV71.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                        .IsResol600_600 = UnityToUnity.V31toV71.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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
            ' The V31 and V71 edit flags belong to different enum types, so the value is mapped
            ' through CCommon.GetEditFlag instead of assigned. MoveCollection later tests this V71
            ' value for Appended or Modified.
            .EditFlag = UnityToUnity.V31toV71.Common.CCommon.GetEditFlag(source.EditFlag)
        End With

        Return dest
    End Function
End Class
End Namespace
