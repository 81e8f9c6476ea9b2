' Converts address-book abbreviation entries from the V41 data objects into V71 ones, by one of
' two routes. CreateCollection and MoveCollection go through ConvertItem, which copies fields one
' by one and skips entries whose send mode is NotRegistered, Fax or IPAddressFax. CreateCollection
' builds a new list. MoveCollection writes converted entries into reusable slots of an existing
' V71 list, so the other entries keep their indices. The Convert overloads take no filter: they
' fill defaults and then hand each item to CTransferByReflection. Every route maps the V41
' EditFlag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V41toV71.Common

Namespace V41toV71.Address
    ''' <summary>
    ''' Only shared methods and no fields appear here, so the class keeps no state between calls and
    ''' its methods can be called in any order.
    ''' </summary>
    Public Class CAbbr
        '-------------------------
        'CreateCollection

        '--<説明>----------------
        'Copy From Convert.
        'Delete Private Sub ConvertItemに置き換え
        '---------------11/02/10

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection
            ' Builds a fresh V71 collection in source order, holding only the entries that pass
            ' the send-mode filter; an empty source list gives an empty collection.
            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection
            Dim source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr

            dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection
            For Each source In sourceList
                ' Entries rejected here are dropped, not padded, so a dest index need not match
                ' the source index; MoveCollection exists for callers that need indices kept.
                If IsEnableSendMode(source) Then
                    ' Passing Nothing makes ConvertItem create a new V71 entry and return it, so
                    ' each added item is a separate object.
                    dest.Add(ConvertItem(source, Nothing))
                End If
            Next
            Return dest
        End Function

        '-------------------------
        'MoveCollection

        '--<説明>----------------
        '不要項目を中抜けさせカラで埋める
        'Delete Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr) As Boolean に置き換え
        '早抜けした場合Add処理されないのでindexずれる
        'sourceList -> matchListに置き換え
        '---------------11/02/10

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection, _
        ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection, _
        ByVal intStartIndex As Integer) As Integer
            ' Two passes: first collect the indices of reusable slots in destList from
            ' intStartIndex onward, then overwrite those slots in order with converted qualifying
            ' sources; the return value is how many slots were filled.
            Dim source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr
            Dim intLoopCnt As Integer
            Dim intDelIndex As Integer = 0
            Dim intMatchCnt As Integer = 0
            ' Stays Nothing until the first reusable slot is found and grows by one element per
            ' hit through ReDim Preserve, so it holds exactly intMatchCnt indices in ascending
            ' order.
            Dim iMatchList() As Integer = Nothing

            With destList
                ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
                If intStartIndex < .Count Then
                    '不要項目の抽出
                    For intLoopCnt = intStartIndex To .Count - 1
                        ' Only Appended and DELETED entries count as reusable; for example, with
                        ' five entries, intStartIndex 1 and entries 2 and 4 flagged, iMatchList
                        ' becomes {2, 4} and intMatchCnt 2.
                        Select Case .Item(intLoopCnt).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.DELETED
                                ReDim Preserve iMatchList(intMatchCnt)
                                iMatchList(intMatchCnt) = intLoopCnt
                                intMatchCnt += 1
                        End Select
                    Next
                    '中抜け後詰め
                    If intMatchCnt > 0 Then
                        ' The source walk always starts at the head of sourceList; intStartIndex
                        ' only limits which destination slots are reused.
                        For Each source In sourceList
                            Select Case source.EditFlag
                                ' Registered is listed twice, so only Registered and Modified
                                ' sources reach the send-mode check; entries with other flags are
                                ' passed over without using a slot.
                                Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' Uses the same filter as CreateCollection, so a source
                                    ' rejected there is not moved here either, and it takes no
                                    ' slot.
                                    If IsEnableSendMode(source) Then
                                        ' Each qualifying source takes the next collected slot; once the
                                        ' slots run out, the remaining sources are not moved.
                                        If intDelIndex >= intMatchCnt Then Exit For
                                        ' The slot's existing object is passed in, so ConvertItem
                                        ' fills it in place instead of creating one; with slots
                                        ' {2, 4} and three qualifying sources, the first two go to
                                        ' entries 2 and 4 and the third is left unmoved.
                                        ConvertItem(source, .Item(iMatchList(intDelIndex)))
                                        intDelIndex += 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With
            ' Returns 0 when intStartIndex is past the end or no slot was found; slots beyond the
            ' returned count keep their old contents and Appended or DELETED flag.
            Return intDelIndex
        End Function
        'Add 11/02/10
        '-------------------------
        'IsEnableSendMode

        '--<説明>----------------
        '除外対象かをチェックする汎用関数
        '再利用性を高める目的で変換グループの外に配置
        '---------------11/02/10

        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr) As Boolean

            ' The decision rests only on what source.WhatIsMySendMode reports; every mode other
            ' than the three listed is accepted.
            Select Case source.WhatIsMySendMode()
                Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.Fax, _
                     DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.IPAddressFax
                    ' False excludes the entry from both CreateCollection and MoveCollection.
                    Return False
                Case Else
                    Return True
            End Select
        End Function
        '-------------------------
        'ConvertItem(2引数)

        '--<説明>----------------
        'Copy From Convert.
        'Source.Encryptionのデータ型変更に伴い調整 
        'CAbbrの変更があった為、引数をsource->sourceに変更
        '  Param_CSmimeSetting配下のSmimeData検討
        'Param_CSmimeSetting.SmimeData未検討を検討
        'FaxConfigurationが抜けており検討
        'Parameter.CSmimeDataの固定格変更対応Start
        'FaxConfiguration.IfaxModeの変更に対応
        '---------------11/02/10
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr
            ' dest is ByRef, so a newly created object is also handed back through the caller's
            ' variable; a non-Nothing dest is overwritten field by field and keeps its identity.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr
            End If
            ' Fields are copied in nested groups, and EditFlag is set last, mapped through
            ' CCommon.GetEditFlag rather than copied as is.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is replaced, not filled: the new object always gets UseReferLicence
                ' "Level" and ReferGroupNo "0", and only ReferPossibleLevel comes from the source.
                .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                ' Here and below, the nested objects of dest are written into, not created, so
                ' they must already exist on dest or a NullReferenceException follows.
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
                        ' SendMode is copied as a raw value, so an entry's mode in V71 stays the
                        ' mode the filter examined on the V41 side.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        .EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        ' Credentials and addresses for FTP, SMB, box, fax, IFAX, SIP fax, IP
                        ' address fax and WebDAV are all copied whatever SendMode is set, so a
                        ' target keeps settings for modes it does not use.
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
                        With .WebDavMode
                            '以下32 or 44後追い
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With
                        '以上32 or 44後追い
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        'Parameter.CSmimeDataの固定格変更対応Start
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                        'Parameter.CSmimeDataの固定格変更対応end
                    End With
                End With
                '以下FaxConfiguration後追い
                With .FaxConfiguration
                    ' The FaxConfiguration block copies line, ECM, V.34, timer and sub-address or
                    ' password settings one to one; only the IFAX resolution flags change type.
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
                                ' Hour and Minute are copied unchecked; no range test is made on
                                ' the timer value.
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With
                    'Version69での形式変更に対応
                    With .IfaxMode
                        'Am69 Parameter.CIfaxModeへの変更に伴い追加
                        With .Capability
                            'ここから
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            'ここまで
                            'End Am69
                            With .ResolutionCapability
                                ' On the V41 side these resolution values are strings, turned into
                                ' Booleans through ChengeBoolean; the paper and compression flags
                                ' below need no conversion.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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
                '以上後追い
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With
            ' Returns the same object that dest now refers to, so callers can use either the
            ' return value or the ByRef argument.
            Return dest
        End Function
        '-------------------------
        'ChengeBoolean(1Prm)

        '--<説明>----------------
        '文字列(0or1)をbooleanに変換する
        '---------------11/02/10
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' An empty string gives False; Nothing does too, because VB string equality treats
            ' Nothing as "".
            If strParam = "" Then
                Return False
            Else
                ' CBool gives False for "0" and True for "1" or any other nonzero number, parses
                ' "True" or "False", and throws InvalidCastException for other text.
                Return CBool(strParam)
            End If
        End Function
        '-------------------------
        'Convert(1Prm)

        '--<説明>----------------
        'Copy From Convert.
        '---------------11/02/10
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, converts every entry with no send-mode filter, so the
            ' result has the same count and order as sourceList.
            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection
            Dim source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr

            dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection
            For Each source In sourceList
                ' The argument is a single CAbbr, so this picks the one-item Convert overload
                ' below, not this one recursively.
                dest.Add(Convert(source))
            Next
            Return dest
        End Function

        '-------------------------
        'Convert(2Prm)

        '--<説明>----------------
        'Copy From Convert.
        '---------------11/02/10
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr
            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr

            ' A fresh object is always built here, so nothing is shared with an existing V71 list.
            dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr
            ' SetDefault runs before the transfer, so anything Transfer writes lands on top of the
            ' defaults and fields it leaves alone keep their default values.
            dest.SetDefault(True)

            ' CObj passes dest typed as Object to CTransferByReflection.Transfer.
            CTransferByReflection.Transfer(source, CObj(dest))
            ' Set after the transfer, so the mapped EditFlag replaces whatever value Transfer may
            ' have written to that member.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest

        End Function
    End Class
End Namespace
