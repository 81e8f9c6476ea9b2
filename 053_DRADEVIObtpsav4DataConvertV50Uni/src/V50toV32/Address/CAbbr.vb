' Converts address-book abbreviation entries from the V50 data objects into V32 ones.
' CreateCollection builds a fresh V32 list, while MoveCollection writes into the Appended or
' Modified entries of an existing V32 list. Both pass each V50 entry through IsEnableSendMode,
' which drops send modes that are not carried over, and then through ConvertItem, which copies
' field by field into a new or supplied target. The older Convert overloads skip that filter and
' instead copy by reflection over values set by SetDefault. Each path finishes by mapping the
' entry's EditFlag through CCommon.GetEditFlag.
Namespace V50toV32.Address

    Public Class CAbbr

        ''' <summary>
        ''' AbbrCollectionを作成する
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns></returns>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection
            ' Output keeps the source order, but entries rejected by IsEnableSendMode are left
            ' out, so the result can be shorter than sourceList; an empty source gives an empty
            ' list. Passing Nothing as the target makes ConvertItem create a new V32 entry for
            ' each item.
            Dim list As New DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr In sourceList
                '送信形態を確認し、変換対象外の場合は変換を行わない
                If (IsEnableSendMode(source)) Then
                    'リスト用に変換
                    list.Add(ConvertItem(source, Nothing))
                End If
            Next
            Return list
        End Function

        ''' <summary>
        ''' 変更情報を書き写す
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection _
                                    , ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection _
                                    , ByVal intStartIndex As Integer) As Integer

            Dim intCounter As Integer
            Dim intCountRev As Integer = 0
            ' intArr is left at its default of 0. It serves as the position of the next flagged
            ' slot to fill and also as the count returned.
            Dim intArr As Integer
            ' Holds the destList indices whose entry is Appended or Modified, in ascending order.
            ' It stays unallocated unless at least one is found, which is why it is only read when
            ' intCountRev > 0.
            Dim arrRevIdx() As Integer
            With destList
                '■変更されたParamの位置情報を取得
                If intStartIndex <= .Count - 1 Then
                    ' Only indices from intStartIndex to the end are scanned, so flagged entries
                    ' before intStartIndex are never reused.
                    For intCounter = intStartIndex To .Count - 1
                        ' Each item is cast to the V32 CAbbr, so an entry of another type here
                        ' would raise InvalidCastException.
                        Select Case CType(.Item(intCounter), DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr).EditFlag
                            Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one element per match, which keeps
                                ' intCountRev equal to its length.
                                ReDim Preserve arrRevIdx(intCountRev)
                                arrRevIdx(intCountRev) = intCounter
                                intCountRev = intCountRev + 1
                            Case Else

                        End Select
                    Next

                    If intCountRev > 0 Then
                        '■変更情報を書き替え
                        For Each source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr In sourceList
                            ' Unlike the destination scan, NotRegistered sources also qualify
                            ' here. Sources with any other flag are passed over without using up a
                            ' slot.
                            Select Case source.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered _
                                    , DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended _
                                    , DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                                    '送信形態を確認し、変換対象外の場合は変換を行わない
                                    If (IsEnableSendMode(source)) AndAlso intArr < intCountRev Then
                                        ' The slot is not Nothing, so ConvertItem fills that
                                        ' existing entry instead of creating one. Qualifying
                                        ' sources beyond the flagged slots are not converted.
                                        ConvertItem(source, .Item(arrRevIdx(intArr)))
                                        ' intArr advances only after a write, so a source rejected
                                        ' for its send mode does not consume a slot. Once every
                                        ' slot is used, the loop keeps running but writes nothing
                                        ' more.
                                        intArr = intArr + 1
                                    End If
                                Case Else

                            End Select
                        Next
                    End If
                End If
            End With

            ' The result is the number of destination entries overwritten, at most intCountRev.
            ' Each overwritten entry also receives the source's EditFlag as mapped by ConvertItem.
            MoveCollection = intArr

        End Function
        ''' <summary>
        ''' 変換可能である送信形態かどうか
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換可能な場合True、変換対称外の場合False</returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.SendModeType.Ifax _
                   , DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.SendModeType.None _
                   , DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.SendModeType.IpAddressFax
                    '海外向けの機能であるIFAX、FAX、IPAddressFaxは枝番変換を行わない
                    Return False

                Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.SendModeType.Email _
                   , DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.SendModeType.Ftp _
                   , DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.SendModeType.Smb _
                   , DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.SendModeType.Box _
                   , DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.SendModeType.WebDav
                    Return True

                ' Any send mode not named in either case counts as convertible, so only Ifax, None
                ' and IpAddressFax are ever filtered out by CreateCollection and MoveCollection.
                Case Else
                    '未定用
                    Return True
            End Select

        End Function

        ''' <summary>
        ''' AbbrCollectionの内の1件を変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先(無い場合Nothing指定)</param>
        ''' <returns>変換先</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr _
                                         , ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr) _
                                         As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr

            ' When dest is Nothing, a new entry is created; because dest is ByRef, the caller's
            ' variable is set to it as well as being returned. Otherwise the given entry is
            ' changed in place, and any property not assigned below keeps its previous value.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr()
            End If

            With dest
                .AbbrNo = source.AbbrNo                         '番号任意枝番 'V50COMMENT:５０は製品情報を持つので、必要有マシン機種依存
                .Name = source.Name                             '番号任意枝番 'V50COMMENT:５０は製品情報を持つので、必要有指定なしは何も入らないではなく、マシン機種依存初期値

                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting ' 20091216 ICD対応 NEW

                '参照ライセンス指定
                .ReferLicence = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.Parameter.CReferLicence()
                ' ReferLicence is replaced with a fresh object on every call, so nothing from an
                ' existing destination's licence survives. UseReferLicence is fixed to "Level" and
                ' ReferGroupNo to "0"; only ReferPossibleLevel comes from the source, unlike
                ' CGroupAbbr.Convert, which copies all three.
                .ReferLicence.UseReferLicence = "Level"

                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel

                .ReferLicence.ReferGroupNo = "0"

                ' The nested With blocks write into sub-objects the destination already holds
                ' rather than creating them. SendConfiguration and each child reached below must
                ' therefore be non-Nothing on dest, or a NullReferenceException follows.
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup                     '送信グループ 'V50COMMENT:５０は製品情報を持つので、必要有指定なしは何も入らないではなく、マシン機種依存初期値
                    With .NotificationMode
                        ' The notification To information and the address To information further
                        ' down are copied from separate source paths.
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    With .AddressInfo
                        ' Every send-mode block (FTP, SMB, Box, fax, WebDAV and the rest) is
                        ' copied whatever SendMode the entry actually uses.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode               '送信形態
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo     'to情報
                        End With
                        With .FtpServerMode
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User                 '利用者 
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password         '暗号化 
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder             '保存先 
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address           'ID 
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo             'PortNo 
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy           'proxy
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous   '匿名
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive       'PASVかどうか
                        End With
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host                       '管理(マシン)名
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User                       '利用者 
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password               '暗号化 
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder                   '参照内容 
                        End With
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name                       'BOXネーム 
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID                     'BOXNo
                        End With
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber         '電話番号
                        End With
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo                  'To
                        End With
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber      '電話番号
                        End With
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host             '照会内容
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo         'PortNo 
                        End With
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address         '管理(マシン)名
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder           '参照内容 
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy         'Proxy {CHK:true;false;true/false}
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl             'Ssl {CHK:true;false;true/false}
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password       '暗号化 
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo           'PortNo 
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User               '利用者 
                        End With
                        ' AddressInfo carries its own AbbrNo and GroupAbbrNo, which are copied
                        ' separately from the entry-level AbbrNo set at the top.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo ' 20091130 ICD対応 NEW
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo ' 20091130 ICD対応 NEW
                        'NewVer.SConfig対応
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo                         '参照用アドレス固定枝番
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType                     '参照用アドレス種別
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize                           '公開鍵証明書サイズ
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData                           '公開鍵証明書データ
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData                                                   ' Sconfigで設定した S/MIME設定情報
                    End With

                End With
            
                'FAX通信設定
                With .FaxConfiguration
                    'ネットワークFax機能
                    With .NetworkFaxMode
                        .Model = source.FaxConfiguration.NetworkFaxMode.Model  '機種名
                    End With

                    'FAX共通設定
                    With .FaxCommonMode
                        'FAX機能
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        'モデム使用設定
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo '自動送信（一斉送信を含む）する
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line             'モデムNo         
                        End With

                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas   '海外モード
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF       'ECMモード 'RV3UWチェック
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF 'V34モデムモード 'RV3UWチェック

                        'ローリングモード
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable 'ローリングモード
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side     '内／外線
                        End With

                        '原稿枚数カウントモード
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal '原稿枚数カウントモード
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck                   '送信の開始をチェック
                    End With

                    'Fax送信
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend     '　クイック送信
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend   '親展送信
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend   'ポーリング送信
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode           'F-code
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend             '送信元の部門ID番号を送信
                        'タイマー
                        With .Timer
                            ' The timer flag, hour and minute are copied as they are, with no
                            ' range check on the time values.
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable '指定時刻にメモリスキャプチャー
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour       '時刻HH
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute     '時刻mm
                            End With
                        End With
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB       '送信SUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD       '送信PWD
                    End With

                    'Ifax
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability 'Ifax機能
                            With .ResolutionCapability
                                ' The V50 resolution flags are strings while the V32 ones are
                                ' Boolean, so each goes through ChengeBoolean, which turns an
                                ' empty value into False.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            With .PaperCapability
                                ' Paper width and compression flags are copied directly, with no
                                ' ChengeBoolean step, unlike the resolution flags above.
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

                ' EditFlag is assigned last, mapped from the V50 flag through CCommon.GetEditFlag.
                ' In MoveCollection this replaces the Appended or Modified flag that selected the
                ' slot.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV32.Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            ConvertItem = dest

        End Function

        ''' <summary>
        ''' ChengeBoolean
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB a Nothing string also compares equal to "", so both give False. Other text
            ' goes through the implicit String-to-Boolean conversion: "True" or "False" in any
            ' case map directly, numeric text gives True when non-zero ("0" gives False, "1" gives
            ' True), and anything else raises InvalidCastException.
            If strParam = "" Then
                ChengeBoolean = False
            Else
                ChengeBoolean = strParam
            End If
        End Function

        '------------------------------------------------------------------------
        ' 以下旧関数（Obsolete？）
        '------------------------------------------------------------------------
        ''' <summary>
        ''' AbbrCollectionを変換する
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns></returns>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, every source entry is converted with no send-mode filter,
            ' so the result holds exactly one entry per source item, in the same order.
            Dim list As New DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr In sourceList
                '変換を行う
                list.Add(Convert(source))
            Next
            Return list
        End Function


        ''' <summary>
        ''' AbbrCollectionの内の1件を変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr
            Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr()

            'デフォルト値を設定してからコピーする
            dest.SetDefault(True)
            ' SetDefault runs first so the reflection transfer overwrites defaults with source
            ' values, and whatever the transfer does not set keeps its default. EditFlag is
            ' assigned after the transfer so the mapped value is the one that remains.
            CTransferByReflection.Transfer(source, CObj(dest))

            'Edit
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV32.Common.CCommon.GetEditFlag(source.EditFlag)

            Convert = dest
        End Function

    End Class

End Namespace
