' Converts address-book abbreviation entries from the V40 data objects into V5211 ones.
' ConvertItem does the field-by-field copy and is the shared core. CreateCollection calls it with
' no target to build a fresh V5211 collection, while MoveCollection calls it on existing V5211
' entries to overwrite them in place. Both collection methods first pass each V40 entry through
' IsEnableSendMode, so an entry whose send mode is NotRegistered is never carried over.
' MoveCollection pairs the qualifying source entries, in order, with the Modified or Deleted
' target entries, and each target keeps its own top-level AbbrNo.
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V40tov5211.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.Parameter
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports V5211 = DRADEVIO.bt.psa.v4.DataObjectV5211

Namespace V40tov5211.Address
    ''' <summary>
    ''' CAbbrの変換クラス
    ''' </summary>
    ''' <remarks>モード一対一のデータオブジェクトのみ取り扱う<br/>
    ''' 一つのCAbbrに一つのモードのみしか持たない．<br/>
    ''' </remarks>
    Public Class CAbbr
        ''' <summary>
        ''' 短縮コレクションの生成
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        Public Shared Function CreateCollection(ByVal sourceList As V40.Device.Address.CAbbrCollection) As V5211.Device.Address.CAbbrCollection

            ' A new collection is built on every call and the source is only read. An empty source
            ' gives an empty collection. A source of Nothing would make For Each throw, so
            ' DataDatatov5211 checks for Nothing before calling.
            Dim destList As New V5211.Device.Address.CAbbrCollection
            For Each _iV40 As V40.Device.Address.CAbbr In sourceList

                '引き継げない送信モード
                If IsEnableSendMode(_iV40) Then

                    ' Passing Nothing makes ConvertItem allocate a fresh V5211 entry. Unlike
                    ' MoveCollection, no EditFlag filter applies here, so source entries in any
                    ' edit state, deleted ones included, are converted and their flag is mapped
                    ' through CCommon.GetEditFlag. Source order is kept.
                    destList.Add(ConvertItem(_iV40, Nothing))
                End If
            Next
            Return destList
        End Function


        ''' <summary>
        ''' 短縮情報リストの変更・削除情報を次世代に引き渡す	
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V40.Device.Address.CAbbrCollection, _
                                              ByRef destList As V5211.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer


            Dim size As Integer         'V5211連想配列カウント用　
            ' Holds the destList indices of entries flagged Modified or Deleted, in ascending
            ' order. It stays Nothing when none are found, and size is its length.
            Dim intV5EditNo() As Integer = Nothing
            size = 0
            ' t counts the source entries written into target slots. It is both the position of
            ' the next slot in intV5EditNo and the value returned.
            Dim t As Integer = 0
            ' Scanning happens only when intStartIndex <= Count - 1. With no entries from
            ' intStartIndex on, nothing is moved and 0 is returned.
            With destList
                '指定された開始コレクション以降の連想配列をチェック
                If intStartIndex <= .Count - 1 Then
                    For i As Integer = intStartIndex To .Count - 1
                        ' 登録_v4のコレクション中のifelse文：登録チェックを行う
                        Select Case .Item(i).EditFlag
                            '更新
                            Case V5211.Device.Common.CEnumDefine.EEditFlag.Modified
                                '削除
                            Case V5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                            Case Else
                                ' Entries with any other flag are left untouched and never receive
                                ' source data.
                                Continue For
                        End Select
                        '後でループで回す
                        ReDim Preserve intV5EditNo(size)
                        intV5EditNo(size) = i
                        size += 1
                    Next i
                    ' With no Modified or Deleted entries there are no slots, so the source is
                    ' never scanned and 0 is returned.
                    If size > 0 Then

                        '連想配列のコレクション分ループ。フラグチェックをした中からのみループ
                        For Each item As V40.Device.Address.CAbbr In sourceList
                            ' Worked example: with intStartIndex 2 and target flags at indices 2,
                            ' 3, 4 of Modified, another flag, Deleted, the slots are {2, 4}. For
                            ' source entries A Appended, B Deleted, C Modified but NotRegistered,
                            ' D Registered, B fails this Select and C fails IsEnableSendMode. So A
                            ' fills index 2, D fills index 4, and 2 is returned.
                            Select Case item.EditFlag


                                '新規・更新中のものを
                                Case V40.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     V40.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     V40.Device.Common.CEnumDefine.EEditFlag.Modified

                                    ' This is the same filter as CreateCollection, so dropped
                                    ' items use no slot. The t-th qualifying source item goes into
                                    ' the t-th collected slot. Once the size slots run out, the
                                    ' remaining items are not moved.
                                    ' Slots left over keep their old contents and flag.
                                    If IsEnableSendMode(item) Then
                                        ' Checked before intV5EditNo(t) is read, so having more
                                        ' qualifying source entries than slots never indexes past
                                        ' the array.
                                        If t >= size Then Exit For
                                        '引き渡し先の送信先種別に合ったものに変換
                                        Dim strAbbrNo As String = destList(intV5EditNo(t)).AbbrNo
                                        ' The existing entry is passed as dest, so ConvertItem
                                        ' fills it in place instead of allocating. Fields that
                                        ' ConvertItem does not assign keep their previous values.
                                        ConvertItem(item, destList(intV5EditNo(t)))
                                        destList(intV5EditNo(t)).AbbrNo = strAbbrNo
                                        '合計数カウントアップ
                                        t += 1
                                    End If

                            End Select
                        Next

                    End If
                End If
            End With
            ' Returns how many target slots were overwritten, from 0 up to size.
            Return t
        End Function


        ''' <summary>
        ''' Returns False only when WhatIsMySendMode reports NotRegistered and True for every other
        ''' mode. Both collection methods use it, so an entry without a registered send mode is
        ''' never converted.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As V40.Device.Address.CAbbr) As Boolean
            Dim eumMode As V40.Device.Common.CEnumDefine.SendModeType
            eumMode = source.WhatIsMySendMode()

            '引き継げないモード
            Select Case eumMode
                Case V40.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     V40.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     V40.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
            End Select
            Return True
        End Function
        ''' <summary>
        ''' 短縮情報 アイテムの変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns>N/A</returns>
        ''' <remarks>[引数]<br/>
        ''' source:（変換元）unity v4 - 短縮情報オブジェクト<br/>
        ''' dest:（変換先）V51拡張S5コントロール要求オブジェクト<br/>
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As V40.Device.Address.CAbbr, _
                                           ByRef dest As V5211.Device.Address.CAbbr) As V5211.Device.Address.CAbbr

            ' dest is ByRef. When the caller passes Nothing, a new object is created and the
            ' caller's variable is set to it. The same object is also returned, so callers can use
            ' either.
            If dest Is Nothing Then

                dest = New V5211.Device.Address.CAbbr()
            End If

            ' Values are written into dest's existing nested objects through With blocks rather
            ' than replacing those objects, so a reused dest keeps anything not assigned here.
            With dest
                'unity　V3
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                '送信設定
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup
                    '通知モード
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With
                    'Eメール情報
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    ' TargetAddressType and SendMode are copied as they are. Every per-mode block
                    ' below is copied whichever mode is selected, so settings of inactive modes
                    ' carry over too.
                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    '送信モード
                    With .AddressInfo

                        '送信モード
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        'Eメールモード
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        'FTPサーバーモード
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

                        'SMBモード
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        '本体ボックスモード
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        '通常FAXモード
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        'インターネットファックスモード
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        'SIP-FAXモード
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        'IPアドレスFAXモード
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        'WEBDAVモード
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        ' AddressInfo carries its own AbbrNo and GroupAbbrNo, copied straight from
                        ' the source. MoveCollection restores only the top-level AbbrNo.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo

                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With
                End With

                'FAX設定
                With .FaxConfiguration
                    'ネットワークFAXモード
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    '通常ファックスモード
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With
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

                    '送信モード
                    With .FaxSendMode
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
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With

                    'インターネットFAXモード
                    With .IfaxMode
                        With .Capability
                            ' The Internet FAX capability and resolution values go through
                            ' CCommon.ChengeBoolean to fill the V5211 Boolean properties. The
                            ' paper and compression flags below are copied directly.
                            .IsIfaxCapability = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
                            With .ResolutionCapability
                                .IsResol200_100 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            With .PaperCapability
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
                ' The edit flag is mapped between the two enum types by CCommon.GetEditFlag. In
                ' MoveCollection this replaces the slot's previous Modified or Deleted flag with
                ' the source's mapped flag.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest
        End Function


    End Class
End Namespace
