' Converts address book entries from the V512s data objects into the V612 data objects, either one
' entry at a time or as a whole collection. There are two conversion paths. CreateCollection and
' MoveCollection go through ConvertItem, which maps each field by hand after a send-mode check.
' Both Convert overloads instead apply defaults and then copy properties by reflection, with no
' send-mode check. MoveCollection does not add entries: it overwrites destination slots whose edit
' flag is Modified or Appended, so it needs a destination collection that is already filled. Every
' path ends by translating the source edit flag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V512stoV612.Common

Namespace V512stoV612.Address

    ''' <summary>
    ''' Has only Shared members and no fields, so calls need no instance and share no state between
    ''' them.
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' CollectionクラスのCopy
        ''' </summary>
        ''' <param name="sourceList">変換元Collectionオブジェクト</param>
        ''' <returns>変換先Collectionオブジェクト</returns>
        Public Overloads Shared Function CreateCollection(sourceList As DataObjectV512s.Device.Address.CAbbrCollection) As DataObjectV612.Device.Address.CAbbrCollection
            Dim result As New DataObjectV612.Device.Address.CAbbrCollection
            Dim srcItem As DataObjectV512s.Device.Address.CAbbr

            ' Source order is kept and entries rejected by IsEnableSendMode are dropped, so the
            ' result can be shorter than sourceList; an empty source gives an empty collection.
            For Each srcItem In sourceList
                If IsEnableSendMode(srcItem) Then
                    ' Passing Nothing makes ConvertItem build a new V612 entry, and the returned
                    ' entry is what gets added.
                    result.Add(ConvertItem(srcItem, Nothing))
                End If
            Next

            Return result
        End Function

        ''' <summary>
        ''' CollectionクラスのMove
        ''' </summary>
        ''' <param name="sourceList">変換元Collectionオブジェクト</param>
        ''' <param name="destList">変換先Collectionオブジェクト</param>
        ''' <param name="intStartIndex">変換先Collectionのインデックスの開始番号</param>
        ''' <returns>変換先Collectionに格納した件数</returns>
        Public Overloads Shared Function MoveCollection(sourceList As DataObjectV512s.Device.Address.CAbbrCollection, _
                                                        ByRef destList As DataObjectV612.Device.Address.CAbbrCollection, _
                                                        intStartIndex As Integer) As Integer
            Dim i As Integer
            Dim intAddCount As Integer
            ' Holds the destination indexes of slots that may be overwritten and grows by one
            ' element per slot found; it stays Nothing when no slot qualifies.
            Dim arrNewAbbrNo() As Integer = Nothing
            intAddCount = 0
            ' Counts the source entries written into slots; it is both the position in
            ' arrNewAbbrNo and the value returned.
            Dim intCnt As Integer = 0
            Dim srcItem As DataObjectV512s.Device.Address.CAbbr

            ' Returns 0 without touching destList when intStartIndex is beyond the last index of
            ' destList.
            If intStartIndex > destList.Count - 1 Then
                Return 0
            End If

            '新規データの先頭indexの保持
            With destList
                ' Scans destList from intStartIndex to its end and records each slot flagged
                ' Modified or Appended. Example: with intStartIndex 2 and flags Appended,
                ' Registered, Modified at indexes 2, 3 and 4, arrNewAbbrNo becomes {2, 4} and
                ' intAddCount becomes 2.
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
                            ' ReDim Preserve with upper bound intAddCount keeps the indexes
                            ' already stored and adds room for exactly one more.
                            ReDim Preserve arrNewAbbrNo(intAddCount)
                            arrNewAbbrNo(intAddCount) = i
                            intAddCount += 1
                    End Select
                Next

                '新規データの編集
                If intAddCount > 0 Then
                    ' Runs only when at least one slot was found; otherwise arrNewAbbrNo is still
                    ' Nothing and 0 is returned. Source entries are taken in collection order, and
                    ' only those whose edit flag is Registered are considered.
                    For Each srcItem In sourceList
                        Select Case srcItem.EditFlag
                            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' Continuing the example, three Registered source entries that
                                ' pass the send-mode check fill destList(2) and then destList(4).
                                ' The third is skipped because intCnt already equals intAddCount,
                                ' and the method returns 2.
                                If IsEnableSendMode(srcItem) AndAlso intCnt < intAddCount Then
                                    intCnt += 1
                                    ' Source entries beyond intAddCount are not moved. The slot
                                    ' object is not Nothing, so it is filled in place, and its
                                    ' AbbrNo and EditFlag are overwritten from the source.
                                    ConvertItem(srcItem, .Item(arrNewAbbrNo(intCnt - 1)))
                                End If
                        End Select
                    Next
                End If
            End With

            ' The result is never larger than the number of Modified or Appended slots found from
            ' intStartIndex onward.
            Return intCnt

        End Function

        ''' <summary>
        ''' 変換前sendmodeの判定
        ''' </summary>
        ''' <param name="source">判定対象オブジェクト</param>
        ''' <returns>変換ができる場合true、変換できないsendmodeの場合false</returns>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV512s.Device.Address.CAbbr) As Boolean

            '変換ができないsendmodeの場合Falseを返却する
            Select Case source.WhatIsMySendMode()
                ' Select Case takes the first case that matches, so a send mode listed in several
                ' cases is decided by the earliest one; Fax, Ifax and NotRegistered all match
                ' here.
                Case DataObjectV512s.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV512s.Device.Common.CEnumDefine.SendModeType.Fax, DataObjectV512s.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV512s.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV512s.Device.Common.CEnumDefine.SendModeType.Ifax

                    Return True

                Case DataObjectV512s.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV512s.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV512s.Device.Common.CEnumDefine.SendModeType.NotRegistered

                    Return False

                Case Else
                    ' Any send mode not named in the cases above is treated as convertible.
                    Return True

            End Select

        End Function

        ''' <summary>
        ''' Fills dest field by field from source and returns it. When dest is Nothing, a new entry
        ''' is created, and because dest is ByRef the caller's variable is set to it too. The nested
        ''' With blocks assign into sub-objects of dest and read nested members of source without
        ''' creating them, so those must not be Nothing. Fields not assigned here keep whatever dest
        ''' already held, which matters when MoveCollection passes an existing slot.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(source As DataObjectV512s.Device.Address.CAbbr, ByRef dest As DataObjectV612.Device.Address.CAbbr) As DataObjectV612.Device.Address.CAbbr
            If dest Is Nothing Then dest = New DataObjectV612.Device.Address.CAbbr
            With dest
                ' This AbbrNo is the entry-level number; AddressInfo.AbbrNo further down is copied
                ' separately from its own source field.
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                'XML 1.7 ReferLicence < 3.0.0.0追加

                .ReferLicence = New DataObjectV612.Device.Address.Parameter.CReferLicence
                ' ReferLicence is replaced by a new object rather than copied. Only
                ' ReferPossibleLevel comes from the source, while UseReferLicence is always
                ' "Level" and ReferGroupNo is always "0".
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                '送信
                With .SendConfiguration
                    'XML 1.1 SendGroup < 2.1.0.0追加
                    .SendGroup = source.SendConfiguration.SendGroup

                    '通知
                    With .NotificationMode
                        'XML 1.1 IsNotification < 2.1.0.0追加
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

                    '宛先
                    With .AddressInfo

                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        '電子メール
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

                        'ユーザーボックス
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        'ファクス通信
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        'Ifax通信
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        'SmartWorkingStudio対応で追加 20100704 Start 
                        'SipFax通信
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        'IPAddress fax
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        'SmartWorkingStudio対応で追加 20100704 End

                        'WebDAV
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        ' Both numbers inside AddressInfo are taken from the source AddressInfo,
                        ' not from the entry-level AbbrNo.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        'SmartWorkingStudio対応で追加 20100325 Start E-Mail S/MIME共通設定
                        'S/MIME設定
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                        'SmartWorkingStudio対応で追加 20100325 End

                    End With
                End With

                'ファクス環境設定
                With .FaxConfiguration
                    'ネットワークファクス
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    'ファクス共通設定
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        '通信回線
                        With .CommLine
                            'XML 1.3 IsAutoInfo < 2.2.0.0追加
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                        'XML 1.2 IsV34モデムOFF < 2.1.0.0追加
                        'EI,ECM無効の設定はV4では有効にならないため、
                        'V5の値が"1,0"場合は、"0,0"と同じ扱いにする。
                        If .IsV34ModemOFF AndAlso .IsEcmOFF Then
                            ' Must run after both flags are copied, because it reads them back
                            ' from dest. Example: source IsV34ModemOFF True with IsEcmOFF True
                            ' gives dest IsV34ModemOFF False and IsEcmOFF True; every other pair
                            ' stays as copied.
                            .IsV34ModemOFF = False
                        End If
                        '受送信原稿イメージサイズ
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With
                    '宛先FAX基本送信動作モード
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                        'XML 1.6 TimerSend < 2.5.0.0追加
                        '通信時刻指定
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
                    'Ifax環境設定
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            '読取解像度
                            With .ResolutionCapability
                                ' The source resolution flags are strings and the destination
                                ' holds Booleans, so each one goes through ChengeBoolean; an empty
                                ' string becomes False.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            '原稿サイズ
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With
                            '圧縮
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With      'Ifax環境設定
                End With        'ファクス環境設定

                ' Set after every other field, and mapped from the V512s enum to the V612 enum by
                ' CCommon.GetEditFlag.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            End With

            ' Returns the same object that dest now refers to, so callers may use either the
            ' return value or the ByRef argument.
            Return dest

        End Function

        ''' <summary>
        ''' Turns a string flag into a Boolean. Nothing or an empty string gives False, because VB's
        ''' string comparison treats Nothing as equal to "". Any other value goes through CBool:
        ''' "True" or "False" in any letter case works, as does numeric text ("0" gives False, "1"
        ''' gives True). Other text raises InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            If strParam = "" Then

                Return False

            Else

                Return CBool(strParam)

            End If

        End Function

        ''' <summary>
        ''' Xmlのデシリアライズされたオブジェクトから、V6.1.2で扱うアドレス帳アイテム(User/SharedOnTouchPanel) Collection の取得
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクト</param>
        ''' <returns>変換したオブジェクトリスト</returns>
        Public Overloads Shared Function Convert(sourceList As DataObjectV512s.Device.Address.CAbbrCollection) As DataObjectV612.Device.Address.CAbbrCollection
            Dim ret As New DataObjectV612.Device.Address.CAbbrCollection
            Dim srcItem As DataObjectV512s.Device.Address.CAbbr

            ' Converts every entry without the send-mode filter that CreateCollection applies,
            ' keeping source order; an empty source gives an empty collection.
            For Each srcItem In sourceList
                ret.Add(Convert(srcItem))
            Next

            Return ret
        End Function

        ''' <summary>
        ''' Xmlのデシリアライズされたオブジェクトから、V6.1.2で扱うアドレス帳アイテム(User/SharedOnTouchPanel) の生成
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換したオブジェクトリスト</returns>
        Public Overloads Shared Function Convert(source As DataObjectV512s.Device.Address.CAbbr) As DataObjectV612.Device.Address.CAbbr
            Dim ret As New DataObjectV612.Device.Address.CAbbr

            'デフォルト設定
            ret.SetDefault(True)

            'リフレクションを使用した簡易コピー
            Dim objDest As Object = ret
            ' Defaults are applied before this copy, because calling SetDefault afterwards could
            ' replace copied values; any property the transfer does not write keeps its default.
            ' The edit flag is assigned after the copy, so the mapped value replaces whatever the
            ' copy put into EditFlag.
            CTransferByReflection.Transfer(source, objDest)

            'Editflagをセット
            ret.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return ret
        End Function

    End Class
End Namespace
