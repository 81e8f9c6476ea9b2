' Converts V61 CAbbr address entries into V611 CAbbr entries in three ways. CreateCollection drops
' entries whose send mode is WEBDAV or NotRegistered and builds a fresh V611 object for each
' remaining entry through ConvertItem's explicit field-by-field copy. MoveCollection uses the same
' filter and ConvertItem, but writes into existing V611 entries flagged Appended or Modified
' instead of creating new ones. The Convert overloads copy every entry, unfiltered, by reflection
' onto a defaulted V611 object. Every path finishes by mapping the edit flag through GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V61toV611.Common.CCommon

Namespace V61toV611.Address
    Public Class CAbbr
        ''' <summary>
        ''' Builds a new V611 collection in source order, leaving out entries that IsEnableSendMode
        ''' rejects, so the result can be shorter than sourceList; an empty sourceList yields an
        ''' empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV61.Device.Address.CAbbrCollection) As CAbbrCollection
            CreateCollection = New CAbbrCollection
            For Each work As DataObjectV61.Device.Address.CAbbr In sourceList
                '対応しないモードは変換しない
                If Not IsEnableSendMode(work) Then Continue For
                ' Passing Nothing as dest makes ConvertItem allocate a new V611 entry, which is
                ' then added.
                CreateCollection.Add(CAbbr.ConvertItem(work, Nothing))
            Next
        End Function

        ''' <summary>
        ''' Pairs source entries with destination slots in order. Slots are destList items from
        ''' intStartIndex on whose flag is Appended or Modified; sources are entries flagged
        ''' Registered or Deleted whose send mode passes the filter. Example: Count 5, start 2,
        ''' flags at 2..4 Appended, Registered, Modified give slots {2,4}; sources A Registered, B
        ''' Appended, C Deleted, D Registered put A into item 2, skip B, put C into item 4, then
        ''' stop at D and return 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV61.Device.Address.CAbbrCollection, ByRef destList As DataObjectV611.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim intWork As Integer
            Dim intCnt As Integer
            ' Holds the destList indexes of usable slots, grown one element at a time with ReDim
            ' Preserve; it stays Nothing when no slot qualifies, and the intCnt check below keeps
            ' it from being read then.
            Dim intDestIndex() As Integer = Nothing
            Dim intSourceIndex As Integer = 0
            intCnt = 0
            intWork = 0
            With destList
                ' A start index past the last item skips all work, so the function returns 0.
                If (intStartIndex <= .Count - 1) Then
                    For intWork = intStartIndex To .Count - 1
                        ' The empty Appended and Modified cases do not fall through; they simply
                        ' leave the Select and reach the lines that record the index, while every
                        ' other flag skips this item.
                        Select Case .Item(intWork).EditFlag
                            Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select
                        ReDim Preserve intDestIndex(intCnt)
                        intDestIndex(intCnt) = intWork
                        intCnt += 1
                    Next
                    If 0 < intCnt Then
                        For Each work As DataObjectV61.Device.Address.CAbbr In sourceList
                            Select Case work.EditFlag
                                ' Only source entries flagged Registered or Deleted are moved;
                                ' entries with any other flag are passed over without using up a
                                ' slot.
                                Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    '対応しないモードは変換しない
                                    If Not IsEnableSendMode(work) Then Continue For
                                    ' Stops once every collected slot has been filled; any
                                    ' remaining source entries are not converted.
                                    If intCnt <= intSourceIndex Then Exit For
                                    ' The slot item is not Nothing, so ConvertItem overwrites that
                                    ' existing V611 entry instead of creating one.
                                    CAbbr.ConvertItem(work, .Item(intDestIndex(intSourceIndex)))
                                    intSourceIndex += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' The count of overwritten slots, which is at most the number of Appended or Modified
            ' items found.
            Return intSourceIndex
        End Function

        ''' <summary>
        ''' Classifies an entry by the send mode it reports; only WEBDAV and NotRegistered are
        ''' refused, and every other mode, including ones not named here, is accepted.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV61.Device.Address.CAbbr) As Boolean
            Dim SendMode As DataObjectV61.Device.Common.CEnumDefine.SendModeType = source.WhatIsMySendMode()

            '対応しないモードは変換しない
            '対象種別は[Email, IP-ADDRESSFAX, メールボックス, IFAX, 不明, その他]
            Select Case SendMode
                ' Select Case takes the first matching Case, so NotRegistered returns False here
                ' even though it also appears in the next Case.
                Case DataObjectV61.Device.Common.CEnumDefine.SendModeType.WEBDAV, DataObjectV61.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV61.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case DataObjectV61.Device.Common.CEnumDefine.SendModeType.EMAIL, DataObjectV61.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV61.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV61.Device.Common.CEnumDefine.SendModeType.IFAX, DataObjectV61.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return True
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Copies each setting group by hand, writing into the nested objects dest already holds
        ''' rather than replacing them, except ReferLicence. When an existing dest is reused, as
        ''' MoveCollection does, its fields not assigned here keep their earlier values. Settings
        ''' for every address mode (FTP, SMB, box, fax, WebDAV and so on) are copied whatever the
        ''' entry's SendMode is. Both the ByRef dest and the return value refer to the same filled
        ''' object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV61.Device.Address.CAbbr, ByRef dest As DataObjectV611.Device.Address.CAbbr) As DataObjectV611.Device.Address.CAbbr
            'パラメータ情報設定
            If dest Is Nothing Then dest = New DataObjectV611.Device.Address.CAbbr
            With dest
                '基本部
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is replaced outright, so any earlier licence data in dest is lost;
                ' the use mode is forced to "Level" and the group number to "0", and only
                ' ReferPossibleLevel comes from the source.
                .ReferLicence = New CReferLicence()
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                '送信設定
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup
                    '通知モード設定
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        '宛先が[メールアドレス]の設定
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With
                    '件名や本文の設定
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With
                    '送信モード設定
                    .TargetAddressType = source.SendConfiguration.TargetAddressType
                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        '宛先が[メールアドレス]の設定
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With
                        '宛先が[ファイル転送サーバ]の設定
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
                        '宛先が[コンピュータ宛先]の設定
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With
                        '宛先が[ボックス]の設定
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With
                        '宛先が[ファクス]の設定
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With
                        '宛先が[Iファクス]の設定
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With
                        '宛先が[SIPファクス]の設定
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With
                        '宛先が[IPアドレスファクス]の設定
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        '宛先が[WebDAVサーバ]の設定
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With
                        '宛先のインデックス
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        'S/MIME
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With
                'FAX設定
                With .FaxConfiguration
                    'FAXモード設定
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    'FAXCOMMONモード設定
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        '回線情報設定
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With

                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        '入力面設定
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With

                    '送信モード設定
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                        '時間指定
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            '時間
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With

                    'Ifaxモード設定
                    With .IfaxMode
                        '送信機能情報
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            '解像度指定バージョン用
                            With .ResolutionCapability
                                ' The V61 resolution values are strings, while the V611 flags are
                                ' Boolean, so each one goes through ChengeBoolean.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            '用紙処理数指定
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With
                            'データサイズ圧縮対応形式
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With
                End With
                ' The edit flag is set last and mapped through GetEditFlag, not copied as is,
                ' because the V61 and V611 flag enums are separate types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Turns an empty string into False and converts any other value implicitly from String to
        ''' Boolean: "True" gives True, "0" gives False, and "5" gives True. In VB, a Nothing string
        ''' compares equal to "", so it also gives False. Text that cannot be read as Boolean or
        ''' numeric makes the implicit conversion throw InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return strParam
            End If
        End Function

        ''' <summary>
        ''' Unlike CreateCollection, this copies every entry with no send-mode filter, so the result
        ''' has the same count and order as sourceList.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV61.Device.Address.CAbbrCollection) As CAbbrCollection
            '' Collection設定
            Convert = New CAbbrCollection
            For Each work As DataObjectV61.Device.Address.CAbbr In sourceList
                Convert.Add(CAbbr.Convert(work))
            Next
            Return Convert
        End Function

        ''' <summary>
        ''' Unlike ConvertItem, this sets no fixed ReferLicence values; the new object's contents
        ''' come from its defaults and the reflection transfer.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV61.Device.Address.CAbbr) As DataObjectV611.Device.Address.CAbbr
            'パラメータ情報設定
            Convert = New DataObjectV611.Device.Address.CAbbr
            ' Defaults are applied before the transfer, so any property the transfer writes
            ' replaces its default.
            Convert.SetDefault(True)
            ' リフレクションで同名プロパティ取得
            Dim obj As Object = Convert
            ' The edit flag is assigned after the transfer, so the GetEditFlag mapping is the
            ' value that remains.
            CTransferByReflection.Transfer(source, obj)

            '操作情報
            Convert.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        End Function

    End Class
End Namespace
