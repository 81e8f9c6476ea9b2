' Converts V612 abbreviated address entries into V50 entries. It can build new collections or
' write into an existing V50 collection. CreateCollection and MoveCollection both skip entries
' whose send mode is NotRegistered, and they copy each remaining entry field by field through
' ConvertItem, which either fills a new object or overwrites one already in the destination. The
' Convert overloads work differently: they start from a V50 object reset by SetDefault(True), copy
' matching members with CTransferByReflection, and apply no send-mode filter. Every path ends by
' mapping the edit flag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV50.Common

Namespace V612toV50.Address
    Public Class CAbbr

        ''' <summary>
        ''' Builds a new V50 collection in source order, with one new entry for each V612 entry that
        ''' passes IsEnableSendMode. An empty source gives an empty collection. Passing Nothing to
        ''' ConvertItem makes it allocate each entry.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection
            Dim strDest As New DataObjectV50.Device.Address.CAbbrCollection
            For Each item As DataObjectV612.Device.Address.CAbbr In sourceList
                'SendModeが取得できない場合、Abbrコレクションに追加しない
                If IsEnableSendMode(item) Then
                    strDest.Add(ConvertItem(item, Nothing))
                End If
            Next item
            Return strDest
        End Function

        ''' <summary>
        ''' Overwrites changed V50 entries in place with changed V612 entries and returns how many
        ''' were written. It first records, in ascending order, the indices from intStartIndex
        ''' onward whose V50 EditFlag is Modified or Appended. It then walks the source and pairs
        ''' each qualifying entry with the next recorded index. Example: five destination entries,
        ''' intStartIndex 1, and entries 2 and 4 flagged Modified give slots {2, 4}. Three
        ''' qualifying source entries then fill index 2, then index 4, the third is not moved, and 2
        ''' is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            '首位置
            Dim index As Integer
            ' This array holds the destination indices that may receive data and stays Nothing
            ' when none qualify. intArrEditFlagChangeIndex counts its filled elements. intArrNum
            ' counts how many have been used, which is also the return value.
            Dim intArrEditFlagChangeNo() As Integer = Nothing
            Dim intArrEditFlagChangeIndex As Integer = 0
            Dim intArrNum As Integer = 0
            ' Nothing is touched and 0 is returned unless intStartIndex is at most the last index.
            ' With 10 entries, intStartIndex must be 9 or less.
            If intStartIndex <= destList.Count - 1 Then
                For index = intStartIndex To destList.Count - 1
                    ' Only Modified and Appended destination entries become slots; entries with
                    ' any other flag are left untouched.
                    Select Case destList(index).EditFlag
                        Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                            ' Grows the array by exactly one element per match and keeps earlier
                            ' indices, so after the increment below its length equals
                            ' intArrEditFlagChangeIndex.
                            ReDim Preserve intArrEditFlagChangeNo(intArrEditFlagChangeIndex)
                            intArrEditFlagChangeNo(intArrEditFlagChangeIndex) = index
                            intArrEditFlagChangeIndex += 1
                        Case Else
                    End Select
                Next index
                ' With no eligible slot, the source is never scanned and 0 is returned. This also
                ' keeps the array, which is still Nothing, from being indexed.
                If intArrEditFlagChangeIndex > 0 Then
                    For Each source As DataObjectV612.Device.Address.CAbbr In sourceList
                        Select Case source.EditFlag
                            ' Deleted source entries qualify here, although Deleted destination
                            ' entries never become slots.
                            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' Entries filtered out here use no slot, matching
                                ' CreateCollection. Each qualifying source entry takes the next
                                ' index from the slot array; entries beyond the slots are not
                                ' moved.
                                If IsEnableSendMode(source) AndAlso intArrNum < intArrEditFlagChangeIndex Then
                                    ' The destination element is not Nothing, so ConvertItem
                                    ' writes into that existing V50 object rather than creating a
                                    ' new one.
                                    ConvertItem(source, destList(intArrEditFlagChangeNo(intArrNum)))
                                    intArrNum += 1
                                End If
                            Case Else
                        End Select
                    Next source
                End If
            End If
            Return intArrNum
        End Function

        ' ----------------------------------------------------------------------
        ' 機能　　　　　：SendModeがUnkonwnかRestrictedかどうかを判定する
        ' ----------------------------------------------------------------------
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV612.Device.Address.CAbbr) As Boolean
            ' Returns False only when WhatIsMySendMode reports NotRegistered; every other send
            ' mode counts as enabled.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Copies a V612 entry onto a V50 entry member by member and returns the V50 entry. When
        ''' dest is Nothing, a new object is created, and because dest is ByRef the caller's
        ''' variable also receives it; otherwise the given object is updated in place. Nested groups
        ''' such as SendConfiguration, FaxConfiguration and their sub-modes are assigned through
        ''' rather than replaced, so they must already exist on both source and dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr) As DataObjectV50.Device.Address.CAbbr
            If dest Is Nothing Then
                dest = New DataObjectV50.Device.Address.CAbbr
            End If
            With dest
                '操作パネル項目
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is always replaced with a new object rather than copied. Only
                ' ReferPossibleLevel comes from the source; UseReferLicence is fixed to "Level"
                ' and ReferGroupNo to "0", so the source's group number and usage setting are
                ' dropped.
                .ReferLicence = New DataObjectV50.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                '送信先
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup

                    '通知先アドレス
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        'Eメール
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    'メール件名
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    '送信先種別
                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    '送信先
                    With .AddressInfo
                        'モード
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        'Eメール
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With
                        'FTPサーバー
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
                        'SMB
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With
                        'ボックス
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With
                        'ファクス
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With
                        'インターネットファクス
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With
                        'SIPファクス
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With
                        'IPアドレスファクス
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        'WebDavサーバー
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        '宛先No.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        'グループ宛先番号
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        'S/MIME設定
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        ' SmimeData is assigned as one value, unlike SmimeSetting above, whose
                        ' members are copied one by one into the destination's existing object.
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With

                End With

                'ファクス設定
                With .FaxConfiguration

                    ' ファクスモデル
                    With .NetworkFaxMode
                        .Model = source.FaxConfiguration.NetworkFaxMode.Model
                    End With

                    'ファクス共通設定
                    With .FaxCommonMode

                        ' ファクス機能
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        '【回線指定】
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                            ' A source on Line3 or Line4 gets CommLine "None" in
                            ' the destination, while Line is still copied unchanged. Equals is
                            ' called on the source Line, so it may not be Nothing.
                            If source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") OrElse source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") Then
                                .CommLine = "None"
                            End If
                        End With

                        ' 海外モード
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas

                        ' ECM OFF
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF

                        ' V.34 Modem OFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        '読込面指定
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        ' 原稿枚数指定
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        ' 読込確認
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With

                    ' ファクス送信設定
                    With .FaxSendMode
                        '即時送信
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        'パスワード送信
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        'ポーリング送信
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        '親展送信
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        '送信者ID
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        '時刻指定送信機能
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With

                        'TX SUB
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        'TX PWD
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With

                    'インターネットファクス設定
                    With .IfaxMode
                        ' ファクス機能
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            'ファクス解像度機能
                            With .ResolutionCapability
                                ' The V612 resolution flags are strings and the V50 ones are
                                ' Booleans, so each goes through ChengeBoolean; an empty or
                                ' Nothing string becomes False.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            '読取用紙サイズ機能
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With
                            '圧縮機能
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With

                End With

                '編集フラグ
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            End With

            ' Returns the same object that dest now refers to, so callers can use either the
            ' return value or the ByRef argument.
            Return dest

        End Function

        ''' <summary>
        ''' Turns a V612 string flag into a Boolean. The = comparison treats Nothing like the empty
        ''' string, so both give False. Any other text goes through the VB string-to-Boolean
        ''' conversion, which accepts "True" or "False" in any letter case and numeric text (zero is
        ''' False, other numbers True), and throws InvalidCastException on anything else.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            If strParam = "" Then
                Return False
            Else
                Return CType(strParam, Boolean)
            End If

        End Function

        ''' <summary>
        ''' Converts every source entry, in order, through the reflection-based Convert below.
        ''' Unlike CreateCollection it applies no send-mode filter, so the result has as many
        ''' entries as the source.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection
            Dim strDest As New DataObjectV50.Device.Address.CAbbrCollection
            For Each item As DataObjectV612.Device.Address.CAbbr In sourceList
                strDest.Add(Convert(item))
            Next item
            Return strDest
        End Function

        ''' <summary>
        ''' Creates a V50 entry, resets it with SetDefault(True), then lets CTransferByReflection
        ''' copy matching members from the source. EditFlag is assigned afterwards, so the result
        ''' carries the value mapped by CCommon.GetEditFlag regardless of what the transfer set.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr
            dest.SetDefault(True)

            ' Transfer takes the destination as Object, so the typed reference goes through an
            ' Object variable. Since CAbbr is a reference type, dest and objDest point to the same
            ' instance, and the copied values are visible through dest.
            Dim objDest As Object = dest
            CTransferByReflection.Transfer(source, objDest)
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
