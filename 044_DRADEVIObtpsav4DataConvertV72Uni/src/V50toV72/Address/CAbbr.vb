' Converts V50 address-book entries into V72 entries along two routes. CreateCollection builds a
' new list, and MoveCollection overwrites chosen slots of an existing V72 list. Both pass each
' entry through IsEnableSendMode and then ConvertItem, which copies fields one by one, sets the
' referral licence to fixed values, turns the string resolution flags into Booleans through
' ChengeBoolean, and maps EditFlag through CCommon.GetEditFlag. The Convert overloads take a
' separate route: they copy by reflection onto a SetDefault(True) object and apply no send-mode
' check.
Option Explicit On
Option Strict On

Namespace V50toV72.Address
''' <summary>
''' Only Shared functions and no fields, so separate calls share no state and can be made in any
''' order.
''' </summary>
Public Class CAbbr

#Region "メソッド"

    ''' <summary>
    ''' 宛先コレクションの変換を行い、変換後のコレクションを返す
    ''' </summary>
    ''' <param name="sourceList">変換元のコレクション</param>
    ''' <returns>変換後のコレクション</returns>
    ''' <remarks>新規作成</remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV50.Device.Address.CAbbrCollection) _
        As DataObjectV72.Device.Address.CAbbrCollection
        ' Entries that fail IsEnableSendMode are dropped, so the result can be shorter than the
        ' source: with three entries, one of them NotRegistered, two come back.
        Dim DestList As New DataObjectV72.Device.Address.CAbbrCollection
        For Each Abbr As DataObjectV50.Device.Address.CAbbr In sourceList
            If Not IsEnableSendMode(Abbr) Then Continue For
            ' Passing Nothing makes ConvertItem build a fresh V72 object, and the returned object
            ' is the one added.
            DestList.Add(ConvertItem(Abbr, Nothing))
        Next
        ' Order follows the source enumeration, minus the skipped entries.
        Return DestList
    End Function

    ''' <summary>
    ''' 宛先コレクションの変換を行い、変換後のコレクションを返す
    ''' </summary>
    ''' <param name="sourceList">変換元のコレクション</param>
    ''' <param name="destlist">変換先のコレクション</param>
    ''' <param name="intStartIndex">処理始まりのインデックス番号</param>
    ''' <returns>変換数</returns>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV50.Device.Address.CAbbrCollection, _
        ByRef destList As DataObjectV72.Device.Address.CAbbrCollection, _
        ByVal intStartIndex As Integer) As Integer

        ' Holds the destination indices that may be overwritten, in ascending order, and grows by
        ' one element per match.
        Dim intSaveIndex() As Integer = Nothing
        ' Number of writable slots found, which is also the upper bound on how many conversions
        ' can happen.
        Dim intIndexCount As Integer = 0
        ' Counts conversions done and doubles as the position in intSaveIndex of the next slot to
        ' fill.
        Dim intConvCount As Integer = 0
        ' The scan runs only when intStartIndex is below Count. Otherwise nothing is converted
        ' and 0 is returned.
        If intStartIndex < destList.Count Then
            ' Collects only slots flagged Appended or Modified from intStartIndex onward. With
            ' intStartIndex 2 and flags Appended, Registered, Modified at indices 2 to 4,
            ' intSaveIndex becomes {2, 4} and intIndexCount becomes 2.
            For i As Integer = intStartIndex To destList.Count - 1
                Select Case destList(i).EditFlag
                    Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, _
                        DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' ReDim Preserve keeps the indices already stored while extending the
                        ' array to intIndexCount + 1 elements.
                        ReDim Preserve intSaveIndex(intIndexCount)
                        intSaveIndex(intIndexCount) = i
                        intIndexCount += 1
                End Select
            Next
            ' With no writable slot the source is never walked and the method returns 0.
            If intIndexCount > 0 Then
                For Each Abbr As DataObjectV50.Device.Address.CAbbr _
                In sourceList
                    ' Only source entries flagged Registered, Appended or Modified are candidates.
                    ' Entries with any other flag are passed over without using up a slot.
                    Select Case Abbr.EditFlag
                        Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, _
                            DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The send-mode check runs before the slot check, so a skipped entry
                            ' does not consume a slot.
                            If Not IsEnableSendMode(Abbr) Then Continue For
                            ' ConvertItem writes into the existing slot object and creates none.
                            ' Once every slot is filled, the remaining source entries are not
                            ' moved.
                            If intConvCount >= intIndexCount Then Exit For
                            ' Source entries fill slots in the order they appear. With slots {2,
                            ' 4}, the first eligible entry goes to index 2, the second to index 4,
                            ' and a third ends the loop.
                            ConvertItem(Abbr, destList(intSaveIndex(intConvCount)))
                            intConvCount += 1
                    End Select
                Next
            End If
        End If
        ' The result lies between 0 and intIndexCount, and slots beyond it keep their previous
        ' contents.
        Return intConvCount

    End Function

    ''' <summary>
    ''' 宛先のコレクションがV72に変換の対象かをチェックする
    ''' </summary>
    ''' <param name="source">変換元の宛先コレクション</param>
    ''' <returns>変換対象ならTrue、そうでないならFalse</returns>
    Private Shared Function IsEnableSendMode( _
        ByVal source As DataObjectV50.Device.Address.CAbbr) As Boolean

        ' Only the NotRegistered value yields False. Every other send mode, including values added
        ' later, counts as convertible.
        Select Case source.WhatIsMySendMode
            Case DataObjectV50.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV50.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV50.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False

            Case Else
                Return True
        End Select

    End Function

    ''' <summary>
    ''' V72用へのオブジェクト変換
    ''' </summary>
    ''' <param name="source">変換元データオブジェクト</param>
    ''' <param name="dest">変換先(V72)データオブジェクト</param>
    ''' <returns>変換先データオブジェクト</returns>
    Public Shared Function ConvertItem( _
        ByVal source As DataObjectV50.Device.Address.CAbbr, _
        ByRef dest As DataObjectV72.Device.Address.CAbbr) _
        As DataObjectV72.Device.Address.CAbbr

        'Contentsオブジェクト生成
        If dest Is Nothing Then
            ' Because dest is ByRef, a new object created here also reaches the caller's variable.
            dest = New DataObjectV72.Device.Address.CAbbr
        End If

        ' Nested members other than ReferLicence are written in place, so they must already exist
        ' on dest. V72 members not listed below keep whatever dest held: defaults for a new
        ' object, earlier values for a reused MoveCollection slot.
        With dest
            'エイリアス番号
            .AbbrNo = source.AbbrNo
            '名称
            .Name = source.Name
            '検索キー
            .SearchKey = source.SearchKey
            '頻度設定
            .IsWellUse = source.IsWellUse
            '通信設定
            .EnableCommunicationSetting = source.EnableCommunicationSetting
            '参照ライセンス
            .ReferLicence = New DataObjectV72.Device.Address.Parameter.CReferLicence()
            ' The licence is rebuilt and not copied. UseReferLicence is always "Level" and
            ' ReferGroupNo is always "0", and only ReferPossibleLevel comes from the source.
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            ' 送信設定
            With .SendConfiguration
                '宛先リストへの反映
                .SendGroup = source.SendConfiguration.SendGroup
                '通知モード
                With .NotificationMode
                    ' Of the notification settings, only IsNotification and the email ToInfo are
                    ' carried over.
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                    'Email通知設定
                    .EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                End With
                '送信メール情報
                With .EmailInfo
                    '件名
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    '本文
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                End With
                '送信機能名
                .TargetAddressType = source.SendConfiguration.TargetAddressType
                'アドレス情報
                With .AddressInfo
                    'アドレス情報-送信機能名
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode

                    'アドレス情報-Email送信先
                    .EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo

                    'アドレス情報-Ftpサーバー
                    With .FtpServerMode
                        ' FTP user, password, folder, address, port and the proxy, anonymous and
                        ' passive flags are copied unchanged.
                        .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                        .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                        .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                        .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                        .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                        .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                        .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                    End With

                    'アドレス情報-SmbMode
                    With .SmbMode
                        .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                        .User = source.SendConfiguration.AddressInfo.SmbMode.User
                        .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                    End With

                    '「Boxモード」
                    With .BoxMode
                        .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                        .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                    End With

                    '「Faxモード」
                    .FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber

                    '「Ifaxモード」
                    .IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo

                    '「Sip-Faxモード」
                    .SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

                    '「IPアドレスFaxモード」
                    With .IPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With

                    '「WebDav」
                    With .WebDavMode
                        .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                        .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                    End With

                    'アドレス情報-宛先番号
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo

                    'アドレス情報-宛先番号(ｸﾞﾙｰﾌﾟ)
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                    'アドレス情報-証明書情報
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    'アドレス情報-証明書種別
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    ' The certificate size and data are copied together so that the V72
                    ' certificate matches its declared size.
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With
            End With

            'Fax設定
            With .FaxConfiguration
                'Fax通信基本設定-機種
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                'ファックス部基本設定
                With .FaxCommonMode
                    ' The fax capability and line selection are taken straight from the source
                    ' common fax settings.
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                    With .CommLine
                        'デフォルトライン選択
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                    End With

                    '海外通信(RX)
                    .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas

                    '「ECM」通信設定をOFFにする
                    .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF

                    '「V.34」ファクス通信をOFFにする
                    .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                    With .InOutSide
                        '内線電話設定-有効
                        '内線電話設定-ｵｰﾄまたは発信する側
                        .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                        .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                    End With

                    '原稿セット枚数
                    .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal

                    '間違い電話確認-宛先表または短縮番号を選択の場合
                    .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                End With

                'ファクス送信机能設定
                With .FaxSendMode
                    '「Quick」送信する場合
                    .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend

                    '「パスワード」送信をする場合
                    .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend

                    '送信する場合
                    .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend

                    '「Fコード」送信をする場合
                    .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode

                    '受信機名
                    .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                    '「タイマー」(Time TTI)
                    With .Timer
                        ' The timer's enable flag, hour and minute are copied as separate values,
                        ' with no check on their range.
                        .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                        With .TimeAccessValue
                            .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                            .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                        End With
                    End With

                    '送信者名称
                    .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                    '送信者ID
                    .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                End With

                'Ifax機能設定
                With .IfaxMode.Capability
                    'IFax機能
                    .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                    'ifaxの解像度設定
                    With .ResolutionCapability
                        ' In V50 the resolution flags are strings. ChengeBoolean makes "" False
                        ' and parses other text with CBool, so "True" becomes True and unreadable
                        ' text raises InvalidCastException.
                        .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability. _
                            ResolutionCapability.Resol200_100)
                        .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability. _
                            ResolutionCapability.Resol200_200)
                        .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability. _
                            ResolutionCapability.Resol300_300)
                        .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability. _
                            ResolutionCapability.Resol400_400)
                        .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability. _
                            ResolutionCapability.Resol600_600)
                    End With

                    'ifaxの用紙サイズ設定
                    With .PaperCapability
                        ' Unlike resolution, the paper widths are already Boolean in V50 and are
                        ' copied directly.
                        .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability. _
                            PaperCapability.IsFaxOriginalWidth1
                        .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability. _
                            PaperCapability.IsFaxOriginalWidth2
                        .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability. _
                            PaperCapability.IsFaxOriginalWidth3
                    End With

                    'ifaxの圧縮形式設定
                    With .Compression
                        ' The four compression flags are copied one to one.
                        .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                        .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                        .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                        .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                    End With
                End With
            End With
            '編集フラグ
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        End With

        ' Returns the same object the ByRef dest now refers to, so callers may use either.
        Return dest
    End Function

    ''' <summary>
    ''' Returning Nothing from a Boolean function yields False, so an empty string and "False" both
    ''' give False.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return Nothing
        Else
            Return CBool(strParam)
        End If
    End Function

    ''' <summary>
    ''' Converts every entry in order with no send-mode filtering, unlike CreateCollection.
    ''' </summary>
    Public Shared Function Convert( _
        ByVal sourceList As DataObjectV50.Device.Address.CAbbrCollection) As DataObjectV72.Device.Address.CAbbrCollection

        Dim destList As New DataObjectV72.Device.Address.CAbbrCollection
        For Each abbr As DataObjectV50.Device.Address.CAbbr In sourceList
            destList.Add(Convert(abbr))
        Next
        Return destList

    End Function


    Public Shared Function Convert( _
        ByVal source As DataObjectV50.Device.Address.CAbbr) As DataObjectV72.Device.Address.CAbbr

        ' Reflection-based route, independent of ConvertItem's explicit field list.
        Dim obj As New DataObjectV72.Device.Address.CAbbr     'データオブジェクト変換用クラス
        Dim reflaction As Object      'リフレクション

        '属性情報クラスの変換
        obj.SetDefault(True)
        ' obj is handed to the transfer through an Object-typed variable, and the method later
        ' returns obj itself.
        reflaction = CType(obj, Object)
        ' SetDefault(True) runs first so that members the transfer does not set keep their
        ' defaults. EditFlag is assigned afterwards, so the mapped flag replaces whatever the
        ' transfer wrote.
        CTransferByReflection.Transfer(source, reflaction)
        'データオブジェクト・クラス状態フラグの変換
        obj.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return obj
    End Function


#End Region

End Class
End Namespace
