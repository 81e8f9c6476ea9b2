' Converts V42 address-book abbreviation entries into V421 entries along two paths. The first path
' uses field-by-field copying: CreateCollection builds a new collection from items whose send mode
' IsEnableSendMode accepts, and MoveCollection overwrites selected slots of an existing V421
' collection; both rely on ConvertItem. ConvertItem turns string resolution flags into Booleans
' through ChengeBoolean and stamps fixed ReferLicence values. The second path, through the Convert
' overloads, converts every item: it applies SetDefault, copies members with
' CTransferByReflection.Transfer, then maps EditFlag. The class keeps no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address

Namespace V42toV421.Address

    Public Class CAbbr


        ''' <summary>
        ''' ワークコレクションを生成
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.Address.CAbbrCollection) As DataObjectV421.Device.Address.CAbbrCollection
            ' Return Values
            Dim Result As DataObjectV421.Device.Address.CAbbrCollection

            ' Working Values
            Dim WorkCollection As New DataObjectV421.Device.Address.CAbbrCollection

            ' Items whose send mode IsEnableSendMode rejects are dropped, so the result can be
            ' shorter than sourceList. An empty sourceList gives an empty collection.
            For Each wItem As DataObjectV42.Device.Address.CAbbr In sourceList

                ' SendModeが有効の場合は、データ追加する。
                If IsEnableSendMode(wItem) = True Then
                    ' Passing Nothing as dest makes ConvertItem create a fresh V421 CAbbr for each
                    ' kept item, and that object is what gets added.
                    WorkCollection.Add(ConvertItem(wItem, Nothing))
                End If
            Next

            ' Set return
            Result = WorkCollection

            Return Result

        End Function


        ''' <summary>
        ''' V42から、V421にコレクション変換する。
        ''' 変換する内容はEditFlagを参照
        ''' Add,Editの内容を変換
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <returns>最後に変更した場所を返す</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV42.Device.Address.CAbbrCollection, _
                                                                 ByRef destList As DataObjectV421.Device.Address.CAbbrCollection, _
                                               ByVal intStartIndex As Integer) As Integer


            ' Return Values
            Dim Result As Integer

            ' Working Values
            Dim intTargetItem As Integer, intCount As Integer
            ' This array grows by one element per matching destination index using ReDim Preserve.
            ' It stays Nothing when no slot matches, which is why the second phase only runs when
            ' intTargetItem > 0.
            Dim intTargetEditIndex As Integer()

            ' ワーク作成
            intTargetEditIndex = Nothing
            ' intTargetItem counts the destination slots collected in the first phase. intCount
            ' counts the source items written into those slots and becomes the return value.
            intTargetItem = 0

            intCount = 0

            ' 変更した内容は、Editflagする。
            With destList

                ' リスト数よりindexが小さい場合
                If intStartIndex <= .Count - 1 Then

                    ' 終了場所までループ
                    For i As Integer = intStartIndex To .Count - 1

                        ' EditFlagで追加された物のみデータ反映する
                        Select Case .Item(i).EditFlag

                            ' Only destination slots flagged Deleted or Registered are eligible to
                            ' be overwritten. Any other flag skips the slot through Continue For
                            ' without recording it.
                            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered

                            Case Else
                                Continue For

                        End Select

                        ' Editした場所を保持しておく
                        ReDim Preserve intTargetEditIndex(intTargetItem)
                        ' Example: destList has 5 items and intStartIndex is 2. If items 2, 3 and
                        ' 4 are flagged Registered, another flag, and Deleted, the recorded
                        ' indices are {2, 4} and intTargetItem ends at 2.
                        intTargetEditIndex(intTargetItem) = i
                        intTargetItem += 1
                    Next

                    ' 変更データを規定分反映する
                    If intTargetItem > 0 Then

                        ' SourceListに存在する、EditFlagでAdd,Editの場合データを移動する。
                        For Each wItem As DataObjectV42.Device.Address.CAbbr In sourceList
                            ' Source items flagged Appended, Deleted or Registered are candidates.
                            ' Any other flag is ignored without using up a destination slot.
                            Select Case wItem.EditFlag
                                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered

                                    ' SendModeが有効の場合は、データ変更する。
                                    If IsEnableSendMode(wItem) = True AndAlso intCount < intTargetItem Then
                                        ' The slot's own AbbrNo is saved because ConvertItem
                                        ' copies source.AbbrNo over it. Restoring it afterwards
                                        ' keeps the destination numbering while the rest of the
                                        ' record takes the source values.
                                        Dim strAbbrNo As String = .Item(intTargetEditIndex(intCount)).AbbrNo
                                        ' dest is not Nothing here, so ConvertItem fills the
                                        ' existing slot object field by field rather than creating
                                        ' a new one; its return value is not needed.
                                        ConvertItem(wItem, .Item(intTargetEditIndex(intCount)))
                                        .Item(intTargetEditIndex(intCount)).AbbrNo = strAbbrNo
                                        ' Slots are filled in the order they were recorded.
                                        ' Continuing the example, with three eligible source items
                                        ' the first two go into slots 2 and 4, the third is
                                        ' skipped because intCount < intTargetItem fails, and 2 is
                                        ' returned.
                                        intCount += 1
                                    End If

                            End Select
                        Next

                    End If
                End If
            End With

            ' 戻り値設定
            Result = intCount

            ' Returns 0 when intStartIndex is past the last index of destList, when no slot
            ' matched, or when no source item qualified.
            Return Result

        End Function

        ''' <summary>
        ''' SendModeが有効かどうかを判定する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV42.Device.Address.CAbbr) As Boolean

            ' Return Values
            Dim Result As Boolean

            ' The send mode is read from the V42 item. NotRegistered and GroupAbbr give False, so
            ' no V421 data is produced for them; every other value counts as enabled.
            Select Case source.WhatIsMySendMode()

                ' SendModeが有効な場合のみデータを作成する
                Case DataObjectV42.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV42.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV42.Device.Common.CEnumDefine.SendModeType.GroupAbbr
                    ' Set return
                    Result = False

                Case Else
                    ' Set return
                    Result = True

            End Select

            Return Result
        End Function

        ''' <summary>
        ''' DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbrをV421のDRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbrへ変換する
        ''' </summary>
        ''' <param name="source">変換コピー元 CAbbr</param>
        ''' <param name="dest">情報反映先 AbbrCollection</param>
        ''' <remarks>アドレス管理のメインロジック部サブルーチン</remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.Address.CAbbr, ByRef dest As DataObjectV421.Device.Address.CAbbr) As DataObjectV421.Device.Address.CAbbr

            ' Return Values
            Dim Result As DataObjectV421.Device.Address.CAbbr

            '<<< MOD 2012/10/01
            'デッドコード削除、生成追加
            If dest Is Nothing Then
                ' A Nothing dest is replaced with a new object. Because dest is ByRef, the
                ' caller's variable receives it as well as the return value.
                dest = New DataObjectV421.Device.Address.CAbbr
            End If
            With dest

                ' From here fields are copied one at a time onto dest. Nested objects such as
                ' SendConfiguration, FaxConfiguration and their sub-objects are read from dest and
                ' written into but are not created here, so this method relies on dest already
                ' providing them.
                .AbbrNo = source.AbbrNo
                .Name = source.Name

                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' 以下を追加
                ' ReferLicence：CReferLicence
                ' 使用SCF機能番号：Value ＝ "Level"
                '  アドレス帳の登録番号：Value ＝ "0"
                .ReferLicence = New DataObjectV421.Device.Address.Parameter.CReferLicence
                ' ReferLicence is always replaced with a new object. UseReferLicence is fixed to
                ' "Level" and ReferGroupNo to "0", and only ReferPossibleLevel comes from the
                ' source, so whatever ReferLicence dest held before is discarded.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                '<<< MOD 2012/10/01
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup
                    With .NotificationMode
                        ' 配信メール通知ありのとき
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    ' 以下を追加
                    ' E-mail to Sendする配信情報を保持
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    ' 以上のパラメータを追加する必要があります。
                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    With .AddressInfo
                        ' AddressInfo receives every per-transport block below (email, FTP, SMB,
                        ' box, fax, IFAX, SIP fax, IP address fax, WebDAV) whatever SendMode is,
                        ' so values for unused transports are copied too.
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
                            '<<<2013/04/09 連結文字設定追加
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                            '>>>2013/04/09 連結文字設定追加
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

                        ' 以下を追加 ＊＊＊IPFAX＊＊＊
                        ' 内部データはすべてnumeric(ex. Value ＝ "81033334444")
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        ' 以下を追加 ＊＊＊WebDAVServer(FaxShare/WebDavMode) ＊＊＊
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        ' ＊＊＊Address番号情報＊＊＊ 以下を追加
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        ' S/MIME情報 ↓以下を追加
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        '<<<DataObject42変更対応
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        ' CertSize and CertData are copied as separate values; nothing here checks
                        ' that one matches the other.
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        '>>>DataObject42変更対応

                        '<<<　ADD　2012/09/06　入力データ（SmimeData）のコピー
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                        '>>>　ADD　2012/09/06　入力データ（SmimeData）のコピー
                    End With
                    ' ＊＊＊〜＊＊＊ここまで追加＊＊＊
                End With

                '構成移動
                With .FaxConfiguration
                    ' The fax configuration is copied member by member in the same way as the send
                    ' configuration, always writing into the objects dest already holds.
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With

                        ' 以下を追加 ＊＊＊アドレス管理特有項目（新規項目）＊＊＊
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

                    With .FaxSendMode
                        '<<<MOD 2012/09/05 valueの設定が足りていない → すべて追加
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With
                        '>>> MOD 2012/09/05
                        '<<< MOD 2014/05/09 対象:IQCRD201405100075 ファクス送信復号機能固有のメンバーTxSUB、TxPWD追加
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                        '>>>MOD 2014/05/09 対象:IQCRD201405100075 ファクス送信復号機能固有のメンバーTxSUB、TxPWD追加
                    End With

                    '<<< MOD 2012/10/01
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            ' 以下を追加 ＊＊＊アドレス管理特有項目（新規項目）＊＊＊ ↓ 全てbooleanの内部データtypeであることから、stringの場合、boolean(True/False)に変換し設定してください。
                            With .ResolutionCapability
                                ' The V42 resolution values are strings while the V421 members are
                                ' Boolean, so each one goes through ChengeBoolean; an empty string
                                ' becomes False.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            With .PaperCapability
                                ' Paper and compression capabilities are already Boolean on both
                                ' sides and are copied directly, with no conversion.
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

                ' 編集設定
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            ' Set return
            Result = dest

            ' The result is the same object as dest, whether it was passed in or created above.
            Return Result


        End Function


        ''' <summary>
        ''' 文字列がTrueであれば、Trueを返し、それ以外はFalseを返す
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' Return Values
            Dim flgBoolean As Boolean

            ' In VB a Nothing string also compares equal to "", so both Nothing and empty return
            ' False without calling CBool.
            If strParam = "" Then
                flgBoolean = False
            Else
                ' CBool accepts "True" or "False" in any letter case and also numeric strings,
                ' where non-zero is True. Any other text throws InvalidCastException, which is not
                ' caught here.
                flgBoolean = CBool(strParam)
            End If

            Return flgBoolean

        End Function


        '<<< 2014/01/15 対象機番:COW_BT_SHS_44139 ARC#10164 AddressDeleteProc
        ''' <summary>
        ''' 旧アドレスオブジェクトをV421アドレスオブジェクトに変換する
        ''' アドレスコレクション用
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV42.Device.Address.CAbbrCollection) As DataObjectV421.Device.Address.CAbbrCollection


            '変換先
            Dim abbrList As New DataObjectV421.Device.Address.CAbbrCollection

            ' Unlike CreateCollection, every item is converted regardless of send mode, in source
            ' order. Each item goes through the reflection-based Convert below rather than
            ' ConvertItem.
            For Each source As DataObjectV42.Device.Address.CAbbr In sourceList

                abbrList.Add( _
                    Convert(source) _
                )

            Next

            Return abbrList
        End Function


        ''' <summary>
        ''' V42アドレスオブジェクトからV421アドレスオブジェクトへの変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV42.Device.Address.CAbbr) As DataObjectV421.Device.Address.CAbbr

            'return
            Dim abbr As New DataObjectV421.Device.Address.CAbbr

            'デフォルト値を設定する
            abbr.SetDefault(True)

            ' SetDefault(True) has already filled the new object, so any member that Transfer does
            ' not set keeps its default. abbr is what gets returned, so the caller sees whatever
            ' Transfer writes onto that instance.
            Dim dest As Object = abbr
            ' Transfer runs before the EditFlag assignment below, so the flag mapped by
            ' GetEditFlag overrides any EditFlag value that Transfer copied.
            CTransferByReflection.Transfer(source, dest)

            'EditFlag
            abbr.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return abbr
        End Function
        '>>> 2014/01/15 対象機番:COW_BT_SHS_44139 ARC#10164 AddressDeleteProc

    End Class
End Namespace
