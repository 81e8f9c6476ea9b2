' Converts address-book entries held in the V53 data objects into their V69 counterparts, by three
' routes that differ in what they keep. CreateCollection builds a new V69 collection from only the
' entries whose send mode passes IsEnableSendMode, mapping each one through ConvertItem's explicit
' field-by-field copy. MoveCollection instead writes sendable source entries over existing V69
' entries whose edit flag is Appended or Registered, starting at a given index, and returns how
' many it overwrote. The Convert overloads copy every entry without filtering: they fill defaults
' first and then transfer values by reflection. Each route ends by mapping the edit flag through
' CCommon.GetEditFlag.
Option Explicit On 

Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address

Namespace V53toV69.Address

    '/// <summary>
    '/// Emailアドレスデータクラス
    '/// </summary>
    Public Class CAbbr
        ''' <summary>
        ''' The constructor does nothing, and every other member is Shared, so callers never need an
        ''' instance of this class.
        ''' </summary>
        Public Sub New()

        End Sub 'New()

        '/// <summary>
        '/// アドレス帳設定のコレクションクラス生成関数
        '/// </summary>
        '/// <returns>生成されたコレクションクラス</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV69.Device.Address.CAbbrCollection
            ' A new collection is always returned, so an input whose entries all fail the
            ' send-mode test gives an empty collection rather than Nothing.
            Dim destList As New DataObjectV69.Device.Address.CAbbrCollection

            ' Source order is kept: the kept entries appear in the result in the order they had in
            ' sourceList. A Nothing sourceList makes For Each throw NullReferenceException.
            For Each sourceItem As DataObjectV53.Device.Address.CAbbr In sourceList
                '送信可能なモードのデータのみコレクションに入れる
                Dim bRet As Boolean = IsEnableSendMode(sourceItem)
                ' Entries whose send mode is NotRegistered are dropped here and never reach
                ' ConvertItem, so the result can be shorter than the source.
                If bRet Then
                    ' Passing Nothing as dest makes ConvertItem allocate a fresh V69 entry, and
                    ' the returned reference is what gets added.
                    destList.Add(ConvertItem(sourceItem, Nothing))
                End If
            Next

            ' The result count equals the number of source entries for which IsEnableSendMode
            ' returned True.
            Return destList

        End Function

        '///<summary>
        '/// MoveCollection
        '///</summary>
        '<param name="sourceList">コピー元</param>
        '<param name="destList">コピー先</param>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV69.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' Number of target slots found in destList; it is also the upper bound for intPtr and
            ' for the return value.
            Dim intCount As Integer = 0             '//更新項目の数

            ' Indices into destList of the target slots, in ascending order. The array stays
            ' Nothing until the first match and grows by one element per match through ReDim
            ' Preserve.
            Dim intDestIndexs() As Integer = Nothing    '//更新項目
            ' Index of the next slot in intDestIndexs to fill. After the source loop it equals the
            ' number of entries actually written.
            Dim intPtr As Integer = 0
            ' Declared outside the loop because the For Each below reuses this variable as its
            ' loop variable.
            Dim objSorceStruct As DataObjectV53.Device.Address.CAbbr

            With destList
                ' Covers both a start index past the end and an empty destList. For example, Count
                ' 0 gives .Count - 1 = -1, so any start index of 0 or more skips all work and the
                ' function returns 0.
                If intStartIndex > (.Count - 1) Then
                Else
                    ' Only entries from intStartIndex onward can become targets. For example, with
                    ' start 2 and flags Registered, Modified, Appended at indices 2, 3 and 4, the
                    ' slots collected are {2, 4} and intCount becomes 2.
                    For i As Integer = intStartIndex To .Count - 1
                        '//Destの項目を検索し、Editの項目を検索
                        Select Case .Item(i).EditFlag
                            ' Appended and Registered entries are both treated as overwritable
                            ' slots. Entries with any other flag are left untouched by this
                            ' method.
                            Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
                                ReDim Preserve intDestIndexs(intCount)
                                intDestIndexs(intCount) = i
                                intCount += 1
                            Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                                ReDim Preserve intDestIndexs(intCount)
                                intDestIndexs(intCount) = i
                                intCount += 1
                            Case Else
                                '//無視
                        End Select
                    Next

                    ' When there are no slots, the source list is never read and the function
                    ' returns 0.
                    If intCount > 0 Then
                        '//EditindexからDestindexを検索
                        '//変更すべきDestが含まれている場合
                        For Each objSorceStruct In sourceList
                            ' Source entries flagged Non_Edit, Add or Update that have a sendable
                            ' mode fill the slots in order. For example, slots at 5 and 8 with
                            ' eligible entries A then B put A into 5 and B into 8. Eligible
                            ' entries beyond the slots are not moved.
                            Select Case objSorceStruct.EditFlag
                                ' Only source entries with one of these three flags are
                                ' candidates. An entry with any other flag is skipped and does not
                                ' consume a slot.
                                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified   '//Non Edit or Add or Update

                                    '送信可能なモードのデータのみコレクションに入れる
                                    Dim bRet As Boolean = IsEnableSendMode(objSorceStruct)
                                    ' Once every slot is used, intPtr < intCount stays False. The
                                    ' loop still runs to the end of sourceList but writes nothing
                                    ' more.
                                    If bRet AndAlso intPtr < intCount Then
                                        'ここで変換実施・FormatVariant対応
                                        ConvertItem(objSorceStruct, .Item(intDestIndexs(intPtr)))
                                        ' Advancing only after a write means a skipped source
                                        ' entry never leaves a gap among the slots.
                                        intPtr += 1
                                    End If
                                Case Else
                            End Select
                        Next
                    End If
                End If
            End With

            ' The result lies between 0 and intCount. For example, 3 slots and 2 eligible source
            ' entries return 2, and the third slot keeps its earlier contents.
            Return intPtr   '//返却するのは、移し替えたアイテムの数
        End Function 'MoveCollection

        ''' <summary>
        ''' Decides whether a V53 entry can be sent, using the mode reported by the entry's
        ''' WhatIsMySendMode. CreateCollection and MoveCollection both use it as their filter; the
        ''' Convert overloads do not.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV53.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                ' Only NotRegistered makes the entry unsendable. Any other mode, including values
                ' added to the enum later, falls through to True.
                Case DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                    DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                    DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    ' 表示しない
                    Return False

                Case Else
                    Return True

            End Select

        End Function

        '/// <summary>
        '/// アドレス帳設定クラスのコンバート関数
        '/// </summary>
        '/// <param name="source">変換する値</param>
        '/// <returns>変換された値</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.Address.CAbbr, ByRef dest As DataObjectV69.Device.Address.CAbbr) As DataObjectV69.Device.Address.CAbbr

            ' Because dest is ByRef, a Nothing argument is replaced by a new object and that
            ' object is also written back to the caller's variable.
            If dest Is Nothing Then
                ' This path does not call SetDefault, unlike Convert. A new object therefore
                ' starts with whatever its constructor sets, and a supplied dest keeps its prior
                ' values in every field not assigned below.
                dest = New DataObjectV69.Device.Address.CAbbr
            End If

            ' The block assigns into the sub-objects already present on dest, such as
            ' SendConfiguration and FaxConfiguration. It relies on the V69 type having created
            ' them, because the code never allocates them here.
            With dest

                '/// <summary>
                '/// アドレス帳番号
                '/// </summary>
                .AbbrNo = source.AbbrNo

                '/// <summary>
                '/// 宛先名
                '/// </summary>
                .Name = source.Name

                '/// <summary>
                '/// 検索キー
                '/// </summary>
                .SearchKey = source.SearchKey

                '/// <summary>
                '/// Well使用欄
                '/// </summary>
                .IsWellUse = source.IsWellUse

                '/// <summary>
                '/// 通信設定の有効フラグ
                '/// </summary>
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                '/// <summary>
                '/// 参照認証
                '/// </summary>
                .ReferLicence = New DataObjectV69.Device.Address.Parameter.CReferLicence
                ' ReferLicence is rebuilt rather than copied. UseReferLicence is always the fixed
                ' value "Level", whatever the source held.
                .ReferLicence.UseReferLicence = "Level"
                ' Only the permitted level comes from the source; the other two ReferLicence
                ' fields are fixed here.
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                ' The source's ReferGroupNo is dropped and replaced with "0". This differs from
                ' CGroupAbbr.Convert, which copies all three ReferLicence fields.
                .ReferLicence.ReferGroupNo = "0"

                '/// <summary>
                '/// 送信設定
                '/// </summary>
                With .SendConfiguration

                    '/// <summary>
                    '/// 該当コンタクトの送信先グループ
                    '/// </summary>
                    .SendGroup = source.SendConfiguration.SendGroup

                    '/// <summary>
                    '/// 通知設定
                    '/// </summary>
                    With .NotificationMode

                        '/// <summary>
                        '/// 通知設定有効可否
                        '/// </summary>
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                        '/// <summary>
                        '/// e-mail通知設定
                        '/// </summary>
                        With .EmailMode

                            '/// <summary>
                            '/// to情報
                            '/// </summary>
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo

                        End With 'EmailMode

                    End With 'NotificationMode

                    '/// <summary>
                    '/// メール情報
                    '/// </summary>
                    With .EmailInfo

                        '/// <summary>
                        '/// 件名番号
                        '/// </summary>
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo

                        '/// <summary>
                        '/// 本文番号
                        '/// </summary>
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo

                    End With 'EmailInfo

                    '/// <summary>
                    '/// コンタクト種別
                    '/// </summary>
                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    '/// <summary>
                    '/// 送信先情報
                    '/// </summary>
                    With .AddressInfo

                        '/// <summary>
                        '/// 送信モード
                        '/// </summary>
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        '/// <summary>
                        '/// e-mailモード
                        '/// </summary>
                        With .EmailMode

                            '/// <summary>
                            '/// to情報
                            '/// </summary>
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo

                        End With 'EmailMode

                        '/// <summary>
                        '/// Ftpサーバーモード
                        '/// </summary>
                        With .FtpServerMode

                            '/// <summary>
                            '/// ユーザー
                            '/// </summary>
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User

                            '/// <summary>
                            '/// パスワード
                            '/// </summary>
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password

                            '/// <summary>
                            '/// フォルダ
                            '/// </summary>
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder

                            '/// <summary>
                            '/// アドレス
                            '/// </summary>
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address

                            '/// <summary>
                            '/// ポート番号
                            '/// </summary>
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo

                            '/// <summary>
                            '/// プロキシ経由するか否か
                            '/// </summary>
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy

                            '/// <summary>
                            '/// 匿名使用
                            '/// </summary>
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous

                            '/// <summary>
                            '/// パッシブモード
                            '/// </summary>
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive

                        End With 'FtpServerMode

                        '/// <summary>
                        '/// Smbサーバーモード
                        '/// </summary>
                        With .SmbMode

                            '/// <summary>
                            '/// ホスト
                            '/// </summary>
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host

                            '/// <summary>
                            '/// ユーザー
                            '/// </summary>
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User

                            '/// <summary>
                            '/// パスワード
                            '/// </summary>
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password

                            '/// <summary>
                            '/// フォルダ
                            '/// </summary>
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder

                        End With 'SmbMode

                        '/// <summary>
                        '/// Boxモード
                        '/// </summary>
                        With .BoxMode

                            '/// <summary>
                            '/// BOX名
                            '/// </summary>
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name

                            '/// <summary>
                            '/// BOXID
                            '/// </summary>
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID

                        End With 'BoxMode

                        '/// <summary>
                        '/// Faxモード
                        '/// </summary>
                        With .FaxMode

                            '/// <summary>
                            '/// 番号
                            '/// </summary>
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber

                        End With 'FaxMode

                        '/// <summary>
                        '/// Ifaxモード
                        '/// </summary>
                        With .IfaxMode

                            '/// <summary>
                            '/// to情報
                            '/// </summary>
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo

                        End With 'IfaxMode

                        '/// <summary>
                        '/// SipFaxモード
                        '/// </summary>
                        With .SipFaxMode

                            '/// <summary>
                            '/// 番号
                            '/// </summary>
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

                        End With 'SipFaxMode

                        '/// <summary>
                        '/// IPアドレスFaxモード
                        '/// </summary>
                        With .IPAddressFaxMode

                            '/// <summary>
                            '/// ホスト
                            '/// </summary>
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host

                            '/// <summary>
                            '/// ポート番号
                            '/// </summary>
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo

                        End With 'IPAddressFaxMode

                        '/// <summary>
                        '/// WebDAVモード
                        '/// </summary>
                        With .WebDavMode

                            '/// <summary>
                            '/// アドレス
                            '/// </summary>
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address

                            '/// <summary>
                            '/// フォルダ
                            '/// </summary>
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder

                            '/// <summary>
                            '/// プロクシ経由するか否か
                            '/// </summary>
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy

                            '/// <summary>
                            '/// SSL使用するか否か否
                            '/// </summary>
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl

                            '/// <summary>
                            '/// パスワード
                            '/// </summary>
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password

                            '/// <summary>
                            '/// ポート番号
                            '/// </summary>
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo

                            '/// <summary>
                            '/// ユーザー
                            '/// </summary>
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User

                        End With 'WebDavMode

                        '/// <summary>
                        '/// 宛先番号
                        '/// </summary>
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo

                        '/// <summary>
                        '/// グループ宛先番号
                        '/// </summary>
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        '/// <summary>
                        '/// S/MIME
                        '/// </summary>
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        ' The S/MIME fields are copied one by one into the SmimeSetting object
                        ' that dest already holds; that object is not replaced.
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        ' CertData is assigned directly. For a reference type, source and
                        ' destination then refer to the same value object.
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        '/// <summary>
                        '/// S/MIME
                        '/// </summary>
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With 'AddressInfo

                End With 'SendConfiguration

                '/// <summary>
                '/// Fax通信設定
                '/// </summary>
                With .FaxConfiguration

                    '/// <summary>
                    '/// Faxモード：本体の機種情報(b_KM_Bremen用)
                    '/// </summary>
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    '/// <summary>
                    '/// Fax共通モード
                    '/// </summary>
                    With .FaxCommonMode

                        '/// <summary>
                        '/// Fax機能の有無
                        '/// </summary>
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        '/// <summary>
                        '/// 使用回線
                        '/// </summary>
                        With .CommLine

                            '/// <summary>
                            '/// 回線自動切替えについて
                            '/// </summary>
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo

                            '/// <summary>
                            '/// 使用回線
                            '/// </summary>
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line

                        End With 'CommLine

                        '/// <summary>
                        '/// 海外設定
                        '/// </summary>
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas

                        '/// <summary>
                        '/// ECM
                        '/// </summary>
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF

                        '/// <summary>
                        '/// V.34
                        '/// </summary>
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        '/// <summary>
                        '/// 外線Fax設定
                        '/// </summary>
                        With .InOutSide

                            '/// <summary>
                            '/// FAXの送受信動作を単色かカラーに設定できるかの判定
                            '/// </summary>
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable

                            '/// <summary>
                            '/// 初期設定値
                            '/// </summary>
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side

                        End With 'InOutSide

                        '/// <summary>
                        '/// Original枚数
                        '/// </summary>
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal

                        '/// <summary>
                        '/// 確認します
                        '/// </summary>
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

                    End With ' FaxCommonMode

                    '/// <summary>
                    '/// Fax送信モード
                    '/// </summary>
                    With .FaxSendMode

                        '/// <summary>
                        '/// 標準送信を優先するかどうか
                        '/// </summary>
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend

                        '/// <summary>
                        '/// パスワード送信
                        '/// </summary>
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend

                        '/// <summary>
                        '/// ポーリング送信
                        '/// </summary>
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend

                        '/// <summary>
                        '/// F-code
                        '/// </summary>
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode

                        '/// <summary>
                        '/// IDを送信する
                        '/// </summary>
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        '/// <summary>
                        '/// タイマー
                        '/// </summary>
                        With .Timer

                            '/// <summary>
                            '/// Enable
                            '/// </summary>
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

                            '/// <summary>
                            '/// 値
                            '/// </summary>
                            With .TimeAccessValue
                                ' Hour and minute are copied separately into the destination
                                ' timer's existing TimeAccessValue.
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With

                        End With 'Timer

                        '/// <summary>
                        '/// 送信サブアドレス（SID）
                        '/// </summary>
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB

                        '/// <summary>
                        '/// 送信パスワード
                        '/// </summary>
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With 'FaxSendMode

                    '/// <summary>
                    '/// Ifaxモード
                    '/// </summary>
                    With .IfaxMode

                        '/// <summary>
                        '/// 能力
                        '/// </summary>
                        With .Capability

                            '/// <summary>
                            '/// I-FAX機能の有無
                            '/// </summary>
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            '/// <summary>
                            '/// 解像度
                            '/// </summary>
                            With .ResolutionCapability

                                '/// <summary>
                                '/// 200x100
                                '/// </summary>
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)

                                '/// <summary>
                                '/// 200x200
                                '/// </summary>
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)

                                '/// <summary>
                                '/// 300x300
                                '/// </summary>
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)

                                '/// <summary>
                                '/// 400x400
                                '/// </summary>
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)

                                '/// <summary>
                                '/// 600x600
                                '/// </summary>
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)

                            End With 'ResolutionCapability

                            '/// <summary>
                            '/// 用紙サイズ
                            '/// </summary>
                            With .PaperCapability

                                '/// <summary>
                                '/// 幅261mmまで
                                '/// </summary>
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1

                                '/// <summary>
                                '/// 幅364mmまで
                                '/// </summary>
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2

                                '/// <summary>
                                '/// 幅515mmまで
                                '/// </summary>
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3

                            End With 'PaperCapability

                            '/// <summary>
                            '/// 圧縮方式
                            '/// </summary>
                            With .Compression

                                '/// <summary>
                                '/// MH
                                '/// </summary>
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh

                                '/// <summary>
                                '/// MR
                                '/// </summary>
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr

                                '/// <summary>
                                '/// MMR
                                '/// </summary>
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr

                                '/// <summary>
                                '/// JBIG
                                '/// </summary>
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig

                            End With 'Compression
                        End With 'Capability
                    End With 'IfaxMode
                End With 'FaxConfiguration


                '/// <summary>
                '/// 編集フラグ
                '/// </summary>
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With 'dest

            ' The returned reference is the same object held in dest. A caller that passed an
            ' existing entry receives that entry back, filled in.
            Return dest

        End Function 'ConvertItem

        ''' <summary>
        ''' Turns the V53 string form of the I-FAX resolution flags into the Boolean properties of
        ''' V69.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic, comparing a Nothing string with "" using = gives True, so both
            ' Nothing and the empty string map to False.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" and "False" in any letter case, and numeric strings, where
                ' nonzero becomes True. Any other text throws InvalidCastException, which
                ' ConvertItem does not catch.
                Return CBool(strParam)
            End If
        End Function

        '/// <summary>
        '/// アドレス帳設定のコレクションクラスのコンバート関数
        '/// </summary>
        '/// <param name="sourceList">変換するコレクションクラス</param>
        '/// <returns>変換されたコレクションクラス</returns>
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV69.Device.Address.CAbbrCollection

            ' Unlike CreateCollection, this overload keeps every source entry, including ones
            ' whose send mode is NotRegistered.
            Dim destList As New DataObjectV69.Device.Address.CAbbrCollection

            ' A Nothing sourceList makes For Each throw NullReferenceException.
            For Each sourceItem As DataObjectV53.Device.Address.CAbbr In sourceList

                ' Resolves to the single-entry Convert overload below because sourceItem has the
                ' V53 CAbbr type.
                destList.Add(Convert(sourceItem))

            Next

            ' The result has exactly as many entries as sourceList, in the same order.
            Return destList

        End Function 'Convert

        '/// <summary>
        '/// アドレス帳設定クラスのコンバート関数
        '/// </summary>
        '/// <param name="source">変換する値</param>
        '/// <returns>変換された値</returns>
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CAbbr) As DataObjectV69.Device.Address.CAbbr

            ' Every call creates a new object, so no existing V69 entry is ever modified on this
            ' path.
            Dim destination As New DataObjectV69.Device.Address.CAbbr

            ' Defaults are set before the transfer, so any property the reflection copy does not
            ' fill keeps its default value instead of a constructor value.
            destination.SetDefault(True)

            ' The destination is held in an Object variable to match the parameter type that
            ' Transfer expects.
            Dim objDestination As Object = destination
            ' Copies the source values onto the prepared destination. Unlike ConvertItem, this
            ' step has no fixed ReferLicence values and no string-to-Boolean conversion written
            ' here.
            CTransferByReflection.Transfer(source, objDestination)

            ' Set after the transfer, so the mapped edit flag replaces any value the transfer
            ' wrote.
            destination.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            ' The returned reference is the same object that was filled through objDestination.
            Return destination

        End Function 'Convert

    End Class 'CAbbr
End Namespace
