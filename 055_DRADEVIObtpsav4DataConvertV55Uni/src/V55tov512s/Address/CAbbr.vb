' Converts abbreviated-address entries from the V55 data objects into their V512s counterparts,
' either by explicit field-by-field mapping (ConvertItem) or by reflection-based copying
' (Convert). CreateCollection builds a fresh V512s collection from only those V55 entries whose
' send mode IsEnableSendMode accepts, converting each one with ConvertItem. MoveCollection instead
' writes into an existing V512s collection. It records the positions of appended or modified
' destination entries from a start index, then fills them in order with qualifying Registered
' source entries through ConvertItem, updating those objects in place. Convert maps every entry
' without any send-mode filter.
Option Strict Off
Option Explicit On 
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common

Namespace V55tov512s.Address
''' <summary>
''' Holds only shared functions and no fields, so its calls share no state and need no set-up order.
''' </summary>
Public Class CAbbr

    ''' <summary>
    ''' Walks sourceList in order and appends a newly built V512s entry for each source entry that
    ''' passes IsEnableSendMode, so the result can be shorter than the source. For example, four
    ''' source entries of which two use the Fax send mode yield two entries, in their original
    ''' relative order. An empty sourceList yields an empty collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection) As DataObjectV512s.Device.Address.CAbbrCollection
        Dim dataObjCreateCollection As DataObjectV512s.Device.Address.CAbbrCollection
        Dim DataObjAbbrNV55 As DataObjectV55.Device.Address.CAbbr
        dataObjCreateCollection = New DataObjectV512s.Device.Address.CAbbrCollection

        For Each DataObjAbbrNV55 In sourceList
            If IsEnableSendMode(DataObjAbbrNV55) Then
                ' Passing Nothing makes ConvertItem allocate a new destination object for each
                ' accepted entry.
                dataObjCreateCollection.Add(ConvertItem(DataObjAbbrNV55, Nothing))
            End If
        Next
        CreateCollection = dataObjCreateCollection
    End Function
    ''' <summary>
    ''' 途中のコレクションを書き換えます。
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <param name="destList">書き換え変換先</param>
    ''' <param name="intStartIndex">最初の書き換え位置</param>
    ''' <returns>最後に書き換えた要素番号</returns>
    ''' <remarks>
    ''' 変換先の変更対象要素は、変換前の変更対象要素の並び順と
    ''' 同じでなければならない。
    ''' 個数は違っても良い。
    ''' </remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection,
                                        ByRef destList As DataObjectV512s.Device.Address.CAbbrCollection,
                                        ByVal intStartIndex As Integer) As Integer

        ' Worked example: destList has five entries, intStartIndex is 1, and only entries 2 and 4
        ' are Appended or Modified, so arrChangeIndex becomes {2, 4} and intCount is 2. The first
        ' two Registered source entries that pass IsEnableSendMode are written over destList items
        ' 2 and 4, and 2 is returned. With only one such source entry, item 4 is left as it was
        ' and 1 is returned.
        Dim i As Integer
        Dim intCount As Integer
        ' Counts how many recorded destination slots have been overwritten, and also serves as the
        ' index into arrChangeIndex for the next write.
        Dim result As Integer
        ' Stays Nothing when no destination entry qualifies; it is read only inside the intCount >
        ' 0 branch, so that case never indexes it.
        Dim arrChangeIndex() As Integer = Nothing

        intCount = 0
        result = 0

        ' If intStartIndex is past the last index, destList is left untouched and 0 is returned.
        If intStartIndex <= destList.Count - 1 Then
            With destList
                '変更対象を配列に記録
                For i = intStartIndex To .Count - 1
                    ' Only Appended and Modified destination entries are recorded; entries with
                    ' any other flag are never overwritten, whatever their position.
                    Select Case .Item(i).EditFlag
                        Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified
                            '追加、変更のDataObjectVxx（変換先）IsEnableSendModeで個数を制限しない
                            ReDim Preserve arrChangeIndex(intCount)
                            arrChangeIndex(intCount) = i
                            intCount = intCount + 1
                    End Select
                Next

                ' With no recorded slot, the source list is not walked at all and 0 is returned.
                If intCount > 0 Then
                    Dim DataObjAbbrNV512s As DataObjectV55.Device.Address.CAbbr
                    For Each DataObjAbbrNV512s In sourceList
                        ' Only source entries flagged Registered are considered, and they are
                        ' paired with recorded destination slots purely by order, not by AbbrNo or
                        ' any other key.
                        Select Case DataObjAbbrNV512s.EditFlag
                            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                                If IsEnableSendMode(DataObjAbbrNV512s) Then
                                    ' The check comes before the write, so once every recorded
                                    ' slot is filled the loop stops instead of indexing past the
                                    ' end of arrChangeIndex.
                                    If result >= intCount Then Exit For
                                    ' The existing destination object is passed in, so ConvertItem
                                    ' updates it in place rather than allocating. Qualifying
                                    ' source entries beyond the recorded slots are not written.
                                    ConvertItem(DataObjAbbrNV512s, .Item(arrChangeIndex(result)))
                                    result = result + 1
                                End If
                        End Select
                    Next
                End If
            End With
        End If

        ' The value returned is the number of slots written, from 0 up to intCount.
        MoveCollection = result
    End Function
    ''' <summary>
    ''' Decides from WhatIsMySendMode alone: None, Ifax, SipFax, Fax and IPAddressFax are rejected,
    ''' and any other value reaches Case Else and is accepted.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV55.Device.Address.CAbbr) As Boolean
        Select Case source.WhatIsMySendMode()
            Case DataObjectV55.Device.Common.CEnumDefine.SendModeType.None, _
                DataObjectV55.Device.Common.CEnumDefine.SendModeType.Ifax, _
                DataObjectV55.Device.Common.CEnumDefine.SendModeType.SipFax, _
                DataObjectV55.Device.Common.CEnumDefine.SendModeType.Fax, _
                DataObjectV55.Device.Common.CEnumDefine.SendModeType.IPAddressFax
                Return False
            Case Else
                Return True
        End Select
    End Function
    ''' <summary>
    ''' Maps each listed property from source onto dest by hand and returns dest. Because dest is
    ''' ByRef, a caller passing a variable that holds Nothing also gets the new object back in that
    ''' variable. An existing dest is updated in place, so properties not assigned here keep their
    ''' previous values.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.Address.CAbbr, ByRef dest As DataObjectV512s.Device.Address.CAbbr) As DataObjectV512s.Device.Address.CAbbr
        If dest Is Nothing Then
            dest = New DataObjectV512s.Device.Address.CAbbr()
        End If
        '格納
        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            '権限参照
            .ReferLicence = New DataObjectV512s.Device.Address.Parameter.CReferLicence
            ' The object created just above replaces any ReferLicence dest already had, even when
            ' MoveCollection updates in place. Only the possible level comes from source; the use
            ' mode is fixed to "Level" and the group number to "0".
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            '送信設定
            With .SendConfiguration
                ' The nested With blocks write into sub-objects that dest already holds; none of
                ' them are created here, so they have to exist on both source and dest.
                .SendGroup = source.SendConfiguration.SendGroup

                '通知設定
                With .NotificationMode
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification    'Boolean格納

                    '電子メール通知設定
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                End With

                '電子メール情報
                With .EmailInfo
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                End With

                '送信先種別設定
                .TargetAddressType = source.SendConfiguration.TargetAddressType

                '送信先情報
                With .AddressInfo
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode

                    '電子メール送信設定
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                    End With

                    'FTPサーバ送信設定
                    With .FtpServerMode
                        ' Settings for every send mode are copied regardless of which SendMode is
                        ' set, so the inactive modes carry over their source values as well.
                        .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                        .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                        .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                        .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                        .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                        .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                        .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                    End With

                    'フォルダ送信設定
                    With .SmbMode
                        .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                        .User = source.SendConfiguration.AddressInfo.SmbMode.User
                        .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                    End With

                    'Box送信設定
                    With .BoxMode
                        .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                        .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                    End With

                    'ファクス送信設定
                    With .FaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                    End With

                    'インターネットファックス送信設定
                    With .IfaxMode
                        .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                    End With

                    'IP-FAX送信設定
                    With .SipFaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                    End With

                    'アドレス直接送信設定
                    With .IPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With

                    'Web Dav送信設定
                    With .WebDavMode
                        .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                        .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                        .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                    End With

                    '宛先番号
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo

                    'グループ宛先番号
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                    'S/MIME暗号設定
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                    'S/MIMEデータフラグ
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                End With
            End With

            'FAX通信設定
            With .FaxConfiguration
                '機種固有情報
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                'FAX各モード共通設定
                'ファクス制御情報設定
                With .FaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                    'ファクス回線設定
                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                    End With

                    .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                    .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                    .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                    'FMINT-103 START
                    If (.IsV34ModemOFF = False) AndAlso (.IsEcmOFF = True) Then
                        ' The check reads dest's fields just assigned, so it has to follow both
                        ' copies. Worked example: source IsEcmOFF True with IsV34ModemOFF False
                        ' ends with IsEcmOFF False; an ECM-off value survives only when
                        ' IsV34ModemOFF is True.
                        .IsEcmOFF = False

                    End If
                    'FMINT-103 END
                    '両面設定
                    With .InOutSide
                        .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                        .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                    End With
                    .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                    .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

                End With

                'ファクス送信モード設定
                With .FaxSendMode
                    .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                    .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                    .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                    .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                    .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                    'タイマー設定
                    With .Timer
                        .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                        With .TimeAccessValue
                            .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                            .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                        End With
                    End With

                    '下部親展用設定
                    .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB

                    '開始スイッチ起動設定
                    .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                End With

                'ifax送信モード設定
                With .IfaxMode
                    With .Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                        'ifax解像度
                        With .ResolutionCapability
                            ' The source resolution flags are strings; ChengeBoolean turns an
                            ' empty value into False instead of passing it to CBool.
                            .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                        End With

                        'ifax用紙識別
                        With .PaperCapability
                            .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                            .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                            .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                        End With

                        '圧縮方式
                        With .Compression
                            .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                            .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                            .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                            .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                        End With
                    End With
                End With
            End With
            ' Assigned last and translated by Common.CCommon.GetEditFlag rather than copied, since
            ' the V55 and V512s flags are different enum types.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        End With
        Return dest

    End Function

    ''' <summary>
    ''' An empty string, or Nothing, which VB compares equal to "", returns False. Otherwise CBool
    ''' parses the text, accepting True or False in any letter case or a number (zero gives False),
    ''' and throws InvalidCastException for anything else.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        End If
        Return CBool(strParam)
    End Function
    ''' <summary>
    ''' Unlike CreateCollection, converts every source entry with no send-mode filter through the
    ''' reflection-based Convert below, so the result has the same count and order as sourceList.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection) As DataObjectV512s.Device.Address.CAbbrCollection
        Dim dataObjAbbrNV55Collection As DataObjectV512s.Device.Address.CAbbrCollection
        Dim DataObjAbbrNV55 As DataObjectV55.Device.Address.CAbbr

        dataObjAbbrNV55Collection = New DataObjectV512s.Device.Address.CAbbrCollection
        For Each DataObjAbbrNV55 In sourceList
            dataObjAbbrNV55Collection.Add(Convert(DataObjAbbrNV55))
        Next
        Convert = dataObjAbbrNV55Collection
    End Function
    Public Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CAbbr) As DataObjectV512s.Device.Address.CAbbr
        Dim dataObjAbbrNV55 As DataObjectV512s.Device.Address.CAbbr

        dataObjAbbrNV55 = New DataObjectV512s.Device.Address.CAbbr

        ' Defaults are set before the transfer so that copied values overwrite them, while
        ' properties the transfer does not write keep the defaults.
        dataObjAbbrNV55.SetDefault(True)


        'プロパティコピー
        Dim objDest As Object = dataObjAbbrNV55
        ' This path applies neither ConvertItem's fixed ReferLicence values nor its IsEcmOFF
        ' adjustment. Because the EditFlag assignment runs afterwards, the translated flag wins
        ' over whatever was copied.
        CTransferByReflection.Transfer(source, objDest)

        'EditFlag
        dataObjAbbrNV55.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Convert = dataObjAbbrNV55
    End Function

End Class
End Namespace
