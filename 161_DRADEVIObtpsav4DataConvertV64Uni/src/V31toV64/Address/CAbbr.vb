' Converts the abbreviated address entries (CAbbr) from the V31 data objects into V64 ones.
' CreateCollection builds a new collection from the source. MoveCollection writes source entries
' over selected rows of an existing destination collection. Both methods skip any entry that
' IsEnableSendMode rejects, and both rely on ConvertItem for the field-by-field copy, which also
' maps the edit flag through the shared CCommon helpers.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V31toV64.Address
    ''' <summary>
    ''' 短縮クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr
        ''' <summary>
        ''' コレクションに追加する項目を作成します。
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <returns>変換先コレクションのインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV31.Device.Address.CAbbrCollection) As DataObjectV64.Device.Address.CAbbrCollection
            Dim result As New DataObjectV64.Device.Address.CAbbrCollection

            '全項目を計上
            For Each item As DataObjectV31.Device.Address.CAbbr In sourceList
                ' Rejected entries are left out rather than reported: one whose send mode is FTP,
                ' SMB or fax is dropped, so the result can be shorter than sourceList and
                ' positions need not match.
                If IsEnableSendMode(item) = True Then
                    result.Add(ConvertItem(item, Nothing))
                End If
            Next

            Return result
        End Function
        ''' <summary>
        ''' ２つの変換方法の違うコレクションを統合します
        ''' </summary>
        ''' <param name="sourceList">移動元コレクション</param>
        ''' <param name="destList">移動先コレクション</param>
        ''' <param name="intStartIndex">コピー元の移行処理を開始する位置</param>
        ''' <returns>更新に成功した件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV31.Device.Address.CAbbrCollection _
                                               , ByRef destList As DataObjectV64.Device.Address.CAbbrCollection _
                                               , ByVal intStartIndex As Integer) As Integer

            ' intDest holds the indexes of destination rows that may be overwritten, intMax is
            ' their number, and intCount is the number of rows written, which is the return value.
            Dim intDest() As Integer
            Dim intMax As Integer = 0
            Dim intCount As Integer = 0

            ' Nothing is moved, and 0 is returned, unless intStartIndex is at most the last
            ' destination index.
            If intStartIndex <= destList.Count - 1 Then
                '一旦新しい項目のインデックステーブルを作成する
                For intNowIndex As Integer = intStartIndex To destList.Count - 1
                    ' A destination row is a target only when its V64 flag is Appended or Deleted.
                    ' Example: with eight rows, intStartIndex 2, and rows 3 and 7 Appended,
                    ' intDest becomes {3, 7} and intMax becomes 2.
                    Select Case destList(intNowIndex).EditFlag
                        Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended _
                           , DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ReDim Preserve intDest(intMax)
                            intDest(intMax) = intNowIndex
                            intMax += 1
                    End Select
                Next

                ' When no destination row qualified, the source is not examined at all and 0 is
                ' returned.
                If intMax > 0 Then

                    ' Source entries are taken in collection order and paired by position, so the
                    ' n-th accepted entry lands in the n-th target row, whatever its own AbbrNo.
                    For Each item As DataObjectV31.Device.Address.CAbbr In sourceList
                        ' Source entries qualify when their V31 flag is Appended, Modified or
                        ' Registered. Continuing the example with entries A (Appended, e-mail), B
                        ' (Modified, FTP), C (Registered, e-mail) and D (Appended, e-mail): A
                        ' fills row 3, B is skipped, C fills row 7, and D reaches the Exit For, so
                        ' 2 is returned.
                        Select Case item.EditFlag
                            Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended _
                               , DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified _
                               , DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' The slot check sits inside the send-mode test, so a rejected
                                ' entry never uses up a target row.
                                If IsEnableSendMode(item) = True Then
                                    ' The existing destination object is overwritten in place. Its
                                    ' EditFlag becomes the mapped flag of the source entry. Once
                                    ' every slot is used, the remaining entries are not moved.
                                    If intCount >= intMax Then Exit For
                                    ' ConvertItem overwrites AbbrNo with the source's number. The
                                    ' row's own number is therefore saved here and put back
                                    ' afterwards, while every other copied field takes the
                                    ' source's value.
                                    Dim strAbbrNo As String = destList(intDest(intCount)).AbbrNo
                                    ConvertItem(item, destList(intDest(intCount)))
                                    destList(intDest(intCount)).AbbrNo = strAbbrNo
                                    intCount += 1
                                End If
                        End Select
                    Next
                End If
            End If

            ' The result can be below intMax when accepted source entries run out; target rows
            ' left unfilled keep their previous content and flags.
            Return intCount

        End Function
        ''' <summary>
        ''' 利用可能な送信モードかどうか調べます
        ''' </summary>
        ''' <param name="source">設定元</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV31.Device.Address.CAbbr) As Boolean
            ' Only FTP, SMB and fax are rejected. Every other send mode value, including any not
            ' listed here, is accepted.
            Select Case source.WhatIsMySendMode
                Case v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.Ftp, v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.Smb _
                   , v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.Fax
                    Return False
            End Select
            Return True
        End Function

        ''' <summary>
        ''' 変換を行います
        ''' </summary>
        ''' <param name="source">移行元クラス</param>
        ''' <param name="dest">移行先クラス</param>
        ''' <returns>移行先クラスのインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV31.Device.Address.CAbbr, ByRef dest As DataObjectV64.Device.Address.CAbbr) As DataObjectV64.Device.Address.CAbbr
            ' dest is ByRef: when it is Nothing a new entry is created, and the caller's variable
            ' receives it too. When dest already exists, the nested objects below are updated
            ' field by field, so any field not listed keeps its previous value.
            If dest Is Nothing Then
                dest = New DataObjectV64.Device.Address.CAbbr
            End If
            With dest
                .AbbrNo = source.AbbrNo                                                             '短縮No
                .Name = source.Name                                                                 '短縮名
                .SearchKey = source.SearchKey                                                       '検索キー
                .IsWellUse = source.IsWellUse                                                       'よく使う項目に設定する
                .EnableCommunicationSetting = source.EnableCommunicationSetting                     '通信系情報設定
                '////////////////////////////////////////////////////////////////////////////////////
                '参照権限フラグは入ってない！他フィールドから設定する
                .ReferLicence = New DataObjectV64.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel              '参照権限
                .ReferLicence.ReferGroupNo = "0"                                                    '参照単位 ※設定されない
                '////////////////////////////////////////////////////////////////////////////////////
                With .SendConfiguration
                    ' SendConfiguration and its nested mode objects are not replaced; each listed
                    ' member is assigned from the same path in the source.
                    .SendGroup = source.SendConfiguration.SendGroup                                 '送信グループ
                    '通知先
                    With .NotificationMode
                        ' For notification only the on/off flag and the TO information are carried
                        ' over.
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification  '通知先
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo    '通知先TO情報
                        End With
                    End With
                    'Email情報
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo                   '件名
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo                 '本文
                    End With
                    '////////////////////////////////////////////////////////////////////////////////
                    .TargetAddressType = source.SendConfiguration.TargetAddressType                 '送信先種別フラグ
                    '////////////////////////////////////////////////////////////////////////////////
                    '送信先の格納
                    With .AddressInfo
                        '宛先の方法
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode                   '宛先の方法
                        'Email宛先方法
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo         '送信先種別：E-mailを選択したときの送信先
                        End With
                        'FTPサーバー宛先方法
                        With .FtpServerMode
                            ' FTP credentials, address, port and option flags are copied exactly
                            ' as the source holds them, with no conversion.
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User         '送信先種別：FTPサーバーを選択したときの送信先
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password '送信先種別：FTPサーバーを選択したときの送信先パスワード
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder     '送信先種別：FTPサーバーを選択したときの送信先フォルダー
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address   '送信先種別：FTPサーバーを選択したときの送信先:IPアドレス/ホスト名
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo     '送信先種別：FTPサーバーを選択したときの送信先:ポート番号
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy   '送信先種別：FTPサーバーを選択したときの送信先:プロキシ
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous      '送信先種別：FTPサーバーを選択したときの送信先:匿名
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive          '送信先種別：FTPサーバーを選択したときの送信先:[パッシブモード]チェックボックス
                        End With

                        'SMB宛先方法
                        With .SmbMode

                            ' The SMB host, user, password and folder are likewise copied
                            ' unchanged.
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host               '送信先種別：Windowsフォルダーを選択したときの送信先:ホスト名
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User               '送信先種別：Windowsフォルダーを選択したときの送信先:ユーザー名
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password       '送信先種別：Windowsフォルダーを選択したときの送信先:パスワード
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder           '送信先種別：Windowsフォルダーを選択したときの送信先:フォルダー

                        End With

                        'BOX宛先方法
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name               '送信先クラス：BOXを選択したときのBOX名称
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID             '送信先クラス：BOXを選択したときのボックスID
                        End With
                        'FAX宛先方法
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber '送信先種別：FAXを選択したときの送信先:電話番号
                        End With
                        'IFAX宛先方法
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo          '送信先種別：IFAXを選択したときの送信先:ToInfo
                        End With
                        'SipFax宛先方法
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber  '送信先種別：FAXを選択したときの送信先:電話番号
                        End With
                        'IPAddressFAX宛先方法
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host      '送信先種別：FAXを選択したときの送信先:IPアドレス/ホスト
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo  '送信先種別：FAXを選択したときの送信先:ポート
                        End With
                        ' These inner numbers always take the source values; MoveCollection
                        ' restores only the entry's top-level AbbrNo, not these.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo                       '宛先短縮ナンバー（ワンタッチの場合においてのみ使用）
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo             '宛先グループナンバー（ワンタッチの場合においてのみ使用）
                        ' The four S/MIME values are assigned one by one; CertSize comes from the
                        ' source and is not computed from CertData.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    End With
                End With
                'FAX, iFAX設定情報(201301月追加)
                With .FaxConfiguration
                    ' The fax configuration uses the same in-place pattern: only the members
                    ' listed are transferred, and the others in a reused destination stay as they
                    ' were.
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model            'ネットワークファックスモード
                    '共通機能
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability            'ファクス機能
                        '工事店項目情報
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo     '回線設定
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line                 '回線
                        End With
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas                  '海外への通信を許可する
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF                      'ECMモードOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF            '通信速度を14400bpsに制限する
                        '原稿サイズ情報
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable            '内ガイドと外ガイドのどちらを使用するか
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side                '内ガイドの場合はtrue,外ガイドの場合はfalse
                        End With
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal      '原稿枚数設定
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck                        '送信後にデータを類似の送信データをチェックする
                    End With
                    '送信機能
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend                  'すばやく送信：book
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend            'パスワード送信
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend              'ポーリング送信
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode                          'F-Code
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend                            'F-Code ID
                        'タイマー発信
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable              'タイマー発信有効/無効
                            '日時
                            With .TimeAccessValue
                                ' Hour and Minute are copied as separate values, unchanged.
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour  '時
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute   '分
                            End With
                        End With
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB                              'TX SUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD                              'TX PWD
                    End With
                    '受信機能
                    'iFAX宛先方法
                    With .IfaxMode
                        '機能
                        With .Capability
                            ' The iFax capability and resolution values pass through
                            ' CCommon.ChengeBoolean to become the V64 Is-prefixed flags.
                            .IsIfaxCapability = DataConvertV64.UnityToUnity.V31toV64.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability) 'iFax(RFC2301)送受信
                            '解像度
                            With .ResolutionCapability
                                .IsResol200_100 = DataConvertV64.UnityToUnity.V31toV64.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)  '200x100dpi
                                .IsResol200_200 = DataConvertV64.UnityToUnity.V31toV64.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)  '200x200dpi
                                .IsResol300_300 = DataConvertV64.UnityToUnity.V31toV64.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)  '300x300dpi
                                'カラーのiFaxは追加してない
                                .IsResol400_400 = DataConvertV64.UnityToUnity.V31toV64.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)  '400x400dpi
                                .IsResol600_600 = DataConvertV64.UnityToUnity.V31toV64.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)  '600x600dpi
                            End With
                            '用紙サイズ
                            With .PaperCapability

                                ' The paper widths and compression flags need no conversion and
                                ' are assigned directly.
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1    '215.9mm幅(A4,LTR)
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2    '303.2mm幅(A3)
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3    '251.4mm幅(B4)
                            End With
                            '圧縮方式
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh        'MH
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr        'MR
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr      'MMR
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig    'JBIG
                            End With
                        End With
                    End With
                End With
                ' The edit flag is set last through CCommon.GetEditFlag. In MoveCollection this
                ' replaces the Appended or Deleted flag that made the row a target.
                .EditFlag = DataConvertV64.UnityToUnity.V31toV64.Common.CCommon.GetEditFlag(source.EditFlag)    '編集状態
            End With
            ' The returned object is the dest that was passed in when there was one, so
            ' MoveCollection can ignore the return value.
            Return dest
        End Function
    End Class
End Namespace
