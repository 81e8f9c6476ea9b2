' Converts abbreviated-dial address entries from V322 objects into V54 ones. CreateCollection
' converts into a new list every entry that IsEnableSendMode accepts. MoveCollection writes
' accepted, edited source entries over chosen slots of an existing V54 list while keeping each
' slot's AbbrNo. ConvertItem does the per-entry work: it copies names, every send-mode block, the
' fax configuration and the edit flag field by field, and replaces the refer licence with a fixed
' level-based one. It also passes the Ifax capability values through CCommon.ChengeBoolean. Both
' collection methods skip entries whose send mode is NotRegistered.
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V322toV54.Common
Imports V322 = DRADEVIO.bt.psa.v4
Imports V54 = DRADEVIO.bt.psa.v4

Namespace V322toV54.Address
    ''' <summary>
    ''' アドレス帳（短縮ダイヤル）
    ''' </summary>
    Public Class CAbbr
        ''' <summary>
        ''' コレクション作成
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V322.DataObjectV322.Device.Address.CAbbrCollection) As V54.DataObjectV54.Device.Address.CAbbrCollection
            ' Entries rejected by IsEnableSendMode are dropped. The result can therefore be
            ' shorter than sourceList, and its positions need not match source positions.
            Dim retList As New V54.DataObjectV54.Device.Address.CAbbrCollection
            For Each source As V322.DataObjectV322.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(source) Then retList.Add(ConvertItem(source, Nothing))
                ' ADD 2013/05/21 任意設定　新FAX仕様対応 -------------------- START
            Next
            Return retList
        End Function

        ''' <summary>
        ''' コレクション移行
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V322.DataObjectV322.Device.Address.CAbbrCollection, _
                ByRef destList As V54.DataObjectV54.Device.Address.CAbbrCollection, _
                ByVal intStartIndex As Integer) As Integer
            ' Writes converted source entries over qualifying slots of destList and returns the
            ' number written. Example: destList slots 3 and 5 are flagged Modified and Deleted,
            ' with intStartIndex 3. The source holds a Registered entry, then a Modified entry
            ' with send mode set, then an Appended entry whose send mode is NotRegistered. Only
            ' the Modified entry qualifies, so it fills slot 3, slot 5 stays unchanged, and 1 is
            ' returned.
            Dim intWork As Integer
            ' 差分開始インデックス＋件数
            Dim intCount As Integer = 0
            ' 差分(開始位置～最終インデックス分)のみ処理する。
            Dim intPatternIndex() As Integer = Nothing
            Dim intPatternCount As Integer = 0
            ' Only works when at least one destination entry lies at or after intStartIndex
            ' (start <= Count - 1). Otherwise nothing changes and 0 is returned.
            If intStartIndex <= (destList.Count - 1) Then
                '編集フラグがNoneではない場合、該当するインデックスを 求める。
                For intWork = intStartIndex To (destList.Count - 1)
                    ' Target slots are those flagged Modified or Deleted, which differs from the
                    ' Appended and Modified pair used by the user-auth converters. Indexes are
                    ' collected in ascending order, and the array grows by one per hit.
                    Select Case destList(intWork).EditFlag
                        Case V54.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                V54.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ReDim Preserve intPatternIndex(intPatternCount)
                            intPatternIndex(intPatternCount) = intWork
                            intPatternCount = intPatternCount + 1
                    End Select
                Next intWork

                ' なおしたやつの個数分ループするよー
                If intPatternCount > 0 Then
                    For Each source As V322.DataObjectV322.Device.Address.CAbbr In sourceList
                        '2013/03/05 添付登録条件が任意方式の場合は更新有無に係らず載せかえ
                        Select Case source.EditFlag
                            ' Source entries flagged Appended, Deleted or Modified are candidates.
                            ' Registered and any other flag are skipped and use no slot. A
                            ' candidate also uses no slot when IsEnableSendMode rejects it.
                            Case V322.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended, V322.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                       V322.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' 追加DEL含まれている場合対象の更新内容を移し変え
                                If IsEnableSendMode(source) Then
                                    ' The move stops once all collected slots are used. The
                                    ' destination entry is overwritten in place, so it keeps
                                    ' its position in destList.
                                    If intCount >= intPatternCount Then Exit For
                                    ' ConvertItem overwrites AbbrNo with the source's number, so
                                    ' the slot's own number is saved first and written back
                                    ' afterwards. Example: a slot numbered 12 that receives a
                                    ' source entry numbered 30 ends with the source's content but
                                    ' keeps AbbrNo 12.
                                    Dim strAbbrNo As String = destList(intPatternIndex(intCount)).AbbrNo
                                    ConvertItem(source, destList(intPatternIndex(intCount)))
                                    destList(intPatternIndex(intCount)).AbbrNo = strAbbrNo
                                    intCount += 1
                                End If
                        End Select
                        ' ADD 2013/05/21 任意設定　新FAX仕様対応 -------------------- END
                    Next
                End If
            End If
            ' Returns 0 when intStartIndex is past the last index, when no slot qualified, or when
            ' no source entry was accepted.
            Return intCount
        End Function
        ''' <summary>
        ''' 送信モードの判定
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As V322.DataObjectV322.Device.Address.CAbbr) As Boolean
            'ADD 2013/05/21 任意設定　新FAX仕様対応 -------------------- START
            Select Case source.WhatIsMySendMode
                ' Returns False only when WhatIsMySendMode is NotRegistered; any other send mode
                ' counts as usable.
                Case V322.DataObjectV322.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     V322.DataObjectV322.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     V322.DataObjectV322.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
            'ADD 2013/05/21 任意設定　新FAX仕様対応 -------------------- END
        End Function
        ''' <summary>
        ''' アイテムの登録及び更新
        ''' </summary>
        ' MOD 2014/07/04 BTS対応（FTP転送、ジョブフローが実行できない NO.14-062） -------- START
        Public Shared Function ConvertItem(ByVal source As V322.DataObjectV322.Device.Address.CAbbr, _
                                           ByRef dest As V54.DataObjectV54.Device.Address.CAbbr) As V54.DataObjectV54.Device.Address.CAbbr
            ' Fills dest, or a new object when dest is Nothing. Because dest is ByRef, a newly
            ' created object also reaches the caller's variable. Nested objects under
            ' SendConfiguration and FaxConfiguration are written into whatever dest already holds
            ' rather than being recreated.
            If dest Is Nothing Then dest = New V54.DataObjectV54.Device.Address.CAbbr
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ADD 2013/04/17 受信許可番号レベル追加対応 -------------------- START
                .ReferLicence = New V54.DataObjectV54.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                ' ADD 2013/04/17 受信許可番号レベル追加対応 -------------------- END
                With .SendConfiguration
                    ' The send group and the e-mail notification and subject/contents settings are
                    ' copied as they stand.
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
                        ' SendMode is copied unchanged. Every mode block below is copied whichever
                        ' mode is selected, so settings of inactive modes carry over too.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With
                        ' FTP settings include credentials, folder, address, port, proxy use,
                        ' anonymous login and passive mode.
                        With .FtpServerMode
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy

                            '2012/04/13 優先ユニバーサルトレイに対応 Start
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                            '2012/04/13 優先ユニバーサルトレイに対応 End

                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                            ' MOD 2014/07/04 BTS対応（FTP転送、ジョブフローが実行できない NO.14-062） -------- START

                        End With
                        ' The SMB, box, fax, Ifax, SIP fax, IP address fax and WebDAV blocks
                        ' follow the same one-to-one copy.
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
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With
                        ' These numbers inside AddressInfo are separate from the entry's top-level
                        ' AbbrNo, and MoveCollection does not restore them.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        ' The S/MIME address, certificate size and certificate data are copied
                        ' together with the separate SmimeData field.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With
                With .FaxConfiguration
                    ' The network fax model, line, overseas, ECM and V.34 switches, side
                    ' selection, original count and check flag are copied directly.
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo

                            '2012/06/22 送信先精査　実行応答出ないが残る対応 Start
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                            '2012/06/22 送信先精査　実行応答出ないが残る対応 End

                        End With
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        'Add 2012/04/24 仕様変更対応(ECO)
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                        'Add end
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side

                            'Add start 2012/06/01 仕様変更対応（案件：FAX NO.172） -------------------- START
                        End With
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        'Add end 2012/06/01 仕様変更対応（案件：FAX NO.172） -------------------- END
                        '2013/02/22 アドレス帳ファイル分割対応 -------------------- START
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                        '2013/02/22 アドレス帳ファイル分割対応 -------------------- END
                    End With

                    ' The fax send options, including the timer's enable flag and hour and minute,
                    ' are copied field by field.
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend

                        '2012/06/22 送信先精査　実行応答出ないが残る対応 Start
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        '2012/06/22 送信先精査　実行応答出ないが残る対応 End

                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        'ADD 2013/02/20 アドレス帳連携対応
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        'ADD end 2013/02/20
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                '2012/06/22 送信先精査　実行応答出ないが残る対応 Start
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                                '2012/06/22 送信先精査　実行応答出ないが残る対応 End
                            End With
                        End With
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With
                    With .IfaxMode
                        With .Capability
                            ' The Ifax capability and resolution values go through
                            ' CCommon.ChengeBoolean before landing in the Is-prefixed V54 fields.
                            ' The paper width and compression flags below are copied directly.
                            .IsIfaxCapability = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
                            With .ResolutionCapability
                                .IsResol200_100 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            With .PaperCapability

                                '2012/06/22 送信先精査　実行応答出ないが残る対応 Start
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                                '2012/06/22 送信先精査　実行応答出ないが残る対応 End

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
                ' The edit flag is translated through CCommon.GetEditFlag. MoveCollection keeps
                ' this translated flag and restores only AbbrNo.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                ' ADD 2013/05/03 任意設定　新FAX仕様対応 -------------------- START
            End With
            Return dest
            ' ADD 2013/05/20 任意設定　新FAX仕様対応 -------------------- END
        End Function
        ' MOD 2014/07/04 BTS対応（FTP転送、ジョブフローが実行できない NO.14-062） -------- END
    End Class
End Namespace
