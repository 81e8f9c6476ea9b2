' Converts CAbbr address entries from the V53 data objects into the V40 ones, either as a fresh
' collection or by overwriting entries already held in a V40 collection. CreateCollection and
' MoveCollection both filter the source through IsEnableSendMode and pass each remaining entry to
' ConvertItem. ConvertItem copies every field by hand and maps the edit flag through
' CCommon.GetEditFlag. MoveCollection also skips deleted source entries and writes only into
' destination slots whose edit flag is Appended or Registered; it never adds new entries. The
' old-style Convert overloads work differently: they start from V40 defaults and use a
' reflection-based transfer, with no send-mode filtering.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V53toV40.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common


Namespace V53toV40.Address

''' <summary>
''' Every member is Shared, so the conversions keep no state between calls.
''' </summary>
Public Class CAbbr

    ''' <summary>
    ''' Builds a new V40 collection with one converted entry for each source entry that passes
    ''' IsEnableSendMode. The source edit flag is not checked here, so deleted entries are converted
    ''' too, with their flag mapped. An empty source gives an empty collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV40.Device.Address.CAbbrCollection

        ' The collection is created before the loop, so the caller always receives a collection
        ' object, never Nothing.
        Dim destList As New DataObjectV40.Device.Address.CAbbrCollection

        For Each parentItem As DataObjectV53.Device.Address.CAbbr In sourceList

            ' Passing Nothing makes ConvertItem create the destination object, so each added item
            ' is a separate new instance.
            If True = IsEnableSendMode(parentItem) Then
                'ソース側が工場出荷チェック対象外の場合
                destList.Add(ConvertItem(parentItem, Nothing))
            End If

        Next

        ' Source order is kept, but positions can shift because filtered-out entries leave no gap.
        Return destList
    End Function

    ''' <summary>
    ''' Writes converted source entries over existing entries of destList, starting at
    ''' intStartIndex, and returns how many were written. Only the objects inside destList change;
    ''' the collection keeps its count and order. Example: with five destination entries,
    ''' intStartIndex 2, and flags Registered, Deleted, Appended at positions 2 to 4, the slots are
    ''' 2 and 4. If three source entries qualify, the first two fill positions 2 and 4 and the call
    ''' returns 2.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection, _
                                          ByRef destList As DataObjectV40.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer

        Dim paramIndex As Integer

        Dim intParentCnt As Integer = 0
        Dim intAddCnt As Integer = 0
        ' Holds the positions in dest that may be overwritten, in ascending order. It stays
        ' Nothing when no position qualifies, which is why intParentCnt is tested afterwards
        ' rather than the array.
        Dim intParentIndex() As Integer = Nothing

        ' This is a local alias of the same collection, so changes made through it reach the
        ' objects the caller holds.
        Dim dest As DataObjectV40.Device.Address.CAbbrCollection = destList

        ' A start index at or past the end leaves everything untouched, and the function returns
        ' 0.
        If Not (intStartIndex >= dest.Count) Then

            '設定値の存在する場所を探す
            For paramIndex = intStartIndex To dest.Count - 1

                ' Only destination entries flagged Appended or Registered become reusable slots.
                ' Entries with any other flag are left as they are.
                Select Case dest(paramIndex).EditFlag
                    Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered 'デバイス設定値も含める
                        ' The array grows by one element per match, so after the increment its
                        ' length equals intParentCnt.
                        ReDim Preserve intParentIndex(intParentCnt)
                        intParentIndex(intParentCnt) = paramIndex
                        intParentCnt += 1
                End Select
            Next

            If intParentCnt > 0 Then
                ' Slots are filled in source order: the first eligible source entry goes to the
                ' first slot, and so on. Once intAddCnt reaches the number of slots, the loop stops
                ' and the remaining source entries are not moved.
                For Each parentItem As DataObjectV53.Device.Address.CAbbr In sourceList

                    ' Deleted source entries are skipped before the send-mode check. A flag
                    ' matching none of the listed values is skipped as well, because the Select
                    ' has no Case Else.
                    Select Case parentItem.EditFlag
                        Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted                        'バックアップでは、削除以外を対象とする
                            Continue For
                        Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' Entries rejected by the send-mode check use up no slot, so the next
                            ' qualifying entry takes the same position.
                            If True = IsEnableSendMode(parentItem) Then
                                'ソース側が工場出荷チェック対象外の場合
                                If intAddCnt >= intParentCnt Then Exit For
                                ' The guard above keeps intAddCnt inside the slot array. The
                                ' existing destination object is filled in place, because
                                ' ConvertItem replaces dest only when it is Nothing.
                                ConvertItem(parentItem, dest(intParentIndex(intAddCnt)))
                                intAddCnt += 1
                            End If

                    End Select
                Next
            End If
        End If

        ' Clearing the local alias does not affect destList, which the caller still holds.
        dest = Nothing

        ' The result is the smaller of the slot count and the number of qualifying source entries,
        ' and 0 when either is zero.
        Return intAddCnt
    End Function

    '工場出荷チェック対象の判定
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV53.Device.Address.CAbbr) As Boolean

        ' Send modes None and NotRegistered mark entries that are left out of conversion. Any
        ' other value counts as enabled.
        Select Case source.WhatIsMySendMode
            Case DataObjectV53.Device.Common.CEnumDefine.SendModeType.None, _
                 DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered 'ディスパッチの場合
                Return False
        End Select

        Return True
    End Function

    ''' <summary>
    ''' Copies the fields of a V53 entry into a V40 entry and returns that entry. dest is ByRef:
    ''' when it is Nothing, a new object is created and the caller's variable receives it. Otherwise
    ''' the given object is overwritten in place, so the return value and dest refer to the same
    ''' object. Nested sub-objects other than ReferLicence are not recreated, so they must already
    ''' exist on dest, or accessing them fails.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.Address.CAbbr, ByRef dest As DataObjectV40.Device.Address.CAbbr) As DataObjectV40.Device.Address.CAbbr

        If dest Is Nothing Then dest = New DataObjectV40.Device.Address.CAbbr
        With dest
            ' The entry number is copied here and again, from its own source field, into
            ' SendConfiguration.AddressInfo.AbbrNo. Nothing forces the two values to match.
            .AbbrNo = source.AbbrNo                                                                                                                             '短縮番号
            .Name = source.Name                                                                                                                                 '名称
            .SearchKey = source.SearchKey                                                                                                                       '検索キー
            .IsWellUse = source.IsWellUse                                                                                                                       'よく使う宛先
            .EnableCommunicationSetting = source.EnableCommunicationSetting                                                                                     '通信設定使用状態
            ' ReferLicence is always replaced with a new object. Only the access level comes from
            ' the source; the scope is fixed to "Level" and the group to "0", whatever the source
            ' held.
            .ReferLicence = New CReferLicence
            With .ReferLicence
                .UseReferLicence = "Level"                                                                                                               '参照範囲
                .ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel                                                                                    'アクセス可能レベル
                .ReferGroupNo = "0"                                                                                                                      '参照グループ
            End With
            ' Every send-type block (email, FTP, SMB, box, fax, I-fax, SIP fax, IP fax, WebDAV) is
            ' copied regardless of which SendMode is active, so blocks that are not in use carry
            ' over as well.
            With .SendConfiguration                                                                                                                             '短縮情報
                .SendGroup = source.SendConfiguration.SendGroup                                                                                                 '送信グループ
                With .NotificationMode                                                                                                                          '通知メール
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification                                                                  '通知
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo                                                                    'メールのあて先情報
                    End With
                End With
                With .EmailInfo                                                                                                                                 'メールの題名/本文
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo                                                                                   '件名
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo                                                                                 '本文
                End With
                .TargetAddressType = source.SendConfiguration.TargetAddressType                                                                                 '参照先
                With .AddressInfo
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode                                                                                   '送信タイプ
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo                                                                         'メールのあて先情報
                    End With
                    With .FtpServerMode
                        .User = source.SendConfiguration.AddressInfo.FtpServerMode.User                                                                         'ユーザー名
                        ' Passwords are assigned straight from the source strings, with no
                        ' transformation.
                        .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password                                                                 'パスワード
                        .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder                                                                     'フォルダ(ディレクトリ)
                        .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address                                                                   'ホスト名/IPアドレス
                        .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo                                                                     'ポート番号
                        .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy                                                                   'プロキシ
                        .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous                                                           '匿名
                        .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive                                                               'パッシブ(PASV)
                    End With
                    With .SmbMode
                        .Host = source.SendConfiguration.AddressInfo.SmbMode.Host                                                                               'ホスト名/IPアドレス
                        .User = source.SendConfiguration.AddressInfo.SmbMode.User                                                                               'ユーザー名
                        .Password = source.SendConfiguration.AddressInfo.SmbMode.Password                                                                       'パスワード
                        .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder                                                                           'フォルダ(ディレクトリ)
                    End With
                    With .BoxMode
                        .Name = source.SendConfiguration.AddressInfo.BoxMode.Name                                                                               'ボックス名
                        .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID                                                                             'ボックスID
                    End With
                    With .FaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber                                                                 '電話番号
                    End With
                    With .IfaxMode
                        .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo                                                                          'IFAXのあて先情報
                    End With
                    With .SipFaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber                                                              '電話番号
                    End With
                    With .IPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host                                                                      'ホスト名/IPアドレス
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo                                                                  'ポート番号
                    End With
                    With .WebDavMode
                        .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address                                                                      'アドレス
                        .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder                                                                        'フォルダ(ディレクトリ)
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy                                                                      'プロキシ
                        .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl                                                                          'SSL
                        .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password                                                                    'パスワード
                        .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo                                                                        'ポート番号
                        .User = source.SendConfiguration.AddressInfo.WebDavMode.User                                                                            'ユーザー名
                    End With
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo                                                                                       '短縮番号
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo                                                                             'グループ番号
                    ' S/MIME settings are assigned member by member into the destination's
                    ' existing SmimeSetting object, while SmimeData is assigned as a whole.
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo                                                       'アドレス番号
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType                                                       'アドレス種別
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize                                                             '証明書ファイルサイズ
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData                                                             '証明書ファイル実体
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With
            End With
            With .FaxConfiguration
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model                                                                            '形名
                With .FaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability                                                                        'Fax標準機能機種
                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo                                                             '相手先番号自動表示
                        ' Line is first copied unchanged. When the source value is "Line3" or
                        ' "Line4", the CommLine member is also set to "None". Equals is called on
                        ' the source value, so a Nothing Line would raise an exception here.
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line                                                                         '通信回線種別 
                        If True = source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") _
                            OrElse _
                            True = source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") _
                            Then

                            .CommLine = "None"
                        End If
                    End With
                    .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas                                                                          '海外通信補正
                    .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF                                                                              '通信補正OFF
                    .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF                                                                    '高速モデムOFF
                    With .InOutSide
                        .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable                                                                        '内線/外線設定要否
                        .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side                                                                            '内線/外線
                    End With
                    ' The original count and the check flag are copied as they are, with no range
                    ' adjustment between the versions.
                    .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal                                                              '原稿枚数
                    .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck                                                                                '原稿チェック
                End With
                With .FaxSendMode
                    .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend                                                                          '原稿先行読込
                    .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend                                                                    'パスワード送信
                    .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend                                                                      'ポーリング送信
                    .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode                                                                                  'Fコード
                    .IdSend = source.FaxConfiguration.FaxSendMode.IdSend                                                                                    'ID送信
                    With .Timer
                        .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable                                                                      'タイマー送信設定
                        With .TimeAccessValue
                            ' Hour and minute are copied even when the timer is disabled, so a
                            ' stored time survives the conversion.
                            .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour                                                          '時
                            .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute                                                      '分
                        End With
                    End With
                    .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB                                                                                      'SUB
                    .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD                                                                                      'PWD
                End With
                With .IfaxMode
                    With .Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability                                                        'I-Fax標準機能機種
                        With .ResolutionCapability
                            ' The V53 resolution capabilities are strings, while V40 uses
                            ' Booleans. ChengeBoolean turns an empty value into False.
                            .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)              '解像度能力(200_100)
                            .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)              '解像度能力(200_200)
                            .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)              '解像度能力(300_300)
                            .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)              '解像度能力(400_400)
                            .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)              '解像度能力(600_600)
                        End With
                        With .PaperCapability
                            .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1                          '原稿サイズ幅能力(210mm)
                            .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2                          '原稿サイズ幅能力(255mm)
                            .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3                          '原稿サイズ幅能力(300mm)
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
            ' The edit flag is mapped through CCommon.GetEditFlag rather than assigned directly,
            ' because the V53 and V40 flags are separate enumerations.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)

        End With
        Return dest
    End Function

    ''' <summary>
    ''' Turns a capability string into a Boolean. An empty string gives False, and so does Nothing,
    ''' since VB treats Nothing as equal to "". Anything else goes through CBool: "True", "False"
    ''' and numeric strings convert, with non-zero meaning True, and any other text raises
    ''' InvalidCastException.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)
        End If
    End Function
#Region "old style"
    ''' <summary>
    ''' Converts every source entry with no send-mode or edit-flag filtering, so the result has the
    ''' same count and order as sourceList.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV40.Device.Address.CAbbrCollection
        Dim destList As New DataObjectV40.Device.Address.CAbbrCollection
        For Each parentItem As DataObjectV53.Device.Address.CAbbr In sourceList
            destList.Add(Convert(parentItem))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' Starts from the V40 defaults and lets CTransferByReflection.Transfer copy members from the
    ''' source. destTemp holds the same object, typed as Object, for the Transfer call.
    ''' </summary>
    Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CAbbr) As DataObjectV40.Device.Address.CAbbr
        Dim dest As New DataObjectV40.Device.Address.CAbbr
        dest.SetDefault(True)
        Dim destTemp As Object = dest
        CTransferByReflection.Transfer(source, destTemp)
        ' The edit flag is set after the transfer, so the mapped value replaces whatever the
        ' transfer left in it.
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function
#End Region

End Class
End Namespace
