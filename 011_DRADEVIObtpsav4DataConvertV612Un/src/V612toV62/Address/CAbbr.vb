' Converts address-book abbreviation entries from the V612 data objects to the V62 ones.
' ConvertItem does the field-by-field copy and is shared by two callers. CreateCollection builds a
' fresh list of converted entries. MoveCollection writes converted entries over edited slots of an
' existing V62 list. Both skip entries whose send mode IsEnableSendMode rejects. The two Convert
' overloads form a separate path that starts from SetDefault values, delegates the copying to
' CTransferByReflection.Transfer and applies no send-mode filter.
Option Strict Off
Option Explicit On

Namespace V612toV62.Address
Public Class CAbbr
    ''' <summary>
    ''' CAbbrCollection作成処理
    ''' </summary>
    ''' <param name="sourceList">コピー元CAbbrCollection</param>
    ''' <returns>作成CAbbrCollection</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV612.Device.Address.CAbbrCollection) As DataObjectV62.Device.Address.CAbbrCollection
        ' Each call returns a new list that keeps source order, and filtered-out entries leave no
        ' gap. For example, with five sources where the second has a WebDav send mode, the result
        ' has four entries; an empty source gives an empty list.
        Dim destList As New DataObjectV62.Device.Address.CAbbrCollection
        Dim val As DataObjectV612.Device.Address.CAbbr

        For Each val In sourceList
            If IsEnableSendMode(val) Then
                ' Passing Nothing makes ConvertItem allocate a new V62 entry, so no destination
                ' object is shared between results.
                destList.Add(ConvertItem(val, Nothing))
            End If
        Next
        Return destList
    End Function

    ''' <summary>
    ''' 情報をコレクションリストにコピーする
    ''' </summary>
    ''' <param name="sourceList">移し元</param>
    ''' <param name="destList">移しゴリスト</param>
    ''' <param name="intStartIndex">検索コレクションの始めのインデックス</param>
    ''' <returns>作成された数</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV612.Device.Address.CAbbrCollection, ByRef destList As DataObjectV62.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        Dim i As Integer
        Dim index As Integer
        Dim source As DataObjectV612.Device.Address.CAbbr

        ' intList records, in ascending order, the destination indices that may be overwritten.
        ' index counts them, and i counts the sources actually written, which is also the return
        ' value.
        Dim intList() As Integer = Nothing
        index = 0
        i = 0
        ' Work is done only when intStartIndex is at most Count - 1; otherwise nothing is touched
        ' and 0 is returned. For example, with 10 entries a start index of 10 returns 0.
        If intStartIndex <= destList.Count - 1 Then
            ' Only entries flagged Modified or Appended are recorded: their empty Case branches
            ' leave the Select and reach the recording step, while any other flag skips the slot.
            ' Example: with 5 entries, a start index of 2 and flags Modified, another flag,
            ' Appended at indices 2 to 4, intList becomes {2, 4} and index becomes 2.
            For j As Integer = intStartIndex To destList.Count - 1
                Select Case destList(j).EditFlag
                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified
                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
                    Case Else
                        Continue For
                End Select
                ' The array grows by one on each hit, and Preserve keeps the indices already
                ' recorded.
                ReDim Preserve intList(index)
                intList(index) = j
                index = index + 1
            Next
            ' With no eligible slot the source list is never read and 0 is returned.
            If index > 0 Then
                ' Sources are matched to slots purely by order, not by any key. Continuing the
                ' example, if three sources are Registered, Appended or Modified and pass the
                ' send-mode check, the first goes into index 2 and the second into index 4. The
                ' third is dropped, and 2 is returned.
                For Each source In sourceList

                    Select Case source.EditFlag
                        Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The i-th qualifying source overwrites the i-th recorded slot in
                            ' place. Qualifying sources beyond the recorded slots are not moved.
                            If IsEnableSendMode(source) AndAlso i < index Then
                                ' Because the slot already holds an entry, ConvertItem writes into
                                ' it instead of creating one. The slot's EditFlag is then replaced
                                ' by the value derived from the source's flag.
                                ConvertItem(source, destList(intList(i)))
                                i = i + 1
                            End If
                    End Select
                Next
            End If
        End If

        Return i
    End Function


    ''' <summary>
    ''' 送信モードが有効かチェック
    ''' </summary>
    ''' <param name="source">送信モード</param>
    ''' <returns>True:有効 False:無効</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV612.Device.Address.CAbbr) As Boolean
        ' A send mode of NotRegistered or WebDav yields False, which makes CreateCollection and
        ' MoveCollection leave the entry out; every other send mode yields True.
        Select Case source.WhatIsMySendMode
            Case DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 DataObjectV612.Device.Common.CEnumDefine.SendModeType.WebDav, _
                 DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case Else
                Return True
        End Select
    End Function

    ''' <summary>
    ''' インスタンスの変換処理
    ''' </summary>
    ''' <param name="source">コピー元インスタンス</param>
    ''' <returns>出力先インスタンス</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Public Shared Function ConvertItem(ByVal source As DataObjectV612.Device.Address.CAbbr, ByRef dest As DataObjectV62.Device.Address.CAbbr) As DataObjectV62.Device.Address.CAbbr

        ' When the caller passes an existing entry, as MoveCollection does, its fields are
        ' overwritten in place, and any property not assigned below keeps its previous value.
        ' Because dest is ByRef, a newly created instance is handed back through the argument as
        ' well as through the return value.
        If dest Is Nothing Then
            '出力先インスタンス作成
            dest = New DataObjectV62.Device.Address.CAbbr
        End If

        ' The nested With blocks assign into sub-objects that dest must already hold, such as
        ' SendConfiguration, FaxConfiguration and their children. Only ReferLicence is created
        ' here, so a dest lacking one of the others would raise a NullReferenceException.
        With dest
            '略号番号,名称,検索キー
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey

            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' v612->v62変換する際は"Level"・"0"を設定する
            ' 逆方向への変換はおこなわない
            .ReferLicence = New DataObjectV62.Device.Address.Parameter.CReferLicence
            ' Any ReferLicence already on a reused dest is discarded, since a new object is
            ' assigned just above; only ReferPossibleLevel comes from the source.
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            ''送信設定[外部接続機器使用時]
            With .SendConfiguration
                .SendGroup = source.SendConfiguration.SendGroup

                '送信先通知
                With .NotificationMode
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                    '送信方法がメールの場合のみ設定
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                End With

                With .EmailInfo
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                End With

                'アクセス先指定
                .TargetAddressType = source.SendConfiguration.TargetAddressType

                'アクセス先情報
                With .AddressInfo
                    ' SendMode is copied along with the settings of all nine transport blocks
                    ' below, not only the one it selects, so each entry carries every block's
                    ' values.
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode
                    'e-mail
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                    End With
                    'ftp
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
                    'smb
                    With .SmbMode
                        .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                        .User = source.SendConfiguration.AddressInfo.SmbMode.User
                        .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                    End With
                    'box
                    With .BoxMode
                        .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                        .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                    End With
                    'fax
                    With .FaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                    End With
                    'ifax
                    With .IfaxMode
                        .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                    End With
                    'sipfax
                    With .SipFaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                    End With
                    'ipaddressfax
                    With .IPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With
                    'WebDav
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
                    ' CertSize is copied from the source as its own value rather than being
                    ' derived from CertData.
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With
            End With

            'ファクス設定[外部接続機器使用時]
            With .FaxConfiguration
                'ネットワークファクス
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                'ファクス共通モード
                With .FaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                    'ライン
                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                    End With
                    .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                    .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                    .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                    'ファクス両面設定
                    With .InOutSide
                        .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                        .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                    End With
                    .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                    .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                End With
                'ファクス送信モード
                With .FaxSendMode
                    .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                    .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                    .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                    .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                    .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                    'TX予約送信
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
                'Iファクスモード
                With .IfaxMode
                    'Iファクス能力
                    With .Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                        With .ResolutionCapability
                            ' The V612 resolution flags are strings and the V62 ones are Booleans.
                            ' ChengeBoolean maps an empty string to False and parses any other
                            ' text, so "True" becomes True.
                            .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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

            ' EditFlag is set last and translated through CCommon.GetEditFlag, because the V612
            ' and V62 flag enums are separate types.
            .EditFlag = V612toV62.Common.CCommon.GetEditFlag(source.EditFlag)
        End With

        Return dest


    End Function
    ''' <summary>
    ''' 文字列をBoolean型に変換
    ''' </summary>
    ''' <param name="strParam">文字列型は空白もしくはBoolean型に対応する文字列</param>
    ''' <returns>変換結果（True:"True",False:"False",空白の場合"False"）</returns>
    ''' <remarks></remarks>
    ''' <history></history>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' VB string equality treats Nothing as equal to "", so a missing value also returns False
        ' without reaching CBool.
        If strParam = "" Then
            Return False
        Else
            ' CBool accepts "True" or "False" in any letter case, and numeric text where "0" gives
            ' False and any other number gives True. Other text raises InvalidCastException.
            Return CBool(strParam)
        End If
    End Function

    ''' <summary>
    ''' コレクションインスタンスの変換処理
    ''' </summary>
    ''' <param name="sourceList">コピー元コレクションインスタンス</param>
    ''' <returns>出力先コレクションインスタンス</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Public Shared Function Convert(ByVal sourceList As DataObjectV612.Device.Address.CAbbrCollection) As DataObjectV62.Device.Address.CAbbrCollection

        ' Unlike CreateCollection, this converts every source entry, including NotRegistered and
        ' WebDav ones. Each entry goes through the reflection-based overload below rather than
        ' through ConvertItem.
        Dim destList As New DataObjectV62.Device.Address.CAbbrCollection

        Dim source As DataObjectV612.Device.Address.CAbbr

        For Each source In sourceList

            destList.Add(Convert(source))

        Next

        Return destList

    End Function

    ''' <summary>
    ''' インスタンスの変換処理
    ''' </summary>
    ''' <param name="source">コピー元インスタンス</param>
    ''' <returns>出力先インスタンス</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Public Shared Function Convert(ByVal source As DataObjectV612.Device.Address.CAbbr) As DataObjectV62.Device.Address.CAbbr

        ' The order of steps matters: SetDefault runs first, so Transfer starts from a defaulted
        ' object. EditFlag is assigned after Transfer, so the GetEditFlag result is the final
        ' value whatever Transfer did.
        Dim dest As New DataObjectV62.Device.Address.CAbbr

        'デフォルト設定
        dest.SetDefault(True)

        CTransferByReflection.Transfer(source, CObj(dest))

        '編集フラグユニークの設定
        dest.EditFlag = V612toV62.Common.CCommon.GetEditFlag(source.EditFlag)


        Return dest

    End Function

End Class
End Namespace
