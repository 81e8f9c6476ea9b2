' Converts V613 address book entries into V41 entries. CreateCollection walks a V613 list, skips
' entries for which IsEnableSendMode is False, and has ConvertItem build a new V41 object for each
' remaining entry, keeping source order. MoveCollection instead writes converted entries onto
' existing slots of a V41 collection whose edit flag is Appended or Modified, pairing the slots in
' order with qualifying source entries. ConvertItem copies fields one by one, fixes some licence
' values, and maps the edit flag through CCommon.GetEditFlag. The Convert overloads take a
' separate reflection-based path that has no send-mode filter.
Imports System.Runtime.InteropServices
Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV41.Common

Namespace V613toV41.Address

    ''' <summary>
    ''' Converts V613 single address book entries to the V41 format. Entries whose send mode is
    ''' FAKE_SMB, REFER or REFER_GROUP are never carried into the V41 collection.
    ''' </summary>
    Public Class CAbbr

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' コレクションの変換メソッド
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV613.Device.Address.CAbbrCollection) As DataObjectV41.Device.Address.CAbbrCollection
            ' 返却用コレクションの生成
            Dim destList As New DataObjectV41.Device.Address.CAbbrCollection()

            ' Entries are added in source order, so a filtered-out entry leaves no gap: five
            ' sources with the third rejected give four destinations, where destination index 2
            ' holds source index 3.
            For Each source As DataObjectV613.Device.Address.CAbbr In sourceList
                ' 送信モードが存在する場合、コレクションに追加
                If IsEnableSendMode(source) = True Then
                    ' Passing Nothing makes ConvertItem allocate a fresh V41 object and return it,
                    ' so no destination object is shared between entries.
                    destList.Add(ConvertItem(source, Nothing))
                End If
            Next

            ' 戻り
            Return destList
        End Function

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' 差分更新対象のアドレス帳を返却用コレクションに移し、更新した件数を返却する
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">返却用コレクション</param>
        ''' <param name="intStartIndex">返却用コレクションの開始インデックス</param>
        ''' <returns>差分更新した件数</returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV613.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV41.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ''' 送信モードが存在するアドレスのインデックス
            Dim intNot0Index() As Integer = Nothing
            ''' インデックスリストのカウンタ
            Dim iCount As Integer = 0
            ''' 返却コレクションのカウンタ
            Dim iDestPtr As Integer = 0

            ' 差分更新対象の検索開始インデックスが終端に達していない場合、検索を行う
            If intStartIndex <= destList.Count - 1 Then
                ' 差分更新対象を探索
                For iSearchPtr As Integer = intStartIndex To destList.Count - 1
                    ' Only ADD and EDIT slots from intStartIndex onward become targets. If
                    ' intStartIndex is past the last index, nothing is searched and 0 is
                    ' returned.
                    Select Case destList.Item(iSearchPtr).EditFlag
                        ' The indices collected here are the slots that may be overwritten. A
                        ' Deleted or unchanged slot is never a target, so its contents stay as
                        ' they are.
                        Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' 差分更新対象のインデックスを配列に追加
                            ReDim Preserve intNot0Index(iCount)
                            ' The array grows by one element per hit, so after the scan
                            ' intNot0Index holds exactly iCount ascending slot indices. It stays
                            ' Nothing when iCount is 0, which the check below relies on before the
                            ' array is indexed.
                            intNot0Index(iCount) = iSearchPtr
                            ' 配列のカウンタをインクリメント
                            iCount += 1
                    End Select
                Next

                ' 差分更新対象が存在する場合、処理を実行する
                If iCount > 0 Then
                    ' Sources are paired with target slots purely by position. Example: targets
                    ' {1, 3} and qualifying sources A, B, C write A to slot 1 and B to slot 3,
                    ' then stop at C, and the method returns 2.
                    For Each sourceItem As DataObjectV613.Device.Address.CAbbr In sourceList
                        Select Case sourceItem.EditFlag
                            ' Deleted sources count here, unlike target slots. A deleted source
                            ' can therefore overwrite an Appended or Modified slot, and that slot
                            ' then takes the mapped Deleted flag from ConvertItem.
                            Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' 送信モードが存在する場合、返却コレクションの情報を更新する
                                If IsEnableSendMode(sourceItem) = True Then
                                    ' Qualifying source items beyond the collected slots are not
                                    ' moved. The existing slot object is updated in place rather
                                    ' than replaced.
                                    If iDestPtr >= iCount Then Exit For
                                    ' The slot is already an object, so ConvertItem skips
                                    ' allocation and overwrites its fields directly. Fields that
                                    ' ConvertItem does not set, such as CommLine when the source
                                    ' is neither Line3 nor Line4, keep the slot's earlier values.
                                    ConvertItem(sourceItem, destList(intNot0Index(iDestPtr)))

                                    ' 返却コレクションのカウンタをインクリメント
                                    iDestPtr += 1
                                End If
                        End Select
                    Next
                End If
            End If

            ' 戻り
            Return iDestPtr
        End Function

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' 送信モードの存在（FAKESMB、参照の場合は変換不可）
        ''' </summary>
        ''' <param name="source">元オブジェクト</param>
        ''' <returns>存在の有無</returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------------------
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV613.Device.Address.CAbbr) As Boolean
            ' Only a NotRegistered result from WhatIsMySendMode rejects an entry; every other send
            ' mode is accepted. The three Case values are the same member, so they act as a single
            ' condition.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV613.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                    DataObjectV613.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                    DataObjectV613.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    ' A False result excludes the entry in CreateCollection and keeps it out of
                    ' the pairing in MoveCollection, so it neither consumes nor fills a target
                    ' slot.
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' アイテムの変換メソッド
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV613.Device.Address.CAbbr, ByRef dest As DataObjectV41.Device.Address.CAbbr) As DataObjectV41.Device.Address.CAbbr
            ' オブジェクトの生成
            If dest Is Nothing = True Then dest = New DataObjectV41.Device.Address.CAbbr()

            ' Values are copied one field at a time onto the existing nested objects of dest.
            ' ConvertItem never assigns SendConfiguration, FaxConfiguration or their sub-objects
            ' itself, so it relies on the V41 constructor, or the earlier contents of a reused
            ' slot, to supply them.
            With dest
                ' アドレス帳番号
                .AbbrNo = source.AbbrNo
                ' 登録名
                .Name = source.Name
                ' 検索キー
                .SearchKey = source.SearchKey
                ' ウェル使用
                .IsWellUse = source.IsWellUse
                ' 個別設定許可
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' for LDAP openapi method use
                .ReferLicence = New DataObjectV41.Device.Address.Parameter.CReferLicence()
                ' Whatever the source holds, the V41 licence always uses the "Level" mode with
                ' group "0". Only ReferPossibleLevel is carried over, and ReferLicence is replaced
                ' by a new object even when dest is reused.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                With .SendConfiguration
                    ' グループ設定
                    .SendGroup = source.SendConfiguration.SendGroup

                    With .NotificationMode
                        ' 通知の有無設定
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                        With .EmailMode
                            ' Email通知設定
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    ' 件名/本文選択設定
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With


                    ' アドレスタイプ
                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    ' The per-destination sub-blocks below (email, FTP, SMB, box, fax, WebDAV and
                    ' the others) are all copied whatever SendMode is, so a V41 entry carries
                    ' every destination kind that the source held.
                    With .AddressInfo
                        ' 送信モード
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        With .EmailMode
                            ' 送信先情報
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        With .FtpServerMode
                            ' ログインユーザー名
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            ' ログインパスワード
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                            ' 保存先フォルダパス
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder

                            ' サーバアドレス
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                            ' ポート番号
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            ' プロキシ設定
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                            ' 匿名ログイン設定
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                            ' パッシブ接続設定
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                        End With

                        With .SmbMode
                            ' サーバアドレス(NetBIOS)
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            ' ログインユーザー名
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            ' ログインパスワード
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            ' 保存先フォルダパス
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        With .BoxMode
                            ' Box名称
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            ' BoxNO(ID)
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        ' FAX宛先
                        .FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber

                        ' IFAX宛先
                        .IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo

                        ' SIP宛先
                        .SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

                        ' The IP-address fax and WebDAV blocks have no Japanese labels, but they
                        ' follow the same plain copy pattern as the blocks above.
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
                        ' アドレス帳参照
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        ' アドレス帳グループ参照
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        '' In case of SMIME setting
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo                                            ' Address No
                        ' The S/MIME fields are copied straight across. CertSize is not recomputed
                        ' from CertData, so the two stay consistent only if they were consistent
                        ' in the source.
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType                                        ' Address Type
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize                                              ' Cert Size
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData                                              ' Cert Data
                        ' SmimeData is a separate member from SmimeSetting.CertData on the address
                        ' info, and each is copied on its own.
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData                                              ' Cert Data
                    End With
                End With

                ' Only the network fax Model is taken from NetworkFaxMode, and no other
                ' NetworkFaxMode member is set here.
                With .FaxConfiguration
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    ' FaxCommonMode
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                            ' Line3 and Line4 exist only from V613 on and become "None". For any
                            ' other value CommLine is not copied, so dest keeps what it had. The
                            ' source CommLine must not be Nothing, since Equals is called on it.
                            If source.FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line3") OrElse source.FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line4") Then
                                ' V613以降新機能で対応なし
                                .CommLine = "None"
                            End If

                        End With

                        ' These common fax options are copied unchanged, with no range or value
                        ' mapping between V613 and V41.
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With

                    ' FaxSendMode
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        ' The timer's enable flag and its hour and minute are copied
                        ' independently. Hour and Minute are transferred even when IsEnable is
                        ' False.
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With

                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With

                    ' IfaxMode
                    With .IfaxMode
                        ' Capability
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            With .ResolutionCapability
                                ' V613 holds these resolution flags as strings and V41 as booleans,
                                ' so each goes through ChengeBoolean.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With

                            ' Paper
                            With .PaperCapability
                                ' Paper width and compression flags are already the same type on
                                ' both sides, so unlike the resolution flags above they need no
                                ' ChengeBoolean conversion.
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With

                            ' Compression
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With
                End With
                ' 編集フラグ
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With

            ' 戻り
            Return dest
        End Function


        ''' <summary>
        ''' Turns a V613 string flag into a V41 Boolean. VB string comparison treats Nothing as
        ''' equal to "", so both yield False without reaching the conversion.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            If strParam = "" Then
                Return False
            Else
                ' CType accepts "True" or "False" in any case, and also numeric strings: "0" gives
                ' False and "1" gives True. Any other text throws InvalidCastException, which is
                ' not caught here and ends the whole ConvertItem call.
                Return CType(strParam, Boolean)
            End If

        End Function


        ''' <summary>
        ''' Unlike CreateCollection, this overload does not call IsEnableSendMode, so NotRegistered
        ''' entries are converted as well. The output count always equals the input count.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV613.Device.Address.CAbbrCollection) As DataObjectV41.Device.Address.CAbbrCollection
            Dim destList As New DataObjectV41.Device.Address.CAbbrCollection()

            ' Each element goes to the single-item Convert overload below, not to ConvertItem, so
            ' the field-by-field rules there (fixed licence values, CommLine mapping,
            ' ChengeBoolean) do not apply on this path.
            For Each info As DataObjectV613.Device.Address.CAbbr In sourceList
                destList.Add(Convert(info))
            Next

            Return destList
        End Function


        ''' <summary>
        ''' Builds a V41 entry by reflection instead of through explicit assignments. What is
        ''' carried over depends entirely on the members CTransferByReflection.Transfer matches
        ''' between the two types.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV613.Device.Address.CAbbr) As DataObjectV41.Device.Address.CAbbr
            Dim dest As New DataObjectV41.Device.Address.CAbbr()
            ' Defaults are set before the transfer, so any V41 member that the transfer does not
            ' write keeps its default value instead of being left unset.
            dest.SetDefault(True)
            ' CObj passes dest as Object, so matching happens on the runtime types of source and
            ' dest.
            CTransferByReflection.Transfer(source, CObj(dest))
            ' EditFlag is assigned after the reflection copy, so the mapped flag from
            ' CCommon.GetEditFlag always wins over anything the transfer wrote into that member.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class

End Namespace
