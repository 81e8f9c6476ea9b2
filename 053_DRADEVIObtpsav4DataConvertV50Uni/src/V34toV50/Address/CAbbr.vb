' Converts V34 address book entries into V50 ones, either into a new collection or by overwriting
' chosen entries of an existing V50 collection. CreateCollection and MoveCollection both screen
' each source entry with IsEnableSendMode and pass the ones that pass to ConvertItem. ConvertItem
' copies the entry field by field into a new or supplied V50 entry. MoveCollection also filters
' the source by edit flag, and it writes only into destination entries flagged Appended or
' Modified from a start index onward, pairing them with source entries in order. ConvertItem sets
' the destination's EditFlag last, from the source flag through CCommon.GetEditFlag.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V34toV50.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address


Namespace V34toV50.Address
    ''' <summary>
    ''' アドレス帳
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' コレクション変換を行います。
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection
            'コレクションを宣言
            Dim retList As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection

            ' Output order follows source order, and entries rejected by IsEnableSendMode are
            ' simply dropped. An empty source gives an empty collection. Unlike MoveCollection,
            ' the source EditFlag is not checked here.
            For Each item As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr In sourceList
                '送信モードが有効なものかどうか確認
                If (IsEnableSendMode(item)) Then
                    ' ConvertItem is called without a destination, so each kept entry becomes a
                    ' newly created V50 entry.
                    retList.Add(ConvertItem(item))
                End If
            Next

            '変換したアドレス帳を返す
            Return retList

        End Function

        ''' <summary>
        ''' 展開を行います。
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks>以下のアドレス帳に対し変更処理を行う
        ''' EditFlag="2" ssi="Success"
        ''' EditFlag="4" ssi="Failure"
        ''' </remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection, _
                                                        ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection, _
                                                        ByVal intStartIndex As Integer) As Integer

            ' Starts as Nothing and grows by one element for each matching slot. After the scan it
            ' holds exactly insertCount destination indexes in ascending order. It is only read
            ' when insertCount is above zero, so it is never read while still Nothing.
            Dim insertIndexs() As Integer = Nothing

            '展開件数を初期化
            MoveCollection = 0

            'データ格納配列の件数を初期化
            Dim insertCount As Integer = 0

            'データ格納配列のインデックスを初期化
            Dim moveIndex As Integer = 0

            '変更箇所抽出用カウンタの初期化
            Dim pntCnt As Integer = 0

            '準備
            With destList

                ' Nothing is collected and 0 is returned unless intStartIndex is below Count.
                ' An empty list, or a start past the last entry, leaves destList untouched.
                If (intStartIndex < .Count) Then
                    '更新を行う処理を抽出
                    For pntCnt = intStartIndex To .Count - 1

                        ' Only destination entries already marked Appended or Modified become
                        ' overwrite targets; entries with any other flag are left alone. Example:
                        ' Count 5, intStartIndex 2, and entries 2, 3, 4 flagged Appended,
                        ' something else, Modified give insertIndexs {2, 4} and insertCount 2.
                        Select Case .Item(pntCnt).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Setting the upper bound to insertCount makes the array one
                                ' longer than before while keeping earlier indexes. The next line
                                ' fills the new last element.
                                ReDim Preserve insertIndexs(insertCount)
                                insertIndexs(insertCount) = pntCnt
                                insertCount += 1
                            Case Else
                                'nop
                        End Select
                    Next

                    '更新データがある場合
                    If (insertCount > 0) Then
                        'ソースをひとつひとつ確認していく
                        For Each item As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr In sourceList
                            ' Source entries flagged Registered, Appended or Modified are
                            ' candidates. Any other flag is skipped and does not use up a
                            ' destination slot.
                            Select Case item.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                                    '送信モードが有効なものかどうか確認
                                    If (IsEnableSendMode(item)) AndAlso (moveIndex < insertCount) Then
                                        ' Eligible source entries beyond the collected slots are
                                        ' not moved. The slot entry already exists, so ConvertItem
                                        ' overwrites its fields, EditFlag included, instead of
                                        ' creating a new entry.
                                        ConvertItem(item, .Item(insertIndexs(moveIndex)))
                                        ' moveIndex is both the position in insertIndexs for the
                                        ' next target and the running count of moved entries. With
                                        ' the example's two slots and three eligible sources, the
                                        ' first two sources overwrite entries 2 and 4, the third
                                        ' is ignored, and 2 is returned.
                                        moveIndex += 1
                                    End If
                                Case Else
                                    'nop
                            End Select
                        Next
                    End If
                End If
            End With

            '展開件数返却
            MoveCollection = moveIndex

        End Function

        ''' <summary>
        ''' 商品にて制御している機能に対するチェック
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr) As Boolean
            ' V40ではサポート外sendModeに対してのSubTypeのチェック
            ' サポート外の場合はデータを生成しない
            Select Case (source.WhatIsMySendMode)
                ' An entry whose send mode is None is not converted by either collection method.
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.SendModeType.None
                    '定型データ
                    Return False
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.SendModeType.None, _
                     DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.SendModeType.None
                    'BOXキャプチャモード（PC)、BOXキャプチャモード（FAX)
                    Return False
                ' Every send mode other than None is accepted.
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' 単一アイテムの変換を行います
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先 省略可</param>
        ''' <returns>変換したもの</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr, _
                                                     Optional ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr = Nothing) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr
            'nullと相互の比較は認められていない
            If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr

            ' The returned object is the same instance as dest, so a caller that passed a variable
            ' sees it both through the ByRef argument and through the return value. When dest is
            ' Nothing, the caller's variable receives the newly created entry.
            Dim ret As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr

            With dest

                ' Fields are copied as they are, without range or null checks, so any validation
                ' of the V34 values has to happen before this call.
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting


                '' 利用制限設定
                .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.Parameter.CReferLicence
                ' ReferLicence is replaced with a new object above, so any earlier values on dest
                ' are discarded. UseReferLicence is always "Level" and ReferGroupNo always "0";
                ' only the level comes from the source.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                '送信設定
                With .SendConfiguration

                    '送信グループID
                    .SendGroup = source.SendConfiguration.SendGroup

                    '通知モード
                    With .NotificationMode
                        ' SendConfiguration and its nested parts are written into, not created, so
                        ' on both source and dest these objects must already exist or the member
                        ' access fails.
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                        '通知モード(Eメール)
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    '件名
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    '操作制限対象種類
                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    '宛先情報
                    With .AddressInfo

                        ' The settings for every destination kind below (mail, FTP, SMB, BOX, FAX
                        ' and so on) are copied whatever SendMode holds, so the inactive kinds
                        ' carry their source values across too.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        ' メール
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        ' FTPサーバ
                        With .FtpServerMode
                            ' FTP credentials, folder, address, port and the proxy, anonymous and
                            ' passive flags are copied one to one.
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            .IsProxy = (source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy)
                            .IsAnonymous = (source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous)
                            .IsPassive = (source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive)
                        End With

                        ' SMB
                        With .SmbMode
                            ' SMB host, user, password and folder are copied one to one, like the
                            ' FTP block above.
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder

                        End With

                        ' BOX
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        ' FAX
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        ' IFAX
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        ' Sip Fax
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        ' IP Fax
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        ' WebDav
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        '短縮No
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        ' Both the entry's own short number and its group short number are carried
                        ' over inside AddressInfo, next to the top-level AbbrNo copied earlier.
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        '暗号化設定
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        ' CertSize and CertData are copied from the same source object, so the
                        ' size copied is the one that came with that certificate data.
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                    End With

                End With

                'FaxConfiguration///////////////////////////////////
                With .FaxConfiguration
                    '' [Fax Mode]
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    'ModelNoについては意味不明


                    '' [FaxCommonMode]
                    With .FaxCommonMode

                        ' FaxConfiguration's nested objects must also already exist on dest,
                        ' because they are filled in place and not created.
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        '回収先
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With

                        ' 海外通信
                        .IsOverseas = (source.FaxConfiguration.FaxCommonMode.IsOverseas)

                        ' The ECM and V34 modem switches are copied as they are.
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        '原稿枚数指定
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal


                        '原稿チェック
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

                    End With

                    '' [FaxSend]
                    With .FaxSendMode
                        ' Each fax send option is copied as it is, with no check between the
                        ' options.
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        ' 送信時間
                        With .Timer
                            ' The send timer keeps its enabled flag, hour and minute exactly, with
                            ' no range check on the time values.
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With

                        ' 送信元識別名
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        ' 送信元識別名のパスワード
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With

                    ' IFAX
                    With .IfaxMode
                        '# インターネットFAX （Capability）
                        With .Capability
                            ' The IFAX capability and resolution values go through
                            ' CCommon.ChengeBoolean to become the V50 Is... flags. The paper width
                            ' and compression flags below are copied directly.
                            .IsIfaxCapability = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)

                            ' 解像度（200col）
                            With .ResolutionCapability
                                .IsResol200_100 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With

                            ' 原稿幅（紙サイズ）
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
                ' EditFlag is written last, through CCommon.GetEditFlag. In MoveCollection this
                ' overwrites the slot's Appended or Modified flag with the mapped source flag.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            End With

            ret = dest
            Return ret
        End Function

    End Class


End Namespace
