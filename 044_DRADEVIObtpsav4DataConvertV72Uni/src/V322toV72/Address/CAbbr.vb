' Converts address-book destination entries from the Ver.3.x data objects into the unity-schema
' objects, either by building a new collection or by overwriting entries of an existing one.
' CreateCollection and MoveCollection both filter source entries through IsEnableSendMode and hand
' each remaining entry to ConvertItem, which copies the entry's fields into a destination object.
' CreateCollection lets ConvertItem create a new object for each entry, while MoveCollection
' passes existing destination elements so they are filled in place. No state is kept between
' calls, and all members are Shared.
Option Strict On
Option Explicit On

Imports SCM = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address
Imports SCCM = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Imports CCM = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common
Imports NCM = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address

Namespace V322toV72.Address

    '-------------------------------------------------------------------------
    ''' <summary>
    ''' 物理デバイスの宛先情報を変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2011.09.28 v1に追加メンバー-CachedDR_v1.1レイアウト修正項目
    ''' (7) 宛先の編集制限機能追加に伴う開発（NTS20071112997)
    ''' </history>
    '----------------------------------------------------------------------------
    Public Class CAbbr

        ''' ----------------------------------------------------------------------------------
        ''' <summary>
        ''' [物理デバイス取得用]
        ''' 変換前(Ver.3.x)の宛先情報をユニティスキーマの宛先情報のCollectionに変換する
        ''' </summary>
        ''' <param name="sourceList">変換対象の宛先情報(Ver.3.x)Collection</param>
        ''' <returns>ユニティスキーマ宛先情報Collection</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2011.09.28 v1に追加メンバー-CachedDR_v1.1レイアウト修正項目
        ''' (7) 宛先の編集制限機能追加に伴う開発（NTS20071112997)
        ''' </history>
        '----------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As SCM.CAbbrCollection) As NCM.CAbbrCollection

            ''unityスキーマのCollectionを作成
            Dim tmpItem As SCM.CAbbr
            ' A new collection is created on every call, so the result shares no collection
            ' instance with any earlier result.
            Dim dCollection As NCM.CAbbrCollection = New NCM.CAbbrCollection
            ' sourceList must not be Nothing, because For Each over Nothing throws; DataDatatoV72
            ' checks this before calling. An empty list gives an empty result, and entries
            ' rejected by IsEnableSendMode are skipped, so the result keeps source order but can
            ' be shorter than the source.
            For Each tmpItem In sourceList

                'sourceItemの送信モードがVer4に対応していれば、
                'collectionに格納する。
                If IsEnableSendMode(tmpItem) Then
                    'unityスキーマの宛先情報を生成し、Collectionに追加する
                    dCollection.Add(ConvertItem(tmpItem, Nothing))
                End If
            Next

            '変換後のCollectionを返す(物理デバイス取得時)
            Return dCollection

        End Function


        ''' ----------------------------------------------------------------------------------
        ''' <summary>
        ''' [物理デバイス設定用]
        ''' 宛先情報のCollectionから最下位Indexを返し、
        ''' SourceListの最下位IndexからDestListの最下位Indexまでのデータを置き換える
        ''' </summary>
        ''' <param name="sourceList">変換対象の宛先情報(Ver.3.x)Collection</param>
        ''' <param name="destList">変換後の宛先情報(unityスキーマ)コレクション</param>
        ''' <returns>宛先情報Collection個数</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2011.09.28 v1に追加メンバー-CachedDR_v1.1レイアウト修正項目
        ''' (7) 宛先の編集制限機能追加に伴う開発（NTS20071112997)
        ''' </history>
        '----------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As SCM.CAbbrCollection, _
                                              ByRef destList As NCM.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            '更新対象のindexを格納する変数
            Dim all() As Integer = Nothing
            'Allのindex用
            Dim indexInAll As Integer = 0

            'destListのCollectionのカウンタ
            Dim dCount As Integer = 0

            'ループカウント用
            Dim index As Integer

            ' Works in two passes: first it records the positions of destination slots that may be
            ' overwritten, then it pairs the qualifying source entries with those slots in order.
            ' The nth qualifying source entry goes into the nth recorded slot, and the return
            ' value is the number of slots actually written, not the collection size. Example:
            ' destList has 5 items, intStartIndex is 1 and the flags at indexes 1 to 4 are
            ' Modified, other, added, added, so all becomes {1, 3, 4}; with two qualifying source
            ' entries A and B, A fills index 1, B fills index 3, index 4 is untouched and 2 is
            ' returned.
            With destList

                ' The comparison is strict: with intStartIndex equal to Count or higher,
                ' nothing is scanned or written and 0 is returned.
                If intStartIndex < .Count Then

                    ' Indexes below intStartIndex are never examined, so earlier destination
                    ' entries stay as they are whatever their flag.
                    For index = intStartIndex To .Count - 1

                        ' Each scanned element is dereferenced here, so destList must not hold
                        ' Nothing anywhere from intStartIndex to its end.
                        Dim editFlag As CCM.CEnumDefine.EEditFlag = .Item(index).EditFlag

                        ' Only added and Modified slots are recorded; a slot with any other flag
                        ' is left out and is never overwritten by the second pass.
                        Select Case editFlag
                            'addedとmodifySuspectは更新対象
                            Case CCM.CEnumDefine.EEditFlag.added, _
                                 CCM.CEnumDefine.EEditFlag.Modified

                                '更新対象のindexを書き込むバッファを拡張し、格納する
                                ReDim Preserve all(indexInAll)
                                ' ReDim Preserve grows the buffer by one element per match and
                                ' keeps the earlier entries, so all stays in ascending index order
                                ' and its length always equals indexInAll.
                                all(indexInAll) = index
                                indexInAll += 1
                        End Select
                    Next index

                    '更新対象が存在するときのみ処理を行う
                    If indexInAll > 0 Then

                        'unityスキーマのCollectionを作成
                        Dim tmpItem As SCM.CAbbr
                        ' Source entries are consumed in collection order, and that order alone
                        ' ties each one to a destination slot; reordering either collection
                        ' changes which entry lands where.
                        For Each tmpItem In sourceList

                            'データ取得はdestListのとき新規追加と上書き、
                            'deleteListのときはdestListが"新規追加"か"上書き"のときのみ行う
                            Select Case tmpItem.EditFlag
                                ' Eligibility here depends on the source entry's own flag,
                                ' independently of the destination flag checked earlier; a source
                                ' entry with any other flag is passed over without using up a
                                ' slot.
                                Case SCCM.CEnumDefine.EEditFlag.Appended, _
                                     SCCM.CEnumDefine.EEditFlag.modified, _
                                     SCCM.CEnumDefine.EEditFlag.Modified
                                    'sourceItemの送信モードがVer4に対応していれば、
                                    'collectionに格納する。
                                    If IsEnableSendMode(tmpItem) Then
                                        'Collectionの要素を上書きする
                                        If dCount >= indexInAll Then Exit For
                                        ' The existing destination element is passed, so
                                        ' ConvertItem fills it in place instead of creating a new
                                        ' one, and the element keeps its position in destList. The
                                        ' guard above stops the loop once every recorded slot has
                                        ' been used, so any further qualifying source entries are
                                        ' ignored.
                                        ConvertItem(tmpItem, .Item(all(dCount)))
                                        ' dCount is both the next slot to use and the value
                                        ' returned; if fewer source entries qualify than slots
                                        ' were recorded, the remaining slots keep their old
                                        ' contents.
                                        dCount += 1
                                    End If
                            End Select
                        Next

                    End If

                End If

            End With

            '処理が終了した時点でのdestListのカウントが返り値
            Return dCount

        End Function


        ''' ----------------------------------------------------------------------------------
        ''' <summary>
        ''' [物理デバイス設定用][物理デバイス取得用]
        ''' 送信モードがVer4に対応しているかを返すメソッド
        ''' </summary>
        ''' <param name="source">変換対象の宛先情報(Ver.3.x)</param>
        ''' <returns>送信モードがVer4に対応していればtrue、対応していなければFalse</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2011.09.28 v1に追加メンバー-CachedDR_v1.1レイアウト修正項目
        ''' (7) 宛先の編集制限機能追加に伴う開発（NTS20071112997)
        ''' </history>
        '----------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------
        Private Shared Function IsEnableSendMode(ByVal source As SCM.CAbbr) As Boolean

            'sourceの送信モードがVer4に対応していればtrueを返す
            Select Case source.WhatIsMySendMode()

                ' Only the NotRegistered send mode is rejected; CreateCollection and
                ' MoveCollection both rely on this to leave such entries out of their results.
                Case SCCM.CEnumDefine.SendModeType.NotRegistered, _
                     SCCM.CEnumDefine.SendModeType.NotRegistered, SCCM.CEnumDefine.SendModeType.NotRegistered
                    Return False

                ' Any send mode value not listed above counts as usable.
                Case Else
                    Return True

            End Select

        End Function


        ''' ----------------------------------------------------------------------------------
        ''' <summary>
        ''' [物理デバイス設定用][物理デバイス取得用]
        ''' 宛先情報(Ver.3.x)をユニティスキーマの宛先情報に変換する
        ''' </summary>
        ''' <param name="source">変換対象の宛先情報(Ver.3.x)</param>
        ''' <param name="dest">変換後の宛先情報(unityスキーマ)
        ''' 呼び出し元でコレクションを指定し、データがないときは新しく生成をする</param>
        ''' <returns>unityスキーマの宛先情報</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2011.09.28 v1に追加メンバー-CachedDR_v1.1レイアウト修正項目
        ''' (7) 宛先の編集制限機能追加に伴う開発（NTS20071112997)
        ''' </history>
        '----------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As SCM.CAbbr, ByRef dest As NCM.CAbbr) As NCM.CAbbr

            'destが指定されていなかったら生成する
            If dest Is Nothing Then
                ' When dest is Nothing a new object is created, and because dest is ByRef the
                ' caller's variable receives it too; CreateCollection uses the return value, while
                ' MoveCollection passes an existing element so nothing is created.
                dest = New NCM.CAbbr
            End If

            ' Values are assigned onto dest's nested objects without creating them, so dest must
            ' already hold SendConfiguration, FaxConfiguration and their sub-objects; only
            ' ReferLicence is replaced with a new object below. The source is read the same way,
            ' so every nested source object must be present, or a NullReferenceException is raised
            ' partway through and leaves dest partly updated.
            With dest
                '宛先1件
                .AbbrNo = source.AbbrNo                            '宛先登録No
                .Name = source.Name                                '宛先名称
                .SearchKey = source.SearchKey                      '頭出し文字
                .IsWellUse = source.IsWellUse                        '登録
                .EnableCommunicationSetting = source.EnableCommunicationSetting '使用可能回線

                '宛先参照
                .ReferLicence = New NCM.Parameter.CReferLicence
                ' A new ReferLicence replaces whatever dest held, so any reference settings on an
                ' existing element are discarded; only ReferPossibleLevel comes from the source,
                ' while UseReferLicence and ReferGroupNo are always set to the fixed strings
                ' shown.
                .ReferLicence.UseReferLicence = "Level"                                 '参照認証（デフォルト値）
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel   '参照認証
                .ReferLicence.ReferGroupNo = "0"                                       '参照認証

                '宛先行先情報 
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup  'グループ

                    'ネットワーク送信
                    With .NotificationMode
                        ' The completion-notification flag and its mail recipient are written into
                        ' dest's existing NotificationMode rather than into a new object.
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification  'E-Mail送信完了通知
                        .EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo  'E-Mail送信完了通知
                    End With

                    'E-mail題名/本文
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo        '題名
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo      '本文
                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType  'アドレス種別

                    'アドレス情報
                    With .AddressInfo

                        ' SendMode is copied as it is; the send-mode check happens in
                        ' IsEnableSendMode before the collection methods reach this method.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        .EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo   '宛先

                        'FTPサーバ
                        With .FtpServerMode
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User                      'ログインユーザ
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password              'ログインユーザパスワード
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder                  'フォルダパス
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address                'アドレス
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo                  'ポート番号
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy                'プロキシ
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous        '匿名（ログイン？）
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive            'パッシブモード
                        End With

                        'SMB
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User                           'ログインユーザ
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password                   'ログインパスワード
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder                       'フォルダーパス
                        End With

                        'BOX(ユーザー認証時)
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        'Fax
                        .FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber

                        'I-fax
                        .IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo

                        'SIP Fax
                        .SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

                        'Network Fax
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host      'IPアドレスorホスト名
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo  'ポート番号
                        End With

                        'WebDav
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With


                        ' These AbbrNo and GroupAbbrNo belong to the address info and are separate
                        ' from the entry-level AbbrNo copied at the top.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo             '短縮No
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo   'グループ短縮No

                        'CERT設定情報
                        With .SmimeSetting
                            .AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                            .AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                            .CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                            .CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        End With
                        ' SmimeData is assigned directly from the source property, unlike
                        ' SmimeSetting above, which is copied member by member.
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With

                End With

                '送信設定情報
                With .FaxConfiguration

                    'ネットワークファクスモード 
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model  '機器種類

                    '(ファクスネットワークサービス)共通モード
                    With .FaxCommonMode

                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        'ﾌｧｸｽ回線
                        With .CommLine
                            ' The fax line and the document-side settings are copied member by
                            ' member into dest's existing CommLine and InOutSide objects.
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With

                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas     '海外通信
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF         'ECM OFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF 'V34 Modem OFF

                        '原稿記録
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal     '原稿枚数
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck     '開封確認

                    End With

                    'ファクス送信 
                    With .FaxSendMode

                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend  'クイックメモリー送信
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend  'パスワード送信
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend   'ポーリング送信
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode  'F-CODE
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend  'IDセンド

                        '指定時刻送信
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            With .TimeAccessValue
                                ' Hour and Minute are copied into the existing TimeAccessValue as
                                ' they are, with no conversion.
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With

                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB  'サブアドレス送信
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD  'パスワード送信

                    End With

                    'I-fax Docuworksモード
                    With .IfaxMode

                        '(I-Fax)ネットワークファクスサービス 
                        With .Capability


                            ' Unlike the paper and compression flags below, which are assigned
                            ' directly, the Ifax capability and resolution values are passed
                            ' through CCommon.ChengeBoolean before assignment.
                            .IsIfaxCapability = V322toV72.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)  'IFAX機能仕様

                            '解像度セット
                            With .ResolutionCapability

                                .IsResol200_100 = V322toV72.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)  '200*100
                                .IsResol200_200 = V322toV72.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)  '200*200
                                .IsResol300_300 = V322toV72.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)  '300*300
                                .IsResol400_400 = V322toV72.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)  '400*400
                                .IsResol600_600 = V322toV72.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)  '600*600

                            End With

                            '原稿サイズセット
                            With .PaperCapability

                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3

                            End With

                            '圧縮方式
                            With .Compression

                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh  'MH
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr  'MR
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr 'MMR
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig 'JBIG

                            End With

                        End With

                    End With

                End With

                'EditFlag
                .EditFlag = V322toV72.Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            ' Returns the object the caller passed in, or the newly created one; its EditFlag has
            ' just been set from the source flag through CCommon.GetEditFlag, so a converted
            ' element carries the source's edit state into the unity schema.
            Return dest

        End Function

    End Class 'CAbbr

End Namespace
