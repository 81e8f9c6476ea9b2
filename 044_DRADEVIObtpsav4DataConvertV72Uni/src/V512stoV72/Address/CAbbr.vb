Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V512stoV72.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine


Namespace V512stoV72.Address

    ''' <summary>
    ''' All members are Shared and there are no fields, so one call's result never depends on an
    ''' earlier call.
    ''' </summary>
    Public Class CAbbr

        ''' <summary>コレクションを生成するファンクション</summary>
        ''' <param name="sourceList">作成元（5.12S版）リスト</param>
        ''' <returns>作成したデータ（7.2版）</returns>
        Public Shared Function CreateCollection(sourceList As DataObjectV512s.Device.Address.CAbbrCollection) As DataObjectV72.Device.Address.CAbbrCollection
            Dim retList As New DataObjectV72.Device.Address.CAbbrCollection

            ' An empty source gives an empty collection, and any entry whose send mode check fails
            ' is dropped, so the result can be shorter than the source and positions need not line
            ' up with it.
            For Each aSource As DataObjectV512s.Device.Address.CAbbr In sourceList
                '送信モードチェック
                If IsEnableSendMode(aSource) = True Then retList.Add(ConvertItem(aSource, Nothing))
            Next

            Return retList
        End Function

        ''' <summary>
        ''' コレクション移行メソッド
        ''' </summary>
        ''' <param name="sourceList">作成元（5.12S版）リスト</param>
        ''' <param name="destList">作成先（7.2版）リスト</param>
        ''' <returns>コピーした要素数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV512s.Device.Address.CAbbrCollection, ByRef destList As DataObjectV72.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' Holds the destList positions that may be overwritten, in ascending order; it stays
            ' unallocated when no such position is found, which is why it is read only inside the
            ' intEditCt > 0 branch.
            Dim arIndex As Integer()
            ' Counts the slots filled so far; it is also the next arIndex position to use and the
            ' value returned.
            Dim intIndex As Integer
            intIndex = 0

            '編集対象Index検索
            Dim intEditCt As Integer
            intEditCt = 0
            Dim intCt As Integer
            ' When intStartIndex is past the last index of destList, nothing is written and 0
            ' is returned.
            If intStartIndex < destList.Count Then
                ' Only entries flagged Modified or Deleted from intStartIndex onward become
                ' targets, and entries with any other flag are left untouched.
                For intCt = intStartIndex To destList.Count - 1
                    Dim EditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag
                    EditFlag = destList(intCt).EditFlag
                    If EditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified OrElse _
                       EditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                        ' The array grows by one element per hit, so after the scan its length
                        ' equals intEditCt.
                        ReDim Preserve arIndex(intEditCt)
                        arIndex(intEditCt) = intCt
                        intEditCt = intEditCt + 1
                    End If
                Next

                ' Example: intStartIndex 2 with destList flags Registered, Modified, Modified,
                ' Registered, Deleted gives arIndex {2, 4} and intEditCt 2, because position 1
                ' lies before the start; with three qualifying sources, the first two overwrite
                ' positions 2 and 4, the third is left out and 2 is returned.
                If intEditCt > 0 Then
                    Dim aSource As DataObjectV512s.Device.Address.CAbbr
                    For Each aSource In sourceList
                        ' A source entry is taken only when its edit flag is NotRegistered,
                        ' Registered or Modified and its send mode check passes; any other entry
                        ' is passed over without using a slot.
                        Select Case aSource.EditFlag
                            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.NotRegistered, _
                                 DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified
                                If IsEnableSendMode(aSource) Then
                                    ' Each qualifying source takes the next slot. Once every slot
                                    ' found is filled, the remaining qualifying sources are not
                                    ' moved.
                                    If intIndex >= intEditCt Then Exit For
                                    ' ConvertItem copies the source AbbrNo onto the slot, so the
                                    ' slot's own number is saved here and written back afterwards;
                                    ' the target keeps its position's number while taking the rest
                                    ' of the source's data.
                                    Dim strAbbrNo As String = destList(arIndex(intIndex)).AbbrNo
                                    ' The slot is not Nothing, so ConvertItem updates that
                                    ' existing object instead of creating one, and its EditFlag
                                    ' ends up as the mapped source flag, replacing the Modified or
                                    ' Deleted that made it a target.
                                    ConvertItem(aSource, destList(arIndex(intIndex)))
                                    destList(arIndex(intIndex)).AbbrNo = strAbbrNo
                                    intIndex = intIndex + 1
                                End If
                        End Select
                    Next
                End If
            End If

            ' Also 0 when no slot qualifies or no source entry qualifies; otherwise it is at most
            ' the number of slots found and at most the number of qualifying sources.
            Return intIndex
        End Function

        ''' <summary>
        ''' 送信モードチェックを行う
        ''' </summary>
        Private Shared Function IsEnableSendMode(source As DataObjectV512s.Device.Address.CAbbr) As Boolean
            Dim send5120SendMode As DataObjectV512s.Device.Common.CEnumDefine.SendModeType = source.WhatIsMySendMode()
            ' The entry counts as sendable unless WhatIsMySendMode reports NotRegistered; any
            ' other send mode returns True.
            If send5120SendMode = DataObjectV512s.Device.Common.CEnumDefine.SendModeType.NotRegistered OrElse _
               send5120SendMode = DataObjectV512s.Device.Common.CEnumDefine.SendModeType.NotRegistered OrElse _
               send5120SendMode = DataObjectV512s.Device.Common.CEnumDefine.SendModeType.NotRegistered Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>項目単位の変換を行うファンクション</summary>
        ''' <param name="source">元データ</param>
        ''' <param name="dest">先データ</param>
        Public Shared Function ConvertItem(source As DataObjectV512s.Device.Address.CAbbr, ByRef dest As DataObjectV72.Device.Address.CAbbr) As DataObjectV72.Device.Address.CAbbr
            ' With dest Nothing, a new object is made and handed back both through the ByRef
            ' parameter and as the return value; with an existing dest, only the properties
            ' assigned below change and all others keep their previous values.
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.Address.CAbbr
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                '参照権限制限
                .ReferLicence = New DataObjectV72.Device.Address.Parameter.CReferLicence
                With .ReferLicence
                    .UseReferLicence = "Level"
                    .ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                    .ReferGroupNo = "0"
                End With

                '送信コンフィグレーション
                With .SendConfiguration
                    ' SendConfiguration and the parts nested in it are not replaced, unlike
                    ' ReferLicence above; their properties are written into the objects dest
                    ' already holds.
                    .SendGroup = source.SendConfiguration.SendGroup
                    '通知設定
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        .EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                    .EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    .EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    '送信先設定
                    .TargetAddressType = source.SendConfiguration.TargetAddressType
                    With .AddressInfo
                        '送信機能設定
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        'EMAIL
                        .EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        'FTP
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
                        'BOX
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With
                        'FAX
                        .FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        'I-FAX
                        .IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        'SIP-FAX
                        .SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        'IPアドレス-FAX
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        'WEBDAV
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With
                        '短縮番号
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        '宛先グループ短縮番号
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        'S/MIME設定
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        'S/MIME有効データ
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                'FAXコンフィグレーション
                With .FaxConfiguration
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    '共通設定
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        '通信回線番号
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With
                        '海外FAX設定
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        'ECM OFF
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        'V34 ModemOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                        ' When ECM off and V34 modem off both arrive set, V34 modem off is
                        ' cleared, so the result never has both set: source True/True gives
                        ' IsEcmOFF True and IsV34ModemOFF False, while True/False or False/True
                        ' pass through unchanged.
                        If (.IsV34ModemOFF AndAlso .IsEcmOFF) Then
                            '片方のみONの場合 ECMをONに（V34 ModemOFFのみ）
                            .IsV34ModemOFF = False
                        End If
                        '読込面の種類
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With
                        '原稿枚数
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        'A3チェック
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With
                    '送信設定
                    With .FaxSendMode
                        '即時送信（送信待ちカウンター切替）
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        'パスワード送信
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        'ポーリング送信
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        'F-Code
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        'ID送信
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                        'タイマー送信
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            '送信時間
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With
                        'SUB
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        'PWD
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With
                    'I-FAX
                    'ファンクション
                    With .IfaxMode.Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                        '解像度
                        With .ResolutionCapability
                            ' The 5.12S resolution values are strings and are turned into Booleans
                            ' through ChengeBoolean, so an empty value becomes False.
                            .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                        End With
                        '用紙サイズ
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
                ' The edit flag is assigned last, from the source flag through
                ' CCommon.GetEditFlag, for both new and reused dest objects.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Empty text yields False, and so does Nothing, since VB compares Nothing equal to an
        ''' empty string; anything else goes to CBool, so text such as "True" or "False" converts
        ''' and text CBool cannot read raises InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(strParam As String) As Boolean
            If strParam = "" Then Return False
            Return CBool(strParam)
        End Function

        ''' <summary>
        ''' Unlike CreateCollection, every source entry is converted with no send-mode filtering,
        ''' through the reflection-based overload instead of ConvertItem; an empty source gives an
        ''' empty collection.
        ''' </summary>
        Public Shared Function Convert(sourceList As DataObjectV512s.Device.Address.CAbbrCollection) As DataObjectV72.Device.Address.CAbbrCollection
            Dim retList As New DataObjectV72.Device.Address.CAbbrCollection
            For Each aSource As DataObjectV512s.Device.Address.CAbbr In sourceList
                retList.Add(Convert(aSource))
            Next
            Return retList
        End Function

        Public Shared Function Convert(source As DataObjectV512s.Device.Address.CAbbr) As DataObjectV72.Device.Address.CAbbr
            Dim dest As New DataObjectV72.Device.Address.CAbbr
            ' Defaults are set first, so the reflection transfer overwrites only what it copies
            ' and every property it does not cover keeps its default.
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CType(dest, Object))
            ' EditFlag is assigned after the transfer, so the mapped flag is kept whatever the
            ' transfer may have written there.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class

End Namespace
