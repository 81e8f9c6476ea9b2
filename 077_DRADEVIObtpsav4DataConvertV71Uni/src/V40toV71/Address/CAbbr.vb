' Converts address book entries (CAbbr) from the V40 data objects into their V71 counterparts. It
' can build a fresh collection or overwrite entries already present in a V71 collection.
' CreateCollection and MoveCollection both screen each source entry with IsEnableSendMode, so
' entries whose next send mode is NotRegistered are never carried over, and both hand the
' field-by-field copy to ConvertItem. CreateCollection lets ConvertItem allocate a new V71 entry
' for each source entry, while MoveCollection passes existing destination entries for ConvertItem
' to fill in place. ConvertItem also maps the edit flag, so every copy replaces the destination's
' flag with one derived from the source.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Namespace V40toV71.Address
Public Class CAbbr
    ''' <summary>
    ''' 全データのコレクション作成
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV40.Device.Address.CAbbrCollection) As DataObjectV71.Device.Address.CAbbrCollection
        ' Builds a new collection rather than filling an existing one, so the caller gets only the
        ' converted entries. An empty source yields an empty collection, and source order is kept
        ' among the entries that pass the send-mode check.
        Dim destList As New DataObjectV71.Device.Address.CAbbrCollection
        ' Iterating requires sourceList to be non-Nothing; the caller in CConvertDevice checks for
        ' that before calling.
        For Each abbr As DataObjectV40.Device.Address.CAbbr In sourceList
            '次期送信モードが取得できない場合または取得できる次期送信モードが不明の場合
            If IsEnableSendMode(abbr) Then
                '項目の移動
                destList.Add(ConvertItem(abbr, Nothing))
            End If
        Next
        Return destList
    End Function
    ''' <summary>
    ''' フラグで移動.すでにdestにデータが存在する事（一致するフラグの移動を行う）
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV40.Device.Address.CAbbrCollection, ByRef destList As DataObjectV71.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        ' Holds, in ascending order, the destination indices of entries flagged Appended or
        ' Modified at or after intStartIndex; these are the only slots source data may be written
        ' into.
        Dim AddEditFlagIndex() As Integer = Nothing
        Dim EditCount As Integer = 0
        Dim moveCount As Integer = 0
        With destList
            ' When intStartIndex lies past the last entry, or the destination is empty, nothing is
            ' touched and 0 is returned.
            If (intStartIndex <= .Count - 1) Then
                For i As Integer = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The array grows by one element per matching entry, so after the loop
                            ' EditCount equals its length.
                            ReDim Preserve AddEditFlagIndex(EditCount)
                            AddEditFlagIndex(EditCount) = i
                            EditCount += 1
                    End Select
                Next

                ' Pairing is purely positional: the n-th qualifying source entry overwrites the
                ' n-th collected slot, and AbbrNo or any other key is never compared. Example: a
                ' destination of 5 entries with intStartIndex 2, where entries 2 and 4 are flagged
                ' Modified, gives slots {2, 4}. If three source entries are Appended, Modified or
                ' OnError with a usable send mode, the first two are written into entries 2 and 4,
                ' the third ends the loop, and 2 is returned.
                If EditCount > 0 Then
                    'AddとEditのものがある場合データ移動する
                    For Each abbr As DataObjectV40.Device.Address.CAbbr In sourceList
                        ' On the source side OnError also qualifies, whereas on the destination
                        ' side only Appended and Modified mark a slot. Source entries with any
                        ' other flag are skipped without using a slot.
                        Select Case abbr.EditFlag
                            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified, _
                            DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
                                '次期送信モードが取得できない場合または取得できる次期送信モードが不明の場合
                                If IsEnableSendMode(abbr) Then
                                    ' The bound is checked only after the send-mode test, so the
                                    ' loop ends when a further qualifying source entry finds no
                                    ' slot left; any remaining source entries are not moved.
                                    If moveCount >= EditCount Then Exit For
                                    '項目の移動
                                    ConvertItem(abbr, .Item(AddEditFlagIndex(moveCount)))
                                    ' ConvertItem writes into the existing destination object and
                                    ' sets its EditFlag from the source entry. The list itself is
                                    ' never reassigned even though it is passed ByRef.
                                    moveCount += 1
                                End If
                        End Select
                    Next
                End If
            End If
        End With
        ' The result is the number of destination entries overwritten, which never exceeds the
        ' number of flagged slots.
        Return moveCount
    End Function
    ''' <summary>
    ''' アドレス帳の次期送信モードを判定
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV40.Device.Address.CAbbr) As Boolean
        ' Returns False only when the V40 entry's WhatIsMySendMode is NotRegistered and True for
        ' every other value, so both collection methods skip unregistered entries.
        Select Case source.WhatIsMySendMode
            Case DataObjectV40.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
            DataObjectV40.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
            DataObjectV40.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case Else
                Return True
        End Select
    End Function

    ''' <summary>
    ''' 項目の移動
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.Address.CAbbr, _
                                       ByRef dest As DataObjectV71.Device.Address.CAbbr) As DataObjectV71.Device.Address.CAbbr
        ' With Nothing, this method allocates the V71 entry and hands it back both through ByRef
        ' and as the return value. A supplied dest is modified in place, and any of its properties
        ' not assigned below keep the values it already had.
        If dest Is Nothing Then dest = New DataObjectV71.Device.Address.CAbbr
        With dest
            'アドレス帳インデックス番号
            .AbbrNo = source.AbbrNo
            '名称
            .Name = source.Name
            '検索キー
            .SearchKey = source.SearchKey
            '使用されているか？
            .IsWellUse = source.IsWellUse
            '通信設定を行うか否か
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            '利用者認証共通設定
            .ReferLicence = New DataObjectV71.Device.Address.Parameter.CReferLicence
            ' The permission block is rebuilt as a new object on every call, discarding any
            ' previous one on dest. Only ReferPossibleLevel comes from the source; the usage mode
            ' and group number are fixed literals.
            .ReferLicence.UseReferLicence = "Level"
            '参照可能レベル
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            '参照可能グループID
            .ReferLicence.ReferGroupNo = "0"

            ' Unlike ReferLicence, SendConfiguration and the nested objects below it are written
            ' into but never created here. They must therefore already be present on dest, and the
            ' matching source objects must be non-Nothing.
            With .SendConfiguration
                '送信グループ
                .SendGroup = source.SendConfiguration.SendGroup
                '通知モード情報-通知有無
                With .NotificationMode
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                    '通知モード情報-通知モード
                    .EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                End With
                'Email情報
                With .EmailInfo
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                End With
                '送信先アドレスタイプ
                .TargetAddressType = source.SendConfiguration.TargetAddressType
                'ポータビリティ共通情報
                With .AddressInfo
                    '送信サーバモード
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode
                    'E-mailモード- 宛先
                    .EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                    'FTPモード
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

                    'SMBモード
                    With .SmbMode
                        .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                        .User = source.SendConfiguration.AddressInfo.SmbMode.User
                        .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                    End With

                    'Boxモード
                    With .BoxMode
                        .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                        .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                    End With

                    'Faxモード
                    .FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber

                    'ifaxモード
                    .IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo

                    'sip fax
                    .SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

                    'IPアドレスFaxモード
                    With .IPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With

                    'WebDAVモード
                    With .WebDavMode
                        .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                        .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                    End With

                    '短縮番号
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    '短縮グループ
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                    's/mimeモード追加
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    ' The S/MIME setting fields and the separate SmimeData value are carried over
                    ' as they stand.
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With
            End With

            'FAXモード機能情報
            With .FaxConfiguration
                'Networkファクス機能
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                '設定内容
                With .FaxCommonMode
                    'ファクス機能有無
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                    '通信回線選択
                    .CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                    .CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line

                    '海外通信モード
                    .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                    'ECM-OFFモード
                    .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                    'V34-OFFモード
                    .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                    '片面/両面読み込み設定
                    With .InOutSide
                        .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                        .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                    End With
                    '原稿枚数計算モード
                    .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                    '宛先確認
                    .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

                End With
                '送信設定
                With .FaxSendMode
                    '簡易送信モード
                    .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                    'パスワード送信
                    .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                    'ポーリング送信
                    .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                    '子局選択
                    .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                    '識別コード情報
                    .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                    'タイマー送信
                    With .Timer
                        .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                        '通信開始時刻
                        With .TimeAccessValue
                            .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                            .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                        End With
                    End With

                    '親展パスワード情報
                    .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                    .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                End With
                'ifaxモード
                With .IfaxMode
                    '機能情報
                    With .Capability
                        'ファクス機能有無
                        .IsIfaxCapability = UnityToUnity.V40toV71.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
                        '解像度機能情報
                        With .ResolutionCapability
                            ' The V40 i-fax capability and resolution values pass through
                            ' CCommon.ChengeBoolean before assignment, whereas the paper-width and
                            ' compression flags below are assigned directly.
                            .IsResol200_100 = UnityToUnity.V40toV71.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = UnityToUnity.V40toV71.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = UnityToUnity.V40toV71.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = UnityToUnity.V40toV71.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = UnityToUnity.V40toV71.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)

                        End With
                        '用紙情報
                        With .PaperCapability
                            .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                            .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                            .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                        End With
                        '圧縮方式情報
                        With .Compression
                            .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                            .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                            .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                            .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                        End With
                    End With
                End With

            End With

            ' The edit flag is not copied directly but mapped through CCommon.GetEditFlag from the
            ' V40 enumeration to the V71 one. In MoveCollection this overwrites the Appended or
            ' Modified flag that caused the slot to be chosen.
            .EditFlag = UnityToUnity.V40toV71.Common.CCommon.GetEditFlag(source.EditFlag)

        End With
        ' Returns the same object that dest now refers to.
        Return dest
    End Function

End Class
End Namespace
