' Converts address-book abbreviation (短縮) entries from the V32 data objects to the V66 ones.
' CreateCollection builds a fresh V66 collection. MoveCollection instead writes into existing V66
' entries that are flagged Appended or Modified. Both methods drop source entries whose send mode
' is NotRegistered, using IsEnableSendMode, and pass each remaining entry to ConvertItem.
' ConvertItem copies basic settings, send configuration, FAX settings and the edit flag, and
' creates the destination only when none is supplied. The methods share no state; each call works
' only on its arguments.
Imports DRADEVIO.bt.psa.v3

Namespace V32toV66.Address

''' <summary>
''' 短縮
''' </summary>
Public Class CAbbr
    ''' <summary>
    ''' Builds a new V66 collection in source order, with one entry per source entry that passes
    ''' IsEnableSendMode. The source EditFlag is not checked here, so entries with any flag are
    ''' converted. An empty source gives an empty collection, and the result can be shorter than the
    ''' source.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV32.Device.Address.CAbbrCollection) As DataObjectV66.Device.Address.CAbbrCollection
        Dim retList As New DataObjectV66.Device.Address.CAbbrCollection
        For Each source As DataObjectV32.Device.Address.CAbbr In sourceList
            If IsEnableSendMode(source) = True Then
                ' Passing Nothing as the destination makes ConvertItem allocate a new V66 entry
                ' for each converted source entry.
                retList.Add(ConvertItem(source, Nothing))
            End If
        Next
        Return retList
    End Function
    ''' <summary>
    ''' コレクションを移動する
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex">開始Index</param>
    ''' <returns>最後に設定した配列位置</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV32.Device.Address.CAbbrCollection, _
                                          ByRef destList As DataObjectV66.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        ' Target holds the destList indices that may be overwritten, and intCount is how many were
        ' found. cntSetted counts the entries actually written and is the return value, so the
        ' method returns a count of overwritten entries, not a position.
        Dim intIdx As Integer
        Dim Target() As Integer = Nothing
        Dim intCount As Integer = 0
        Dim cntSetted As Integer = 0

        With destList
            ' A start index past the last entry, or an empty destList, skips all the work and
            ' returns 0.
            If intStartIndex <= .Count - 1 Then
                For intIdx = intStartIndex To .Count - 1
                    ' Only Appended or Modified entries at or after intStartIndex become slots;
                    ' entries with any other flag are left untouched. Example: with five entries,
                    ' start index 2, and entries 2 and 4 flagged Appended or Modified, Target
                    ' becomes {2, 4} and intCount becomes 2.
                    Select Case destList.Item(intIdx).EditFlag
                        Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                            '追加、更新のみ取り扱う
                            ReDim Preserve Target(intCount)
                            ' Target was grown by one element just above, keeping the earlier slot
                            ' indices, so intCount always points at the newly added element.
                            Target(intCount) = intIdx
                            intCount += 1
                        Case Else
                    End Select
                Next
                ' With no slot found, sourceList is never read and 0 is returned.
                If intCount > 0 Then
                    ' Each qualifying source entry takes the next slot. Once every slot is filled,
                    ' the remaining items are not moved.
                    For Each sourceItem As DataObjectV32.Device.Address.CAbbr In sourceList
                        ' Source entries flagged Registered, Appended or Modified are candidates;
                        ' entries with any other flag are skipped without using a slot.
                        Select Case sourceItem.EditFlag
                            Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                                If IsEnableSendMode(sourceItem) = True Then
                                    ' The slot check comes after the send-mode filter, so only
                                    ' entries that would be written count toward filling the
                                    ' slots. Continuing the example, a third qualifying source
                                    ' entry finds cntSetted = 2 = intCount and ends the loop, so
                                    ' the method returns 2.
                                    If cntSetted >= intCount Then Exit For
                                    ' The existing V66 entry is overwritten in place. Its listed
                                    ' fields, including EditFlag, take the source's values, and
                                    ' fields ConvertItem does not set keep their old values. Slots
                                    ' are filled in ascending index order, matching the order of
                                    ' the qualifying source entries.
                                    ConvertItem(sourceItem, .Item(Target(cntSetted)))
                                    cntSetted += 1
                                End If
                            Case Else
                        End Select
                    Next
                End If
            End If
        End With

        ' Equals the smaller of the slot count and the number of qualifying source entries.
        Return cntSetted
    End Function
    ''' <summary>
    ''' Decides whether a V32 entry is converted at all. It returns False only when WhatIsMySendMode
    ''' reports NotRegistered, and True for every other send mode.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV32.Device.Address.CAbbr) _
        As Boolean
        Dim bRet As Boolean = True
        Select Case source.WhatIsMySendMode()
            Case DataObjectV32.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV32.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV32.Device.Common.CEnumDefine.SendModeType.NotRegistered
                bRet = False
            Case Else
        End Select
        Return bRet
    End Function
    ''' <summary>
    ''' 変換
    ''' </summary>
    ''' <param name="source">変換元情報</param>
    ''' <returns>変換後情報</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV32.Device.Address.CAbbr, _
                                       ByRef dest As DataObjectV66.Device.Address.CAbbr) _
        As DataObjectV66.Device.Address.CAbbr
        ' Callers pass Nothing to get a new entry (CreateCollection) or an existing collection
        ' item to overwrite (MoveCollection). Because dest is ByRef, a newly created object is
        ' also written back to the caller's variable, and the same reference is returned.
        If dest Is Nothing Then
            dest = New DataObjectV66.Device.Address.CAbbr
        End If
        With dest
            'A 基本設定
            .AbbrNo = source.AbbrNo                                                                                                 '番号
            .Name = source.Name                                                                                                     '短縮名
            .SearchKey = source.SearchKey                                                                                           '検索
            .IsWellUse = source.IsWellUse                                                                                           '常用設定
            .EnableCommunicationSetting = source.EnableCommunicationSetting                                                         'コミュニケーション設定
            ' ReferLicence is always replaced by a new object rather than updated, so any
            ' usage-restriction data already on dest is dropped. Only the permitted level comes
            ' from the source; the mode is fixed to "Level" and the group number to "0".
            .ReferLicence = New DataObjectV66.Device.Address.Parameter.CReferLicence                                                '使用制限設定
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"
            'B 送信機能
            With .SendConfiguration
                ' The nested V66 objects from here on are written through, not replaced. Each must
                ' therefore already exist on dest, or the member access throws a
                ' NullReferenceException. Only the members listed are set.
                .SendGroup = source.SendConfiguration.SendGroup                                                                     'グループ項目   :
                With .NotificationMode                                                                                              '通知設定       :
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                End With
                With .EmailInfo                                                                                                     'メール入力情報 :
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                End With
                .TargetAddressType = source.SendConfiguration.TargetAddressType                                                     '対象アドレス
                With .AddressInfo
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode                                                       '送信方法
                    With .EmailMode                                                                                                 'メール送信情報     :
                        .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                    End With
                    With .FtpServerMode                                                                                             'FTPサーバ情報      :
                        .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                        .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                        .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                        .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                        .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                        .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                        .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                    End With
                    With .SmbMode                                                                                                   'SMBサーバ情報(Windows)
                        .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                        .User = source.SendConfiguration.AddressInfo.SmbMode.User
                        .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                    End With
                    With .BoxMode
                        .Name = source.SendConfiguration.AddressInfo.BoxMode.Name                                                   '        内蔵HDD(BOX)情報:格納ボックス名
                        .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID                                                 '                         ボックスID
                    End With
                    With .FaxMode                                                                                                   'ファックス送信情報
                        .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                    End With
                    With .IfaxMode                                                                                                  'i-FAX送信情報      :
                        .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                    End With
                    With .SipFaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                    End With
                    With .IPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host                                         '相手先ホスト
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo                                     'ポート番号
                    End With
                    With .WebDavMode                                                                                                'WebDAVサーバ情報:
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
                    ' The S/MIME settings are assigned member by member into dest's existing
                    ' SmimeSetting object, while SmimeData is assigned as a whole.
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With
            End With
            'C FAX基本設定
            With .FaxConfiguration
                ' The FAX configuration is mapped member by member. Settings not listed here keep
                ' whatever value the destination already holds, which matters when MoveCollection
                ' reuses an entry.
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model                                                'ネットワークFAXモード     :
                With .FaxCommonMode                                                                                                 '共通モード
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability                                            'FAX能力
                    With .CommLine                                                                                                  '通信回線
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                    End With
                    .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas                                                  '海外モード
                    .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF                                                      'ECM OFF
                    .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF                                            '2002.03.20 追加 'V.34モデム

                    With .InOutSide
                        .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable                '表裏指定が可能かどうか
                        .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                    End With

                    .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal                                      '原稿枚数
                    .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck                                                        'チェック
                End With
                With .FaxSendMode                                                                                                   'ファックス送信モード
                    .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend                                                  'クイック
                    .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend                                            'パスワード送信
                    .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend                                              'ポーリング
                    .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode                                                          'F-コード
                    .IdSend = source.FaxConfiguration.FaxSendMode.IdSend                                                            'ID送信(TSI)
                    With .Timer                                                                                                     'タイマ送信
                        .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                        With .TimeAccessValue
                            .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                            .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                        End With
                    End With
                    '2005.01.18 SUB・PWDの追加
                    .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                    .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                End With
                With .IfaxMode
                    With .Capability
                        ' The V32 i-FAX capability and resolution values go through
                        ' CCommon.ChengeBoolean to fill the V66 Is… members. The paper-width and
                        ' compression flags below are assigned directly.
                        .IsIfaxCapability = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
                        With .ResolutionCapability
                            .IsResol200_100 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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
            ' The edit flag is mapped last, through CCommon.GetEditFlag. In MoveCollection this
            ' replaces the Appended or Modified flag that made the destination entry a slot.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        End With
        ' Returns the same object that dest now refers to.
        Return dest
    End Function
End Class
End Namespace
