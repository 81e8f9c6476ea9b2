' Converts V42 CAbbr entries into V611 entries, either as a new collection or by writing changes
' into chosen slots of an existing V611 collection. CreateCollection and MoveCollection both
' screen each source entry with IsEnableSendMode and pass the accepted ones to ConvertItem.
' ConvertItem copies the send, fax and Internet fax settings field by field into a given or new
' V611 object. MoveCollection reuses destination positions whose EditFlag is Deleted or Modified,
' so the order of both lists decides which source entry lands where. The Convert overloads take a
' separate route: they fill defaults, copy through CTransferByReflection and do no send-mode
' screening.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common
Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address
Imports V611 = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address
Imports V42Common = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common
Imports V611Common = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common

Namespace V42toV611.Address
    ''' <summary>
    ''' 名称:CAbbr・CAbbrCollectionクラス
    ''' 機能説明:
    '''    V42 CAbbr・CAbbrCollectionクラスをV611 CAbbr・CAbbrCollectionクラスに変換する
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr
        ''' <summary>
        ''' 機能:V42→V611 CAbbr List変換処理
        ''' </summary>
        ''' <param name="sourceList">[I/ ]V42 CAbbrオブジェクト</param>
        ''' <returns>変換したV611オブジェクト</returns>
        ''' <remarks>現在の</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As V42.CAbbrCollection) As V611.CAbbrCollection
            ' Each call builds a new collection and only reads the source; an empty source yields
            ' an empty result.
            Dim destList As New V611.CAbbrCollection
            For Each it As V42.CAbbr In sourceList
                ' Entries rejected here are dropped without leaving a gap, so the result can be
                ' shorter than the source and later positions shift; for example source [A, B with
                ' SMB, C] gives [A', C'].
                If (True = IsEnableSendMode(it)) Then
                    ' Passing Nothing makes ConvertItem build a fresh V611.CAbbr, so no
                    ' destination object is shared between entries.
                    destList.Add(ConvertItem(it, Nothing))
                End If
            Next
            ' The result keeps source order among the accepted entries.
            Return destList
        End Function

        ''' <summary>
        ''' 変更のあったもののみをダウンロード対象とするリストに変換します.
        ''' </summary>
        ''' <param name="sourceList">変換元リスト
        ''' </param>
        ''' <param name="destList">[O/ ]]変換後リスト
        '''       送信モードに対応していない部分はそのまま維持します.
        '''       ここでの注意点として変更があるインデックスは送信モードに対応している
        '''       もの(=変更後の設定があるもの)の番号が入っております.
        '''       そうで無い場合=削除の場合は意図しない番号のインデックスにダウンロードしてしまいます.
        ''' </param>
        ''' <param name="intStartIndex">[I/O]処理を開始するインデックス</param>
        ''' <returns>変換されたアイテムの個数</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As V42.CAbbrCollection, _
                                                       ByRef destList As V611.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim intLoop As Integer
            ' Holds the destList positions that may be overwritten, in ascending order; it stays
            ' Nothing when no slot qualifies, which the intMapIndex > 0 check below guards
            ' against.
            Dim intIndexMapList() As Integer = Nothing
            ' Count of qualifying slots, and so the upper bound on how many source entries can be
            ' moved.
            Dim intMapIndex As Integer = 0
            ' Slots filled so far; it is also the next map position to use and the value returned.
            Dim intChangeCount As Integer = 0

            ' destList is ByRef but is never reassigned here; only the items it already holds are
            ' changed.
            With destList
                ' Nothing is mapped unless intStartIndex is below .Count. Otherwise destList
                ' is left as it is and 0 is returned.
                If intStartIndex < .Count Then
                    ' Slots before intStartIndex are never examined or written.
                    For intLoop = intStartIndex To .Count - 1
                        Select Case .Item(intLoop).EditFlag
                            Case V611Common.CEnumDefine.EEditFlag.Deleted, V611Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one element per qualifying slot and keeps
                                ' earlier entries; for example, with intStartIndex 1 and flags
                                ' Modified, unchanged, Deleted at positions 1, 2, 3, the map
                                ' becomes [1, 3].
                                ReDim Preserve intIndexMapList(intMapIndex)
                                intIndexMapList(intMapIndex) = intLoop
                                intMapIndex += 1
                            Case Else
                                ' 何もしない
                        End Select
                    Next

                    ' もし反映するべきインデックスが存在する場合ダウンロード処理を行う
                    If intMapIndex > 0 Then
                        ' The n-th qualifying source entry goes to slot intIndexMapList(n).
                        ' Example: with map [1, 3, 4] and source A Appended, B unchanged, C
                        ' Modified with SMB, D Deleted, E Modified, F Appended, A goes to 1, B and
                        ' C are skipped, D goes to 3, E goes to 4, F is left out, and 3 is
                        ' returned.
                        For Each it As V42.CAbbr In sourceList
                            ' A source entry whose V42 EditFlag is none of the three listed values
                            ' is never moved, even when its send mode is convertible.
                            Select Case it.EditFlag
                                Case V42Common.CEnumDefine.EEditFlag.Appended, _
                                     V42Common.CEnumDefine.EEditFlag.Deleted, _
                                     V42Common.CEnumDefine.EEditFlag.Modified
                                    ' Source entries beyond the intMapIndex slots are not moved.
                                    ' Entries with an unconvertible send mode use no slot.
                                    If (True = IsEnableSendMode(it)) AndAlso intChangeCount < intMapIndex Then
                                        ' The slot is not Nothing, so it is updated in place.
                                        ' Fields ConvertItem does not set keep the slot's former
                                        ' values, and so does AbbrNo, while EditFlag is taken from
                                        ' the source entry.
                                        Dim strAbbrNo As String = .Item(intIndexMapList(intChangeCount)).AbbrNo
                                        ConvertItem(it, .Item(intIndexMapList(intChangeCount)))
                                        ' Only the top-level AbbrNo is restored; the AbbrNo inside
                                        ' SendConfiguration.AddressInfo keeps the value
                                        ' ConvertItem copied from the source entry.
                                        .Item(intIndexMapList(intChangeCount)).AbbrNo = strAbbrNo
                                        intChangeCount += 1
                                    End If
                                Case Else
                                    ' 何もしない
                            End Select
                        Next
                    End If
                End If
            End With

            ' This is 0 when intStartIndex is not below destList.Count, when no slot qualifies or
            ' when no source entry fits, and it never exceeds the number of mapped slots.
            Return intChangeCount
        End Function

        ''' <summary>
        ''' Judges a V42 entry by WhatIsMySendMode: SMB and NotRegistered give False and every other
        ''' value gives True. CreateCollection and MoveCollection call it; the Convert overloads do
        ''' not.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As V42.CAbbr) As Boolean
            Dim blnRet As Boolean
            Select Case source.WhatIsMySendMode
                Case V42Common.CEnumDefine.SendModeType.SMB, _
                     V42Common.CEnumDefine.SendModeType.NotRegistered, _
                     V42Common.CEnumDefine.SendModeType.NotRegistered
                    ' V42に存在するコンバートできない送信モード
                    blnRet = False
                Case Else
                    blnRet = True
            End Select

            Return blnRet
        End Function


        ''' <summary>
        ''' 機能:V42→V611 CAbbr変換処理
        ''' </summary>
        ''' <param name="source">[I/ ]V42 CAbbrオブジェクト</param>
        ''' <param name="dest">[I/O]V611 CAbbrオブジェクト</param>
        ''' <returns>変換したV611オブジェクト</returns>
        ''' <remarks>
        ''' 概要:
        ''' </remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As V42.CAbbr, ByRef dest As V611.CAbbr) As V611.CAbbr
            ' After the Nothing check, objDest and dest refer to the same object, so every write
            ' in the With block is visible through dest.
            Dim objDest As V611.CAbbr

            ' Because dest is ByRef, a caller that passes a variable holding Nothing gets the new
            ' object back in that variable as well as in the return value.
            If (dest Is Nothing) Then
                dest = New V611.CAbbr
            End If
            objDest = dest

            ' ReferLicence is the only nested object created here. SendConfiguration,
            ' FaxConfiguration and the other nested objects must already exist on dest, and the
            ' matching ones on source, or member access inside these With blocks throws
            ' NullReferenceException.
            With objDest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' Any ReferLicence already on dest is replaced, so on the in-place path of
                ' MoveCollection its former values are lost. UseReferLicence and ReferGroupNo get
                ' fixed values, and only ReferPossibleLevel comes from the source.
                .ReferLicence = New V611.Parameter.CReferLicence()
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' 送信設定(SendConfiguration プロパティ)用
                With .SendConfiguration
                    ' Each assignment overwrites what dest held; members of SendConfiguration not
                    ' assigned here keep their former or default values.
                    .SendGroup = source.SendConfiguration.SendGroup
                    ' 通知(NotificationMode プロパティ)
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        ' E-Mailモード(EmailMode プロパティ)
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With
                    ' E-Mailモード選択時の情報(EmailInfo プロパティ)
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With
                    ' データ送信時の送信経路
                    .TargetAddressType = source.SendConfiguration.TargetAddressType
                    With .AddressInfo
                        ' SendMode is copied unchanged and IsEnableSendMode is not consulted, so a
                        ' direct caller can pass an entry that CreateCollection would drop.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With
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
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With
                        ' 共通
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        ' AddressInfo carries its own AbbrNo and GroupAbbrNo, copied separately
                        ' from the top-level AbbrNo set earlier in this method.
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        ' S/MIME追加情報 2722
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        ' S/MIME 追加情報(アドレス帳の場合) 2722
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With
                ' ファクスの宛先設定
                With .FaxConfiguration
                    ' ファクスシステムタイプ選択
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    ' ファクス共通設定
                    With .FaxCommonMode
                        ' ファクス取扱い機能
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        ' ファクス通信回線
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With

                        ' 海外
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        ' ECM OFF
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        ' V34モデム OFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                        'ノーマル比較範囲
                        ' ファクス送信時の外線設定
                        'V34比較範囲
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With
                        'ノーマル比較範囲
                        ' 原稿枚数
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        ' ファクス受信制限
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With


                    ' ファクス送信設定
                    With .FaxSendMode
                        ' クイック送信(クイック送信で送信します)
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        ' パスワード送信(パスワードを知っている人だけ受信。F110で指定します)
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        ' ポーリング送信(相手機に原稿を取りに来てもらいます。子機に良く原稿を渡します)
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        ' Fコード送信(受信側のFコードが一致)
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        ' ID送信(ファクスで送信)
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        ' タイマー設定
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour 'V42流用範囲
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute 'V42流用範囲
                            End With
                        End With

                        ' ファクス送信時認証情報
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With

                    ' 多数回宛先登録
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            ' 解像度
                            'V62比較範囲
                            With .ResolutionCapability
                                ' The V42 resolution values are strings; ChengeBoolean turns an
                                ' empty one into False before it reaches the Boolean V611 fields.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            'ノーマル比較範囲
                            ' 原稿サイズ
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 'V42流用範囲
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 'V42流用範囲
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 'V42流用範囲
                            End With
                            'V42流用範囲
                            ' 圧縮方式
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With
                End With

                ' 埋め込み済みの編集フラグをEnum変換
                .EditFlag = V42toV611.Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            ' EditFlag is set last from the source entry, so a slot overwritten by MoveCollection
            ' carries the source entry's converted flag. The object returned is the one now held
            ' in dest.
            Return dest
        End Function
        ''' <summary>
        ''' Turns a flag string into a Boolean. An empty string, or Nothing, which VB compares equal
        ''' to "", gives False. Otherwise CType parses the text, so "True" and "1" give True, "0"
        ''' gives False, and text such as "yes" throws InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If (strParam = "") Then
                Return False
            Else
                Return CType(strParam, Boolean)
            End If
        End Function

        ''' <summary>
        ''' 機能:V42→V611 CAbbrCollection変換処理
        ''' </summary>
        ''' <param name="sourceList">[I/ ]V42 CAbbrCollectionオブジェクト</param>
        ''' <returns>変換したV611オブジェクト</returns>
        ''' <remarks>
        ''' 概要:
        ''' </remarks>
        Public Overloads Shared Function Convert(ByVal sourceList As V42.CAbbrCollection) As V611.CAbbrCollection
            ' Unlike CreateCollection, every entry is converted, including SMB and NotRegistered
            ' ones, and it goes through Convert rather than ConvertItem, so the two collection
            ' methods can give different results for the same input.
            Dim destList As New V611.CAbbrCollection

            For Each it As V42.CAbbr In sourceList
                destList.Add(Convert(it))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' 機能:V42→V611 CAbbr変換処理(デフォルト値設定処理あり)
        ''' </summary>
        ''' <param name="source">[I/ ]V42 CAbbrオブジェクト</param>
        ''' <returns>変換したV611オブジェクト</returns>
        ''' <remarks>
        ''' 概要:
        ''' </remarks>
        Public Overloads Shared Function Convert(ByVal source As V42.CAbbr) As V611.CAbbr
            ' SetDefault runs before the transfer so that copied values take precedence over
            ' defaults; any member the transfer does not write keeps its default.
            Dim dest As New V611.CAbbr

            'デフォルト値設定
            dest.SetDefault(True)

            ' V611へはEditFlagのコピーなく移行します
            CTransferByReflection.Transfer(source, CObj(dest))

            ' 編集フラグをEnum変換
            dest.EditFlag = V42toV611.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
