' Converts V51 address-book abbreviated entries into V53 entries, either into a new collection or
' by overwriting existing V53 entries in place. CreateCollection and MoveCollection both filter
' source records through IsEnableSendMode. Each record they keep goes to ConvertItem, which copies
' fields one by one into the nested V53 sub-objects. MoveCollection also picks its destination
' slots by their edit flag. The two Convert overloads take a different route: they apply no
' send-mode filter, start from SetDefault(True) and copy by reflection. Every path ends by mapping
' the edit flag through CCommon.GetEditFlag.
Option Strict Off
Option Explicit On 

Imports DataObjectV51 = DRADEVIO.bt.psa.v4.DataObjectV51
Imports DataObjectV53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V51toV53.Common
Namespace V51toV53.Address
    Public Class CAbbr
        '''<summary>
        ''' DataObject Abbr.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV51.Device.Address.CAbbrCollection) As DataObjectV53.Device.Address.CAbbrCollection
            ' Records whose send mode is NotRegistered are dropped, so the result can hold fewer
            ' items than sourceList, in the same relative order; an empty sourceList gives an
            ' empty collection.
            Dim destList As New DataObjectV53.Device.Address.CAbbrCollection

            '----- 変換中 -----
            For Each source As DataObjectV51.Device.Address.CAbbr In sourceList

                '----- 変換判断 -----
                If IsEnableSendMode(source) = False Then Continue For

                '----- 変換 -----
                destList.Add(ConvertItem(source))
            Next

            Return destList
        End Function

        '''<summary>
        ''' DataObject Abbr.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV51.Device.Address.CAbbrCollection, ByRef destList As DataObjectV53.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim intForIndex As Integer
            ' Holds the destList indexes that may be overwritten, in ascending order. It stays
            ' Nothing when none qualify, which is why the copy phase runs only when intCounter is
            ' above zero.
            Dim intIndexList As Integer() = Nothing

            ' Counts qualifying slots in the first phase, then is reset and reused as the number
            ' of slots filled, which becomes the return value.
            Dim intCounter As Integer = 0

            '----- 転送位置の検索 -----
            If intStartIndex <= destList.Count - 1 Then
                ' Reached only when intStartIndex is at or below the last index of destList. Otherwise
                ' nothing is written and 0 is returned.
                For intForIndex = intStartIndex To destList.Count - 1
                    ' Only slots flagged Registered or Appended become targets; slots with any
                    ' other flag are left untouched. Example: intStartIndex 1 with flags Modified,
                    ' Appended, Registered at indexes 1 to 3 gives intIndexList {2, 3} and
                    ' intCounter 2.
                    Select Case destList(intForIndex).EditFlag
                        Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                            ' The array grows by one element per match and keeps its earlier
                            ' entries.
                            ReDim Preserve intIndexList(intCounter)
                            intIndexList(intCounter) = intForIndex

                            intCounter = intCounter + 1
                    End Select
                Next


                '----- データーの変換 -----
                If intCounter > 0 Then
                    intCounter = 0
                    ' Sources are matched to slots in order: the n-th accepted source overwrites
                    ' the n-th collected slot. Continuing the example with sources A Registered, B
                    ' with NotRegistered send mode, C Modified and D Appended: A fills index 2, B
                    ' is skipped, C fills index 3, and D is skipped because both slots are used,
                    ' so 2 is returned.
                    For Each source As DataObjectV51.Device.Address.CAbbr In sourceList

                        ' Sources whose edit flag is anything other than Registered, Modified or
                        ' Appended are never copied and use up no slot.
                        Select Case source.EditFlag
                            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended

                                '----- 変換判断 -----
                                If IsEnableSendMode(source) = False OrElse intCounter >= intIndexList.Length Then Continue For

                                '----- 変換 -----
                                ConvertItem(source, destList(intIndexList(intCounter)))
                                ' The counter advances only after a copy, so skipped sources never
                                ' consume a slot. Because the slot's existing item is passed in,
                                ' ConvertItem writes into that object rather than creating a new
                                ' one.
                                intCounter = intCounter + 1
                        End Select

                    Next


                End If
            End If

            ' When slots outnumber accepted sources, the remaining slots keep their old contents;
            ' the count returned never exceeds the number of qualifying slots.
            Return intCounter

        End Function

        '''<summary>
        ''' 送信モードを変換可能かチェックします。
        ''' </summary>
        ''' <param name="source">Source data</param>
        ''' <returns>True:変換可能 False:変換不可能</returns>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV51.Device.Address.CAbbr) As Boolean
            ' Only NotRegistered yields False; every other send mode yields True and the record is
            ' converted.
            Select Case (source.WhatIsMySendMode())
                Case DataObjectV51.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                    DataObjectV51.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                    DataObjectV51.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        '''<summary>
        ''' DataObject Abbr.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.Address.CAbbr, Optional ByRef dest As DataObjectV53.Device.Address.CAbbr = Nothing) As DataObjectV53.Device.Address.CAbbr

            ' A dest passed in, as MoveCollection does, is filled in place. When dest is omitted,
            ' a new entry is created. In both cases the same object is returned and, being ByRef,
            ' also left in dest.
            If dest Is Nothing Then dest = New DataObjectV53.Device.Address.CAbbr

            ' Apart from ReferLicence, nested objects such as SendConfiguration and
            ' FaxConfiguration are not replaced. Their properties are written into the objects
            ' dest already holds, so a dest without them would fail with NullReferenceException.
            With dest
                '基本情報
                .AbbrNo = source.AbbrNo                                                 '  1:登録番号
                .Name = source.Name                                                     ' 24:宛先名
                .SearchKey = source.SearchKey                                           ' 24:検索キー
                .IsWellUse = source.IsWellUse                                           '  1:よく使う設定
                .EnableCommunicationSetting = source.EnableCommunicationSetting         '  1:通信に必要な設定
                ' ReferLicence is replaced by a fresh instance rather than written into, so any
                ' reference settings dest had before are discarded; only ReferPossibleLevel comes
                ' from the source.
                .ReferLicence = New DataObjectV53.Device.Address.Parameter.CReferLicence '  0:参照権
                ' UseReferLicence always gets the fixed value Level, whatever the source held.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0" 'sourceにGroupNoがない。というかGroupNoの定義が無い。


                '送信先情報
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup                     '  2:送信設定
                    ' Of the notification settings, only IsNotification and the email ToInfo are
                    ' carried over.
                    With .NotificationMode                                              ' 22:通知時のEメール送信情報
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    With .EmailInfo                                                     '246:Eメール情報(SendGroup = 01)
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo       '  1:件名No.
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo     '  1:本文No.
                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    With .AddressInfo                                                   '245:宛先情報(SendGroup = 02)
                        '発行元の情報
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode       '  1:送信モード

                        'Eメールモード
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo          '133:発行元
                        End With

                        'FTPサーバーモード
                        With .FtpServerMode
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User  ' 24:ユーザ名
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password  ' 15:パスワード
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder     '127:フォルダ
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address    '174:アドレス
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo     '  4:ポート番号
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy     '  1:Proxyの使用
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous     '  1:匿名
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive     '  1:PASV指定
                        End With

                        'SMBモード
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host    '176:ホスト名
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User    ' 24:ユーザ名
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password  ' 15:パスワード
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder     '127:フォルダ
                        End With

                        'Boxモード
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        'Faxモード
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber     ' 64:ＦＡＸ番号
                        End With

                        'Ifaxモード
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo     '133:宛先情報
                        End With

                        'Sip-Faxモード
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber     ' 64:電話番号
                        End With

                        'IPAddress-Faxモード
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host    '176:ホスト名
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo     '  4:ポート番号
                        End With

                        'WebDavモード
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address    '174:アドレス
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder     '127:フォルダ
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy     '  1:Proxyの使用
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl     '  1:ＳＳＬの使用
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password  ' 15:パスワード
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo     '  4:ポート番号
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User    ' 24:ユーザ名
                        End With

                        ' AddressInfo carries its own AbbrNo and GroupAbbrNo, which are copied
                        ' separately from the entry-level AbbrNo set above.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo     '  4:短縮登録番号
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo     '  4:グループ短縮登録番号
                        ' The four SmimeSetting fields are copied into the existing SmimeSetting
                        ' object, while SmimeData is assigned as a whole.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo      'S/MIME設定(送信先情報)
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType   'S/MIME設定(送信先情報)
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize       'S/MIME設定(送信先情報)
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData       'S/MIME設定(送信先情報)
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData  'S/MIME情報
                    End With
                End With

                'FAX設定
                With .FaxConfiguration

                    ' Of NetworkFaxMode, only Model is copied.
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    '共通設定
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability     '  1:FAX機能
                        '受信側情報
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo     ' 1:外線情報自動認識
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line     '32:回線
                        End With
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas     ' 1:海外チェック
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF     ' 1:ECM　OFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF     ' 1:V.34モデムOFF
                        '送信側情報
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable     ' 1:使用
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side     ' 4:外線回線
                        End With
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal     ' 1:枚数確認
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck     ' 1:照合
                    End With

                    'FP-FAX設定
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend      ' 1:即時送信
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend     ' 1:パスワード送信(SEP)
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend     ' 1:カスコマンド機能(SUB)
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode     ' 1:Fコードコマンド
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend     '20:IDセンド
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable     ' 1:タイマー設定
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour     ' 2:相手機の時間(時)
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute     ' 2:相手機の時間(分)
                            End With
                        End With
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB     '20:送信SUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD     '20:送信パスワード
                    End With

                    'I-FAX設定
                    With .IfaxMode

                        'システム上の能力
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability     '  1:I-FAX機能
                            'BMLinkS&BMLinkS-Security接続時の解像度能力
                            With .ResolutionCapability
                                ' The source resolution flags are passed through ChengeBoolean as
                                ' strings and become the Boolean Is... properties, so text such as
                                ' "1" gives True and "0" gives False.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)     ' 1:200x100dpi
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)     ' 1:200x200dpi
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)     ' 1:300x300dpi
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)     ' 1:400x400dpi
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)     ' 1:600x600dpi
                            End With
                            'A4サイズでのFAX能力
                            With .PaperCapability
                                ' The paper and compression flags are assigned directly, with no
                                ' ChengeBoolean step.
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1     ' 1:A4
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2     ' 1:B4
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3     ' 1:A3
                            End With
                            'システム上の能力
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh     ' 1:MH
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr     ' 1:MR
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr     ' 1:MMR
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig     ' 1:JBIG
                            End With
                        End With
                    End With
                End With

                ' The V51 and V53 edit flags belong to different enum types, so the value is
                ' mapped through CCommon.GetEditFlag. It is assigned last.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest
        End Function


        '''<summary>
        ''' 変更方法
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' An empty string returns False before CBool is reached. Other text goes to CBool,
            ' which accepts True or False text or a number (non-zero gives True) and throws
            ' InvalidCastException on anything else.
            If strParam = "" Then Return False

            Return CBool(strParam)
        End Function

        '''<summary>
        ''' DataObject Abbr.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV51.Device.Address.CAbbrCollection) As DataObjectV53.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, no send-mode filter is applied, so every source record
            ' yields exactly one destination record, in the same order.
            Dim destList As New DataObjectV53.Device.Address.CAbbrCollection

            For Each source As DataObjectV51.Device.Address.CAbbr In sourceList
                destList.Add(Convert(source))
            Next

            Return destList
        End Function

        '''<summary>
        ''' DataObject Abbr.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV51.Device.Address.CAbbr) As DataObjectV53.Device.Address.CAbbr
            ' Steps run in a fixed order: defaults, then the reflection transfer from source, then
            ' EditFlag. The mapped EditFlag is therefore the final value, whatever the transfer
            ' wrote there.
            Dim dest As New DataObjectV53.Device.Address.CAbbr

            'ベースクラスにAbbrNoを定義しておくことに
            'よる初期化関係のエラー対応
            dest.SetDefault(True)

            'コピー処理
            CTransferByReflection.Transfer(source, CObj(dest))

            '種別独自の設定
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
