' Converts abbreviated-address entries from the V53 data model to V52 in three ways.
' CreateCollection builds a new V52 list from only those V53 entries that pass IsEnableSendMode,
' converting each one field by field through ConvertItem. MoveCollection uses the same ConvertItem
' but overwrites chosen existing V52 entries in place. The Convert overloads take a separate path
' that converts every entry, filling a defaulted V52 object through CTransferByReflection. Every
' path ends by mapping EditFlag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV52.Common
Namespace V53toV52.Address
''' <summary>
'''CAbbrを変換するクラスです
''' </summary>
''' <remarks></remarks>
Public Class CAbbr

    ''' <summary>
    ''' コレクションの変換を行います
    ''' </summary>
    ''' <param name="sourceList">変換元のコレクション</param>
    ''' <returns>変換先のコレクション</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) _
        As DataObjectV52.Device.Address.CAbbrCollection

        ' The list starts empty, so an empty sourceList, or one in which no entry passes the
        ' send-mode check, returns an empty collection rather than Nothing.
        Dim destList As DataObjectV52.Device.Address.CAbbrCollection = New DataObjectV52.Device.Address.CAbbrCollection()

        For Each source As DataObjectV53.Device.Address.CAbbr In sourceList
            ' SMTP以外は変換対象としない
            If Not (IsEnableSendMode(source)) Then
                Continue For
            End If

            ' Passing Nothing makes ConvertItem build a new V52 entry, so each added item is a
            ' separate object, and source order is kept among the entries that pass.
            destList.Add(ConvertItem(source, Nothing))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' コレクションの移行を行います
    ''' </summary>
    ''' <param name="sourceList">変換元のコレクション</param>
    ''' <param name="destList">変換先のコレクション</param>
    ''' <param name="intStartIndex">移行を開始する添字</param>
    ''' <returns>移行を行った数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection, _
                                          ByRef destList As DataObjectV52.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer

        Dim intLoop As Integer
        ' movePoint holds the destination indexes that may be overwritten and stays Nothing until
        ' the first matching slot is found; moveCount is both its length and the number of slots
        ' found.
        Dim movePoint() As Integer = Nothing
        Dim moveCount As Integer = 0

        ' Returns 0 when intStartIndex is past the last destination index. At least one
        ' destination entry must lie from intStartIndex onwards; with 5 entries, a start of 5 or
        ' more returns 0.
        If intStartIndex > (destList.Count - 1) Then
            Return 0
        End If

        ' Only slots from intStartIndex onward are scanned, and only those flagged Appended or
        ' Modified are recorded. For example, with five destination entries, intStartIndex 1 and
        ' only entries 2 and 4 Modified, movePoint becomes {2, 4} and moveCount becomes 2.
        For intLoop = intStartIndex To (destList.Count - 1)

            Select Case destList(intLoop).EditFlag
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended, _
                     DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified

                    ' ReDim Preserve grows the array by one element per hit and keeps the earlier
                    ' indexes, so movePoint(k) is the k-th matching slot in ascending order.
                    ReDim Preserve movePoint(moveCount)
                    movePoint(moveCount) = intLoop
                    moveCount = moveCount + 1

            End Select
        Next

        ' With no writable slot nothing from sourceList is converted and 0 is returned, even when
        ' sourceList has eligible entries.
        If moveCount <= 0 Then
            Return 0
        End If

        Dim intDestlIndex As Integer = 0

        ' Source entries flagged Add, Update or Delete that have a usable send mode are paired one
        ' to one, in order, with the recorded slots. Entries beyond the number of recorded slots
        ' are not migrated.
        For Each source As DataObjectV53.Device.Address.CAbbr In sourceList
            ' Source entries with any other EditFlag are passed over without using a slot.
            Select Case source.EditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                     DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, _
                     DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    ' SMTP以外は変換対象としない
                    If Not (IsEnableSendMode(source)) Then
                        Continue For
                    End If

                    ' In the earlier example, the first two eligible source entries go into slots
                    ' 2 and 4, and a third eligible entry reaches this check and ends the loop.
                    If intDestlIndex >= moveCount Then
                        Exit For
                    End If

                    ' データの移行
                    ConvertItem(source, destList(movePoint(intDestlIndex)))
                    ' The slot converted just above is never Nothing here, because its EditFlag
                    ' was read during the scan, so ConvertItem fills that existing object instead
                    ' of creating one. This counter then names the next slot and ends up as the
                    ' number of entries moved.
                    intDestlIndex = intDestlIndex + 1
            End Select
        Next

        ' The result is at most moveCount, and it is 0 when sourceList has no eligible entry.
        Return intDestlIndex
    End Function

    ''' <summary>
    ''' SMTP以外か判定する
    ''' </summary>
    ''' <param name="source">変換元のデータ</param>
    ''' <returns>SMTP以外の場合:True</returns>
    ''' <remarks></remarks>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV53.Device.Address.CAbbr) As Boolean

        ' Only NotRegistered yields False, so entries whose send mode was never set are excluded
        ' from CreateCollection and MoveCollection; every other mode value returns True.
        Select Case source.WhatIsMySendMode
            Case DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case Else
                Return True
        End Select
    End Function

    ''' <summary>
    ''' アイテムの変換を行います
    ''' </summary>
    ''' <param name="source">変換元のアイテム</param>
    ''' <param name="dest">変換先のアイテム</param>
    ''' <returns>変換先のアイテム</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.Address.CAbbr, ByRef dest As DataObjectV52.Device.Address.CAbbr) As DataObjectV52.Device.Address.CAbbr

        ' Callers pass Nothing to get a new entry, or an existing V52 entry to overwrite. Either
        ' way the same object is returned, and a variable passed ByRef also receives a newly
        ' created one.
        If dest Is Nothing Then
            dest = New DataObjectV52.Device.Address.CAbbr()
        End If

        With dest

            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' ReferLicence is the only nested object replaced rather than written into. The V52
            ' entry always gets UseReferLicence "Level" and ReferGroupNo "0", and only the
            ' permitted level comes from the source.
            .ReferLicence = New DataObjectV52.Device.Address.Parameter.CReferLicence()
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            ' The nested blocks from here on assign into sub-objects that dest already holds, so
            ' these must exist on dest or the assignment throws. Values are copied as they stand,
            ' without range checks.
            With .SendConfiguration
                .SendGroup = source.SendConfiguration.SendGroup
                With .NotificationMode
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
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode

                    With .EmailMode
                        .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                    End With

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

                    With .SmbMode
                        .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                        .User = source.SendConfiguration.AddressInfo.SmbMode.User
                        .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                    End With

                    With .BoxMode
                        .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                        .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                    End With

                    With .FaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                    End With

                    With .IfaxMode
                        .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                    End With

                    With .SipFaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                    End With

                    With .IPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With

                    With .WebDavMode
                        .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                        .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                    End With

                    ' V50追加分
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                    'S/MIME暗号化設定
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                End With

            End With

            With .FaxConfiguration
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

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

                With .FaxSendMode
                    .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                    .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                    .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                    .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                    .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                    'タイマー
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

                With .IfaxMode

                    '送信できるIFAX機能のレベルに関するもの
                    With .Capability

                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                        '詳細
                        With .ResolutionCapability

                            ' The V53 resolution capabilities are strings while the V52 ones are
                            ' Boolean, so each goes through ChengeBoolean. An empty string becomes
                            ' False, and any other text must be a value CBool accepts.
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

            ' EditFlag is mapped through CCommon.GetEditFlag rather than copied because V53 and
            ' V52 declare separate EEditFlag enum types.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
        End With
        Return dest

    End Function
    ''' <summary>
    ''' 文字列をチェック
    ''' </summary>
    ''' <param name="strParam">チェックする文字列</param>
    ''' <returns>判定</returns>
    ''' <remarks></remarks>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' In Visual Basic a Nothing string also compares equal to "", so both give False. For
        ' example, "True" gives True and "0" gives False, while text CBool cannot parse, such as
        ' "abc", raises InvalidCastException.
        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)
        End If
    End Function

    ''' <summary>
    ''' コレクションの変換を行います
    ''' </summary>
    ''' <param name="sourceList">変換元のコレクション</param>
    ''' <returns>変換先のコレクション</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) _
        As DataObjectV52.Device.Address.CAbbrCollection

        ' Unlike CreateCollection, this overload converts every entry with no send-mode check, so
        ' its result has the same count and order as sourceList.
        Dim destList As New DataObjectV52.Device.Address.CAbbrCollection

        For Each source As DataObjectV53.Device.Address.CAbbr In sourceList
            destList.Add(Convert(source))
        Next

        Return destList

    End Function

    ''' <summary>
    ''' アイテムの変換を行います
    ''' </summary>
    ''' <param name="source">変換元のアイテム</param>
    ''' <returns>変換先のアイテム</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CAbbr) _
        As DataObjectV52.Device.Address.CAbbr

        Dim dest As DataObjectV52.Device.Address.CAbbr = New DataObjectV52.Device.Address.CAbbr
        ' Defaults are applied before the transfer so that they cannot overwrite the values copied
        ' from source; EditFlag is assigned after the transfer so that its mapped value is the one
        ' kept.
        dest.SetDefault(True)
        ' システム定義、ユーザー固有情報の転写を行う
        CTransferByReflection.Transfer(source, CObj(dest))

        ' 変換の必要がある項目を変換
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        ' 変換後のアイテムを返す
        Return dest
    End Function

End Class
End Namespace
