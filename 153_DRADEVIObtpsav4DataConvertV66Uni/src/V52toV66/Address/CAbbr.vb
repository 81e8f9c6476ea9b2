' Converts V52 abbreviated-address entries into V66 ones along three paths. CreateCollection
' builds a new V66 list from the entries whose send mode passes IsEnableSendMode, and ConvertItem
' builds each of those entries field by field. MoveCollection writes qualifying source entries
' into the Appended or Deleted slots of an existing V66 list, from a start index on, keeping each
' slot's AbbrNo, and reports how many slots it filled. The two Convert overloads skip the filter
' and fill default-initialised objects through CTransferByReflection. Every path ends by mapping
' EditFlag through CCommon.GetEditFlag, so the V66 flag is always derived from the source flag.
Option Strict On
Imports V52 = DRADEVIO.bt.psa.v4.DataObjectV52
Imports V66 = DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V52toV66.Common

Namespace V52toV66.Address
''' <summary>
''' The class has only Shared members and no fields, so callers need no instance and no call order.
''' </summary>
Public Class CAbbr

    ''' <summary>
    ''' Method for Convert Advance
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As V52.Device.Address.CAbbrCollection) As V66.Device.Address.CAbbrCollection

        '戻り値
        Dim cReturnList As New V66.Device.Address.CAbbrCollection

        '吸い上げないやつは飛ばす
        For Each CSource As V52.Device.Address.CAbbr In sourceList
            ' Entries whose send mode is NotRegistered are dropped, so the result can be shorter
            ' than sourceList, and an empty source gives an empty collection.
            If IsEnableSendMode(CSource) = True Then
                ' Passing Nothing makes ConvertItem create a fresh V66 entry rather than overwrite
                ' an existing one.
                cReturnList.Add(ConvertItem(CSource, Nothing))
            End If
        Next

        Return cReturnList
    End Function

    '暫定：吸い上げないやつ
    ''' <summary>
    ''' Method For Convert Advance
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As V52.Device.Address.CAbbrCollection, ByRef destList As V66.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

        '一時用インデックス
        Dim intOneMoreTempIndex As Integer
        '編集されたオブジェクトのインデックス
        Dim arrEditedList() As Integer = Nothing
        '編集されたオブジェクトのカウント
        Dim intEditedCount As Integer = 0
        '上書きされたデータ数のカウント
        Dim intRewriteCount As Integer = 0

        ' Only these two destination flags mark a slot as reusable; entries carrying any other
        ' flag are never overwritten.
        Const constEditFlagNew As V66.Device.Common.CEnumDefine.EEditFlag = V66.Device.Common.CEnumDefine.EEditFlag.Appended
        Const constEditFlagDelete As V66.Device.Common.CEnumDefine.EEditFlag = V66.Device.Common.CEnumDefine.EEditFlag.Deleted

        'まず全体の吸い上げ終了位置を取得
        '緊急吸い上げは末尾から吸い上げ開始位置の間

        '編集されたデータ（リストに追加、削除）のオブジェクトリストを開始位置から作る
        With destList
            ' If intStartIndex is past the last entry, which includes an empty destList, nothing
            ' is scanned or changed and 0 is returned.
            If intStartIndex <= .Count - 1 Then
                ' Example: with five entries flagged Registered, Registered, Appended, Modified,
                ' Deleted and intStartIndex 2, this loop collects the indexes 2 and 4, so
                ' intEditedCount ends at 2.
                For intOneMoreTempIndex = intStartIndex To .Count - 1
                    Select Case .Item(intOneMoreTempIndex).EditFlag
                        Case constEditFlagNew
                            '新規追加フラグがついているときはとりあえずリストに加える
                            ReDim Preserve arrEditedList(intEditedCount)
                            arrEditedList(intEditedCount) = intOneMoreTempIndex
                            intEditedCount += 1
                        Case constEditFlagDelete
                            '削除フラグがついているときもリストに加える
                            ReDim Preserve arrEditedList(intEditedCount)
                            arrEditedList(intEditedCount) = intOneMoreTempIndex
                            intEditedCount += 1
                    End Select
                Next

                '吸い上げた件数が0より大きければ吸い上げ処理をする
                If intEditedCount > 0 Then
                    Dim cItem As V52.Device.Address.CAbbr
                    ' Source entries are used in list order. Only those flagged Registered,
                    ' Modified or Deleted that also pass IsEnableSendMode take a slot; the others
                    ' are skipped without using one.
                    For Each cItem In sourceList
                        Select Case cItem.EditFlag
                            Case V52.Device.Common.CEnumDefine.EEditFlag.Registered,
                                V52.Device.Common.CEnumDefine.EEditFlag.Modified,
                                V52.Device.Common.CEnumDefine.EEditFlag.Deleted
                                If IsEnableSendMode(cItem) = True Then
                                    ' The slot's EditFlag is replaced by the one mapped from the
                                    ' source entry. Once every slot is filled, the remaining items
                                    ' are not moved.
                                    If intRewriteCount >= intEditedCount Then Exit For
                                    ' ConvertItem overwrites AbbrNo with the source's number, so
                                    ' the slot's own number is saved here and restored after the
                                    ' call, which keeps the destination's numbering while the rest
                                    ' of the content moves.
                                    Dim strAbbrNo As String = .Item(arrEditedList(intRewriteCount)).AbbrNo
                                    ' The slot's existing entry is passed as dest, so ConvertItem
                                    ' writes into it instead of creating a new object, and any
                                    ' member ConvertItem does not set keeps the slot's previous
                                    ' value.
                                    ConvertItem(cItem, .Item(arrEditedList(intRewriteCount)))
                                    .Item(arrEditedList(intRewriteCount)).AbbrNo = strAbbrNo
                                    intRewriteCount += 1
                                End If
                        End Select
                    Next

                End If
            End If
        End With

        ' The count is at most intEditedCount and is smaller when fewer source entries qualify.
        ' Continuing the example, if three source entries qualify, the first two fill slots 2 and
        ' 4, the third reaches the Exit For, and 2 is returned.
        Return intRewriteCount

    End Function

    ''' <summary>
    ''' 吸い上げてもよい送信モードかどうかの判定
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function IsEnableSendMode(ByVal source As V52.Device.Address.CAbbr) As Boolean

        ' Only the NotRegistered send mode gives False; any other value gives True.
        Select Case source.WhatIsMySendMode
            Case V52.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                V52.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                V52.Device.Common.CEnumDefine.SendModeType.NotRegistered

                Return False

            Case Else
                Return True
        End Select

    End Function

    ''' <summary>
    ''' Copies a V52 entry into dest member by member and returns dest. When dest is Nothing, a new
    ''' V66 entry is created and, because dest is ByRef, the caller's variable receives it too. When
    ''' dest is an existing entry, it is updated in place: nested objects such as SendConfiguration
    ''' and FaxConfiguration are reused, so they must already exist on dest, and members not
    ''' assigned below keep their old values.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V52.Device.Address.CAbbr, ByRef dest As V66.Device.Address.CAbbr) As V66.Device.Address.CAbbr
        If dest Is Nothing Then
            dest = New V66.Device.Address.CAbbr
        End If

        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' ReferLicence is rebuilt as a new object instead of being updated in place, so
            ' earlier licence settings on a reused dest are discarded before the three values
            ' below are set.
            .ReferLicence = New V66.Device.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level" '< possibleは必須項目。なので、useは無条件to'level' 設定すること。
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0" '< インスタンス生成時に'0'で初期化してあるはずだが、保険。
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

                    ' AddressInfo has its own AbbrNo and GroupAbbrNo, separate from the entry's
                    ' AbbrNo set at the top; MoveCollection restores only the outer one.
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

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

                    With .Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                        With .ResolutionCapability
                            ' The V52 resolution flags are strings while V66 expects Boolean, so
                            ' each one goes through ChengeBoolean.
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
            ' The V52 and V66 EditFlag enums are different types, so the value is translated by
            ' CCommon.GetEditFlag rather than copied.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
        End With

        Return dest
    End Function

    ''' <summary>
    ''' 何もはいっていないのと、''が同じ意味なので、ここで変換する
    ''' </summary>
    ''' <param name="strParam"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        ' VB's = treats Nothing as equal to "", so both a missing value and an empty value give
        ' False. Any other text goes through CType: "True" and "False" convert as expected, and
        ' text that is neither a Boolean nor a number raises InvalidCastException.
        Return If(strParam = "", False, CType(strParam, Boolean))

    End Function

    ''' <summary>
    ''' Method For Convert Easy
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As V52.Device.Address.CAbbrCollection) As V66.Device.Address.CAbbrCollection

        '戻り値
        Dim cReturnList As New V66.Device.Address.CAbbrCollection

        ' Unlike CreateCollection, every entry is converted, including those with a NotRegistered
        ' send mode, giving one result per source entry, added in source order.
        For Each CSource As V52.Device.Address.CAbbr In sourceList
            cReturnList.Add(Convert(CSource))
        Next

        Return cReturnList
    End Function

    Public Shared Function Convert(ByVal source As V52.Device.Address.CAbbr) As V66.Device.Address.CAbbr
        Dim dest As New V66.Device.Address.CAbbr

        ' Defaults are set before the transfer, so a transferred value wins wherever both touch a
        ' member, and members the transfer leaves alone keep their V66 defaults.
        dest.SetDefault(True)

        'パラメーター転送
        CTransferByReflection.Transfer(source, CType(dest, Object))

        'フラグの番号を入替
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        ' EditFlag is assigned after the transfer, so the mapped value replaces whatever the
        ' transfer put there.
        Return dest
    End Function

End Class
End Namespace
