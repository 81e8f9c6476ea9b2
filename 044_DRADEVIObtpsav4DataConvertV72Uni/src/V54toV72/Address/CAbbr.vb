' Converts V54 address-book abbreviation entries into V72 ones, either by building new V72 objects
' or by writing into slots of an existing V72 collection. CreateCollection and MoveCollection both
' use IsEnableSendMode to drop entries whose send mode is NONE or NotRegistered, then pass each
' remaining entry to ConvertItem, which copies fields one by one. The two Convert overloads take a
' separate route: they keep every entry, start from SetDefault(True) and copy by reflection
' through CTransferByReflection. Every path ends by mapping the edit flag through
' Common.CCommon.GetEditFlag.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine

Namespace V54toV72.Address
    Public Class CAbbr

        ''' <summary>
        ''' 投入されたコレクションの全アイテムを変換する。
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(sourceList As DataObjectV54.Device.Address.CAbbrCollection) As DataObjectV72.Device.Address.CAbbrCollection
            ' Only entries that pass IsEnableSendMode are added, so the result can be shorter than
            ' sourceList, and kept entries stay in source order. Passing Nothing to ConvertItem
            ' makes it allocate a fresh V72 item for each entry.
            Dim result As New DataObjectV72.Device.Address.CAbbrCollection
            For Each oldItem As DataObjectV54.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(oldItem) Then
                    result.Add(ConvertItem(oldItem, Nothing))
                End If
            Next

            ' An empty sourceList, or one where no entry passes the filter, yields an empty
            ' collection rather than Nothing.
            Return result
        End Function

        ''' <summary>
        ''' 単語変換機能
        ''' </summary>
        ''' <param name="sourceList">変換元データ</param>
        ''' <param name="destList">変換先データ</param>
        ''' <param name="intStartIndex">差分を適用する対象の先頭インデックス</param>
        ''' <returns>intStartIndexから適用された変換元の数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(sourceList As DataObjectV54.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV72.Device.Address.CAbbrCollection, _
                                              intStartIndex As Integer) As Integer
            ' Writes source entries over existing destList items instead of adding new ones. When
            ' intStartIndex is at or past destList.Count, nothing is written and 0 is
            ' returned.
            Dim intArrayTemp() As Integer = Nothing
            ' intArrayTemp holds the destList indexes of writable slots, intCnt counts those
            ' slots, and intCntMove counts the source entries written so far. intArrayTemp stays
            ' Nothing when no slot qualifies, which is why it is only read when intCnt > 0.
            Dim intCnt = 0
            Dim intCntMove = 0
            '編集対象項目検索(編集・追加）
            If intStartIndex < destList.Count Then
                ' Only slots flagged Appended or Modified become targets; slots with any other
                ' flag, and any before intStartIndex, are left untouched. Example: with 5 items,
                ' intStartIndex 2 and Appended or Modified flags at indexes 2 and 4, intArrayTemp
                ' becomes {2, 4} and intCnt is 2.
                For i = intStartIndex To destList.Count - 1
                    Select Case destList(i).EditFlag
                        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The array grows by one element per hit and keeps the earlier
                            ' indexes, so the slot indexes stay in ascending order.
                            ReDim Preserve intArrayTemp(intCnt)
                            intArrayTemp(intCnt) = i
                            intCnt += 1
                    End Select
                Next

                '項目ごと編集フラグに合わせて値を適用
                If intCnt > 0 Then
                    ' Source entries are matched to slots purely by order: the n-th qualifying
                    ' source entry goes to the n-th collected slot. Continuing the example, if
                    ' three source entries qualify, the first goes to index 2, the second to index
                    ' 4, the loop stops at the third and 2 is returned.
                    For Each oldItem As DataObjectV54.Device.Address.CAbbr In sourceList
                        Select Case oldItem.EditFlag
                            Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                 DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' To use up a slot, a source entry must carry a Registered,
                                ' Deleted or Modified flag and also pass IsEnableSendMode; any
                                ' other entry is skipped without using a slot.
                                If IsEnableSendMode(oldItem) Then
                                    ' Once every Add or Edit slot is filled, the remaining
                                    ' qualifying source entries are not moved. The slot object
                                    ' is updated in place.
                                    If intCntMove >= intCnt Then Exit For
                                    ' ConvertItem also overwrites the slot's EditFlag with the
                                    ' flag mapped from the source entry, so written slots no
                                    ' longer carry their earlier Appended or Modified flag unless
                                    ' the mapping yields it.
                                    ConvertItem(oldItem, destList(intArrayTemp(intCntMove)))
                                    intCntMove += 1
                                End If

                        End Select
                    Next
                End If

            End If

            ' The return value counts written slots and is at most intCnt, so a caller can tell
            ' how many qualifying source entries found a place.
            Return intCntMove
        End Function

        ''' <summary>
        ''' Decides from the entry's WhatIsMySendMode result whether CreateCollection and
        ''' MoveCollection carry it over: NONE and NotRegistered give False, and every other mode
        ''' gives True.
        ''' </summary>
        Private Shared Function IsEnableSendMode(source As DataObjectV54.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case SendModeType.NONE, SendModeType.NotRegistered, SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' アイテムの変換（V54→V72）
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(source As DataObjectV54.Device.Address.CAbbr, ByRef dest As DataObjectV72.Device.Address.CAbbr) As DataObjectV72.Device.Address.CAbbr

            ' When dest is Nothing, a new V72 item is created. Because dest is ByRef, the caller's
            ' variable is set to that item as well as it being returned. Otherwise the given
            ' object is filled in place, and only the fields assigned below change.
            If dest Is Nothing Then dest = New DataObjectV72.Device.Address.CAbbr
            ' The nested objects of dest (SendConfiguration, NotificationMode, AddressInfo,
            ' FaxConfiguration and the others) are written through but not created here, so they
            ' must already exist on dest or the assignments throw.
            With dest

                '単語番号
                .AbbrNo = source.AbbrNo
                '単語名
                .Name = source.Name
                '検索文字列
                .SearchKey = source.SearchKey
                '登録
                .IsWellUse = source.IsWellUse
                '通信設定に従う
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                '参照権設定
                .ReferLicence = New DataObjectV72.Device.Address.Parameter.CReferLicence()
                ' ReferLicence is replaced by a fresh object rather than updated, so any earlier
                ' refer-licence values on dest are lost. UseReferLicence is always set to "Level"
                ' and ReferGroupNo to "0", and only the permitted level comes from the source.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                'Send Configuration
                With .SendConfiguration
                    'SendGroup
                    .SendGroup = source.SendConfiguration.SendGroup

                    'NotificationMode
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        .EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With

                    'EmailInfo
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    'TargetAddressType
                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    'AddressInfo
                    With .AddressInfo
                        ' Settings for every address kind (FTP, SMB, box, FAX, IFAX, SIP FAX, IP
                        ' address FAX, WebDAV, S/MIME) are copied whatever SendMode is chosen, so
                        ' the V72 item also keeps the values of the kinds not in use.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        'EmailMode
                        .EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo

                        'FtpServerMode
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

                        'SmbMode
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        'BoxMode
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        'FaxMode
                        .FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber

                        'IfaxMode
                        .IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo

                        .SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

                        'IPアドレスFAX
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        'WebDavMode
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        ' AddressInfo carries its own AbbrNo and GroupAbbrNo, which are copied
                        ' separately from the top-level AbbrNo set above.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        'SmimeSetting
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        'SmimeData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With

                    'Timerは機種統合では未対応なため以下の形で対応
                    '２．宛先表定型検索(SendOperation)
                    '１．宛先表より選択(AddressSelect)
                    '２．宛先表定型検索・IP宛先別定型検索(AddressSearchResult)
                    '1. リモートアドレス（5）(scanMoreAddressOperation)
                    '2. リモートアドレス（5）(scanIpOperation)
                    '機種統合タイマーが利用されない前提で行う 2010/08/31
                    '１．通信設定(CommunicationSetting)
                    '卓上FAXは対象外 2010/09/16


                End With      'With dest.SendConfiguration


                'Fax Configuration
                With .FaxConfiguration
                    'NetworkFaxメニュー
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    'FaxCommonMode
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        '回線選択
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With

                        '相手局に海外宛を通知
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas

                        'ECMの中止実施
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF

                        'V-34を中止する
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        '通信枚数設定
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        '通信枚数
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal

                        '通信枚数を確認する
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

                    End With              '.FaxCommonMode

                    '送信モード FAX
                    With .FaxSendMode

                        '即時送信（FAX）
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend

                        'パスワード（FAX）
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend

                        'ポーリング（FAX）
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend

                        'Fコード
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode

                        '相手端末ID（FAX）
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        'タイマー送信(FAX用)
                        With .Timer
                            ' The FAX timer is carried over field by field: its enable switch,
                            ' then the hour and minute held in TimeAccessValue.
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With

                        '送信元部門ID（FAX）
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB

                        '送信元パスワード（FAX）
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With        '.FaxSendMode

                    With .IfaxMode.Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                        'ResolutionCapability
                        With .ResolutionCapability
                            ' The V54 resolution capabilities are strings while the V72 ones are
                            ' Booleans, so each one passes through ChengeBoolean, where an empty
                            ' value becomes False.
                            .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                        End With

                        'PaperCapability
                        With .PaperCapability
                            .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                            .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                            .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                        End With

                        'Compression
                        With .Compression
                            .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                            .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                            .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                            .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                        End With
                    End With

                End With        'With dest.FaxConfiguration

                '編集フラグの変換 2012/02/14
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With          'With dest

            Return dest
        End Function


        ''' <summary>
        ''' String型→Boolean型へ変換
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' In Visual Basic a Nothing string compares equal to "", so Nothing and empty both
            ' give False. Any other text goes to CType, which accepts "True" or "False" in any
            ' case and numeric text, where "0" gives False and other numbers give True, and throws
            ' InvalidCastException for anything else.
            If strParam = "" Then
                Return False
            Else
                Return CType(strParam, Boolean)
            End If

        End Function

        ''' <summary>
        ''' 投入されたコレクションの全アイテムを変換する。
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(sourceList As DataObjectV54.Device.Address.CAbbrCollection) As DataObjectV72.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, this converts every source entry with no send-mode filter,
            ' so the result has the same count and order as sourceList.
            Dim result As New DataObjectV72.Device.Address.CAbbrCollection
            For Each oldItem As DataObjectV54.Device.Address.CAbbr In sourceList
                result.Add(Convert(oldItem))
            Next

            Return result
        End Function

        ''' <summary>
        ''' 単一のアイテムを変換する。
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(source As DataObjectV54.Device.Address.CAbbr) As DataObjectV72.Device.Address.CAbbr
            Dim result As New DataObjectV72.Device.Address.CAbbr
            ' Defaults are set first, so any V72 property the reflection transfer does not fill
            ' keeps its default value.
            result.SetDefault(True)

            ' Copying goes through CTransferByReflection instead of the explicit assignments in
            ' ConvertItem, so the fixed refer-licence values set there are not applied on this
            ' path. EditFlag is assigned after the transfer, so the GetEditFlag mapping is the
            ' value that remains.
            Call CTransferByReflection.Transfer(source, CObj(result))

            '編集フラグの変換 2012/02/14
            result.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return result
        End Function

    End Class
End Namespace
