' Converts V71 one-touch destination items and lists into V515s ones by two routes.
' CreateCollection and MoveCollection drop items that IsEnableSendMode rejects and build each kept
' item field by field in ConvertItem. The Convert overloads take every item, start from V515s
' defaults and copy through CTransferByReflection. MoveCollection needs an already populated
' destination list and writes converted items into its existing Appended or Modified slots in
' order. Every route ends each item by mapping its edit flag through Common.CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DO69 = DRADEVIO.bt.psa.v4.DataObjectV71
Imports DO512 = DRADEVIO.bt.psa.v4.DataObjectV515s

Namespace V71toV515s.Address
    ''' <summary>
    ''' Converts one-touch destinations from the V71 data objects to V515s. Each method returns a
    ''' new or filled V515s object and does not change the source.
    ''' </summary>
    Public Class CAbbr

        ''' <summary>リストを変換する</summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <returns>変換後リスト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection( _
            ByVal sourceList As DO69.Device.Address.CAbbrCollection _
            ) As DO512.Device.Address.CAbbrCollection

            ' A new collection is always returned, so an empty source list gives an empty result.
            Dim destList As DO512.Device.Address.CAbbrCollection = New DO512.Device.Address.CAbbrCollection

            ' Items rejected by IsEnableSendMode are skipped, so the result can be shorter than
            ' the source, but the kept items stay in source order; passing Nothing to ConvertItem
            ' makes it create each destination item.
            For Each source As DO69.Device.Address.CAbbr In sourceList
                ' 変換先リストに追加対象の場合
                If IsEnableSendMode(source) = True Then
                    ' 変換を行う
                    destList.Add(ConvertItem(source, Nothing))
                End If
            Next

            Return destList

        End Function

        ''' <summary>リストを変換する</summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <param name="destList">変換先リスト</param>
        ''' <param name="intStartIndex">開始index</param>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DO69.Device.Address.CAbbrCollection, _
                                              ByRef destList As DO512.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' Indices of destination slots that may be overwritten; the array grows one element
            ' per match and stays Nothing when no slot qualifies.
            Dim paths() As Integer = Nothing
            ' Count of indices stored in paths so far, used both as the next array position and as
            ' the upper limit for writes.
            Dim lnt As Integer = 0
            ' Number of source items written into slots; this is the value returned.
            Dim currCount As Integer = 0

            With destList
                ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
                If intStartIndex < .Count Then
                    ' Slots before intStartIndex are never read or written.
                    For intIndex As Integer = intStartIndex To .Count - 1
                        Select Case .Item(intIndex).EditFlag
                            Case DO512.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DO512.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' ReDim Preserve with upper bound lnt gives lnt + 1 elements and
                                ' keeps the earlier indices.
                                ReDim Preserve paths(lnt)
                                paths(lnt) = intIndex
                                lnt = lnt + 1
                        End Select
                    Next

                    ' Example: with 5 destination items, intStartIndex 2, and only items 2 and 4
                    ' flagged Appended or Modified, paths is {2, 4} and lnt is 2; if 3 source
                    ' items qualify, the first two fill slots 2 and 4, the third ends the loop,
                    ' and 2 is returned.
                    If lnt > 0 Then
                        ' The nth qualifying source item is written into the nth collected slot.
                        ' Qualifying source items beyond lnt are not written.
                        For Each sourceItem As DO69.Device.Address.CAbbr In sourceList
                            ' Deleted source items also qualify here, while on the destination
                            ' side only Appended and Modified slots are targets.
                            Select Case sourceItem.EditFlag
                                Case DO69.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                       DO69.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                       DO69.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' The same send-mode filter as in CreateCollection, so both
                                    ' routes keep the same items.
                                    If IsEnableSendMode(sourceItem) = True Then
                                        ' Stops once every collected slot has been used.
                                        If currCount >= lnt Then Exit For
                                        ' The existing slot object is passed to ConvertItem, which
                                        ' overwrites its fields in place and replaces its EditFlag
                                        ' with the one mapped from the source item.
                                        ConvertItem(sourceItem, .Item(paths(currCount)))
                                        currCount = currCount + 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With

            ' At most lnt, and 0 when the start index is out of range or no slot or no source item
            ' qualifies.
            Return currCount

        End Function

        ''' <summary>送信モード実現可否確認処理</summary>
        ''' <param name="source">送信宛先情報</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode( _
            ByVal source As DO69.Device.Address.CAbbr _
            ) As Boolean

            ' Only NotRegistered, Sipfax and Ipaddressfax give False; any other value from
            ' WhatIsMySendMode leads to True.
            Select Case source.WhatIsMySendMode()
                ' 送信１モードに設定がない場合
                Case DO69.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                    ' 送信１モードがFAXの場合
                Case DO69.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                    ' 送信１モードがIFAXの場合
                Case DO69.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                    ' 送信１モードがSIPFAXの場合
                Case DO69.Device.Common.CEnumDefine.SendModeType.Sipfax
                    Return False
                    ' 送信１モードがIPアドレスFAXの場合
                Case DO69.Device.Common.CEnumDefine.SendModeType.Ipaddressfax
                    Return False
            End Select

            ' Reached for every send mode not matched above.
            Return True

        End Function

        ''' <summary>項目を変換する</summary>
        ''' <param name="source">変換元項目</param>
        ''' <param name="dest">変換先項目</param>
        ''' <returns>変換後項目</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DO69.Device.Address.CAbbr, _
                                           ByRef dest As DO512.Device.Address.CAbbr) As DO512.Device.Address.CAbbr

            ' When dest is Nothing, a new object is created and, because dest is ByRef, is handed
            ' back to the caller's variable; otherwise the caller's object is filled in place and
            ' also returned.
            If dest Is Nothing = True Then
                dest = New DO512.Device.Address.CAbbr
            End If

            ' Values are copied one by one from the source; the i-FAX resolution flags are the
            ' only ones passed through ChengeBoolean, since they are read as strings.
            With dest

                .AbbrNo = source.AbbrNo

                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' 参照ライセンス情報
                .ReferLicence = New DO512.Device.Address.Parameter.CReferLicence
                ' The licence object is always replaced, and the use mode and group number are
                ' fixed to "Level" and "0" whatever the source held; only the possible level comes
                ' from the source.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' 宛先情報１
                With .SendConfiguration
                    ' 送信１モードグループ設定情報
                    .SendGroup = source.SendConfiguration.SendGroup
                    ' 通知宛先情報
                    With .NotificationMode
                        ' 通知するMFPを選択してください
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        ' メール
                        With .EmailMode
                            ' メールの設定内容
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With
                    ' データ通知メール時件名・本文設定
                    With .EmailInfo
                        ' データ通知メール時件名（定型文）
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        ' データ通知メール時本文（定型文）
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With
                    ' 送信１モード
                    .TargetAddressType = source.SendConfiguration.TargetAddressType
                    ' 宛先情報１
                    With .AddressInfo
                        ' 送信モード
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        ' メール
                        With .EmailMode
                            ' メールの設定内容
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With
                        ' FTPサーバー
                        With .FtpServerMode
                            'ユーザー名
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            'パスワード
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                            '保存するフォルダーのパス
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                            '送信先アドレス（ホスト名）
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                            'ポート番号
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            'プロキシーを使用
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                            '匿名
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                            'パッシブ
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                        End With
                        ' SMB
                        With .SmbMode
                            ' ホスト名
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            ' ユーザー名
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            ' パスワード
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            ' 保存するフォルダーのパス
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With
                        ' BOX
                        With .BoxMode
                            ' 名前
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            ' IDNo
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With
                        ' FAX MODEL端末
                        With .FaxMode
                            '電話番号
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With
                        ' IFAX
                        With .IfaxMode
                            ' Eメールアドレス
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With
                        ' SIPFAX
                        With .SipFaxMode
                            '電話番号
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With
                        ' IPアドレスFAX
                        With .IPAddressFaxMode
                            ' 送信先アドレス（ホスト名）
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            'ポート番号
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        ' WebDav
                        With .WebDavMode
                            '送信先アドレス（ホスト名）
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            '保存するフォルダーのパス
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            'パスワード
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            'ポート番号
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            'プロキシーを使用
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            'SSL
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            'ユーザー名
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With
                        ' 宛先番号
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        ' グループ宛先番号
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        ' The S/MIME settings are copied member by member into the destination's
                        ' existing SmimeSetting object, which is not recreated here, while
                        ' SmimeData is assigned as a whole.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                ' FAX設定
                With .FaxConfiguration
                    ' NETWORK FAX モデル
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    ' FAX機能共通設定
                    With .FaxCommonMode
                        ' FAXの機能有効設定
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        ' FAXの通信回線情報
                        With .CommLine
                            ' 回線を自動選択する
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            ' 送信するときに使用する回線
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With
                        ' オーバーシーズモードる
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        ' ECMを使用しない
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        ' V.34を使用
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                        ' V.34使用時はECM機能を明示的にONにする
                        If (.IsV34ModemOFF = False) AndAlso (.IsEcmOFF = True) Then
                            ' Example: a source with IsEcmOFF True and IsV34ModemOFF False ends
                            ' with IsEcmOFF False; when IsV34ModemOFF is True, the copied ECM
                            ' value stays as it is.
                            .IsEcmOFF = False
                        End If
                        ' 原稿面設定
                        With .InOutSide
                            ' 原稿面設定を使用する
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            ' 原稿面
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With
                        ' 枚数設定
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        ' 送信前にページ内容を確認する
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With
                    ' NETWORK FAXモード
                    With .FaxSendMode
                        ' すぐに送信
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        ' パスワード登録送信
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        ' ポーリング送信
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        ' F コード通信
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        ' 自局名登録
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                        ' 指定時刻に送信
                        With .Timer
                            ' 選択時刻に送信する
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            ' 設定時刻
                            With .TimeAccessValue
                                ' 時
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                ' 分
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With
                        ' 送信サブアドレス
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        ' 送信パスワード
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With
                    ' i-FAX
                    With .IfaxMode
                        ' i-Fax機能
                        With .Capability
                            ' FAXの機能有効設定
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            ' 解像度能力
                            With .ResolutionCapability
                                ' 200×100
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                ' 200×200
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                ' 300×300
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                ' 400×400
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                ' 600×600
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            ' 原稿サイズ能力
                            With .PaperCapability
                                ' 用紙サイズ：A3
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                ' 用紙サイズ：A4
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                ' 用紙サイズ：B4
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With
                            ' 圧縮形式
                            With .Compression
                                ' MH
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                ' MR
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                ' MMR
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                ' JBIG
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With
                End With

                ' Set last, so the destination's edit flag always reflects the source item's flag
                ' as mapped to the V515s enum.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            ' This is the same object the caller's dest variable now refers to.
            Return dest

        End Function

        ''' <summary>
        ''' 文字列情報をブール値に変換する
        ''' </summary>
        ''' <param name="strParam">文字列情報</param>
        ''' <returns>True or False</returns>
        ''' <remarks></remarks>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' 文字列が空の場合
            If strParam = "" Then

                ' In VB a Nothing string also compares equal to "", so a missing value gives False
                ' instead of an error.
                Return False

            End If

            ' CBool accepts "True" or "False" in any letter case and numeric text such as "0"
            ' (False) or "1" (True); any other text raises an InvalidCastException.
            Return CBool(strParam)

        End Function

        ''' <summary>リストを変換する</summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <returns>変換後リスト</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DO69.Device.Address.CAbbrCollection) As DO512.Device.Address.CAbbrCollection

            ' A new collection is always returned; an empty source gives an empty list.
            Dim destList As DO512.Device.Address.CAbbrCollection = New DO512.Device.Address.CAbbrCollection

            ' Unlike CreateCollection, there is no send-mode filter: each source item yields
            ' exactly one destination item, in the same order.
            For Each source As DO69.Device.Address.CAbbr In sourceList
                destList.Add(Convert(source))
            Next

            Return destList

        End Function

        ''' <summary>項目を変換する</summary>
        ''' <param name="source">変換元項目</param>
        ''' <returns>変換後項目</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DO69.Device.Address.CAbbr) As DO512.Device.Address.CAbbr

            Dim dest As DO512.Device.Address.CAbbr
            dest = New DO512.Device.Address.CAbbr()
            ' Defaults are set first so that any member the transfer leaves unset keeps its V515s
            ' default value.
            dest.SetDefault(True)
            ' Copies the values from source into dest through CTransferByReflection.Transfer.
            CTransferByReflection.Transfer(source, dest)

            ' Assigned after the transfer, so the mapped flag replaces whatever EditFlag value the
            ' transfer left.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest

        End Function

    End Class
End Namespace
