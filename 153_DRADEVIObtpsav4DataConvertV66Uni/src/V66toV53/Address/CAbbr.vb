' Converts V66 address-book entries into V53 entries in two ways: ConvertItem copies each field by
' hand, while the Convert overloads fill a defaulted V53 object by reflection. CreateCollection
' builds a fresh V53 list through ConvertItem and drops entries that IsEnableSendMode rejects,
' whereas the list Convert keeps every entry. MoveCollection instead writes into an existing V53
' list. It overwrites that list's appended or modified slots, from a start position onward, with
' the changed V66 entries in order. Every path maps the edit flag through CCommon.GetEditFlag, so
' the V53 state follows the V66 one.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV53.Common

Namespace V66toV53.Address
''' <summary>
''' All members are Shared and the class has no fields, so no state carries over between calls and
''' they may be made in any order.
''' </summary>
Public Class CAbbr
    ''' <summary>
    ''' V66のノード内のアドレス帳コレクションをV53のコレクションに変換する
    ''' </summary>
    ''' <param name="sourceList">変換元のV66アドレス帳コレクション</param>
    ''' <returns>変換済みのV53アドレス帳コレクション</returns>
    ''' <remarks>代理機能でV65以下になる場合、Pullの電話帳をコピーしないため、特定のSendModeの電話帳データを除外する</remarks>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV66.Device.Address.CAbbrCollection) As v4.DataObjectV53.Device.Address.CAbbrCollection

        ' The list starts empty, so an empty source list yields an empty V53 list rather than
        ' Nothing.
        Dim dest As New v4.DataObjectV53.Device.Address.CAbbrCollection
        For Each source As v4.DataObjectV66.Device.Address.CAbbr In sourceList
            ' Entries that IsEnableSendMode rejects are skipped, so the result can be shorter than
            ' the source and positions no longer match one-to-one.
            If IsEnableSendMode(source) Then
                ' Passing Nothing makes ConvertItem create a new V53 entry, and that new entry is
                ' what gets added.
                dest.Add(CAbbr.ConvertItem(source, Nothing))
            End If
        Next
        Return dest

    End Function

    ''' <summary>
    ''' V66のノード内のアドレス帳コレクションの変更情報のみに絞ってV53のコレクションに変換する
    ''' </summary>
    ''' <param name="sourceList">変換元のV66アドレス帳コレクション</param>
    ''' <param name="destList">変換済みのV53アドレス帳コレクション</param>
    ''' <param name="intStartIndex">検索開始位置</param>
    ''' <returns>V53へ適用した件数</returns>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV66.Device.Address.CAbbrCollection, ByRef destList As v4.DataObjectV53.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        'V53に存在する（通常登録のみ）
        Dim IndexV53() As Integer = Nothing
        'V66抽出された数
        Dim countExtraction As Integer = 0
        'V53抽出されたInde
        Dim intIndex As Integer
        'V66通常登録
        Dim sourceItem As v4.DataObjectV66.Device.Address.CAbbr
        ' Works in two passes: first it records the destList positions, from intStartIndex to the
        ' end, whose flag is Appended or Modified; then it walks sourceList and overwrites those
        ' slots in order with each changed, sendable V66 entry. Example: intStartIndex 2 and a
        ' destList of 5 with flags at 2..4 of Appended, other, Modified gives slots {2, 4}; three
        ' qualifying source entries fill slot 2, then slot 4, and the third hits the limit, so 2
        ' is returned.
        With destList
            '更新情報をV53に適用する
            'Webで0-445まで追加済
            If intStartIndex <= .Count - 1 Then

                ' When intStartIndex is past the last item, neither pass runs and 0 is returned.
                For i As Integer = intStartIndex To .Count - 1
                    ' Only Appended and Modified V53 slots are collected: the empty Case branches
                    ' fall through to the recording step below, while any other flag skips the
                    ' slot.
                    Select Case .Item(i).EditFlag
                        Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                        Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case Else
                            Continue For
                    End Select

                    ' The index array grows by one per match with ReDim Preserve, so it holds
                    ' exactly countExtraction slot numbers in ascending order.
                    ReDim Preserve IndexV53(countExtraction)
                    IndexV53(countExtraction) = i
                    countExtraction += 1

                Next i

                ' With no slot to receive data, the source list is not read at all.
                If countExtraction > 0 Then
                    For Each sourceItem In sourceList
                        ' Unlike the V53 pass, Deleted V66 entries also qualify, so a deletion can
                        ' land in an appended or modified V53 slot.
                        Select Case sourceItem.EditFlag
                            Case v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified, _
                            v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted

                                If IsEnableSendMode(sourceItem) Then
                                    ' intIndex starts at 0 as an Integer default; once every
                                    ' collected slot is used, the remaining source entries are
                                    ' ignored rather than added.
                                    If intIndex >= countExtraction Then Exit For
                                    ' The existing V53 object is overwritten field by field, and
                                    ' its EditFlag becomes the mapped V66 flag.
                                    CAbbr.ConvertItem(sourceItem, .Item(IndexV53(intIndex))) '1.ノード内情報をV53へコピーする
                                    intIndex += 1
                                End If

                        End Select

                    Next

                End If
            End If

        End With

        ' Returns how many slots were overwritten, never more than countExtraction, and 0 when
        ' nothing qualifies on either side.
        Return intIndex

    End Function

    ''' <summary>
    ''' V53へコピー可能かチェックする
    ''' </summary>
    ''' <remarks></remarks>
    Private Overloads Shared Function IsEnableSendMode(ByVal source As v4.DataObjectV66.Device.Address.CAbbr) As Boolean

        ' The copy is allowed by default; only the send mode in the Case below turns it off.
        Dim bRet As Boolean = True
        ' Only WhatIsMySendMode equal to NotRegistered returns False; any other mode returns True.
        Select Case source.WhatIsMySendMode
        Case v4.DataObjectV66.Device.Common.CEnumDefine.SendModeType.NotRegistered, v4.DataObjectV66.Device.Common.CEnumDefine.SendModeType.NotRegistered, v4.DataObjectV66.Device.Common.CEnumDefine.SendModeType.NotRegistered
            'Pullの場合コピーしない
            bRet = False

        End Select

        Return bRet

    End Function

    ''' <summary>
    ''' V66の１アドレス帳をV53に変換する
    ''' </summary>
    Public Overloads Shared Function ConvertItem(ByVal source As v4.DataObjectV66.Device.Address.CAbbr, ByRef dest As v4.DataObjectV53.Device.Address.CAbbr) As v4.DataObjectV53.Device.Address.CAbbr

        ' A Nothing dest gets a new V53 entry, assigned back through ByRef so the caller's
        ' variable sees it too; a non-Nothing dest is filled in place.
        If dest Is Nothing Then dest = New v4.DataObjectV53.Device.Address.CAbbr
        ' The nested V53 objects below, SendConfiguration and FaxConfiguration with their
        ' children, are written into but not created here, so they must already exist on dest.
        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            'ReferLicence
            .ReferLicence = New DataObjectV53.Device.Address.Parameter.CReferLicence
            ' ReferLicence is rebuilt rather than copied: the usage is fixed to "Level" and the
            ' group number to "0". Only ReferPossibleLevel carries over from V66, and the V66
            ' group number and usage are not used.
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            'SendConfiguration
            With .SendConfiguration
                .SendGroup = source.SendConfiguration.SendGroup
                With .NotificationMode
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                End With

                '【音声ガイド対応】追加ここから****************************************************************
                'EmailInfo
                With .EmailInfo
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                End With
                '【音声ガイド対応】追加ここまで****************************************************************

                .TargetAddressType = source.SendConfiguration.TargetAddressType

                'AddressInfo
                With .AddressInfo
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode
                    'EmailMode
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                    End With

                    'FtpServerMode
                    With .FtpServerMode
                        ' FTP, SMB and WebDAV user names and passwords are copied exactly as the
                        ' V66 entry holds them, with no conversion.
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
                    With .FaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                    End With

                    'IfaxMode
                    With .IfaxMode
                        .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                    End With

                    'SipFaxMode
                    With .SipFaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                    End With

                    'IPAddressFaxMode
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

                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                    ' The S/MIME certificate size and data are copied separately, so CertSize
                    ' comes from the source rather than being computed from CertData.
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With
            End With

            '-----------------V53-----------------
            'FaxConfiguration
            With .FaxConfiguration
                'ネットワークFaxの追加
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                'FaxCommonMode
                With .FaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                    'CommLine
                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                    End With

                    .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                    .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                    .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                    'InOutSide
                    With .InOutSide
                        .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                        .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                    End With

                    .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                    .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                End With

                'FaxSendMode
                With .FaxSendMode
                    .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                    .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                    .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                    .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                    .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                    'Timer
                    With .Timer
                        .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                        'TimeAccessValue
                        With .TimeAccessValue
                            .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                            .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                        End With
                    End With
                    .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                    .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                End With

                'IfaxMode
                With .IfaxMode
                    'Capability
                    With .Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                        'ResolutionCapability
                        '文字列時
                        '乗せ替えに変更した際変換を行う
                        With .ResolutionCapability
                            ' V66 holds resolution support as text while V53 expects Boolean, so
                            ' each flag goes through ChengeBoolean; for example "True" gives True
                            ' and an empty string gives False.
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
                End With

            End With

            '#11 --- modify start ---
            ' ノードステータスの遷移を変更
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            'ノードステータスの遷移を変更
            '#11 --- modify start ---

        End With
        ' Returns the same object held in dest, so callers may use either the return value or the
        ' ByRef argument.
        Return dest

    End Function
    ''' <summary>
    ''' Turns a V66 text flag into Boolean. An empty string gives False, and so does Nothing, since
    ''' VB compares it equal to "". Any other text goes to CBool: "True" or "1" gives True, "False"
    ''' or "0" gives False, and text CBool cannot read raises InvalidCastException.
    ''' </summary>
    Private Overloads Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)

        End If
    End Function

    ''' <summary>
    ''' V66アドレス帳コレクションをV53アドレス帳コレクションに変換する
    ''' </summary>
    ''' <param name="sourceList">変換元のV66アドレス帳コレクション</param>
    ''' <returns>変換済みのV53アドレス帳コレクション</returns>
    Overloads Public Shared Function Convert(ByVal sourceList As v4.DataObjectV66.Device.Address.CAbbrCollection) As v4.DataObjectV53.Device.Address.CAbbrCollection

        ' Unlike CreateCollection, no send-mode filter is applied, so the result has one entry per
        ' source entry, in the same order.
        Dim dest As New v4.DataObjectV53.Device.Address.CAbbrCollection
        For Each source As v4.DataObjectV66.Device.Address.CAbbr In sourceList
            dest.Add(Convert(source))
        Next
        Return dest

    End Function

    ''' <summary>
    ''' V66アドレス帳をV53アドレス帳に変換する
    ''' </summary>
    ''' <param name="source">変換元のV66アドレス帳</param>
    ''' <returns>変換済みのV53アドレス帳</returns>
    Overloads Public Shared Function Convert(ByVal source As v4.DataObjectV66.Device.Address.CAbbr) As v4.DataObjectV53.Device.Address.CAbbr

        ' Each entry is built by reflection rather than by ConvertItem, so V53 fields the transfer
        ' does not fill keep the values SetDefault(True) gave them.
        Dim dest As New v4.DataObjectV53.Device.Address.CAbbr
        dest.SetDefault(True)

        Dim obj As Object = dest
        CTransferByReflection.Transfer(source, obj)
        ' EditFlag is set after the transfer, so the mapped V66 flag is the value the result ends
        ' with.
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

End Class
End Namespace
