' Converts address-book entries from the V322 data model to the V613 model, either into a new list
' or into entries already present in a V613 list. CreateCollection and MoveCollection both drop
' any source entry that IsEnableSendMode rejects, and both call ConvertItem to copy one entry
' field by field. CreateCollection passes Nothing so that each entry gets a new object.
' MoveCollection instead finds destination entries flagged Update or Appended from a start index
' onward and overwrites them in order with qualifying sources. ConvertItem also maps the edit
' flag, so converted entries carry the source's edit state.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V322toV613.Common

Namespace V322toV613.Address

    Public Class CAbbr

        ''' <summary>
        ''' 機器アドレス単位リストを作成する
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV322.Device.Address.CAbbrCollection) As DataObjectV613.Device.Address.CAbbrCollection

            ' The result is always a new list, so the caller's data is never changed. Kept entries
            ' are added in source order, and skipped entries leave no gap. A null sourceList makes
            ' the For Each throw a NullReferenceException, and an empty one returns an empty list.
            Dim repList As New DataObjectV613.Device.Address.CAbbrCollection()

            For Each source As DataObjectV322.Device.Address.CAbbr In sourceList

                '旧フレームワークより読み込む、不要データは再保存しない
                If Not CAbbr.IsEnableSendMode(source) Then
                    '処理を行わない
                Else
                    ' Passing Nothing as the destination makes ConvertItem create a new V613
                    ' object for every kept entry.
                    repList.Add(CAbbr.ConvertItem(source, Nothing))

                End If
            Next

            Return repList

        End Function

        ''' <summary>
        ''' キャビネットからMFPへの変換処理
        ''' </summary>
        ''' <param name="sourceList">[I ]キャビネット保持データリスト</param>
        ''' <param name="destList">[I/O]デバイス保持データリスト</param>
        ''' <param name="intStartIndex">[I ]処理を開始する位置</param>
        ''' <returns>処理件数</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV322.Device.Address.CAbbrCollection, _
                                                        ByRef destList As DataObjectV613.Device.Address.CAbbrCollection, _
                                                        ByVal intStartIndex As Integer) As Integer

            ' intProcessCount is both the number of matched destination slots and the next free
            ' position in intMatchIndex. intProcessCnt is the number of sources actually copied,
            ' and it becomes the return value.
            Dim intProcessCount As Integer = 0
            Dim intProcessCnt As Integer = 0
            ' The array stays Nothing until the first match. It is only read when intProcessCount
            ' is above zero, so it is never indexed while still Nothing.
            Dim intMatchIndex() As Integer = Nothing

            ' destList is passed ByRef, but this method never reassigns it. Only the fields of its
            ' existing items are changed.
            With destList

                ' Example: with 4 entries, a start of 2 scans indexes 2 and 3, and a start of 3
                ' scans index 3 only.
                If (intStartIndex <= .Count - 1) Then

                    For ii As Integer = intStartIndex To .Count - 1

                        '更新対象を検索
                        Select Case CType(.Item(ii).EditFlag, EEditFlag)

                            ' Only entries flagged Update or Appended become targets. Entries with
                            ' any other flag are neither counted nor touched.
                            Case EEditFlag.Update, EEditFlag.Appended

                                ' ReDim Preserve with upper bound n gives n + 1 slots and keeps
                                ' the earlier indexes. After the increment below, the array length
                                ' therefore equals intProcessCount.
                                ReDim Preserve intMatchIndex(intProcessCount)

                                intMatchIndex(intProcessCount) = ii
                                intProcessCount += 1

                        End Select

                    Next

                    '一致すべきデータが残ってる場合は変更確認開始
                    If (intProcessCount > 0) Then

                        ' Sources are paired with slots purely by order: the k-th qualifying
                        ' source overwrites the k-th matched entry. Example: with 5 entries, start
                        ' 1, and flags Update, None, Appended, Update at indexes 1 to 4, the match
                        ' array is {1, 3, 4}. Four qualifying sources then fill indexes 1, 3 and
                        ' 4, and the fourth source hits Exit For.
                        For Each source As DataObjectV322.Device.Address.CAbbr In sourceList

                            '旧フレームワークより読み込む、不要データは再保存しない
                            Select Case source.EditFlag
                                ' Sources with any other edit flag are skipped without using up a
                                ' destination slot. Sources rejected by IsEnableSendMode are
                                ' skipped the same way.
                                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                                    '不要データを除外、保存可能状態ならば処理を行う
                                    If IsEnableSendMode(source) Then
                                        ' Checking the count before copying keeps intMatchIndex
                                        ' within bounds. Qualifying sources beyond the number of
                                        ' matched slots are simply not copied.
                                        If intProcessCnt >= intProcessCount Then Exit For
                                        ' The destination here is never Nothing, so ConvertItem
                                        ' fills the existing entry in place. That includes
                                        ' replacing its edit flag with the one mapped from the
                                        ' source.
                                        ConvertItem(source, .Item(intMatchIndex(intProcessCnt)))
                                        intProcessCnt += 1
                                    End If

                                Case Else
                                    '処理を行わない
                            End Select
                        Next

                    End If

                End If

            End With

            ' The result is never larger than intProcessCount. It is 0 when the start index lies
            ' past the end, when destList is empty, or when no entry is flagged Update or
            ' Appended.
            Return intProcessCnt

        End Function

        ''' <summary>
        ''' 送信方法が不要データでない場合にTrue
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV322.Device.Address.CAbbr) As Boolean

            ' An entry is rejected only when WhatIsMySendMode reports NotRegistered. Every other
            ' send mode counts as worth converting.
            Select Case source.WhatIsMySendMode()

                Case DataObjectV322.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV322.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV322.Device.Common.CEnumDefine.SendModeType.NotRegistered

                    Return False

                Case Else

                    Return True

            End Select
        End Function

        ''' <summary>
        ''' アドレス単位からの情報をコピーする
        ''' </summary>
        ''' <param name="source">[I ]変換元オブジェクト</param>
        ''' <param name="dest">[I/O]変換先オブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.Address.CAbbr, ByRef dest As DataObjectV613.Device.Address.CAbbr) As DataObjectV613.Device.Address.CAbbr

            'Destが無い場合データを作成
            If (dest Is Nothing) Then
                ' Because dest is ByRef, the caller's variable also receives this new object. The
                ' same reference is returned at the end.
                dest = New DataObjectV613.Device.Address.CAbbr
            End If

            ' Apart from ReferLicence, nested objects such as SendConfiguration and
            ' FaxConfiguration are read from dest and written into rather than replaced. A null
            ' nested object would therefore raise a NullReferenceException.
            With dest

                '連番
                .AbbrNo = source.AbbrNo

                '名前
                .Name = source.Name

                '検索キー
                .SearchKey = source.SearchKey

                .IsWellUse = source.IsWellUse

                .EnableCommunicationSetting = source.EnableCommunicationSetting

                '参照機能使用
                .ReferLicence = New CReferLicence()
                ' A new CReferLicence replaces any existing one. UseReferLicence is always "Level"
                ' and ReferGroupNo is always "0", and only ReferPossibleLevel comes from the
                ' source. For example, a source level of 3 yields Level, 3 and group "0".
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                With .SendConfiguration

                    ' The send group and notification settings are copied as-is, with no
                    ' conversion between the two models.
                    .SendGroup = source.SendConfiguration.SendGroup

                    'Noticeモード
                    With .NotificationMode
                        ' Only IsNotification and the e-mail recipient are copied for
                        ' notification. No other notification fields are set here.
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        .EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With

                    'Eメール詳細設定
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    '送信先タイプ
                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    ' Every destination-type block below (FTP, SMB, box, fax, IFAX, SIP fax, IP
                    ' fax, WebDAV) is copied whatever SendMode holds. Settings for unused send
                    ' types therefore carry over unchanged.
                    With .AddressInfo

                        '送信モード
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        'Eメールアドレス
                        .EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo

                        With .FtpServerMode

                            'ユーザ
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User

                            'パスワード
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password

                            'フォルダパス
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder

                            'アドレス情報
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address

                            'ポート番号
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo

                            'プロキシ
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy

                            '匿名ログイン
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous

                            'PASVモード
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive

                        End With

                        With .SmbMode

                            'ホスト名
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host

                            'ユーザ名
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User

                            'パスワード
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password

                            'フォルダパス
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder

                        End With

                        With .BoxMode

                            'Box Name
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name

                            'Box ID
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID

                        End With

                        '送信先
                        .FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber

                        '送信先
                        .IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo

                        '送信先情報の電話番号
                        .SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

                        With .IPAddressFaxMode

                            ' ホスト名
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host

                            ' 送信先ポート番号
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo

                        End With

                        With .WebDavMode

                            'アドレス情報
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address

                            'フォルダパス
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder

                            'プロキシ
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy

                            'SSL
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl

                            'パスワード
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password

                            'ポート番号
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo

                            'ユーザ
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User

                        End With

                        ' This AbbrNo belongs to AddressInfo and is copied separately from the
                        ' top-level AbbrNo set earlier.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo

                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        '登録された暗号化用ユーザ情報
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        ' The S/MIME address number and type are copied before the certificate
                        ' fields.
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        ' CertSize is taken from the source alongside CertData rather than
                        ' computed from it. The pair reaches the destination exactly as the source
                        ' holds it.
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        'S/MIME設定
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With

                End With

                'ファクス設定
                With .FaxConfiguration

                    'インターネットFAXモード
                    With .NetworkFaxMode

                        'モデル格納
                        .Model = source.FaxConfiguration.NetworkFaxMode.Model
                    End With

                    'ファクス共通設定
                    With .FaxCommonMode

                        'FAX送信時の条件
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        'ファクス転送条件
                        .CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo '自動設定
                        ' The automatic-setting flag and the line selection are copied as two
                        ' independent values.
                        .CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line 'ファクス通信回線

                        '海外送信
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas

                        'ECM OFF
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF

                        'V.34 モデム
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        '原稿設定
                        .InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                        .InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side

                        '原稿枚数
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal

                        'チェック
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

                    End With

                    'ファクス送信設定
                    With .FaxSendMode
                        'クイック送信
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        'パスワード送信
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        'ポーリング送信
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        'Fコード
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        'ID送信
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                        'タイマー
                        .Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                        ' Hour and minute are copied field by field into the existing
                        ' TimeAccessValue object instead of replacing it.
                        .Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                        .Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                        'SUB
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        'PWD
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With

                    'インターネットFAX
                    With .IfaxMode

                        'キャパビリティー
                        With .Capability

                            'FAX機能情報
                            .IsIfaxCapability = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)

                            '解像度
                            With .ResolutionCapability

                                'FAX機能毎の解像度
                                .IsResol200_100 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                ' Each resolution flag, like the capability flag above, is passed
                                ' through CCommon.ChengeBoolean to fill the Is-prefixed Boolean
                                ' properties of the V613 model.
                                .IsResol200_200 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)

                            End With '.ResolutionCapability

                            'ペーパーサイズ
                            With .PaperCapability

                                'FAX機能毎のペーパーサイズ
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                ' Unlike the resolution flags, the paper-width flags are already
                                ' Booleans on both sides and are copied directly.
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3

                            End With '.PaperCapability

                            '画像圧縮形式
                            With .Compression

                                ' The compression flags are also copied directly. Each of the four
                                ' formats keeps its own flag.
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig

                            End With '.Compression

                        End With '.Capability

                    End With 'IFAX

                End With 'FAX

                '編集ステータス
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            End With

            ' The returned object is the same one held in dest. Its edit flag was set just above
            ' through CCommon.GetEditFlag from the V322 flag.
            Return dest

        End Function

    End Class

End Namespace
