' Converts address-book entries from the DataObjectV5211 model into the DataObjectV521 model.
' CreateCollection builds a new destination collection, drops entries that IsEnableSendMode
' rejects, and fills each one through ConvertItem, which copies the fields one by one and sets
' fixed referral licence values. MoveCollection instead reuses destination slots already marked
' Registered or Modified and overwrites them through the same ConvertItem. The two Convert
' overloads work differently: they skip the send-mode check and copy matching properties by
' reflection onto a defaulted object. Every path finishes by mapping the entry's EditFlag through
' Common.CCommon.GetEditFlag.
Namespace V5211toV521.Address
''' <summary>
''' Holds only shared functions and no state, so each call works solely on the objects passed to it.
''' </summary>
Public Class CAbbr
    ''' <summary>
    ''' コレクションの作成（新規作成）
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbrCollection
        ' A new collection is returned on each call, and an empty sourceList gives an empty
        ' collection.
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbrCollection
        Dim temp As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr

        For Each temp In sourceList
            If IsEnableSendMode(temp) Then               'バージョン間で送信方法で拡張された場合、機能できない送信方法の場合は変換しない。
                ' Nothing is passed as dest, so ConvertItem allocates a fresh entry. Filtered
                ' entries leave no gap, so a destination position can differ from the source
                ' position of the same entry.
                destList.Add(ConvertItem(temp, Nothing))
            End If
        Next
        Return destList
    End Function

    ''' <summary>
    ''' コレクションの移動調整（既存のコレクションサイズ１を保持したままいじる場合）
    ''' </summary>
    ''' <param name="sourceList">変換元コレクション</param>
    ''' <param name="destList">変換先コレクション</param>
    ''' <param name="intStartIndex">開始インデックス</param>
    ''' <returns>移動した数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

        ' Overwrites existing destList slots in place and never adds or removes items. The work
        ' runs only when intStartIndex is at or below the last index: with 5 items, a start of 4
        ' scans slot 4, a start of 5 does nothing and 0 is returned.
        Dim i As Integer
        Dim sourceData As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr
        ' Grows by one element for each matching slot and stays Nothing when no slot matches.
        ' cntEditFlag always equals its length.
        Dim arrEditFlag() As Integer = Nothing
        Dim cntEditFlag As Integer = 0
        ' Counts the source items written so far and also serves as the index into arrEditFlag of
        ' the next slot to fill.
        Dim cntMove As Integer = 0

        'コレクションの移動修正（既存のコレクションサイズ１を保持したままいじる場合）
        If intStartIndex <= destList.Count - 1 Then
            'EditFlagが編集系の場所を抜出し（登録、更新）
            For i = intStartIndex To destList.Count - 1
                ' Only Registered and Modified slots are collected, in ascending index order, so
                ' the first qualifying source item goes to the lowest such slot. Example: with a
                ' start of 2 and only slots 3 and 5 Modified, arrEditFlag becomes {3, 5} and
                ' cntEditFlag becomes 2.
                Select Case destList.Item(i).EditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                    ' ReDim Preserve keeps the indices already stored while it adds one element at
                    ' position cntEditFlag.
                    ReDim Preserve arrEditFlag(cntEditFlag)
                    arrEditFlag(cntEditFlag) = i
                    cntEditFlag += 1

                End Select
            Next

            ' When no slot qualifies, the source is not scanned and 0 is returned.
            If cntEditFlag > 0 Then
                For Each sourceData In sourceList
                    Select Case sourceData.EditFlag
                    ' Source items are taken in collection order. Registered, Appended and Deleted
                    ' items qualify, and an item with any other flag is skipped without using a
                    ' slot. Continuing the example, three qualifying items fill slots 3 and 5 in
                    ' turn, and the count ends at 2.
                    Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, _
                    DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended, _
                    DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                        If IsEnableSendMode(sourceData) AndAlso cntMove < cntEditFlag Then               'バージョン間で送信方法で拡張された場合、機能できない送信方法の場合は変換しない。
                            ' The slot's existing object is passed, so ConvertItem fills it
                            ' instead of creating one. Its EditFlag is replaced by the mapped
                            ' source flag. Qualifying source items beyond the collected slots
                            ' are not moved.
                            ConvertItem(sourceData, destList.Item(arrEditFlag(cntMove)))
                            cntMove += 1
                        End If
                    End Select
                Next
            End If

        End If

        ' The result is the number of slots overwritten, which is never more than cntEditFlag.
        Return cntMove

    End Function


    ''' <summary>
    ''' 送信方法により機能する機種かを判断
    ''' </summary>
    ''' <param name="source">変換元アドレス帳</param>
    ''' <returns>機能した場合は true を返す</returns>
    ''' <remarks></remarks>
    Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr) As Boolean
        ' WhatIsMySendMode is called once. Only a NotRegistered result makes the entry unusable,
        ' and every other send mode returns True through Case Else.
        Select Case source.WhatIsMySendMode()
            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                , DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                , DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case Else                               'あて先か、メールかPC等の場合は機能します。
                Return True
        End Select

    End Function

    ''' <summary>変換処理（戻りに変換先を返します、変換元のRevision上という考え方なので、同値の場合が考えられる）</summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbr

        ' When Nothing is passed, a new entry is created and, because dest is ByRef, it is also
        ' assigned back to the caller's variable. MoveCollection passes an existing slot, which is
        ' then filled in place.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbr

#Region "アドレス帳"

        ' Values are written into the nested objects that dest already holds, except ReferLicence,
        ' which is replaced. Any property this block does not assign keeps the value dest had
        ' before, which for a reused slot is the old entry's value.
        With dest
            .AbbrNo = source.AbbrNo                     'Number
            .Name = source.Name                         'Name
            .SearchKey = source.SearchKey               'SearchKey
            .IsWellUse = source.IsWellUse               'IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting   '端末間通信設定を有効にする

            ' The referral licence is not read from source. Every converted entry gets a new
            ' object with UseReferLicence set to "Level" and ReferGroupNo set to "0".
            .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter.CReferLicence()
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferGroupNo = "0"

            '-------------------------
            '送信元情報（SendConfiguration）
            '-------------------------
            With .SendConfiguration
                .SendGroup = source.SendConfiguration.SendGroup                             'SendGroup

                '通知方法
                With .NotificationMode
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification  'Notification
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo    'Email To
                    End With
                End With

                'Emailメール情報（EmailInfo）
                With .EmailInfo
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo                   'Subject
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo                 'Contents
                End With

                'あて先
                .TargetAddressType = source.SendConfiguration.TargetAddressType                 '発信元区分

                '登録情報（AddressInfo）
                With .AddressInfo
                    ' SendMode is copied unchanged. When the call comes from CreateCollection or
                    ' MoveCollection, entries whose send mode is NotRegistered have already been
                    ' filtered out.
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode                   'SendMode
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo         'Email To
                    End With

                    'ＦＴＰサーバー登録情報（FtpServerMode）
                    With .FtpServerMode
                        .User = source.SendConfiguration.AddressInfo.FtpServerMode.User         'FTP Server
                        ' Passwords are assigned exactly as the source holds them, with no
                        ' transformation in this method.
                        .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password 'パスワード
                        .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder     'SaveLocation
                        .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address   'Store on PC
                        .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo     'PortNo.
                        .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                        .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                        .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                    End With

                    'ＳＭＢサーバーモードパラメータ
                    With .SmbMode
                        .Host = source.SendConfiguration.AddressInfo.SmbMode.Host               'File Sharing Server
                        .User = source.SendConfiguration.AddressInfo.SmbMode.User               'PC User ID
                        .Password = source.SendConfiguration.AddressInfo.SmbMode.Password       'PC Password
                        .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder           'SaveLocation
                    End With

                    'ＢＯＸモードパラメータ
                    With .BoxMode
                        .Name = source.SendConfiguration.AddressInfo.BoxMode.Name               'BoxNumber
                        .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID             'BoxPassword
                    End With

                    'ファックスパラメータ
                    With .FaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber 'Fax Number
                    End With

                    'インターネットファックスパラメータ
                    With .IfaxMode
                        .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo          'Email To
                    End With

                    'ＳＩＰファックスパラメータ
                    With .SipFaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                    End With

                    'ＩＰアドレスファックスパラメータ
                    With .IPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With

                    ' WebDAV settings are transferred member by member in the same way as the FTP
                    ' block, including the proxy and SSL switches and the port number.
                    With .WebDavMode
                        .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                        .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                    End With

                    ' This AddressInfo number is assigned separately from the entry-level AbbrNo
                    ' set above, and this code does not link the two values.
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo                       'Number

                    'TargetAddressTypeがGroupの場合に利用
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                    ' SmimeData is assigned in one statement rather than member by member like the
                    ' blocks above.
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                End With

            End With
#End Region

#Region "ファックス設定"
            With .FaxConfiguration
                ' Model is the only value taken from NetworkFaxMode.
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model        'Model

                With .FaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability    'FaxCapability

                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo  'CommLine
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                    End With

                    .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas          'Overseas
                    .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF              'EcmOFF
                    .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF   'V34modemDisable

                    With .InOutSide
                        .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable    'InOutSide
                        .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                    End With

                    .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal  'Limit Number Of Original
                    .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck                    'CheckSendAddress

                End With

                With .FaxSendMode
                    .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend          'SendMode
                    .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                    .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                    .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode

                    .IdSend = source.FaxConfiguration.FaxSendMode.IdSend                    'IDSend

                    With .Timer
                        .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable      'Timer
                        With .TimeAccessValue
                            ' Hour and minute are copied even when the timer's IsEnable is False,
                            ' so a disabled timer keeps its time values.
                            .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                            .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                        End With
                    End With

                    .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB                      'TxSUB
                    .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD                      'TxPWD
                End With

                '----------------------
                'インターネットファックス（IfaxMode）
                '----------------------
                With .IfaxMode
                    '1.能力（Capability）
                    With .Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability    'IfaxCapability

                        '解像度能力（ResolutionCapability）
                        With .ResolutionCapability
                            ' The source holds resolution capabilities as strings while the
                            ' destination uses Boolean flags, so each value passes through
                            ' ChengeBoolean, and an empty string becomes False.
                            .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                        End With

                        '用紙能力（Paper Capability）
                        With .PaperCapability
                            ' Paper and compression capabilities are assigned without conversion,
                            ' unlike the resolution values above.
                            .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                            .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                            .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                        End With

                        '圧縮方式能力（Compression Capability）
                        With .Compression
                            .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh        'MH
                            .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr        'MR
                            .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr      'MMR
                            .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig    'JBIG
                        End With
                    End With
                End With
            End With
#End Region

            ' The source and destination EditFlag enums belong to different models, so the flag is
            ' mapped through Common.CCommon.GetEditFlag and not assigned directly. It is set last,
            ' after all data fields.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        End With

        ' The returned object is the one held in dest, so a caller can use either the return value
        ' or the ByRef argument.
        Return dest

    End Function


    ''' <summary>
    ''' Turns a string flag into a Boolean. An empty string, or Nothing, which VB compares as equal
    ''' to an empty string, gives False. Any other text goes through CBool, which accepts "True" or
    ''' "False" in any letter case and numeric text (nonzero gives True), and throws
    ''' InvalidCastException for other text.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then Return False
        Return CBool(strParam)
    End Function

    ''' <summary>
    ''' Unlike CreateCollection, this overload keeps every source entry, including entries whose
    ''' send mode is NotRegistered, and converts each one through the reflection-based Convert.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbrCollection

        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbrCollection
        Dim temp As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr

        For Each temp In sourceList
            destList.Add(Convert(temp))
        Next
        Return destList

    End Function

    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbr

        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbr

        ' SetDefault(True) runs before the transfer, so any destination property that Transfer
        ' does not set keeps the default that SetDefault gave it.
        dest.SetDefault(True)

        Dim objDest As Object = dest
        CTransferByReflection.Transfer(source, objDest)      'リフレクションによる簡易転送
        ' EditFlag is assigned after the transfer, so the mapped value replaces whatever Transfer
        ' may have written there.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        Return dest

    End Function

End Class
End Namespace
