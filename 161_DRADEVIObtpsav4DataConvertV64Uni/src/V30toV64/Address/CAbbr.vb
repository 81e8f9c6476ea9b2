' Converts V30 address-book abbreviation entries into V64 entries, either as a new collection or
' by overwriting reusable entries in an existing V64 collection. Both collection methods first
' check each source entry with IsEnableSendMode and skip entries whose send mode is NotRegistered.
' They then hand the entry to ConvertItem, which copies name, search data, reference level, send
' configuration and fax configuration field by field into the V64 object. MoveCollection
' additionally keeps each overwritten slot's own AbbrNo. All members are Shared and no state is
' held between calls.
Imports System

Namespace V30toV64.Address

    ''' <summary>
    ''' Every member is Shared, and the class holds no data.
    ''' </summary>
    Public Class CAbbr

        
#Region " Interface "

        ''' <summary>
        ''' Builds a new V64 collection with one newly converted entry per source entry that passes
        ''' IsEnableSendMode, in source order. Entries with a NotRegistered send mode are dropped,
        ''' so the result can be shorter than sourceList, and an empty source gives an empty
        ''' collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection) As bt.psa.v4.DataObjectV64.Device.Address.CAbbrCollection

            Dim addrs As New bt.psa.v4.DataObjectV64.Device.Address.CAbbrCollection
            Dim item As v3.DataObjectV30.Device.Address.CAbbr

            For Each item In sourceList

                If IsEnableSendMode(item) Then
                    addrs.Add(ConvertItem(item))
                End If

            Next

            Return addrs

        End Function

        ''' <summary>
        ''' Reuses destination slots from intStartIndex onward and returns how many source entries
        ''' were written into them. destList is ByRef, but only its items are modified; the
        ''' collection object itself is never replaced.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, _
                                              ByRef destList As bt.psa.v4.DataObjectV64.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' intIndex counts the reusable slots collected into arrDelIndex. intDelIndexCnt counts
            ' the slots filled and is the return value.
            Dim i As Integer
            Dim intIndex As Integer
            Dim arrDelIndex As Integer() = Nothing
            Dim intDelIndexCnt As Integer

            intDelIndexCnt = 0
            intIndex = 0

            With destList

                ' The scan runs only when intStartIndex is at most Count - 1. Otherwise no slot is
                ' touched and 0 is returned.
                If intStartIndex <= (.Count - 1) Then

                    ' A slot is reusable when its V64 edit flag is Appended or Deleted, and
                    ' indexes are recorded in ascending order. Example: with Count 6,
                    ' intStartIndex 2 and only the flags at 3 and 5 qualifying, the result is
                    ' arrDelIndex = {3, 5} and intIndex = 2.
                    For i = intStartIndex To .Count - 1

                        Select Case .Item(i).EditFlag
                            Case bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended,                  ' Addの[ABBR change]
                                 bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted                ' Deleteの[ABBR change]
                                ' The array is extended by one element per hit, and Preserve keeps
                                ' earlier indexes.
                                ReDim Preserve arrDelIndex(intIndex)
                                arrDelIndex(intIndex) = i
                                intIndex = intIndex + 1

                        End Select

                    Next

                    ' Without any reusable slot, the source is not scanned and 0 is returned.
                    If intIndex > 0 Then

                        Dim item As v3.DataObjectV30.Device.Address.CAbbr

                        For Each item In sourceList

                            ' Only source entries flagged Registered or Modified are candidates,
                            ' and of those only ones with a usable send mode take a slot. Any
                            ' other entry is skipped without using one. In the example, three
                            ' usable candidates fill slots 3 and 5, the third ends the loop, and 2
                            ' is returned.
                            Select Case item.EditFlag
                                Case bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered,
                                     bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified,           ' Updateの[ABBR change]
                                     bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered           ' Nothingの[ABBR change]
                                    If IsEnableSendMode(item) Then
                                        ' Slots are used in ascending order, one per moved entry.
                                        ' ConvertItem receives the existing slot entry, so its
                                        ' fields are overwritten on that same object. Once every
                                        ' slot is used, the remaining entries are not moved.
                                        If intDelIndexCnt >= intIndex Then Exit For
                                        ' ConvertItem sets AbbrNo from the source, so the slot's
                                        ' own number is saved first and written back afterwards.
                                        ' The moved entry therefore takes the slot's number: a
                                        ' source entry numbered 12 moved into a slot numbered 40
                                        ' ends up as 40.
                                        Dim strAbbrNo As String = .Item(arrDelIndex(intDelIndexCnt)).AbbrNo
                                        ConvertItem(item, .Item(arrDelIndex(intDelIndexCnt)))
                                        .Item(arrDelIndex(intDelIndexCnt)).AbbrNo = strAbbrNo
                                        intDelIndexCnt += 1
                                    End If
                            End Select

                        Next

                    End If

                End If

            End With

            Return intDelIndexCnt

        End Function

        ''' <summary>
        ''' Returns False when WhatIsMySendMode reports NotRegistered, and True for every other send
        ''' mode.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As Boolean

            Select Case source.WhatIsMySendMode()

                Case v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.NotRegistered

                    Return False

                Case Else
                    Return True

            End Select

        End Function

        ''' <summary>
        ''' dest is optional and ByRef. When it is omitted or Nothing, a new V64 entry is created
        ''' and returned. When it is an existing object, that object's fields are overwritten in
        ''' place and the same object is returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v3.DataObjectV30.Device.Address.CAbbr, _
                                           Optional ByRef dest As bt.psa.v4.DataObjectV64.Device.Address.CAbbr = Nothing) As bt.psa.v4.DataObjectV64.Device.Address.CAbbr

            If dest Is Nothing Then dest = New bt.psa.v4.DataObjectV64.Device.Address.CAbbr

            With dest

                'Abbr No
                .AbbrNo = source.AbbrNo

                '名称
                .Name = source.Name

                '検索キー
                .SearchKey = source.SearchKey

                'よく使う宛先
                .IsWellUse = source.IsWellUse

                '通信設定を継承します。 
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                '許可レベル           
                .ReferLicence = New bt.psa.v4.DataObjectV64.Device.Address.Parameter.CReferLicence
                ' The V64 reference licence is rebuilt every time, with the mode fixed to "Level"
                ' and the group number to "0". Only ReferPossibleLevel comes from the source, so
                ' any earlier licence on a reused dest is replaced.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                '送信設定
                With .SendConfiguration

                    '宛先種別
                    .SendGroup = source.SendConfiguration.SendGroup

                    'メール通知機能
                    With .NotificationMode
                        ' The notification recipient and the email-send recipient are separate
                        ' ToInfo values under NotificationMode and AddressInfo. Each is copied
                        ' from its own source counterpart.
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                        'メール通知 宛先情報
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    'メール情報
                    With .EmailInfo
                        '件名
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        '本文
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With


                    '対象宛先種別
                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    '宛先設定
                    With .AddressInfo

                        '送信種別
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        'Eメール送信
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        'FTPサーバー送信
                        With .FtpServerMode
                            ' Destination data for FTP, SMB, box, fax, I-Fax, SIP fax and
                            ' IP-address fax is copied one field at a time, so a field added to
                            ' either version must be mapped here by hand.
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                        End With

                        'SMB Sendの入れ替え
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With


                        'BoxSendの入れ替え
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name

                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID

                        End With

                        'ファクス
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        'I-Fax
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        'SIP-Fax
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        'ＩＰアドレスＦａｘ
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With


                        'Abbr No
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        ' Both AddressInfo.AbbrNo and GroupAbbrNo are copied unchanged from the
                        ' source. MoveCollection restores only the top-level AbbrNo, not these.
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        'WebDav
                        With .WebDavMode

                        End With

                    End With

                End With

                'ファクス
                With .FaxConfiguration

                    'ファクスモデル
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    '動作モード
                    With .FaxCommonMode
                        '動作機種
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability


                        '通信回線
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With

                        'ＯＦＩＣＥ間接続
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas

                        'ECM/OFF
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF

                        'V34ﾓﾃﾞﾑOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        '部内間接続
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        '原稿枚数
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal

                        'チェックボックス
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

                    End With


                    'FAX送信設定
                    With .FaxSendMode

                        'クイック送信
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        'パスワード送信
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        'ポーリング送信
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        'F-Code送信
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        '相手機ID送信
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                        '予約時間設定
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With

                        '副アドレス
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB

                        '保護番号(パスワード)
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD

                    End With

                    'I-Fax 
                    With .IfaxMode

                        With .Capability

                            ' The I-Fax capability and resolution values are turned into booleans
                            ' through Common.CCommon.ChengeBoolean. The paper-width and
                            ' compression flags below are assigned directly.
                            .IsIfaxCapability = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)

                            With .ResolutionCapability

                                .IsResol200_100 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)

                            End With

                            With .PaperCapability

                                '原稿幅 
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3

                            End With

                            '圧縮形式
                            With .Compression

                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig

                            End With

                        End With

                    End With

                End With

                ' The edit flag is translated to the V64 enum by Common.CCommon.GetEditFlag and is
                ' the last value set.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            Return dest

        End Function

#End Region
    End Class

End Namespace
