' Converts short-dial address entries from the v3.2 data objects into v6.13 ones, either by
' building a new collection or by overwriting chosen rows of an existing one. CreateCollection and
' MoveCollection both filter source entries through IsEnableSendMode. Each entry they keep goes to
' ConvertItem, which copies the record field by field. CreateCollection lets ConvertItem allocate
' a fresh record, while MoveCollection passes an existing destination row so that ConvertItem
' writes into it. ConvertItem is public, so other code can call it directly, with or without a
' destination record.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V32toV613.Common

Namespace V32toV613.Address


    ''' <summary>
    ''' 短縮情報に関するクラス
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' Builds a new v6.13 collection in the same order as sourceList, skipping entries whose
        ''' send mode IsEnableSendMode rejects. Unlike MoveCollection, it applies no EditFlag
        ''' filter, so it converts every entry with a usable send mode. Example: if the second of
        ''' four source entries has SendMode None, the result holds three entries: the first, third
        ''' and fourth. An empty sourceList yields an empty collection, not Nothing.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV32.Device.Address.CAbbrCollection) As v4.DataObjectV613.Device.Address.CAbbrCollection
            Dim _Source As v3.DataObjectV32.Device.Address.CAbbr
            Dim _CAbbrCollection As New v4.DataObjectV613.Device.Address.CAbbrCollection

            ' 各要素をコピー
            For Each _Source In sourceList
                ' 送信タイプ不整合データは移送対象外
                If IsEnableSendMode(_Source) = False Then
                    Continue For
                End If
                ' Passing Nothing makes ConvertItem allocate the record, and the returned object
                ' is what gets added.
                _CAbbrCollection.Add(ConvertItem(_Source, Nothing))
            Next

            Return _CAbbrCollection
        End Function

        ''' <summary>
        ''' Overwrites existing destination rows instead of adding new ones. Rows from intStartIndex
        ''' onward whose edit flag is Add or Update are collected in order, and each qualifying
        ''' source entry is written into the next collected row. Rows are collected only when
        ''' intStartIndex is less than Count: with 5 rows, a start index of 0 to 4 qualifies,
        ''' while 5 or more returns 0. The return value is how many rows were written.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV32.Device.Address.CAbbrCollection, ByRef destList As v4.DataObjectV613.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim _Source As v3.DataObjectV32.Device.Address.CAbbr
            ' Holds destination row indexes. It stays Nothing when no row qualifies, which is why
            ' the copy step is guarded by _Edit > 0.
            Dim _arrEditFlag() As Integer = Nothing
            Dim _Edit As Integer = 0
            ' Counts the rows written, and also serves as the index of the next unused slot in
            ' _arrEditFlag.
            Dim _ReturnValue As Integer = 0
            Dim _i As Integer

            ' 転送先　Add・UPDATE レコードの行番号取り出し
            With destList
                ' 空欄挿入は、先頭1行は現在サポートしていない
                ' 設定値更新も、先頭の数行分は入っていないので
                ' 見合う行が存在するか
                If intStartIndex < (.Count) Then

                    ' 存在する場合、Add・UPDATE レコードの行番号を配列に入れる
                    For _i = intStartIndex To .Count - 1
                        ' Add・UPDATEレコードの行番号を保持
                        Select Case .Item(_i).EditFlag
                            Case v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Add, _
                                v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Update

                                ' The array grows by one element per qualifying row. After the
                                ' loop, _Edit equals its length and the indexes are in ascending
                                ' row order.
                                ReDim Preserve _arrEditFlag(_Edit)
                                _arrEditFlag(_Edit) = _i
                                _Edit += 1
                        End Select
                    Next

                    ' Add・UPDATEレコードがあった場合データを移送
                    If _Edit > 0 Then
                        ' Qualifying source entries beyond the _Edit collected rows are not
                        ' moved.
                        For Each _Source In sourceList
                            ' Only source entries flagged Appended, Modified or Registered are
                            ' candidates. Entries with any other flag are passed over without
                            ' using a slot.
                            Select Case _Source.EditFlag
                                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                    v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered

                                    ' 送信タイプ不整合データは移送対象外
                                    If IsEnableSendMode(_Source) = False Then
                                        ' The send-mode check comes before the capacity check, so
                                        ' a rejected entry never takes a row.
                                        Continue For
                                    End If
                                    ' The loop stops once every collected row has been filled.
                                    ' Example: rows 2, 4 and 5 are collected, and the valid
                                    ' candidates in source order are A, C, D and E. A goes to row
                                    ' 2, C to row 4 and D to row 5; E is not moved, and 3 is
                                    ' returned.
                                    If _ReturnValue >= _Edit Then Exit For
                                    ' ConvertItem writes into the existing row object, including
                                    ' its EditFlag. The row's Add or Update flag is therefore
                                    ' replaced by the converted source flag.
                                    ConvertItem(_Source, .Item(_arrEditFlag(_ReturnValue)))
                                    _ReturnValue += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' 使用インデックス行数を返す
            Return _ReturnValue
        End Function

        ''' <summary>
        ''' 送信タイプの不整合データかを判断
        ''' 不整合データは次の2パターン
        ''' 　送信先タイプが無: SendMode.None
        '''　ASW1W-IIチャート確定画面からの移送で発生する不整合データ（Ifax/メール宛先(また）Ifax宛先(また）メール宛先）
        ''' </summary>
        ''' <param name="source">短縮対象レコード情報</param>
        ''' <returns>
        '''    True 有効な送信タイプのレコード
        '''    False 送信タイプ不整合データ
        ''' </returns>
        Private Shared Function IsEnableSendMode(ByVal source As v3.DataObjectV32.Device.Address.CAbbr) As Boolean
            Dim _SendMod As v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType

            ' WhatIsMySendMode supplies the mode that decides whether the entry is moved at all.
            _SendMod = source.WhatIsMySendMode

            ' None and NotRegistered are the rejected modes, and every other value counts as
            ' valid.
            Select Case _SendMod
                Case v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.None
                    Return False

                Case v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                    v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.NotRegistered

                    Return False

                Case Else
                    Return True

            End Select

        End Function

        ''' <summary>
        ''' 短縮情報の移送
        ''' </summary>
        ''' <param name="source">短縮対象レコード情報</param>
        ''' <param name="dest">移送先レコード情報 未設定の場合はNothing</param>
        ''' <returns>移送先レコード情報</returns>
        ''' <remarks>
        ''' 2009/06/10 [2.0] フォルダON-OFFオプション対応
        '''                  ・項目移送を追加
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV32.Device.Address.CAbbr, _
                                           ByRef dest As v4.DataObjectV613.Device.Address.CAbbr) As v4.DataObjectV613.Device.Address.CAbbr

            Dim _CAbbrData As v4.DataObjectV613.Device.Address.CAbbr
            Dim _CSendConfiguration As CSendConfiguration
            Dim _CFaxConfiguration As CFaxConfiguration

            ' 移送先レコードが未設定の場合はメモリ確保
            If dest Is Nothing Then
                ' Because dest is ByRef, the caller's variable also receives this new record.
                ' CreateCollection passes a literal Nothing, so it relies on the return value
                ' instead.
                dest = New v4.DataObjectV613.Device.Address.CAbbr
            End If

            ' 移送先レコード
            _CAbbrData = dest

            ' All writes go into dest itself, so fields not assigned below keep whatever values
            ' the destination record already had. This matters when MoveCollection reuses an
            ' existing row.
            With _CAbbrData
                ' 番号
                .AbbrNo = source.AbbrNo

                ' 名称
                .Name = source.Name

                ' 検索キー
                .SearchKey = source.SearchKey

                ' よく使う宛先に登録
                .IsWellUse = source.IsWellUse

                ' 通信設定を参照できるか
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ライセンス参照関連
                .ReferLicence = New CReferLicence
                '　端末側の短縮宛先登録条件がライセンス参照対象外は返ることはない
                .ReferLicence.UseReferLicence = "Level"
                ' The referral object is replaced, not updated, so any referral values already on
                ' the destination are discarded. Only the possible level comes from the source;
                ' the mode and group number are fixed values.
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                '　Level設定の短縮宛先登録条件の場合、ライセンス長動は0のみとなる
                .ReferLicence.ReferGroupNo = "0"

                ' 送信設定
                _CSendConfiguration = .SendConfiguration
                ' SendConfiguration is taken from the destination rather than created. The
                ' destination must therefore already hold this object and its nested mode objects,
                ' or the first assignment raises NullReferenceException.
                With _CSendConfiguration

                    ' 送信グループ
                    .SendGroup = source.SendConfiguration.SendGroup

                    ' 通知方法
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        .EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With

                    ' メール件名/メッセージ
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    ' 送信先設定
                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    ' 送信先情報
                    With .AddressInfo
                        ' 統一形式で正常に引き継がれていればここを通る事は無い上に、
                        ' 不正値であったとしても短縮宛先のPSAでサポートしている物を作るので動的に対応しない
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        ' Email情報
                        .EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo

                        ' Ftpサーバー情報
                        With .FtpServerMode
                            ' These credentials, like the SMB and WebDav ones below, are copied
                            ' exactly as stored in the source, with no conversion.
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                        End With

                        ' ネットワークフォルダ情報
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        ' BOX情報
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        ' ファクス情報
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        ' インターネットファクス情報
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        ' SIPプロトコルファクス情報(FaxModel ControlのIPFaxServerの設定があった場合のみ)
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With
                        ' IPアドレスファクス情報
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        ' WebDav情報
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        ' 短縮番号
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        ' グループ短縮番号
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        'S/MIME宛先情報
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        ' Certificate size and data are copied as separate fields; neither is
                        ' recomputed from the other here.
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With
                End With

                ' ファクス通信設定
                _CFaxConfiguration = .FaxConfiguration
                ' As with the send settings, FaxConfiguration and its nested objects are reused
                ' from the destination and must already exist.
                With _CFaxConfiguration

                    ' ネットワークファクス
                    With .NetworkFaxMode
                        .Model = source.FaxConfiguration.NetworkFaxMode.Model
                    End With

                    ' ファクス共通
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability 'KDCM001111対応

                        ' 回線選択 
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        ' 免許による切り替えの可能性あり
                        ' 両面・片面
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        ' 原稿枚数
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal

                        ' 応答確認
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

                    End With

                    'ファクス送信
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        ' タイマー送信
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            With .TimeAccessValue
                                ' Hour and minute are copied without range checks.
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With

                        'Ver3.0新規追加項目
                        '送信SUB情報
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        '送信PWD情報
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD

                    End With

                    ' インターネットファクス
                    With .IfaxMode
                        With .Capability
                            ' The Ifax capability and resolution values pass through
                            ' CCommon.ChengeBoolean before being stored in the Is-prefixed flags.
                            ' The paper width and compression flags below are assigned directly.
                            .IsIfaxCapability = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability) ' Ver3.0追加項目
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

                '変更フラグのコンバート
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            End With

            ' The EditFlag was mapped above by CCommon.GetEditFlag, so the returned record, which
            ' is the same object the caller's ByRef variable now refers to, carries the v6.13
            ' equivalent of the source flag.
            Return dest

        End Function

    End Class

End Namespace
