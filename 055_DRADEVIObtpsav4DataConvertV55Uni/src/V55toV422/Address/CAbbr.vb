' Converts V55 address-book entries into V422 ones, either building a fresh V422 collection or
' writing over selected entries of an existing one. CreateCollection and MoveCollection both pass
' source entries through IsEnableSendMode and hand each kept entry to ConvertItem. ConvertItem
' copies fields one by one into a new or supplied V422 object and rewrites a few values on the
' way. Convert, for a list or a single entry, keeps every entry without that filter and instead
' fills a defaulted V422 object with CTransferByReflection.Transfer. Each path ends by mapping
' EditFlag through Common.CCommon.GetEditFlag instead of copying it.
Namespace V55toV422.Address
    Public Class CAbbr

        '<method summary>
        '指定されたコレクション情報をコピーし、新しいコレクション情報を取得します。
        'コピーした後、送信方法が使用可能かを判断し使用不能なものは削除します。
        '<param Name="sourceList">コピー元の単票情報のコレクション</param>
        'Return (CAbbrCollection)：コピーした後の単票情報のコレクション
        '<method summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection) As DataObjectV422.Device.Address.CAbbrCollection

            ' The result starts empty, so an empty source, or one where no entry passes the
            ' send-mode check, yields an empty V422 collection rather than Nothing.
            Dim ret As New DataObjectV422.Device.Address.CAbbrCollection

            For Each item As DataObjectV55.Device.Address.CAbbr In sourceList

                ' Entries whose send mode is NotRegistered are dropped. Every other entry becomes
                ' a new V422 object, because Nothing is passed as the destination, and is added in
                ' the source's enumeration order.
                If IsEnableSendMode(item) = True Then
                    ret.Add(CAbbr.ConvertItem(item, Nothing))
                End If
            Next item

            Return ret

        End Function

        '<method summary>
        '指定されたコレクション情報の一部をコピーし、移動対象コレクションの変更があったコピー先の単票情報だけを更新します。（戻り値が更新件数）
        '元の変更があった単票が送信方法が使用不能な場合は対応する送信方法に対し、情報を消去します。
        '<param Name="sourceList">コピー元の単票情報のコレクション</param>
        '<param Name="destList">移動対象の単票情報のコレクション</param>
        '<param Name="intStartIndex">コピー元移動開始インデックス</param>
        'Return Integer：更新件数
        '<method summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV422.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim intCnt As Integer
            Dim i As Integer = 0

            ' Holds the indices of destination entries, at or after intStartIndex, whose edit flag
            ' is Appended or Modified. It stays Nothing until the first match and grows by one
            ' slot per match, while i counts the slots filled.
            Dim intDestIndex() As Integer = Nothing

            ' Counts the destination entries overwritten so far. It also serves as the next slot
            ' to read from intDestIndex and as the return value.
            Dim destCheckCnt As Integer = 0

            With destList
                ' An empty destination list, or a start index past its last entry, skips all work
                ' and returns 0.
                If intStartIndex <= .Count - 1 Then
                    For intCnt = intStartIndex To .Count - 1
                        ' Example: with five destination entries and intStartIndex 2, if entries 2
                        ' and 4 are Appended or Modified and entry 3 is not, intDestIndex ends as
                        ' {2, 4} and i as 2.
                        Select Case CType(.Item(intCnt).EditFlag, DataObjectV422.Device.Common.CEnumDefine.EEditFlag)
                            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified

                                ' ReDim Preserve keeps the indices already gathered while adding
                                ' room for one more.
                                ReDim Preserve intDestIndex(i)

                                intDestIndex(i) = intCnt

                                i = i + 1

                            Case Else

                        End Select
                    Next

                    ' With no flagged destination entries, no source entry is converted and 0 is
                    ' returned.
                    If i > 0 Then

                        ' Pairing is by position: the nth qualifying source item is written onto
                        ' the nth flagged destination entry. For example, if entries 5 and 7 are
                        ' the flagged ones from start 5, the first qualifying source item updates
                        ' entry 5 and the second updates entry 7. Qualifying source items beyond
                        ' the slots collected are not written.
                        For Each item As DataObjectV55.Device.Address.CAbbr In sourceList

                            '追加＆削除は対象外
                            Select Case CType(item.EditFlag, DataObjectV55.Device.Common.CEnumDefine.EEditFlag)
                                ' Only source entries flagged Registered, Deleted or Modified are
                                ' candidates. Any other flag skips the entry without using up a
                                ' slot.
                                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                         DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                         DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified

                                    If IsEnableSendMode(item) = True Then
                                        ' Once every collected slot has been used, the loop stops,
                                        ' and later source entries are not examined.
                                        If destCheckCnt >= i Then Exit For
                                        ' ConvertItem writes into the destination entry found at
                                        ' that index, including its EditFlag, rather than putting
                                        ' a new entry into the list.
                                        ConvertItem(item, destList(intDestIndex(destCheckCnt)))
                                        destCheckCnt += 1
                                    End If

                            End Select

                        Next
                    End If
                End If
            End With

            ' The count is at most i, and it is 0 when either stage finds nothing to pair.
            Return destCheckCnt

        End Function

        ''' <summary>
        ''' Decides whether an entry takes part in CreateCollection and MoveCollection. It returns
        ''' False only when WhatIsMySendMode is NotRegistered, and True for any other value.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV55.Device.Address.CAbbr) As Boolean

            Dim ret As Boolean = False

            Select Case source.WhatIsMySendMode
                Case DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered,
                    DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered,
                    DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    ret = False
                Case Else
                    ret = True
            End Select
            Return ret

        End Function

        '<method summary>
        '指定された送信先単票情報を詳細情報にコピーし、詳細情報を返します。
        '通信設定「許可」による新資源の追加仕様詳細説明文書参照
        '<param Name="source">変換元の単票情報</param>
        '<param Name="dest">変換先の詳細情報</param>
        'Return (CAbbr)：変換後の詳細情報
        '<method summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.Address.CAbbr, _
                                           ByRef dest As DataObjectV422.Device.Address.CAbbr) As DataObjectV422.Device.Address.CAbbr

            '変換先情報がない場合は新たに生成する
            If dest Is Nothing Then
                ' A newly created destination is also assigned back through the ByRef parameter,
                ' so the caller's variable and the return value refer to it. A supplied
                ' destination is updated in place and returned.
                dest = New DataObjectV422.Device.Address.CAbbr()
            End If

            ' The nested destination parts, such as SendConfiguration, AddressInfo and
            ' FaxConfiguration, are written into rather than replaced, so they must already exist
            ' on dest. The matching source parts are read the same way and must not be Nothing
            ' either.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is always replaced by a fresh object. Only the possible level comes
                ' from the source; the use mode is fixed to "Level" and the group number to "0",
                ' whatever the source held.
                .ReferLicence = New DataObjectV422.Device.Address.Parameter.CReferLicence()
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                '送信先・参照先情報の構築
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

                    '送信メソッドの生成
                    With .AddressInfo
                        ' Each send-method block below is copied regardless of SendMode, so the
                        ' destination carries the settings of every method and not only the active
                        ' one.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        '送信方法情報の0番目は直に構築する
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

                        ' The AddressInfo numbers are copied separately from the entry's own
                        ' AbbrNo set earlier, and this method does not check that the two agree.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        ' CertSize is taken from the source as it stands and is not recomputed
                        ' from CertData.
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With
                End With

                'ファクス情報の生成
                With .FaxConfiguration

                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    With .FaxCommonMode

                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                            '20120813 Line3でCommLineを削除
                            If source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") OrElse _
                                source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") Then
                                ' After Line is copied, a source line of exactly "Line3" or
                                ' "Line4" sets the nested CommLine value to "None". String.Equals
                                ' is case-sensitive, so "line3" would not match, and any other
                                ' line leaves the copied values as they are.
                                .CommLine = "None"
                            End If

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
                                ' The V55 resolution flags are strings and go through
                                ' ChengeBoolean, so an empty value becomes False. The paper and
                                ' compression flags below are copied without conversion.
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


            End With

            ' EditFlag is set last and is mapped by GetEditFlag rather than copied, so the V422
            ' edit state follows the V55 one through that mapping.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

        '<method summary>
        'パラメータで指定された文字列をBooleanに変換したのち返却する
        '（空文字の場合はFalse）
        '<param Name="strParam">変換元の文字列</param>
        'Return (Boolean)：変換後のBoolean
        '<method summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' VB's = operator treats Nothing as equal to "", so both Nothing and an empty string
            ' return False.
            If strParam = "" Then
                Return False
            Else
                ' Other text goes through VB's string-to-Boolean conversion. It accepts "True" or
                ' "False" in any letter case, or a numeric string where 0 gives False and any
                ' other number gives True. Any other text throws InvalidCastException; for
                ' example, "1" gives True and "yes" throws.
                Return CType(strParam, Boolean)
            End If
        End Function

        '<method summary>
        '指定されたコレクション情報をコピーし、新しいコレクション情報を取得します。
        '新規に取得する情報はすべて完全コピーにより取得されます。
        '<param Name="sourceList">コピー元の詳細情報のコレクション</param>
        'Return (CAbbrCollection)：コピーした後の単票情報のコレクション
        '<method summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection) As DataObjectV422.Device.Address.CAbbrCollection

            ' Unlike CreateCollection, this keeps every source entry, including those whose send
            ' mode is NotRegistered. An empty source gives an empty collection.
            Dim ret As New DataObjectV422.Device.Address.CAbbrCollection

            For Each item As DataObjectV55.Device.Address.CAbbr In sourceList
                ret.Add(CAbbr.Convert(item))
            Next item

            Return ret

        End Function

        '<method summary>
        '指定された詳細情報を新たにコピーし、コピーした情報を返します。
        '新規に取得する情報はすべて完全コピーにより取得されます。
        '<param Name="source">変換元の単票情報</param>
        'Return (CAbbr)：変換後の単票情報
        '<method summary>
        Public Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CAbbr) As DataObjectV422.Device.Address.CAbbr

            Dim ret As New DataObjectV422.Device.Address.CAbbr
            ' Defaults are applied before the transfer, so any value the transfer writes takes
            ' precedence over them.
            ret.SetDefault(True)

            Dim o As Object = ret

            '初期化されたデータの複製をする
            CTransferByReflection.Transfer(source, o)
            ' EditFlag is set after the transfer, so the GetEditFlag mapping, and not whatever the
            ' transfer copied, decides the final value.
            ret.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return ret

        End Function

    End Class
End Namespace
